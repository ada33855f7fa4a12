' Lays a cable route into the active drawing through late-bound drawing objects. Starting at point
' T2, it places a "Муфта" (coupling) block first and then "Кабельная линия" (cable line) dynamic
' blocks up to an end point, splitting the span into equal sections when CheckBox7 is set. For
' each block it fills dynamic properties and attributes from the form's controls. On the first
' section it trims the parallel line offsets of both the new block and the previous block
' (starBlock) so they meet at their intersections. "KVL_proekt" XData then links each new block to
' its predecessor by handle, and shared state (T2, TN, RIS, RISMP, UGOL, PREDDL, starBlock and the
' TextBox3/TextBox23 counters) is advanced after each section so that the next section or the next
' call continues from the last end point.
Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' T2 is the start point and is moved to the last section's end. Gold receives the last
    ''' section's angle. starBlock comes in as the block or polyline the route continues from and
    ''' goes out as the last inserted block. A non-empty opora means starBlock's dynamic properties
    ''' are read so that its line ends can be trimmed against the first new block.
    ''' </summary>
    Sub RISOVANIEM(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        ' Holds the most recently inserted block. The final Try at the end of the method uses it
        ' to make sure the last block is shown.
        Dim Block As Object = Nothing
        Dim GroupEnum2, dynBlock2 As Object
        ' Dynamic properties of the "previous" block. It starts as starBlock's properties when
        ' opora is non-empty, and after each section it is replaced by the new block's properties.
        ' This lets the trim lengths k(9), k(16), k(20), k(28) and k(34) be written back onto the
        ' block the new one joins.
        Dim k As Object = Nothing
        ' Coordinates31 is the target point and then the end of the current section. Coordinates32
        ' keeps the chosen target for the whole loop. Coordinates33 is a copy of the section's
        ' start point.
        Dim Coordinates31() As Double = New Double(2) {}, Coordinates32() As Double = New Double(2) {}, Coordinates33() As Double = New Double(2) {}
        ' Coordinates is the previous block's insertion point. Coordinates2, Coordinates3 and
        ' Coordinates4 are separate copies that serve as bases for the 29/31, 35/37 and
        ' DISTANCE/12 (three-line case) pairs respectively. Each copy is moved only when its own
        ' pair is drawn.
        Dim Coordinates() As Double = New Double(2) {}, Coordinates2() As Double = New Double(2) {}, Coordinates3() As Double = New Double(2) {}, Coordinates4() As Double = New Double(2) {}
        starOpora = opora
        Dim Distanceold As Double = 0
        FunActiv()
        ' The paired point buffers below hold two-point segments taken from point-valued dynamic
        ' properties. Each point is shifted by T2 into drawing coordinates, so the previous
        ' block's line (for example 07/08) and the new block's line (for example 53/54) can be
        ' intersected.
        Dim Coordinates01() As Double = New Double(2) {}, Coordinates02() As Double = New Double(2) {}, Coordinates50() As Double = New Double(2) {}, Coordinates51() As Double = New Double(2) {}, Coordinates52() As Double = New Double(2) {}, Coordinates53() As Double = New Double(2) {}, Coordinates54() As Double = New Double(2) {}, Coordinates07() As Double = New Double(2) {}, Coordinates08() As Double = New Double(2) {}, Coordinates6() As Double = New Double(2) {}
        Dim Coordinates05() As Double = New Double(2) {}, Coordinates06() As Double = New Double(2) {}, Coordinates25() As Double = New Double(2) {}, Coordinates26() As Double = New Double(2) {}, Coordinates27() As Double = New Double(2) {}, Coordinates28() As Double = New Double(2) {}, Coordinates29() As Double = New Double(2) {}, Coordinates012() As Double = New Double(2) {}, Coordinates013() As Double = New Double(2) {}, Coordinates30() As Double = New Double(2) {}
        Dim Coordinates034() As Double = New Double(2) {}, Coordinates035() As Double = New Double(2) {}, Coordinates38() As Double = New Double(2) {}, Coordinates40() As Double = New Double(2) {}, Coordinates43() As Double = New Double(2) {}, Coordinates41() As Double = New Double(2) {}, Coordinates42() As Double = New Double(2) {}, Coordinates044() As Double = New Double(2) {}, Coordinates045() As Double = New Double(2) {}, Coordinates39() As Double = New Double(2) {}
        Dim Coordinates024() As Double = New Double(2) {}, Coordinates025() As Double = New Double(2) {}, Coordinates14() As Double = New Double(2) {}, Coordinates15() As Double = New Double(2) {}, Coordinates24() As Double = New Double(2) {}, Coordinates16() As Double = New Double(2) {}, Coordinates17() As Double = New Double(2) {}, Coordinates026() As Double = New Double(2) {}, Coordinates027() As Double = New Double(2) {}, Coordinates18() As Double = New Double(2) {}
        Dim Coordinates030() As Double = New Double(2) {}, Coordinates031() As Double = New Double(2) {}, Coordinates19() As Double = New Double(2) {}, Coordinates20() As Double = New Double(2) {}, Coordinates46() As Double = New Double(2) {}, Coordinates21() As Double = New Double(2) {}, Coordinates22() As Double = New Double(2) {}, Coordinates036() As Double = New Double(2) {}, Coordinates037() As Double = New Double(2) {}, Coordinates23() As Double = New Double(2) {}
        ' g, g2 and g3 gate the first-section intersection steps for the main pair, the 35/37 pair
        ' and the 29/31 pair. They start at 1, so with an empty opora no trimming against k is
        ' attempted.
        Dim r As Object = 1
        Dim g As Object = 1
        Dim g2 As Object = 1
        Dim r2 As Object
        Dim g3 As Object = 1
        r2 = 1
        ' Z1..Z40 hold the 2D cross products used to intersect a new block's line with the
        ' previous block's line. They are typed Object, so arithmetic on them is late-bound.
        Dim Z1, Z2, Z3, Z4, Z5, Set0, Set1, Z36, Z37, Z38, Z39, Z40, Z6, Z7, Z8, Z9, Z10, Z16, Z17, Z18, Z19, Z20 As Object

        ' Reads the previous block's segment endpoints before anything is drawn. Any exception
        ' (for example a block lacking these property indexes) is swallowed and leaves the buffers
        ' at zero.
        Try
            ' r, g, g2, g3 and r2 are cleared only here, which enables the first-section trimming
            ' against starBlock.
            If opora <> "" Then
                r = 0
                g = 0
                g2 = 0
                g3 = 0
                r2 = 0
                k = starBlock.GetDynamicBlockProperties()

                ' The previous block's insertion point. The trim distances written into k are
                ' measured relative to it.
                Coordinates = starBlock.Insertionpoint

                ' Three independent copies are needed because each line pair later replaces its
                ' own base with T2 only when that pair is drawn.
                Coordinates2(0) = Coordinates(0)
                Coordinates2(1) = Coordinates(1)
                Coordinates2(2) = Coordinates(2)

                Coordinates3(0) = Coordinates(0)
                Coordinates3(1) = Coordinates(1)
                Coordinates3(2) = Coordinates(2)

                Coordinates4(0) = Coordinates(0)
                Coordinates4(1) = Coordinates(1)
                Coordinates4(2) = Coordinates(2)
                ' Neither CheckBox1M nor CheckBox3M set: the previous block has a single line,
                ' described by the DISTANCE and 12 point properties.
                If CheckBox1M.Checked = False And CheckBox3M.Checked = False Then
                    Set0 = k(9).value

                    ' Example: if k(DISTANCE).value is (2, 0.5, 0) and T2 is (100, 50, 0),
                    ' Coordinates07 becomes (102, 50.5, 0). The Z component is forced to 0 because
                    ' only 2D intersections are computed.
                    Coordinates01 = k(DISTANCE).value
                    Coordinates02 = k(12).value
                    Coordinates07(0) = Coordinates01(0) + T2(0)
                    Coordinates07(1) = Coordinates01(1) + T2(1)
                    Coordinates07(2) = 0
                    Coordinates08(0) = Coordinates02(0) + T2(0)
                    Coordinates08(1) = Coordinates02(1) + T2(1)
                    Coordinates08(2) = 0
                End If
                ' Exactly one of CheckBox1M and CheckBox3M set: the previous block's lines are
                ' read from the 17/19, 21/23, 29/31 and 35/37 point-property pairs.
                If (CheckBox1M.Checked = True And CheckBox3M.Checked = False) Or (CheckBox1M.Checked = False And CheckBox3M.Checked = True) Then
                    Coordinates01 = k(17).value
                    Coordinates02 = k(19).value
                    Coordinates07(0) = Coordinates01(0) + T2(0)
                    Coordinates07(1) = Coordinates01(1) + T2(1)
                    Coordinates07(2) = 0
                    Coordinates08(0) = Coordinates02(0) + T2(0)
                    Coordinates08(1) = Coordinates02(1) + T2(1)
                    Coordinates08(2) = 0

                    Coordinates024 = k(21).value
                    Coordinates025 = k(23).value
                    Coordinates026(0) = Coordinates024(0) + T2(0)
                    Coordinates026(1) = Coordinates024(1) + T2(1)
                    Coordinates026(2) = 0
                    Coordinates027(0) = Coordinates025(0) + T2(0)
                    Coordinates027(1) = Coordinates025(1) + T2(1)
                    Coordinates027(2) = 0

                    Coordinates030 = k(29).value
                    Coordinates031 = k(31).value
                    Coordinates036(0) = Coordinates030(0) + T2(0)
                    Coordinates036(1) = Coordinates030(1) + T2(1)
                    Coordinates036(2) = 0
                    Coordinates037(0) = Coordinates031(0) + T2(0)
                    Coordinates037(1) = Coordinates031(1) + T2(1)
                    Coordinates037(2) = 0

                    Coordinates034 = k(35).value
                    Coordinates035 = k(37).value
                    Coordinates044(0) = Coordinates034(0) + T2(0)
                    Coordinates044(1) = Coordinates034(1) + T2(1)
                    Coordinates044(2) = 0
                    Coordinates045(0) = Coordinates035(0) + T2(0)
                    Coordinates045(1) = Coordinates035(1) + T2(1)
                    Coordinates045(2) = 0
                End If
                ' Both set: same pairs as the two-line case, plus the DISTANCE/12 pair read into
                ' Coordinates012/013. The three-line branch below intersects against
                ' Coordinates012/013 instead of 07/08.
                If CheckBox1M.Checked = True And CheckBox3M.Checked = True Then
                    Coordinates01 = k(17).value
                    Coordinates02 = k(19).value
                    Coordinates07(0) = Coordinates01(0) + T2(0)
                    Coordinates07(1) = Coordinates01(1) + T2(1)
                    Coordinates07(2) = 0
                    Coordinates08(0) = Coordinates02(0) + T2(0)
                    Coordinates08(1) = Coordinates02(1) + T2(1)
                    Coordinates08(2) = 0

                    Coordinates024 = k(21).value
                    Coordinates025 = k(23).value
                    Coordinates026(0) = Coordinates024(0) + T2(0)
                    Coordinates026(1) = Coordinates024(1) + T2(1)
                    Coordinates026(2) = 0
                    Coordinates027(0) = Coordinates025(0) + T2(0)
                    Coordinates027(1) = Coordinates025(1) + T2(1)
                    Coordinates027(2) = 0

                    ' In this case DISTANCE/12 describes an additional line, so it goes to its own
                    ' buffers and not into Coordinates07/08.
                    Coordinates05 = k(DISTANCE).value
                    Coordinates06 = k(12).value
                    Coordinates012(0) = Coordinates05(0) + T2(0)
                    Coordinates012(1) = Coordinates05(1) + T2(1)
                    Coordinates012(2) = 0
                    Coordinates013(0) = Coordinates06(0) + T2(0)
                    Coordinates013(1) = Coordinates06(1) + T2(1)
                    Coordinates013(2) = 0

                    Coordinates030 = k(29).value
                    Coordinates031 = k(31).value
                    Coordinates036(0) = Coordinates030(0) + T2(0)
                    Coordinates036(1) = Coordinates030(1) + T2(1)
                    Coordinates036(2) = 0
                    Coordinates037(0) = Coordinates031(0) + T2(0)
                    Coordinates037(1) = Coordinates031(1) + T2(1)
                    Coordinates037(2) = 0

                    Coordinates034 = k(35).value
                    Coordinates035 = k(37).value
                    Coordinates044(0) = Coordinates034(0) + T2(0)
                    Coordinates044(1) = Coordinates034(1) + T2(1)
                    Coordinates044(2) = 0
                    Coordinates045(0) = Coordinates035(0) + T2(0)
                    Coordinates045(1) = Coordinates035(1) + T2(1)
                    Coordinates045(2) = 0
                End If
            End If
        Catch ex As Exception
        End Try

        ' Main drawing work. The label TEO lets a failed angle lookup re-run the start-direction
        ' logic after ToolStripButton5 has been clicked.
        Try
TEO:
            ' RIS = 9 continues straight from starBlock without prompting: the first section is
            ' placed automatically, half of TextBox25 long in the continuing direction. Any other
            ' RIS value asks the user for the end point.
            If RIS = 9 Then
                ' RISMP = 1 means starBlock is a polyline or multiline, so the direction is taken
                ' from its last segment and not from a dynamic property.
                If RISMP = 1 Then
                    If starBlock.ObjectName = "AcDbPolyline" Then
                        'Координаты
                        Dim Coordinates7(2), Coordinates8(2), Coordinates9(2), Coordinates10(2) As Double
                        ' A lightweight polyline's Coordinates holds two values per vertex, so
                        ' Length / 2 is the vertex count. Example: 4 vertices give Length 8, so
                        ' vertices 2 and 3 (the last two) are read.
                        Coordinates7 = starBlock.Coordinate((starBlock.Coordinates.Length / 2) - 2)
                        Coordinates8 = starBlock.Coordinate((starBlock.Coordinates.Length / 2) - 1)
                        Coordinates9(0) = Coordinates7(0)
                        Coordinates9(1) = Coordinates7(1)
                        Coordinates9(2) = 0

                        Coordinates10(0) = Coordinates8(0)
                        Coordinates10(1) = Coordinates8(1)
                        Coordinates10(2) = 0

                        ' Angle of the polyline's final segment, measured from its second-to-last
                        ' to its last vertex.
                        Dim Alpha As Double = Activdoc.Utility.AngleFromXAxis(Coordinates9, Coordinates10)

                        ' Places the end point half of (TextBox25 + 0.001) along that angle.
                        ' Example: TextBox25 = 1.2 and Alpha = 0 give an X of T2.x + 0.6005 and an
                        ' unchanged Y.
                        Coordinates31(0) = T2(0) + (Math.Cos(Alpha) * (CDbl(TextBox25.Text) + 0.001) / 2)
                        Coordinates31(1) = T2(1) + (Math.Sin(Alpha) * (CDbl(TextBox25.Text) + 0.001) / 2)
                    End If

                    If starBlock.ObjectName = "AcDbMline" Then
                        'Координаты
                        Dim Coordinates7(2), Coordinates8(2), Coordinates12() As Double
                        ' A multiline's Coordinates holds X, Y, Z per vertex. Length - 6 and
                        ' Length - 5 are the second-to-last vertex, and Length - 3 and Length - 2
                        ' are the last. Example: 3 vertices give Length 9, so indexes 3, 4 and 6,
                        ' 7 are read.
                        Coordinates12 = starBlock.Coordinates
                        Dim Dlina As Double = starBlock.Coordinates.Length
                        Coordinates7(0) = Coordinates12(Dlina - 6)
                        Coordinates7(1) = Coordinates12(Dlina - 5)

                        Coordinates8(0) = Coordinates12(Dlina - 3)
                        Coordinates8(1) = Coordinates12(Dlina - 2)

                        Dim Alpha As Double = Activdoc.Utility.AngleFromXAxis(Coordinates7, Coordinates8)

                        Coordinates31(0) = T2(0) + (Math.Cos(Alpha) * (CDbl(TextBox25.Text) + 0.001) / 2)
                        Coordinates31(1) = T2(1) + (Math.Sin(Alpha) * (CDbl(TextBox25.Text) + 0.001) / 2)
                    End If

                Else
                    ' starBlock is a block. Dynamic property 4 is the angle this method writes as
                    ' TP on each block it places, so the route continues in the previous block's
                    ' direction.
                    Try
                        'Высчитываем угол и определяем сторону подключения
                        Dim dynBlock5 As Object = starBlock.GetDynamicBlockProperties()
                        Dim Tableplus As Object = starBlock.Insertionpoint

                        ' Cos and Sin take the property value as radians, consistent with
                        ' AngleFromXAxis, which fills it.
                        Coordinates31(0) = T2(0) + (Math.Cos(dynBlock5(4).value) * (CDbl(TextBox25.Text) + 0.001) / 2)
                        Coordinates31(1) = T2(1) + (Math.Sin(dynBlock5(4).value) * (CDbl(TextBox25.Text) + 0.001) / 2)
                    Catch ex As Exception
                        ' If the angle cannot be read, the form is hidden, ToolStripButton5 is
                        ' clicked and control jumps back to TEO to evaluate RIS, RISMP and
                        ' starBlock again.
                        Hide()
                        ToolStripButton5.PerformClick()
                        GoTo TEO
                    End Try
                End If
            Else
                'Задание координаты начальной точки
                Coordinates31 = Activdoc.Utility.GetPoint(T2, "Укажите следующую точку")
            End If

            'Координаты
            Coordinates31(2) = 0

            ' Coordinates31 is overwritten with each section end inside the loop, so the chosen
            ' target is kept here.
            Coordinates32(0) = Coordinates31(0)
            Coordinates32(1) = Coordinates31(1)
            ' Number of equal sections. It stays 1 unless CheckBox7 enables splitting.
            Dim Nastr As Integer = 1
            ' Straight 2D distance to the target, minus 0.0001. The small subtraction keeps an
            ' exact multiple of the maximum length from adding an extra section; see the example
            ' below.
            Dim ostatokDl As Double = Math.Sqrt(Math.Abs(Coordinates31(0) - T2(0)) * Math.Abs(Coordinates31(0) - T2(0)) + Math.Abs(Coordinates31(1) - T2(1)) * Math.Abs(Coordinates31(1) - T2(1))) - 0.0001
            Try
                ' CheckBox7 splits the span so that no section is longer than TextBox11. Any
                ' conversion failure is swallowed and leaves a single section.
                If CheckBox7.Checked = True Then
                    ostatokDl = Math.Sqrt(Math.Abs(Coordinates31(0) - T2(0)) * Math.Abs(Coordinates31(0) - T2(0)) + Math.Abs(Coordinates31(1) - T2(1)) * Math.Abs(Coordinates31(1) - T2(1))) - 0.0001
                    If TextBox11.Text < ostatokDl Then
                        ' Example: a distance of 25.0001 gives ostatokDl = 25, and with TextBox11
                        ' = 10 this yields Truncate(2.5) + 1 = 3 sections of about 8.33. A
                        ' distance of exactly 20 gives 19.9999, so Truncate(1.99999) + 1 = 2
                        ' sections.
                        Nastr = Math.Truncate(ostatokDl / CDbl(TextBox11.Text)) + 1
                    End If
                End If
            Catch ex As Exception
            End Try

            ' vinovR is the fixed section length. ostatokDl is the remaining length and shrinks on each
            ' pass.
            Dim vinov As Double = ostatokDl / Nastr
            ' Stays fixed while ostatokDl shrinks. The ratio vinovR / ostatokDl therefore grows
            ' until it reaches 1 on the last section, which lands exactly on the target.
            Dim vinovR As Double = vinov

            'Координаты опор
            For i = 1 To Nastr
                ' Still empty when it reaches the XData step, where it is turned into "0" and
                ' written as slot 3 of starBlock.
                Dim opora2 As String = ""

                ' T2 has been moved to the previous section's end, so each pass interpolates from
                ' the current start toward the fixed target Coordinates32.
                Coordinates33(0) = T2(0)
                Coordinates33(1) = T2(1)
                Coordinates33(2) = T2(2)

                'Координаты опор
                Coordinates31(0) = Coordinates33(0) + ((Coordinates32(0) - Coordinates33(0)) * vinovR / ostatokDl)
                ' Example: T2 = (0, 0), target (30, 0) and maximum length 10 give ostatokDl
                ' 29.9999, Nastr 3 and vinovR 9.99997. The first end is at x of about 10.
                ' ostatokDl then drops to 19.99993, and the next end is 10 + 20 × 9.99997 /
                ' 19.99993, about 20.
                Coordinates31(1) = Coordinates33(1) + ((Coordinates32(1) - Coordinates33(1)) * vinovR / ostatokDl)
                Coordinates31(2) = 0
                ' Keeps ostatokDl equal to the remaining distance, less the constant 0.0001, for
                ' the next pass's ratio.
                ostatokDl = ostatokDl - vinovR
                ' Per-section work. An exception here abandons the rest of the section, including
                ' the advance of T2 and starBlock. The loop then carries on with the next i.
                Try
                    ' TP becomes the section angle and ObjXDataType the section length;
                    ' ObjXDataType is used for a length, not for an XData type.
                    Dim TP, ObjXDataType As Double

                    ' Only the first section is a "Муфта" (coupling) block. Every later section is
                    ' a "Кабельная линия" (cable line) block. Both are inserted at T2 with unit
                    ' scale and zero rotation, because length and direction are set through
                    ' dynamic properties 3 and 4.
                    If i = 1 Then
                        Try
                            Block = Activdoc.ModelSpace.InsertBlock(T2, "Муфта", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                ' When the definition is missing, InsertBlock1 runs and the insert
                                ' is retried. Block is Nothing after the message box (on the first
                                ' section still, on a later one cleared there), the next line throws,
                                ' and the loop's Catch skips this section.
                                InsertBlock1()
                                Block = Activdoc.ModelSpace.InsertBlock(T2, "Муфта", 1, 1, 1, 0)
                            Catch
                                Try
                                    ' A third plain attempt after InsertBlock1 itself failed. If
                                    ' it also fails, the message box tells the user to insert the
                                    ' block into the file manually.
                                    Block = Activdoc.ModelSpace.InsertBlock(T2, "Муфта", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                End Try
                            End Try
                        End Try
                    Else
                        Try
                            ' Same fallback sequence as the coupling block above, but this path
                            ' clears Block before the message, so the following Block.Visible
                            ' throws and the section is skipped.
                            Block = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                InsertBlock1()
                                Block = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                            Catch
                                Try
                                    Block = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                                Catch
                                    Block = Nothing
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                End Try
                            End Try
                        End Try
                    End If

                    ' Kept hidden while its many properties change. It is shown again near the end
                    ' of the section and once more after the loop.
                    Block.Visible = False
                    ' Attributes and dynamic properties are addressed by position (attributes 0,
                    ' 5, 8, 9, 18, 19, 20; properties 3 to 76). They therefore depend on the order
                    ' defined in the block definitions.
                    GroupEnum2 = Block.GetAttributes
                    dynBlock2 = Block.GetDynamicBlockProperties

                    ''''''''''''''''''''''''''''''''''''''''''''
                    Try
                        ' Assigning a layer that does not exist throws. The Catch then creates the
                        ' layer named in TextBox1M and assigns it again.
                        Block.Layer = TextBox1M.Text
                    Catch ex As Exception
                        Try
                            Dim NewLayer As Object
                            Dim Layers As Object = Activdoc.Layers
                            NewLayer = Activdoc.Layers.Add(TextBox1M.Text)
                            Try
                                ' Copies lineweight and colour from the "Кабель_КЛ" layer when
                                ' that layer exists and sets the linetype to Continuous. If it is
                                ' absent, the new layer keeps its defaults.
                                For b = 0 To Layers.count - 1
                                    If Layers(b).Name = "Кабель_КЛ" Then
                                        NewLayer.Linetype = "Continuous"
                                        NewLayer.Lineweight = Layers(b).Lineweight
                                        NewLayer.TrueColor = Layers(b).Truecolor

                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                            Block.Layer = TextBox1M.Text
                        Catch
                        End Try

                    End Try

                    ''''''''''''''''''''''''''''''''''''''''''''
                    Try
                        ' Property 76 is 0 when the section ends at or to the right of its start
                        ' in X, and 1 when it runs leftward.
                        If Coordinates31(0) >= T2(0) Then
                            dynBlock2(76).value = 0
                        Else
                            dynBlock2(76).value = 1
                        End If
                    Catch ex As Exception
                    End Try
                    ''''''''''''''''''''''''''''''''''''''''''''
                    TP = Activdoc.Utility.AngleFromXAxis(T2, Coordinates31)
                    ' Section length in the plane. Example: from (0, 0) to (3, 4) it is 5. It is
                    ' written to property 3 and kept as Distanceold afterwards.
                    ObjXDataType = Math.Sqrt((T2(0) - Coordinates31(0)) * (T2(0) - Coordinates31(0)) + (T2(1) - Coordinates31(1)) * (T2(1) - Coordinates31(1)))  ' переменная для текста
                    '''''''''''''''''''''''''''''''''''''''''''''''
                    GroupEnum2(0).TextString = TextBox2M.Text & TextBox3M.Text
                    ''''''''''''''''''''''''''''''''''''''
                    dynBlock2(3).value = ObjXDataType
                    ' The angle is stored on the block itself, so a later call with RIS = 9 can
                    ' continue from this block through dynBlock5(4).
                    dynBlock2(4).value = TP
                    ''''''''''''''''''''''''''''''''''''''''
                    Try
                        ' Builds a "^"-separated list from column 1 of DataGridView3. Each entry
                        ' is suffixed "**Соед." or "**Тран." depending on CheckBox14. Example:
                        ' rows "A" and "B" with CheckBox14 clear give "A**Соед.^B**Соед.", and
                        ' attribute 20 becomes ComboBox8 ^ ComboBox9 # that list.
                        If DataGridView3.RowCount > 0 Then
                            Dim stroka As String = ""
                            For t = 0 To DataGridView3.RowCount - 1
                                If t = 0 Then
                                    If CheckBox14.Checked = False Then
                                        stroka = CStr(DataGridView3.Item(1, t).Value) & "**Соед."
                                    Else
                                        stroka = CStr(DataGridView3.Item(1, t).Value) & "**Тран."
                                    End If
                                Else
                                    If CheckBox14.Checked = False Then
                                        stroka = stroka & "^" & CStr(DataGridView3.Item(1, t).Value) & "**Соед."
                                    Else
                                        stroka = stroka & "^" & CStr(DataGridView3.Item(1, t).Value) & "**Тран."
                                    End If

                                End If
                            Next
                            GroupEnum2(20).TextString = ComboBox8.Text & "^" & ComboBox9.Text & "#" & stroka
                        Else
                            GroupEnum2(20).TextString = ComboBox8.Text & "^" & ComboBox9.Text & "#"
                        End If
                    Catch ex As Exception
                    End Try
                    ' One Try covers all of these settings. If any property or conversion fails,
                    ' the rest of them, including the TextBox23 increment, are skipped for this
                    ' section.
                    Try
                        If CheckBox14.Checked = True Then
                            ' These strings and the "N) ..." values written to property 8 must
                            ' match the dynamic block's list values exactly, or the assignment
                            ' throws.
                            dynBlock2(58).value = "С колодцем"
                        Else
                            dynBlock2(58).value = "Без колодца"
                        End If
                        ''''''''''''''''''''''''''''''''''''''''''
                        dynBlock2(65).value = "1). Вариант №1"
                        ''''''''''''''''''''''''''''''''''''''''
                        GroupEnum2(18).TextString = ""
                        GroupEnum2(19).TextString = ""
                        ''''''''''''''''''''''''''''''''''''''
                        GroupEnum2(5).TextString = TextBox22.Text & TextBox23.Text
                        ''''''''''''''''''''''''''''''''''''''
                        Try
                            ' TextBox25 here sets property 44. The same value is the gap that the
                            ' start direction uses and that the first-section trimming subtracts.
                            dynBlock2(44).value = CDbl(TextBox25.Text)
                            dynBlock2(42).value = CDbl(TextBox24.Text)
                        Catch ex As Exception
                        End Try
                        ''''''''''''''''''''''''''''''''''''''
                        GroupEnum2(8).TextString = "000x" & Kolmuf
                        ''''''''''''''''''''''''''''''''''''''
                        GroupEnum2(9).TextString = "000x" & Kolmuf

                        ' Running number of sections. Attribute 5 combines TextBox22 with it, so
                        ' each block gets the next value.
                        TextBox23.Text = CInt(TextBox23.Text) + 1

                    Catch ex As Exception

                    End Try
                    ' CheckBox1/3/4/5/6 describe the new block's lines, as CheckBox1M/3M described
                    ' the previous block's lines.
                    Try
                        ' Single-line layout. Without CheckBox4 only the layout name is set. With
                        ' CheckBox4 the ВОЛС variant also gets its side flag, offset and trimming.
                        If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                            If CheckBox4.Checked = False Then
                                dynBlock2(8).value = "1) 1 Линия"
                            Else
                                dynBlock2(8).value = "2) 1 Линия с ВОЛС"
                                ' Button2's Tag chooses the value of property 15: 0 when the Tag
                                ' is "1", otherwise 1.
                                If Button2.Tag = "1" Then
                                    dynBlock2(15).value = 0
                                Else
                                    dynBlock2(15).value = 1
                                End If
                                ' Periods are turned into commas before CDbl, so the text is read
                                ' with a comma as decimal separator.
                                dynBlock2(13).value = CDbl(TextBox7.Text.Replace(".", ","))
                                ' Runs only on the first section and only when a previous block
                                ' was read (g cleared). Later sections join blocks of this call
                                ' end to end, so no trimming is needed between them.
                                If g = 0 And i = 1 Then
                                    Set1 = dynBlock2(11).value
                                    Coordinates50 = dynBlock2(DISTANCE).value
                                    Coordinates51 = dynBlock2(12).value
                                    Coordinates53(0) = Coordinates50(0) + T2(0)
                                    Coordinates53(1) = Coordinates50(1) + T2(1)
                                    Coordinates53(2) = 0
                                    Coordinates54(0) = Coordinates51(0) + T2(0)
                                    Coordinates54(1) = Coordinates51(1) + T2(1)
                                    Coordinates54(2) = 0

                                    ' Intersects the line through 53 and 54 with the line through
                                    ' 07 and 08. Z1 is zero when they are parallel, and then
                                    ' nothing is trimmed. Z2 / Z1 is the parameter along 53→54.
                                    ' Example: 53 = (0, 1), 54 = (10, 1), 07 = (5, -5), 08 = (5,
                                    ' 5) give Z1 = -100, Z2 = -50 and a parameter of 0.5, so the
                                    ' point is (5, 1).
                                    Z1 = ((Coordinates53(0) - Coordinates54(0)) * (Coordinates08(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates54(1)) * (Coordinates08(0) - Coordinates07(0)))
                                    Z2 = ((Coordinates53(0) - Coordinates07(0)) * (Coordinates08(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates07(1)) * (Coordinates08(0) - Coordinates07(0)))
                                    Z3 = ((Coordinates53(0) - Coordinates54(0)) * (Coordinates53(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates54(1)) * (Coordinates53(0) - Coordinates07(0)))

                                    If Z1 <> 0 Then
                                        Z4 = Z2 / Z1
                                        Z5 = Z3 / Z1
                                        Coordinates6(0) = Coordinates53(0) + (Z4 * (Coordinates54(0) - Coordinates53(0)))
                                        Coordinates6(1) = Coordinates53(1) + (Z4 * (Coordinates54(1) - Coordinates53(1)))
                                        ' Property 11 becomes the distance from the property-12
                                        ' point (block-local) to the intersection, converted to
                                        ' local coordinates by subtracting T2. k(9) becomes the
                                        ' previous block's distance, measured from its own
                                        ' insertion point Coordinates. Both lines then end at the
                                        ' shared point.
                                        dynBlock2(11).value = Math.Sqrt(((Coordinates51(0) - (Coordinates6(0) - T2(0))) * (Coordinates51(0) - (Coordinates6(0) - T2(0)))) + ((Coordinates51(1) - (Coordinates6(1) - T2(1))) * (Coordinates51(1) - (Coordinates6(1) - T2(1)))))
                                        k(9).value = Math.Sqrt(((Coordinates01(0) - (Coordinates6(0) - Coordinates(0))) * (Coordinates01(0) - (Coordinates6(0) - Coordinates(0)))) + ((Coordinates01(1) - (Coordinates6(1) - Coordinates(1))) * (Coordinates01(1) - (Coordinates6(1) - Coordinates(1)))))
                                    End If
                                End If
                                ' After the optional trimming, this block's segment replaces the
                                ' previous-block buffers, so any later use refers to the block
                                ' just placed.
                                g = 0
                                Set0 = dynBlock2(9).value
                                Coordinates01 = dynBlock2(DISTANCE).value
                                Coordinates02 = dynBlock2(12).value
                                Coordinates07(0) = Coordinates01(0) + T2(0)
                                Coordinates07(1) = Coordinates01(1) + T2(1)
                                Coordinates07(2) = 0
                                Coordinates08(0) = Coordinates02(0) + T2(0)
                                Coordinates08(1) = Coordinates02(1) + T2(1)
                                Coordinates08(2) = 0
                            End If
                        End If
                        ''''''''''''''''''''''''''''''''''''
                        If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                            If CheckBox1.Checked = True Then
                                dynBlock2(24).value = CDbl(TextBox4.Text) / 2
                                dynBlock2(26).value = CDbl(TextBox4.Text) / 2
                            Else
                                dynBlock2(24).value = CDbl(TextBox5.Text) / 2
                                dynBlock2(26).value = CDbl(TextBox5.Text) / 2
                            End If
                            ' And binds tighter than Or: this reads (CheckBox1 and not CheckBox5)
                            ' or (not CheckBox6 and CheckBox3). The ВОЛС names below may replace
                            ' the value.
                            If (CheckBox1.Checked = True And CheckBox5.Checked = False) Or CheckBox6.Checked = False And CheckBox3.Checked = True Then
                                dynBlock2(8).value = "3) 2 Линии"
                            End If
                            ' Two intersections on the first section: the 17/19 line against the
                            ' previous 07/08 line, and the 21/23 line against the previous 026/027
                            ' line.
                            If g = 0 And i = 1 Then
                                Coordinates50 = dynBlock2(17).value
                                Coordinates51 = dynBlock2(19).value
                                Coordinates14 = dynBlock2(21).value
                                Coordinates15 = dynBlock2(23).value
                                Coordinates53(0) = Coordinates50(0) + T2(0)
                                Coordinates53(1) = Coordinates50(1) + T2(1)
                                Coordinates53(2) = 0
                                Coordinates54(0) = Coordinates51(0) + T2(0)
                                Coordinates54(1) = Coordinates51(1) + T2(1)
                                Coordinates54(2) = 0
                                Coordinates16(0) = Coordinates14(0) + T2(0)
                                Coordinates16(1) = Coordinates14(1) + T2(1)
                                Coordinates53(2) = 0
                                Coordinates17(0) = Coordinates15(0) + T2(0)
                                Coordinates17(1) = Coordinates15(1) + T2(1)
                                Coordinates54(2) = 0
                                Z1 = ((Coordinates53(0) - Coordinates54(0)) * (Coordinates08(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates54(1)) * (Coordinates08(0) - Coordinates07(0)))
                                Z2 = ((Coordinates53(0) - Coordinates07(0)) * (Coordinates08(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates07(1)) * (Coordinates08(0) - Coordinates07(0)))
                                Z3 = ((Coordinates53(0) - Coordinates54(0)) * (Coordinates53(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates54(1)) * (Coordinates53(0) - Coordinates07(0)))

                                ' Same construction for the second line. Z1Z1 is the divisor for
                                ' its parameter Z2Z2 / Z1Z1.
                                Dim Z1Z1 As Object = ((Coordinates16(0) - Coordinates17(0)) * (Coordinates027(1) - Coordinates026(1))) - ((Coordinates16(1) - Coordinates17(1)) * (Coordinates027(0) - Coordinates026(0)))
                                Dim Z2Z2 As Object = ((Coordinates16(0) - Coordinates026(0)) * (Coordinates027(1) - Coordinates026(1))) - ((Coordinates16(1) - Coordinates026(1)) * (Coordinates027(0) - Coordinates026(0)))
                                Dim Z3Z3 As Object = ((Coordinates16(0) - Coordinates17(0)) * (Coordinates16(1) - Coordinates026(1))) - ((Coordinates16(1) - Coordinates17(1)) * (Coordinates16(0) - Coordinates026(0)))
                                If Z1 <> 0 Then
                                    Z4 = Z2 / Z1
                                    Z5 = Z3 / Z1
                                    Coordinates6(0) = Coordinates53(0) + (Z4 * (Coordinates54(0) - Coordinates53(0)))
                                    Coordinates6(1) = Coordinates53(1) + (Z4 * (Coordinates54(1) - Coordinates53(1)))
                                    dynBlock2(18).value = Math.Sqrt(((Coordinates51(0) - (Coordinates6(0) - T2(0))) * (Coordinates51(0) - (Coordinates6(0) - T2(0)))) + ((Coordinates51(1) - (Coordinates6(1) - T2(1))) * (Coordinates51(1) - (Coordinates6(1) - T2(1)))))
                                    ' k(16) trims the previous block's first line. k(20) below
                                    ' does the same for its second line, measured from the
                                    ' previous insertion point Coordinates.
                                    k(16).value = Math.Sqrt(((Coordinates01(0) - (Coordinates6(0) - Coordinates(0))) * (Coordinates01(0) - (Coordinates6(0) - Coordinates(0)))) + ((Coordinates01(1) - (Coordinates6(1) - Coordinates(1))) * (Coordinates01(1) - (Coordinates6(1) - Coordinates(1)))))

                                    Dim Z4Z4 As Object = Z2Z2 / Z1Z1
                                    Dim Z5Z5 As Object = Z3Z3 / Z1Z1
                                    Coordinates18(0) = Coordinates16(0) + (Z4Z4 * (Coordinates17(0) - Coordinates16(0)))
                                    Coordinates18(1) = Coordinates16(1) + (Z4Z4 * (Coordinates17(1) - Coordinates16(1)))
                                    dynBlock2(22).value = Math.Sqrt(((Coordinates15(0) - (Coordinates18(0) - T2(0))) * (Coordinates15(0) - (Coordinates18(0) - T2(0)))) + ((Coordinates15(1) - (Coordinates18(1) - T2(1))) * (Coordinates15(1) - (Coordinates18(1) - T2(1)))))
                                    k(20).value = Math.Sqrt(((Coordinates024(0) - (Coordinates18(0) - Coordinates(0))) * (Coordinates024(0) - (Coordinates18(0) - Coordinates(0)))) + ((Coordinates024(1) - (Coordinates18(1) - Coordinates(1))) * (Coordinates024(1) - (Coordinates18(1) - Coordinates(1)))))
                                End If
                            End If
                            ' Stores this block's two line segments as the previous ones, in the
                            ' same way as after the single-line case.
                            g = 0
                            Coordinates01 = dynBlock2(17).value
                            Coordinates02 = dynBlock2(19).value
                            Coordinates07(0) = Coordinates01(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates07(1) = Coordinates01(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates07(2) = 0
                            Coordinates08(0) = Coordinates02(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates08(1) = Coordinates02(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates08(2) = 0

                            Coordinates024 = dynBlock2(21).value
                            Coordinates025 = dynBlock2(23).value
                            Coordinates026(0) = Coordinates024(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates026(1) = Coordinates024(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates026(2) = 0
                            Coordinates027(0) = Coordinates025(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates027(1) = Coordinates025(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates027(2) = 0

                            ' Extra ВОЛС line on the 29/31 pair. It is used with CheckBox5 or with
                            ' CheckBox3 plus CheckBox4, and the source of its offset and flag
                            ' depends on which main checkbox is set.
                            If CheckBox5.Checked = True Or (CheckBox3.Checked = True And CheckBox4.Checked = True) Then
                                If CheckBox3.Checked = False Then
                                    ' Offset from TextBox6 and flag from Button1.Tag with
                                    ' CheckBox1. The next branch uses TextBox7 and Button2.Tag
                                    ' with CheckBox3.
                                    dynBlock2(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                    If Button1.Tag = "1" Then
                                        dynBlock2(40).value = 0
                                    Else
                                        dynBlock2(40).value = 1
                                    End If
                                Else
                                    dynBlock2(32).value = CDbl(TextBox7.Text.Replace(".", ","))
                                    If Button2.Tag = "1" Then
                                        dynBlock2(40).value = 0
                                    Else
                                        dynBlock2(40).value = 1
                                    End If
                                End If

                                ' First-section trimming of the 29/31 line against the previous
                                ' 036/037 line, using the same cross-product construction with
                                ' Z6..Z10.
                                If g3 = 0 And i = 1 Then
                                    Coordinates19 = dynBlock2(29).value
                                    Coordinates20 = dynBlock2(31).value
                                    Coordinates21(0) = Coordinates19(0) + T2(0)
                                    Coordinates21(1) = Coordinates19(1) + T2(1)
                                    Coordinates21(2) = 0
                                    Coordinates22(0) = Coordinates20(0) + T2(0)
                                    Coordinates22(1) = Coordinates20(1) + T2(1)
                                    Coordinates22(2) = 0

                                    Z6 = ((Coordinates21(0) - Coordinates22(0)) * (Coordinates037(1) - Coordinates036(1))) - ((Coordinates21(1) - Coordinates22(1)) * (Coordinates037(0) - Coordinates036(0)))
                                    Z7 = ((Coordinates21(0) - Coordinates036(0)) * (Coordinates037(1) - Coordinates036(1))) - ((Coordinates21(1) - Coordinates036(1)) * (Coordinates037(0) - Coordinates036(0)))
                                    Z8 = ((Coordinates21(0) - Coordinates22(0)) * (Coordinates21(1) - Coordinates036(1))) - ((Coordinates21(1) - Coordinates22(1)) * (Coordinates21(0) - Coordinates036(0)))

                                    If Z6 <> 0 Then
                                        Z9 = Z7 / Z6
                                        Z10 = Z8 / Z6
                                        Coordinates23(0) = Coordinates21(0) + (Z9 * (Coordinates22(0) - Coordinates21(0)))
                                        Coordinates23(1) = Coordinates21(1) + (Z9 * (Coordinates22(1) - Coordinates21(1)))
                                        dynBlock2(30).value = Math.Sqrt(((Coordinates20(0) - (Coordinates23(0) - T2(0))) * (Coordinates20(0) - (Coordinates23(0) - T2(0)))) + ((Coordinates20(1) - (Coordinates23(1) - T2(1))) * (Coordinates20(1) - (Coordinates23(1) - T2(1)))))
                                        ' k(28) is measured from Coordinates2, the base kept for
                                        ' this pair, and not from Coordinates.
                                        k(28).value = Math.Sqrt(((Coordinates030(0) - (Coordinates23(0) - Coordinates2(0))) * (Coordinates030(0) - (Coordinates23(0) - Coordinates2(0)))) + ((Coordinates030(1) - (Coordinates23(1) - Coordinates2(1))) * (Coordinates030(1) - (Coordinates23(1) - Coordinates2(1)))))
                                    End If

                                End If

                                g3 = 0
                                Coordinates030 = dynBlock2(29).value
                                Coordinates031 = dynBlock2(31).value
                                Coordinates036(0) = Coordinates030(0) + T2(0)
                                Coordinates036(1) = Coordinates030(1) + T2(1)
                                Coordinates036(2) = 0
                                Coordinates037(0) = Coordinates031(0) + T2(0)
                                Coordinates037(1) = Coordinates031(1) + T2(1)
                                Coordinates037(2) = 0
                                ' This pair's base moves to T2 only when the pair is drawn.
                                Coordinates2(0) = T2(0)
                                Coordinates2(1) = T2(1)
                                Coordinates2(2) = T2(2)
                            End If

                            ' Precedence makes this (CheckBox4 and CheckBox1) or CheckBox6. The
                            ' 35/37 pair takes TextBox7/Button2 with CheckBox1, otherwise
                            ' TextBox8/Button3.
                            If CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox6.Checked = True Then
                                If CheckBox1.Checked = True Then
                                    dynBlock2(38).value = CDbl(TextBox7.Text.Replace(".", ","))
                                    If Button2.Tag = "1" Then
                                        dynBlock2(41).value = 0
                                    Else
                                        dynBlock2(41).value = 1
                                    End If
                                Else
                                    dynBlock2(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                    If Button3.Tag = "1" Then
                                        dynBlock2(41).value = 0
                                    Else
                                        dynBlock2(41).value = 1
                                    End If
                                End If

                                ' First-section trimming of the 35/37 line against the previous
                                ' 044/045 line, with the result for the previous block measured
                                ' from Coordinates3.
                                If g2 = 0 And i = 1 Then
                                    Coordinates38 = dynBlock2(35).value
                                    Coordinates40 = dynBlock2(37).value
                                    Coordinates41(0) = Coordinates38(0) + T2(0)
                                    Coordinates41(1) = Coordinates38(1) + T2(1)
                                    Coordinates41(2) = 0
                                    Coordinates42(0) = Coordinates40(0) + T2(0)
                                    Coordinates42(1) = Coordinates40(1) + T2(1)
                                    Coordinates42(2) = 0

                                    Z36 = ((Coordinates41(0) - Coordinates42(0)) * (Coordinates045(1) - Coordinates044(1))) - ((Coordinates41(1) - Coordinates42(1)) * (Coordinates045(0) - Coordinates044(0)))
                                    Z37 = ((Coordinates41(0) - Coordinates044(0)) * (Coordinates045(1) - Coordinates044(1))) - ((Coordinates41(1) - Coordinates044(1)) * (Coordinates045(0) - Coordinates044(0)))
                                    Z38 = ((Coordinates41(0) - Coordinates42(0)) * (Coordinates41(1) - Coordinates044(1))) - ((Coordinates41(1) - Coordinates42(1)) * (Coordinates41(0) - Coordinates044(0)))

                                    If Z36 <> 0 Then
                                        Z39 = Z37 / Z36
                                        Z40 = Z38 / Z36
                                        Coordinates39(0) = Coordinates41(0) + (Z39 * (Coordinates42(0) - Coordinates41(0)))
                                        Coordinates39(1) = Coordinates41(1) + (Z39 * (Coordinates42(1) - Coordinates41(1)))
                                        dynBlock2(36).value = Math.Sqrt(((Coordinates40(0) - (Coordinates39(0) - T2(0))) * (Coordinates40(0) - (Coordinates39(0) - T2(0)))) + ((Coordinates40(1) - (Coordinates39(1) - T2(1))) * (Coordinates40(1) - (Coordinates39(1) - T2(1)))))
                                        k(34).value = Math.Sqrt(((Coordinates034(0) - (Coordinates39(0) - Coordinates3(0))) * (Coordinates034(0) - (Coordinates39(0) - Coordinates3(0)))) + ((Coordinates034(1) - (Coordinates39(1) - Coordinates3(1))) * (Coordinates034(1) - (Coordinates39(1) - Coordinates3(1)))))
                                    End If
                                End If

                                ' Records this block's 35/37 segment and base for later trimming.
                                g2 = 0
                                Coordinates034 = dynBlock2(35).value
                                Coordinates035 = dynBlock2(37).value
                                Coordinates044(0) = Coordinates034(0) + T2(0)
                                Coordinates044(1) = Coordinates034(1) + T2(1)
                                Coordinates044(2) = 0
                                Coordinates045(0) = Coordinates035(0) + T2(0)
                                Coordinates045(1) = Coordinates035(1) + T2(1)
                                Coordinates045(2) = 0
                                Coordinates3(0) = T2(0)
                                Coordinates3(1) = T2(1)
                                Coordinates3(2) = T2(2)
                            End If
                            Try
                                ' Chooses among the two-line ВОЛС layout names. Each test mixes
                                ' And and Or without brackets, so And groups first. The last
                                ' matching test wins, because each one overwrites property 8.
                                If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox1.Checked = True Or (CheckBox4.Checked = True And CheckBox6.Checked = False And CheckBox3.Checked = True) Then
                                    dynBlock2(8).value = "5) 2 Линии с ВОЛС (1 шт.в)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox1.Checked = True Or (CheckBox4.Checked = False And CheckBox6.Checked = True And CheckBox3.Checked = True) Then
                                    dynBlock2(8).value = "6) 2 Линии с ВОЛС (1 шт.н)"
                                End If
                                ' Reads (CheckBox5 and CheckBox4 and CheckBox1) or (CheckBox6 and
                                ' CheckBox4 and CheckBox3), which selects the two-ВОЛС name.
                                If (CheckBox5.Checked = True And CheckBox4.Checked = True) And CheckBox1.Checked = True Or (CheckBox6.Checked = True And CheckBox4.Checked = True) And CheckBox3.Checked = True Then
                                    dynBlock2(8).value = "4) 2 Линии с ВОЛС (2 шт.)"
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ''''''''''''''''''''''''''''''''''''''''
                        If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                            ' Three-line layout: the offsets are the full TextBox4 and TextBox5
                            ' values, not halves as in the two-line case.
                            dynBlock2(24).value = CDbl(TextBox4.Text)
                            dynBlock2(26).value = CDbl(TextBox5.Text)

                            ' The same two first-section intersections as in the two-line case,
                            ' writing properties 18/22 and k(16)/k(20).
                            If g = 0 And i = 1 Then
                                Coordinates50 = dynBlock2(17).value
                                Coordinates51 = dynBlock2(19).value
                                Coordinates14 = dynBlock2(21).value
                                Coordinates15 = dynBlock2(23).value
                                Coordinates53(0) = Coordinates50(0) + T2(0)
                                Coordinates53(1) = Coordinates50(1) + T2(1)
                                Coordinates53(2) = 0
                                Coordinates54(0) = Coordinates51(0) + T2(0)
                                Coordinates54(1) = Coordinates51(1) + T2(1)
                                Coordinates54(2) = 0
                                Coordinates16(0) = Coordinates14(0) + T2(0)
                                Coordinates16(1) = Coordinates14(1) + T2(1)
                                Coordinates53(2) = 0
                                Coordinates17(0) = Coordinates15(0) + T2(0)
                                Coordinates17(1) = Coordinates15(1) + T2(1)
                                Coordinates54(2) = 0
                                Z1 = ((Coordinates53(0) - Coordinates54(0)) * (Coordinates08(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates54(1)) * (Coordinates08(0) - Coordinates07(0)))
                                Z2 = ((Coordinates53(0) - Coordinates07(0)) * (Coordinates08(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates07(1)) * (Coordinates08(0) - Coordinates07(0)))
                                Z3 = ((Coordinates53(0) - Coordinates54(0)) * (Coordinates53(1) - Coordinates07(1))) - ((Coordinates53(1) - Coordinates54(1)) * (Coordinates53(0) - Coordinates07(0)))

                                Dim Z1Z1 As Object = ((Coordinates16(0) - Coordinates17(0)) * (Coordinates027(1) - Coordinates026(1))) - ((Coordinates16(1) - Coordinates17(1)) * (Coordinates027(0) - Coordinates026(0)))
                                Dim Z2Z2 As Object = ((Coordinates16(0) - Coordinates026(0)) * (Coordinates027(1) - Coordinates026(1))) - ((Coordinates16(1) - Coordinates026(1)) * (Coordinates027(0) - Coordinates026(0)))
                                Dim Z3Z3 As Object = ((Coordinates16(0) - Coordinates17(0)) * (Coordinates16(1) - Coordinates026(1))) - ((Coordinates16(1) - Coordinates17(1)) * (Coordinates16(0) - Coordinates026(0)))
                                If Z1 <> 0 Then
                                    Z4 = Z2 / Z1
                                    Z5 = Z3 / Z1
                                    Coordinates6(0) = Coordinates53(0) + (Z4 * (Coordinates54(0) - Coordinates53(0)))
                                    Coordinates6(1) = Coordinates53(1) + (Z4 * (Coordinates54(1) - Coordinates53(1)))
                                    dynBlock2(18).value = Math.Sqrt(((Coordinates51(0) - (Coordinates6(0) - T2(0))) * (Coordinates51(0) - (Coordinates6(0) - T2(0)))) + ((Coordinates51(1) - (Coordinates6(1) - T2(1))) * (Coordinates51(1) - (Coordinates6(1) - T2(1)))))
                                    k(16).value = Math.Sqrt(((Coordinates01(0) - (Coordinates6(0) - Coordinates(0))) * (Coordinates01(0) - (Coordinates6(0) - Coordinates(0)))) + ((Coordinates01(1) - (Coordinates6(1) - Coordinates(1))) * (Coordinates01(1) - (Coordinates6(1) - Coordinates(1)))))

                                    Dim Z4Z4 As Object = Z2Z2 / Z1Z1
                                    Dim Z5Z5 As Object = Z3Z3 / Z1Z1
                                    Coordinates18(0) = Coordinates16(0) + (Z4Z4 * (Coordinates17(0) - Coordinates16(0)))
                                    Coordinates18(1) = Coordinates16(1) + (Z4Z4 * (Coordinates17(1) - Coordinates16(1)))
                                    dynBlock2(22).value = Math.Sqrt(((Coordinates15(0) - (Coordinates18(0) - T2(0))) * (Coordinates15(0) - (Coordinates18(0) - T2(0)))) + ((Coordinates15(1) - (Coordinates18(1) - T2(1))) * (Coordinates15(1) - (Coordinates18(1) - T2(1)))))
                                    k(20).value = Math.Sqrt(((Coordinates024(0) - (Coordinates18(0) - Coordinates(0))) * (Coordinates024(0) - (Coordinates18(0) - Coordinates(0)))) + ((Coordinates024(1) - (Coordinates18(1) - Coordinates(1))) * (Coordinates024(1) - (Coordinates18(1) - Coordinates(1)))))
                                End If
                            End If
                            ' Stores this block's two outer line segments as the previous ones.
                            g = 0
                            Coordinates01 = dynBlock2(17).value
                            Coordinates02 = dynBlock2(19).value
                            Coordinates07(0) = Coordinates01(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates07(1) = Coordinates01(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates07(2) = 0
                            Coordinates08(0) = Coordinates02(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates08(1) = Coordinates02(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates08(2) = 0

                            Coordinates024 = dynBlock2(21).value
                            Coordinates025 = dynBlock2(23).value
                            Coordinates026(0) = Coordinates024(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates026(1) = Coordinates024(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates026(2) = 0
                            Coordinates027(0) = Coordinates025(0) + T2(0)  ' установка новой точки списка координат
                            Coordinates027(1) = Coordinates025(1) + T2(1)  ' установка новой точки списка координат
                            Coordinates027(2) = 0

                            ' In the three-line layout CheckBox4 uses the DISTANCE/12 pair,
                            ' intersected against Coordinates012/013 and based on Coordinates4.
                            If CheckBox4.Checked = True Then
                                If Button2.Tag = "1" Then
                                    dynBlock2(15).value = 0
                                Else
                                    dynBlock2(15).value = 1
                                End If
                                dynBlock2(13).value = CDbl(TextBox7.Text.Replace(".", ","))
                                ' The intersection gives property 11 here and k(9) measured from
                                ' Coordinates4.
                                If g = 0 And i = 1 Then
                                    Coordinates25 = dynBlock2(DISTANCE).value
                                    Coordinates26 = dynBlock2(12).value
                                    Coordinates28(0) = Coordinates25(0) + T2(0)
                                    Coordinates28(1) = Coordinates25(1) + T2(1)
                                    Coordinates28(2) = 0
                                    Coordinates29(0) = Coordinates26(0) + T2(0)
                                    Coordinates29(1) = Coordinates26(1) + T2(1)
                                    Coordinates29(2) = 0

                                    Z16 = ((Coordinates28(0) - Coordinates29(0)) * (Coordinates013(1) - Coordinates012(1))) - ((Coordinates28(1) - Coordinates29(1)) * (Coordinates013(0) - Coordinates012(0)))
                                    Z17 = ((Coordinates28(0) - Coordinates012(0)) * (Coordinates013(1) - Coordinates012(1))) - ((Coordinates28(1) - Coordinates012(1)) * (Coordinates013(0) - Coordinates012(0)))
                                    Z18 = ((Coordinates28(0) - Coordinates29(0)) * (Coordinates28(1) - Coordinates012(1))) - ((Coordinates28(1) - Coordinates29(1)) * (Coordinates28(0) - Coordinates012(0)))

                                    If Z16 <> 0 Then
                                        Z19 = Z17 / Z16
                                        Z20 = Z18 / Z16
                                        Coordinates30(0) = Coordinates28(0) + (Z19 * (Coordinates29(0) - Coordinates28(0)))
                                        Coordinates30(1) = Coordinates28(1) + (Z19 * (Coordinates29(1) - Coordinates28(1)))
                                        dynBlock2(11).value = Math.Sqrt(((Coordinates26(0) - (Coordinates30(0) - T2(0))) * (Coordinates26(0) - (Coordinates30(0) - T2(0)))) + ((Coordinates26(1) - (Coordinates30(1) - T2(1))) * (Coordinates26(1) - (Coordinates30(1) - T2(1)))))
                                        k(9).value = Math.Sqrt(((Coordinates05(0) - (Coordinates30(0) - Coordinates4(0))) * (Coordinates05(0) - (Coordinates30(0) - Coordinates4(0)))) + ((Coordinates05(1) - (Coordinates30(1) - Coordinates4(1))) * (Coordinates05(1) - (Coordinates30(1) - Coordinates4(1)))))
                                    End If
                                End If
                                ' Records the DISTANCE/12 segment in its three-line buffers and
                                ' moves Coordinates4 to T2.
                                g = 0
                                Coordinates05 = dynBlock2(DISTANCE).value
                                Coordinates06 = dynBlock2(12).value
                                Coordinates012(0) = Coordinates05(0) + T2(0)
                                Coordinates012(1) = Coordinates05(1) + T2(1)
                                Coordinates012(2) = 0
                                Coordinates013(0) = Coordinates06(0) + T2(0)
                                Coordinates013(1) = Coordinates06(1) + T2(1)
                                Coordinates013(2) = 0
                                Coordinates4(0) = T2(0)
                                Coordinates4(1) = T2(1)
                                Coordinates4(2) = T2(2)
                            End If


                            ' CheckBox5 adds the 29/31 line, offset from TextBox6 and with a flag
                            ' from Button1.Tag, trimmed in the same way as in the two-line branch.
                            If CheckBox5.Checked = True Then
                                dynBlock2(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                If Button1.Tag = "1" Then
                                    dynBlock2(40).value = 0
                                Else
                                    dynBlock2(40).value = 1
                                End If

                                If g3 = 0 And i = 1 Then
                                    Coordinates19 = dynBlock2(29).value
                                    Coordinates20 = dynBlock2(31).value
                                    Coordinates21(0) = Coordinates19(0) + T2(0)
                                    Coordinates21(1) = Coordinates19(1) + T2(1)
                                    Coordinates21(2) = 0
                                    Coordinates22(0) = Coordinates20(0) + T2(0)
                                    Coordinates22(1) = Coordinates20(1) + T2(1)
                                    Coordinates22(2) = 0

                                    Z6 = ((Coordinates21(0) - Coordinates22(0)) * (Coordinates037(1) - Coordinates036(1))) - ((Coordinates21(1) - Coordinates22(1)) * (Coordinates037(0) - Coordinates036(0)))
                                    Z7 = ((Coordinates21(0) - Coordinates036(0)) * (Coordinates037(1) - Coordinates036(1))) - ((Coordinates21(1) - Coordinates036(1)) * (Coordinates037(0) - Coordinates036(0)))
                                    Z8 = ((Coordinates21(0) - Coordinates22(0)) * (Coordinates21(1) - Coordinates036(1))) - ((Coordinates21(1) - Coordinates22(1)) * (Coordinates21(0) - Coordinates036(0)))

                                    If Z6 <> 0 Then
                                        Z9 = Z7 / Z6
                                        Z10 = Z8 / Z6
                                        Coordinates23(0) = Coordinates21(0) + (Z9 * (Coordinates22(0) - Coordinates21(0)))
                                        Coordinates23(1) = Coordinates21(1) + (Z9 * (Coordinates22(1) - Coordinates21(1)))
                                        dynBlock2(30).value = Math.Sqrt(((Coordinates20(0) - (Coordinates23(0) - T2(0))) * (Coordinates20(0) - (Coordinates23(0) - T2(0)))) + ((Coordinates20(1) - (Coordinates23(1) - T2(1))) * (Coordinates20(1) - (Coordinates23(1) - T2(1)))))
                                        k(28).value = Math.Sqrt(((Coordinates030(0) - (Coordinates23(0) - Coordinates2(0))) * (Coordinates030(0) - (Coordinates23(0) - Coordinates2(0)))) + ((Coordinates030(1) - (Coordinates23(1) - Coordinates2(1))) * (Coordinates030(1) - (Coordinates23(1) - Coordinates2(1)))))
                                    End If
                                End If
                                g3 = 0
                                Coordinates030 = dynBlock2(29).value
                                Coordinates031 = dynBlock2(31).value
                                Coordinates036(0) = Coordinates030(0) + T2(0)
                                Coordinates036(1) = Coordinates030(1) + T2(1)
                                Coordinates036(2) = 0
                                Coordinates037(0) = Coordinates031(0) + T2(0)
                                Coordinates037(1) = Coordinates031(1) + T2(1)
                                Coordinates037(2) = 0
                                Coordinates2(0) = T2(0)
                                Coordinates2(1) = T2(1)
                                Coordinates2(2) = T2(2)
                            End If

                            ' CheckBox6 adds the 35/37 line, offset from TextBox8 and with a flag
                            ' from Button3.Tag, trimmed against the previous 044/045 line.
                            If CheckBox6.Checked = True Then
                                If Button3.Tag = "1" Then
                                    dynBlock2(41).value = 0
                                Else
                                    dynBlock2(41).value = 1
                                End If
                                dynBlock2(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                If g2 = 0 And i = 1 Then
                                    Coordinates38 = dynBlock2(35).value
                                    Coordinates40 = dynBlock2(37).value
                                    Coordinates41(0) = Coordinates38(0) + T2(0)
                                    Coordinates41(1) = Coordinates38(1) + T2(1)
                                    Coordinates41(2) = 0
                                    Coordinates42(0) = Coordinates40(0) + T2(0)
                                    Coordinates42(1) = Coordinates40(1) + T2(1)
                                    Coordinates42(2) = 0

                                    Z36 = ((Coordinates41(0) - Coordinates42(0)) * (Coordinates045(1) - Coordinates044(1))) - ((Coordinates41(1) - Coordinates42(1)) * (Coordinates045(0) - Coordinates044(0)))
                                    Z37 = ((Coordinates41(0) - Coordinates044(0)) * (Coordinates045(1) - Coordinates044(1))) - ((Coordinates41(1) - Coordinates044(1)) * (Coordinates045(0) - Coordinates044(0)))
                                    Z38 = ((Coordinates41(0) - Coordinates42(0)) * (Coordinates41(1) - Coordinates044(1))) - ((Coordinates41(1) - Coordinates42(1)) * (Coordinates41(0) - Coordinates044(0)))

                                    If Z36 <> 0 Then
                                        Z39 = Z37 / Z36
                                        Z40 = Z38 / Z36
                                        Coordinates39(0) = Coordinates41(0) + (Z39 * (Coordinates42(0) - Coordinates41(0)))
                                        Coordinates39(1) = Coordinates41(1) + (Z39 * (Coordinates42(1) - Coordinates41(1)))
                                        dynBlock2(36).value = Math.Sqrt(((Coordinates40(0) - (Coordinates39(0) - T2(0))) * (Coordinates40(0) - (Coordinates39(0) - T2(0)))) + ((Coordinates40(1) - (Coordinates39(1) - T2(1))) * (Coordinates40(1) - (Coordinates39(1) - T2(1)))))
                                        k(34).value = Math.Sqrt(((Coordinates034(0) - (Coordinates39(0) - Coordinates3(0))) * (Coordinates034(0) - (Coordinates39(0) - Coordinates3(0)))) + ((Coordinates034(1) - (Coordinates39(1) - Coordinates3(1))) * (Coordinates034(1) - (Coordinates39(1) - Coordinates3(1)))))
                                    End If
                                End If
                                g2 = 0

                                Coordinates034 = dynBlock2(35).value
                                Coordinates035 = dynBlock2(37).value
                                Coordinates044(0) = Coordinates034(0) + T2(0)
                                Coordinates044(1) = Coordinates034(1) + T2(1)
                                Coordinates044(2) = 0
                                Coordinates045(0) = Coordinates035(0) + T2(0)
                                Coordinates045(1) = Coordinates035(1) + T2(1)
                                Coordinates045(2) = 0
                                Coordinates3(0) = T2(0)
                                Coordinates3(1) = T2(1)
                                Coordinates3(2) = T2(2)
                            End If
                            Try
                                ' The eight combinations of CheckBox5, CheckBox4 and CheckBox6
                                ' each map to one three-line layout name in property 8.
                                If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                    dynBlock2(8).value = "7) 3 Линии"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                    dynBlock2(8).value = "8) 3 Линии с ВОЛС"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                    dynBlock2(8).value = "9) 3 Линии с ВОЛС (1 шт. в)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                    dynBlock2(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                    dynBlock2(8).value = "11) 3 Линии с ВОЛС (1 шт. н)"
                                End If
                                If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                    dynBlock2(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                    dynBlock2(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)"
                                End If
                                If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                    dynBlock2(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)"
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ''''''''''''''''''''''''''''''''''''''''
                        Try
                            ' On the first section, the five trim lengths of the new block are
                            ' shortened by half of TextBox25. When a previous block was read, its
                            ' five lengths are shortened too, leaving a gap at the coupling.
                            ' Example: TextBox25 = 1.2 subtracts 0.6 from each. A missing property
                            ' stops the remaining subtractions.
                            If i = 1 Then
                                dynBlock2(18).value = dynBlock2(18).value - (TextBox25.Text / 2)
                                dynBlock2(22).value = dynBlock2(22).value - (TextBox25.Text / 2)
                                dynBlock2(30).value = dynBlock2(30).value - (TextBox25.Text / 2)
                                dynBlock2(11).value = dynBlock2(11).value - (TextBox25.Text / 2)
                                dynBlock2(36).value = dynBlock2(36).value - (TextBox25.Text / 2)
                                If opora <> "" Then
                                    k(16).value = k(16).value - (TextBox25.Text / 2)
                                    k(20).value = k(20).value - (TextBox25.Text / 2)
                                    k(28).value = k(28).value - (TextBox25.Text / 2)
                                    k(9).value = k(9).value - (TextBox25.Text / 2)
                                    k(34).value = k(34).value - (TextBox25.Text / 2)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        '*******************************************************
                        k = dynBlock2
                        '*******************************************************
                        Coordinates(0) = T2(0)
                        ' Together with k = dynBlock2 above, the new block becomes the previous
                        ' block for the next pass, and its insertion point T2 becomes the base for
                        ' later k trim distances.
                        Coordinates(1) = T2(1)
                        Coordinates(2) = T2(2)
                    Catch ex As Exception
                    End Try
                    ' Only for a section that starts from a polyline or multiline (RISMP = 1,
                    ' which is cleared after the first section): the start entity's "KVL_proekt"
                    ' XData is rewritten so that slot 6 refers to the new block's handle.
                    Try
                        If RISMP = 1 Then
                            Try
                                Dim ObjXDataValue As Object = Nothing
                                Dim ObjDataType As Object = Nothing
                                ' ObjXDataValue receives the stored values in order, with slot 0
                                ' being the application name. Slots 1 to 5 are copied back
                                ' unchanged below.
                                starBlock.GetXData("KVL_proekt", ObjDataType, ObjXDataValue)
                                Dim xDataType(7) As Short
                                Dim xDataValue(7) As Object
                                xDataType(0) = 1001
                                xDataType(1) = 1000
                                xDataType(2) = 1000
                                xDataType(3) = 1000
                                xDataType(4) = 1000
                                xDataType(5) = 1000
                                xDataType(6) = 1000
                                xDataType(7) = 1000
                                xDataValue(0) = "KVL_proekt"
                                xDataValue(1) = ObjXDataValue(1)
                                xDataValue(2) = ObjXDataValue(2)
                                xDataValue(3) = ObjXDataValue(3)
                                xDataValue(4) = ObjXDataValue(4)
                                xDataValue(5) = ObjXDataValue(5)
                                ' Keeps the part before "^" when slot 6 has exactly two parts and
                                ' replaces the rest with the new handle. Example: "H1^H2" becomes
                                ' "H1^" plus the new handle, and "H1" becomes "^" plus the new
                                ' handle.
                                Dim objXD As String() = ObjXDataValue(6).ToString.Split("^")
                                If objXD.Length = 2 Then
                                    xDataValue(6) = objXD(0) + "^" + Block.Handle
                                Else
                                    xDataValue(6) = "^" + Block.Handle
                                End If

                                xDataValue(7) = "0"
                                starBlock.SetXData(xDataType, xDataValue)
                                starBlock.Update()
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try


                    Try
                        ' After the first placement (RIS = 1), or when opora is "1", the blocks
                        ' are linked both ways. The new block stores [app, starBlock handle, "0",
                        ' "0"]. starBlock keeps its own slot 1 and gets the new handle in slot 2
                        ' and opora2 in slot 3.
                        If RIS = 1 Or opora = "1" Then
                            If opora2 = "" Then opora2 = "0"
                            Dim xDataType1(3) As Short
                            Dim xDataValue1(3) As Object
                            xDataType1(0) = 1001
                            xDataType1(1) = 1000
                            xDataType1(2) = 1000
                            xDataType1(3) = 1000
                            xDataValue1(0) = "KVL_proekt"
                            xDataValue1(1) = starBlock.Handle
                            xDataValue1(2) = "0"
                            xDataValue1(3) = "0"

                            Block.SetXData(xDataType1, xDataValue1)
                            Block.Update()

                            Dim ObjXDataValue1 As Object = Nothing
                            Dim ObjDataType1 As Object = Nothing
                            ' Re-reads starBlock's XData so that its backward link in slot 1
                            ' survives the rewrite.
                            starBlock.GetXData("KVL_proekt", ObjDataType1, ObjXDataValue1)
                            xDataValue1(0) = "KVL_proekt"
                            xDataValue1(1) = ObjXDataValue1(1)
                            xDataValue1(2) = Block.Handle
                            xDataValue1(3) = opora2
                            starBlock.SetXData(xDataType1, xDataValue1)
                            starBlock.Update()
                        Else
                            ' No link back to a previous block, except when the route starts from
                            ' a polyline or multiline, whose handle is stored in slot 1.
                            Dim xDataType1(3) As Short
                            Dim xDataValue1(3) As Object
                            xDataType1(0) = 1001
                            xDataType1(1) = 1000
                            xDataType1(2) = 1000
                            xDataType1(3) = 1000
                            xDataValue1(0) = "KVL_proekt"
                            If RISMP = 1 Then
                                xDataValue1(1) = starBlock.Handle
                            Else
                                xDataValue1(1) = "0"
                            End If
                            xDataValue1(2) = "0"
                            xDataValue1(3) = "0"

                            Block.SetXData(xDataType1, xDataValue1)
                            Block.Update()
                        End If
                    Catch ex As Exception
                    End Try

                    ' From here on, later sections and later calls see RIS = 1 and RISMP = 0: they
                    ' ask for the next point and link blocks through the two-way XData branch.
                    RIS = 1
                    RISMP = 0


                    ' Gold and UGOL get the last section's angle. PREDDL gets the length of the
                    ' section before it (0 on the first pass). Example: lengths 10 then 8 leave
                    ' PREDDL = 10 and Distanceold = 8.
                    Gold = TP ' угол

                    UGOL = Gold
                    PREDDL = Distanceold
                    Distanceold = ObjXDataType

                    Block.Update()
                    Try
                        Block.Visible = True
                    Catch ex As Exception
                    End Try

                    ' присвоение точки элементу для дальнейшего отслеживания в контуре основном
                    T2(0) = Coordinates31(0)
                    ' The next pass, and the caller through ByRef T2, start from this section's
                    ' end. TN mirrors the same point for other code.
                    T2(1) = Coordinates31(1)
                    T2(2) = Coordinates31(2)

                    TN(0) = T2(0)
                    TN(1) = T2(1)
                    TN(2) = T2(2)

                    ' Section counter shared by three text boxes. TextBox3M is part of attribute 0
                    ' on the next block.
                    TextBox3.Text = CInt(TextBox3.Text) + 1
                    TextBox3M.Text = TextBox3.Text
                    TextBox3G.Text = TextBox3.Text

                    ' Makes the new block the predecessor for the next section's XData links and
                    ' returns it to the caller through ByRef starBlock.
                    starBlock = Block

                Catch ex As Exception
                End Try
            Next

        Catch ex As Exception
        End Try


        ' Shows the last inserted block even when its section failed before it was made visible.
        ' If no block was ever inserted, the exception is swallowed.
        Try


            Block.Visible = True
            Block.Update()

        Catch ex As Exception

        End Try

    End Sub
End Class
