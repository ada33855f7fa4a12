' Lays a cable route in the drawing as a chain of dynamic blocks named "Кабельная линия", one
' block per span, running from a start point through points the user picks. RISOVANIE prompts in a
' loop and can split a long span into equal parts. For each part it inserts or copies a block and
' writes the span length, angle, line layout, spacing and fibre widths into the block's dynamic
' properties. When there is a previous block, the line geometry of the two blocks is trimmed to
' meet at intersection points, or SOPR is called instead, and the blocks are linked both ways
' through "KVL_proekt" XData handles. Form-level state (RIS, RISMP, TN, TNS, UGOL, DL and the
' counter text boxes) carries over from one pick to the next, and cancelling the prompt ends the
' route, sometimes leaving a point-type end marker.
Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' T2 is the start point and is advanced in place to the last point reached. Gold receives the
    ''' angle of the last span. A non-empty opora$ means the route continues from starBlock, whose
    ''' property values are read as the previous block. starBlock is replaced by each newly placed
    ''' block, so on return it refers to the last block placed.
    ''' </summary>
    Public Sub RISOVANIE(ByVal Activdoc As Object, ByRef T2 As Double(), ByRef Gold As Object, ByRef opora$, ByRef starBlock As Object)
        ' Holds the block being built for the current span. At the cancel prompt, a non-Nothing
        ' value shows that this call has already laid at least one span, and that decides whether
        ' an end marker is linked to the chain.
        Dim START As Object = Nothing
        Dim a, b As Object
        ' Dynamic property collection of the previous block. It starts as starBlock's properties
        ' and is replaced by the current block's collection (b) after every span, so junction math
        ' always pairs the current block with the one just before it.
        Dim TOCHKAstar As Object = Nothing
        Dim K2op1(2) As Double
        Dim K2op1_(2) As Double
        Dim K2op2(2) As Double
        ' Insertion point of the previous block. The block-relative offsets read from TOCHKAstar
        ' are added to it when distances on the previous block are recomputed.
        Dim EPoint9(2) As Double
        ' Separate reference origins used for the previous block's upper fibre (y), lower fibre
        ' (z) and middle fibre (ym). Each one moves forward only when that line is actually drawn,
        ' so a line skipped on one span still measures against the block where it last appeared.
        Dim y(2) As Double
        Dim z(2) As Double
        Dim ym(2) As Double
        ' Keeps the support-block argument in the form-level field starOpora.
        starOpora = opora$
        ' Length of the span just drawn. It is shifted into PREDDL before being replaced, so the
        ' form keeps the last two span lengths.
        Dim DL As Double = 0
        ' ByAct is the real base point of the current block after any sideways offset. BlBy keeps
        ' that point for the previous block, and PredByAct is the previous base used while
        ' junctions are computed.
        Dim ByAct(2) As Double
        Dim BlBy(2) As Double
        Dim PredByAct(2) As Double
        FunActiv()
        ' AcalBl/Acal are the previous block's main-line end offsets in block coordinates.
        ' AcBsBl/ActBsBl hold the same two points made absolute by adding the block origin.
        Dim AcalBl(2) As Double
        Dim Acal(2) As Double
        Dim BlOff(2) As Double
        Dim AcOff(2) As Double
        Dim CPoint2op1(2) As Double
        Dim BlPt(2) As Double
        Dim AcPt(2) As Double
        Dim AcBsBl(2) As Double
        Dim ActBsBl(2) As Double
        Dim CrossPt(2) As Double
        Dim DistSr(2) As Double
        Dim AcalSr(2) As Double
        Dim SrT(2) As Double
        Dim SrT2(2) As Double
        Dim CPoint2op2(2) As Double
        Dim SrPt(2) As Double
        Dim SrPt2(2) As Double
        Dim SrBl(2) As Double
        Dim SrAc(2) As Double
        Dim SrCross(2) As Double
        Dim DiBsBl(2) As Double
        Dim DiBsDir(2) As Double
        Dim BsBlT(2) As Double
        Dim BsBlT2(2) As Double
        Dim BsMid(2) As Double
        Dim BsPt(2) As Double
        Dim BsPt2(2) As Double
        Dim BsBlByac(2) As Double
        Dim BsBlByac2(2) As Double
        Dim BsCross(2) As Double
        Dim CeBlByt(2) As Double
        Dim CeBlByt2(2) As Double
        Dim CeBlT(2) As Double
        Dim CeBlT2(2) As Double
        Dim CeMid(2) As Double
        Dim CePt(2) As Double
        Dim CePt2(2) As Double
        Dim CeBlByac(2) As Double
        Dim CeBlByac2(2) As Double
        Dim CeCross(2) As Double
        Dim CsBlByt(2) As Double
        Dim CsBlByt2(2) As Double
        Dim CsBlT(2) As Double
        Dim CsBlT2(2) As Double
        Dim CsMid(2) As Double
        Dim CsPt(2) As Double
        Dim CsPt2(2) As Double
        Dim CsBlByac(2) As Double
        Dim CsBlByac2(2) As Double
        Dim CsCross(2) As Double
        ' The VLCount flags start at 1, meaning no previous line exists, so junction trimming is
        ' skipped for the first block. They are cleared when the route starts from a support block
        ' and again after the first span, so every later span is joined to the one before it.
        Dim VLCount1 As Object = 1
        Dim VLCount2 As Object = 1
        Dim VLCount3 As Object = 1
        Dim TekshZVTip As Object
        Dim VLCount4 As Object = 1
        TekshZVTip = 1
        ' Late-bound temporaries for the 2D cross products. Period (and PeriodZ, PeriodY, PeriodS)
        ' is the parameter t along the current block's line at which it meets the previous block's
        ' line.
        Dim X3, X1, X2, Period, NewBX, ActBl, RastBl, Z3, Z1, Z2, PeriodZ, NewBZ, Y3, Y1, Y2, PeriodY, NewBY, S3, S1, S2, PeriodS, NewBS As Object
        ' BlByac/DirByac give the offset of the previous span's shifted line, and SmPoint/SmPoint2
        ' are that line's two absolute points. They are kept across iterations so each new offset
        ' span can be intersected with the last one.
        Dim BlByac(2) As Double
        Dim DirByac(2) As Double
        Dim BlDir(2) As Double
        Dim AcDir(2) As Double
        Dim BlBagBy(2) As Double
        Dim BagAc(2) As Double
        Dim SmPoint(2) As Double
        Dim SmPoint2(2) As Double
        Dim ByActBl2(2) As Double
        ' Errors while reading the previous block are swallowed. Locals left at their zero
        ' defaults then feed the later junction math.
        Try
            ' The previous block is read only when the route continues from a block and the host
            ' is not NanoCAD. The junction trimming below is also skipped on NanoCAD, so there it
            ' has nothing to read.
            If opora$ <> "" And progIDstr <> "NanoCAD.Application" Then
                VLCount1 = 0
                VLCount2 = 0
                VLCount3 = 0
                VLCount4 = 0
                TekshZVTip = 0
                ' Property values are read through indexes into this collection. The block's
                ' insertion point becomes the previous-block origin.
                TOCHKAstar = starBlock.GetDynamicBlockProperties
                EPoint9 = starBlock.Insertionpoint

                ' When a sideways offset is active, the previous origin is taken from TNS instead
                ' of the block's insertion point, and the pair of points for the previous shifted
                ' line is seeded from ByAct, K2op1 and T2.
                If Smesh <> 0 And Smeshdlina <> 0 Then
                    EPoint9(0) = TNS(0)
                    EPoint9(1) = TNS(1)
                    BlByac(0) = ByAct(0) - T2(0)
                    BlByac(1) = ByAct(1) - T2(1)
                    DirByac(0) = K2op1(0) - T2(0) + BlByac(0)
                    DirByac(1) = K2op1(1) - T2(1) + BlByac(1)
                    SmPoint(0) = BlByac(0) + T2(0)
                    SmPoint(1) = BlByac(1) + T2(1)
                    SmPoint(2) = 0
                    SmPoint2(0) = DirByac(0) + T2(0)
                    SmPoint2(1) = DirByac(1) + T2(1)
                    SmPoint2(2) = 0
                End If

                ' All three fibre reference origins start at the previous block's origin.
                y(0) = EPoint9(0)
                y(1) = EPoint9(1)
                y(2) = EPoint9(2)
                z(0) = EPoint9(0)
                z(1) = EPoint9(1)
                z(2) = EPoint9(2)
                ym(0) = EPoint9(0)
                ym(1) = EPoint9(1)
                ym(2) = EPoint9(2)
                ' With neither multi-line box ticked the layout is a single line. Properties
                ' DISTANCE and 12 are the two ends of the main line in block coordinates, and
                ' adding T2 turns them into absolute drawing points.
                If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                    ActBl = TOCHKAstar(9).value
                    AcalBl = TOCHKAstar(DISTANCE).value
                    Acal = TOCHKAstar(12).value
                    AcBsBl(0) = AcalBl(0) + T2(0)
                    AcBsBl(1) = AcalBl(1) + T2(1)
                    AcBsBl(2) = 0
                    ActBsBl(0) = Acal(0) + T2(0)
                    ActBsBl(1) = Acal(1) + T2(1)
                    ActBsBl(2) = 0
                End If

                ' Exactly one of CheckBox1/CheckBox3 ticked means two lines. Property pairs 17/19
                ' and 21/23 are the two cable lines, 29/31 the upper fibre and 35/37 the lower
                ' fibre. Each pair is made absolute against T2.
                If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                    AcalBl = TOCHKAstar(17).value
                    Acal = TOCHKAstar(19).value
                    AcBsBl(0) = AcalBl(0) + T2(0)
                    AcBsBl(1) = AcalBl(1) + T2(1)
                    AcBsBl(2) = 0
                    ActBsBl(0) = Acal(0) + T2(0)
                    ActBsBl(1) = Acal(1) + T2(1)
                    ActBsBl(2) = 0

                    CeBlByt = TOCHKAstar(21).value
                    CeBlByt2 = TOCHKAstar(23).value
                    CeBlByac(0) = CeBlByt(0) + T2(0)
                    CeBlByac(1) = CeBlByt(1) + T2(1)
                    CeBlByac(2) = 0
                    CeBlByac2(0) = CeBlByt2(0) + T2(0)
                    CeBlByac2(1) = CeBlByt2(1) + T2(1)
                    CeBlByac2(2) = 0

                    CsBlByt = TOCHKAstar(29).value
                    CsBlByt2 = TOCHKAstar(31).value
                    CsBlByac(0) = CsBlByt(0) + T2(0)
                    CsBlByac(1) = CsBlByt(1) + T2(1)
                    CsBlByac(2) = 0
                    CsBlByac2(0) = CsBlByt2(0) + T2(0)
                    CsBlByac2(1) = CsBlByt2(1) + T2(1)
                    CsBlByac2(2) = 0

                    DiBsBl = TOCHKAstar(35).value
                    DiBsDir = TOCHKAstar(37).value
                    BsBlByac(0) = DiBsBl(0) + T2(0)
                    BsBlByac(1) = DiBsBl(1) + T2(1)
                    BsBlByac(2) = 0
                    BsBlByac2(0) = DiBsDir(0) + T2(0)
                    BsBlByac2(1) = DiBsDir(1) + T2(1)
                    BsBlByac2(2) = 0
                End If

                ' Both boxes ticked means three lines. The pairs are read as in the two-line case,
                ' plus the middle line at DISTANCE/12, stored as SrBl/SrAc for the middle-fibre
                ' junction.
                If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                    AcalBl = TOCHKAstar(17).value
                    Acal = TOCHKAstar(19).value
                    AcBsBl(0) = AcalBl(0) + T2(0)
                    AcBsBl(1) = AcalBl(1) + T2(1)
                    AcBsBl(2) = 0
                    ActBsBl(0) = Acal(0) + T2(0)
                    ActBsBl(1) = Acal(1) + T2(1)
                    ActBsBl(2) = 0

                    CeBlByt = TOCHKAstar(21).value
                    CeBlByt2 = TOCHKAstar(23).value
                    CeBlByac(0) = CeBlByt(0) + T2(0)
                    CeBlByac(1) = CeBlByt(1) + T2(1)
                    CeBlByac(2) = 0
                    CeBlByac2(0) = CeBlByt2(0) + T2(0)
                    CeBlByac2(1) = CeBlByt2(1) + T2(1)
                    CeBlByac2(2) = 0

                    DistSr = TOCHKAstar(DISTANCE).value
                    AcalSr = TOCHKAstar(12).value
                    SrBl(0) = DistSr(0) + T2(0)
                    SrBl(1) = DistSr(1) + T2(1)
                    SrBl(2) = 0
                    SrAc(0) = AcalSr(0) + T2(0)
                    SrAc(1) = AcalSr(1) + T2(1)
                    SrAc(2) = 0

                    CsBlByt = TOCHKAstar(29).value
                    CsBlByt2 = TOCHKAstar(31).value
                    CsBlByac(0) = CsBlByt(0) + T2(0)
                    CsBlByac(1) = CsBlByt(1) + T2(1)
                    CsBlByac(2) = 0
                    CsBlByac2(0) = CsBlByt2(0) + T2(0)
                    CsBlByac2(1) = CsBlByt2(1) + T2(1)
                    CsBlByac2(2) = 0

                    DiBsBl = TOCHKAstar(35).value
                    DiBsDir = TOCHKAstar(37).value
                    BsBlByac(0) = DiBsBl(0) + T2(0)
                    BsBlByac(1) = DiBsBl(1) + T2(1)
                    BsBlByac(2) = 0
                    BsBlByac2(0) = DiBsDir(0) + T2(0)
                    BsBlByac2(1) = DiBsDir(1) + T2(1)
                    BsBlByac2(2) = 0
                End If
            End If
        Catch ex As Exception
        End Try
        ' The loop below ends only through Exit Do, which happens when the prompt is cancelled or
        ' a long span is declined.
        Try
            Do While 5 > 1
                ' Stores the previous origin in the form-level TNS before each prompt.
                TNS(0) = EPoint9(0)
                TNS(1) = EPoint9(1)
                Try
                    ' T2 is the base point, so the host draws a rubber band from the last point.
                    ' Cancelling the prompt raises an exception, which leads to the end-of-route
                    ' handling.
                    K2op1 = Activdoc.Utility.GetPoint(T2, "Укажите следующую точку")
                Catch ex As Exception
                    ' If the very first point is cancelled and no support block was given, one
                    ' point-type block is placed at T2 so that the start is still marked. After
                    ' a span laid in this call (START set) it is the route's end point, linked
                    ' to the last block.
                    Dim konec As Boolean = START IsNot Nothing
                    ' And binds tighter than Or, so this reads (RIS = 0 And opora$ = "") Or konec.
                    ' A marker is placed either when nothing has been drawn and no start block was
                    ' given, or when this call laid at least one span.
                    If RIS = 0 And opora$ = "" Or konec Then
                        Try
                            ' T2 has already been advanced to the end of the last span, so the
                            ' marker sits exactly where the route stops.
                            START = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                            Dim StartAttr = START.GetAttributes
                            Dim StartProp = START.GetDynamicBlockProperties
                            ' Assigning a layer that does not exist fails. The fallback creates
                            ' the layer, copies linetype, lineweight and colour from the
                            ' "Кабель_КЛ" layer if it is found, and then assigns the layer again.
                            Try
                                START.Layer = TextBox1.Text
                            Catch
                                Try
                                    Dim OldSloyType = Activdoc.Layers
                                    Dim NewSloy = Activdoc.Layers.Add(TextBox1.Text)
                                    Try
                                        For i As Object = 0 To OldSloyType.count - 1
                                            If OldSloyType(i).Name = "Кабель_КЛ" Then
                                                NewSloy.Linetype = "Continuous"
                                                NewSloy.Lineweight = OldSloyType(i).Lineweight
                                                NewSloy.TrueColor = OldSloyType(i).Truecolor
                                                Exit For
                                            End If
                                        Next i
                                    Catch
                                    End Try
                                    START.Layer = TextBox1.Text
                                Catch
                                End Try
                            End Try

                            ' The label attribute is the prefix text followed by the running block
                            ' number.
                            StartAttr(0).TextString = TextBox2.Text & TextBox3.Text
                            ' Visibility state "15) Точка" turns the block into a point marker.
                            ' The link step later recognises this state and deletes such a marker
                            ' when the route is continued.
                            StartProp(8).value = "15) Точка"
                            Try
                                ' The route data attribute has the form ComboBox4 text, "#", then
                                ' each grid value in column 1 followed by "*", with "^" between
                                ' entries. For example rows A and B under type K give "K#A*^B*".
                                ' With an empty grid the attribute is left untouched.
                                If DataGridView1.RowCount > 0 Then
                                    Dim vl = ""
                                    For j = 0 To DataGridView1.RowCount - 1
                                        If j = 0 Then
                                            vl = DataGridView1.Item(1, j).Value & "*"
                                        Else
                                            vl = vl & "^" & DataGridView1.Item(1, j).Value & "*"
                                        End If
                                    Next
                                    StartAttr(5).TextString = ComboBox4.Text & "#" & vl
                                End If
                            Catch
                            End Try

                            ' XData group code 1001 carries the registered application name and
                            ' 1000 carries strings. Field 1 holds the predecessor handle, field 2
                            ' the successor handle and field 3 an extra value, with "0" meaning
                            ' none.
                            Try
                                Dim MassivPoleya(3) As Short
                                Dim ЗначениеДанных(3) As Object
                                MassivPoleya(0) = 1001
                                MassivPoleya(1) = 1000
                                MassivPoleya(2) = 1000
                                MassivPoleya(3) = 1000
                                ЗначениеДанных(0) = "KVL_proekt"
                                ЗначениеДанных(1) = If(konec, starBlock.Handle, "0")
                                ЗначениеДанных(2) = "0"
                                ЗначениеДанных(3) = "0"
                                ' For a route end, field 1 points back to the last span block. For
                                ' a standalone start, the marker has no predecessor.
                                START.SetXData(MassivPoleya, ЗначениеДанных)
                                START.Update()
                                ' Makes the last span block's successor field point to the marker,
                                ' so the handle chain can be walked to the end point.
                                If konec Then
                                    Dim ПолеПред As Object = Nothing, ДанныеПред As Object = Nothing
                                    starBlock.GetXData("KVL_proekt", ПолеПред, ДанныеПред)
                                    ДанныеПред(2) = START.Handle
                                    starBlock.SetXData(ПолеПред, ДанныеПред)
                                End If
                            Catch
                            End Try
                            START.Update()
                            ' The end point takes the current number and leaves the counter where it is.
                            If Not konec Then TextBox3.Text = CInt(TextBox3.Text) + 1 'Счетчик размещенных блоков
                            ' The placed-block counter is mirrored into the two other counter
                            ' boxes.
                            TextBox3M.Text = TextBox3.Text
                            TextBox3G.Text = TextBox3.Text
                            ' The marker is returned through starBlock as the last block of the
                            ' route.
                            starBlock = START 'Обработка текущего блока
                        Catch
                        End Try
                    End If
                    ' The loop ends on cancel whether or not a marker was placed.
                    Exit Do
                End Try
                ' Elevation is forced to 0, and the picked target is kept in K2op1_ because K2op1
                ' is overwritten with each part's end point.
                K2op1(2) = 0
                K2op1_(0) = K2op1(0)
                K2op1_(1) = K2op1(1)
                Dim IIop1 = 1
                ' Planar span length less 0.0001. T2 (0,0) and pick (3,4) give 4.9999. The small
                ' reduction makes an exact multiple of the part length produce one part fewer than
                ' it otherwise would.
                Dim KolPr = Math.Sqrt((Math.Abs(K2op1(0) - T2(0)) * Math.Abs(K2op1(0) - T2(0))) + (Math.Abs(K2op1(1) - T2(1)) * Math.Abs(K2op1(1) - T2(1)))) - 0.0001
                Try
                    ' Spans over 1000 drawing units need confirmation. Any answer other than Yes
                    ' ends the route without drawing this span.
                    If KolPr > 1000 Then
                        If MsgBox("Большой участок, продолжить???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") = vbYes Then
                        Else
                            Exit Do
                        End If
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' With splitting on, a span longer than the limit in TextBox11 is cut into
                    ' equal parts. A pick 250 units away gives 249.9999 / 100 = 2.49, truncated to
                    ' 2, plus 1 = 3 parts. A pick 300 away gives 299.9999 / 100, which is 2 plus 1
                    ' = 3 parts. Non-numeric limit text throws and leaves one part.
                    If CheckBox7.Checked = True Then
                        KolPr = Math.Sqrt((Math.Abs(K2op1(0) - T2(0)) * Math.Abs(K2op1(0) - T2(0))) + (Math.Abs(K2op1(1) - T2(1)) * Math.Abs(K2op1(1) - T2(1)))) - 0.0001
                        If TextBox11.Text < KolPr Then
                            IIop1 = Math.Truncate(KolPr / TextBox11.Text) + 1
                        End If
                    End If
                Catch ex As Exception
                End Try

                Dim dlina As Double
                ' Length of each equal part, still based on the reduced span length.
                dlina = KolPr / IIop1
                Dim dlina_ As Double
                dlina_ = dlina
                ' Each pass places one block for one part. T2 is advanced at the end of the pass,
                ' so each part starts where the previous one ended.
                For o As Integer = 1 To IIop1
                    ' Reset for each part. SOPR may fill it, and it is written into the previous
                    ' block's field 3 when the blocks are linked.
                    Dim Kabel4Start$ = ""
                    K2op2(0) = T2(0)
                    K2op2(1) = T2(1)
                    K2op2(2) = T2(2)
                    ' Moves dlina_ along the line from the current T2 toward the pick. With a
                    ' target of (250,0) and 3 parts, the end points are about 83.33, then 166.67,
                    ' then exactly 250, because on the last part the remaining length equals
                    ' dlina_ and the ratio is 1.
                    K2op1(0) = K2op2(0) + (K2op1_(0) - K2op2(0)) * dlina_ / KolPr
                    K2op1(1) = K2op2(1) + (K2op1_(1) - K2op2(1)) * dlina_ / KolPr
                    K2op1(2) = 0
                    ' Remaining length to the pick, which keeps the ratio above exact for the next
                    ' part.
                    KolPr = KolPr - dlina_

                    Try
                        ' A fresh block is inserted for the first block of the route (RIS = 0) and
                        ' for the second part of a split span. Other parts copy starBlock and
                        ' inherit all its properties and attributes.
                        If RIS = 0 Or o = 2 Then
                            Try
                                START = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                            Catch ex As Exception
                                Try
                                    ' The first insert fails when the block definition is missing.
                                    ' InsertBlock1 is called before retrying, and if every attempt
                                    ' fails a message is shown.
                                    InsertBlock1()
                                    START = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                                Catch
                                    Try
                                        START = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    End Try
                                End Try
                            End Try
                            ' The block stays hidden while its properties are edited. It is made
                            ' visible once the span is complete, or after the loop.
                            START.Visible = False 'Невидимый блок
                            a = START.GetAttributes
                            b = START.GetDynamicBlockProperties
                            Try
                                START.Layer = TextBox1.Text
                            Catch ex As Exception
                                Try
                                    Dim NewSloy
                                    Dim OldSloyType = Activdoc.Layers
                                    NewSloy = Activdoc.Layers.Add(TextBox1.Text)
                                    Try
                                        For i As Object = 0 To OldSloyType.count - 1
                                            If OldSloyType(i).Name = "Кабель_КЛ" Then
                                                NewSloy.Linetype = "Continuous"
                                                NewSloy.Lineweight = OldSloyType(i).Lineweight
                                                NewSloy.TrueColor = OldSloyType(i).Truecolor
                                                Exit For
                                            End If
                                        Next i
                                    Catch
                                    End Try
                                    START.Layer = TextBox1.Text
                                Catch
                                End Try
                            End Try
                            ' Setting RIS back to 0 makes the following layout branches treat this
                            ' block as new, so a fresh second-part block is fully configured,
                            ' including visibility state, spacing and widths.
                            RIS = 0
                            Try
                                ' Unlike the end marker, a span block with an empty grid still
                                ' gets the type text and "#".
                                If DataGridView1.RowCount > 0 Then
                                    Dim vl = ""
                                    For j = 0 To DataGridView1.RowCount - 1
                                        If j = 0 Then
                                            vl = DataGridView1.Item(1, j).Value & "*"
                                        Else
                                            vl = vl & "^" & DataGridView1.Item(1, j).Value & "*"
                                        End If
                                    Next
                                    a(5).TextString = ComboBox4.Text & "#" & vl
                                Else
                                    a(5).TextString = ComboBox4.Text & "#" & ""
                                End If
                            Catch ex As Exception
                            End Try
                        Else
                            ' The copy keeps the previous block's layer, layout state, widths and
                            ' attributes. Only the insertion point is moved to the start of this
                            ' part.
                            START = starBlock.Copy
                            START.Insertionpoint = T2
                            START.Visible = False 'Невидимый блок
                            a = START.GetAttributes
                            b = START.GetDynamicBlockProperties
                        End If
                        ' Angle in radians of the part from its start to its end.
                        Dim UgolLinii As Double = Activdoc.Utility.AngleFromXAxis(T2, K2op1)
                        ' Length written to the block. It is the full part length, without the
                        ' 0.0001 reduction.
                        Dim DistancecabInput As Double = Math.Sqrt((T2(0) - K2op1(0)) * (T2(0) - K2op1(0)) + (T2(1) - K2op1(1)) * (T2(1) - K2op1(1)))

                        Try
                            ' Under NanoCAD the angle is taken from a temporary line drawn between
                            ' the same points, which is then deleted.
                            If progIDstr = "NanoCAD.Application" Then
                                Dim SmeshLine = Activdoc.ModelSpace.AddLine(T2, K2op1)
                                UgolLinii = SmeshLine.Angle
                                SmeshLine.delete()
                            End If
                        Catch ex As Exception
                        End Try

                        ' Writes the running label, then the length into property 3 and the angle
                        ' into property 4.
                        a(0).TextString = TextBox2.Text & TextBox3.Text
                        b(3).value = DistancecabInput
                        b(4).value = UgolLinii

                        Try
                            ' An active offset shifts the block sideways from the picked line by
                            ' Smeshdlina units.
                            If Smesh <> 0 And Smeshdlina <> 0 Then
                                Dim Tstart(2), Tend(2), K1(2) As Double
                                ' Smesh = 1 shifts to the left of the travel direction (angle +
                                ' π/2), and any other non-zero value shifts to the right (angle −
                                ' π/2). For T2 (0,0), angle 0 and offset 2, K1 is (0,2).
                                ' Tstart/Tend lie 2 units behind and ahead of that point along the
                                ' line.
                                If Smesh = 1 Then
                                    K1(0) = T2(0) + Smeshdlina * Math.Cos(UgolLinii + Math.PI / 2)
                                    K1(1) = T2(1) + Smeshdlina * Math.Sin(UgolLinii + Math.PI / 2)
                                    Tstart(0) = T2(0) + (K1(1) - T2(1)) 'Перпендикуляр по первой точке
                                    Tstart(1) = T2(1) - (K1(0) - T2(0))
                                    Tend(0) = Tstart(0) + Smeshdlina * Math.Cos(UgolLinii + Math.PI / 2)
                                    Tend(1) = Tstart(1) + Smeshdlina * Math.Sin(UgolLinii + Math.PI / 2)
                                    Tstart(0) = T2(0) - (K1(1) - T2(1))
                                    Tstart(1) = T2(1) + (K1(0) - T2(0))
                                    Tstart(2) = 0
                                    Tstart(0) = Tstart(0) + Smeshdlina * Math.Cos(UgolLinii + Math.PI / 2)
                                    Tstart(1) = Tstart(1) + Smeshdlina * Math.Sin(UgolLinii + Math.PI / 2)
                                    ' The midpoint of Tstart and Tend is T2 plus the perpendicular
                                    ' offset. In the example this is (0,2).
                                    ByAct(0) = Tend(0) - ((Tend(0) - Tstart(0)) / 2)
                                    ByAct(1) = Tend(1) - ((Tend(1) - Tstart(1)) / 2)
                                Else
                                    K1(0) = T2(0) + Smeshdlina * Math.Cos(UgolLinii - Math.PI / 2)
                                    K1(1) = T2(1) + Smeshdlina * Math.Sin(UgolLinii - Math.PI / 2)
                                    Tstart(0) = T2(0) + (K1(1) - T2(1)) 'Перпендикуляр по первой точке
                                    Tstart(1) = T2(1) - (K1(0) - T2(0))
                                    Tend(0) = Tstart(0) + Smeshdlina * Math.Cos(UgolLinii - Math.PI / 2)
                                    Tend(1) = Tstart(1) + Smeshdlina * Math.Sin(UgolLinii - Math.PI / 2)
                                    Tstart(0) = T2(0) - (K1(1) - T2(1))
                                    Tstart(1) = T2(1) + (K1(0) - T2(0))
                                    Tstart(2) = 0
                                    Tstart(0) = Tstart(0) + Smeshdlina * Math.Cos(UgolLinii - Math.PI / 2)
                                    Tstart(1) = Tstart(1) + Smeshdlina * Math.Sin(UgolLinii - Math.PI / 2)
                                    ByAct(0) = Tend(0) - ((Tend(0) - Tstart(0)) / 2)
                                    ByAct(1) = Tend(1) - ((Tend(1) - Tstart(1)) / 2)
                                End If
                                ' For every block after the first, the shifted start point is
                                ' moved to where this span's shifted line meets the previous
                                ' span's shifted line, so the two offset segments share a corner.
                                If RIS <> 0 Then
                                    'ВЫЧИСЛЕНИЕ ПО 2 ТОЧКАМ
                                    BlDir(0) = ByAct(0) - T2(0)
                                    BlDir(1) = ByAct(1) - T2(1)
                                    AcDir(0) = K2op1(0) - T2(0) + BlDir(0)
                                    AcDir(1) = K2op1(1) - T2(1) + BlDir(1)
                                    BlBagBy(0) = BlDir(0) + T2(0)
                                    BlBagBy(1) = BlDir(1) + T2(1)
                                    BlBagBy(2) = 0
                                    BagAc(0) = AcDir(0) + T2(0)
                                    BagAc(1) = AcDir(1) + T2(1)
                                    BagAc(2) = 0

                                    ' The parameter t = X1/X3 comes from 2D cross products.
                                    ' Previous line (0,2)-(10,2) and current line (8,0)-(8,10)
                                    ' give X3 = 100, X1 = 20 and t = 0.2, so the corner is at
                                    ' (8,2).
                                    X3 = (BlBagBy(0) - BagAc(0)) * (SmPoint2(1) - SmPoint(1)) - (BlBagBy(1) - BagAc(1)) * (SmPoint2(0) - SmPoint(0))
                                    X1 = (BlBagBy(0) - SmPoint(0)) * (SmPoint2(1) - SmPoint(1)) - (BlBagBy(1) - SmPoint(1)) * (SmPoint2(0) - SmPoint(0))
                                    X2 = (BlBagBy(0) - BagAc(0)) * (BlBagBy(1) - SmPoint(1)) - (BlBagBy(1) - BagAc(1)) * (BlBagBy(0) - SmPoint(0))
                                    ' Parallel lines give X3 = 0. With t forced to 0 the start
                                    ' point stays where it is.
                                    If X3 <> 0 Then
                                        Period = (X1 / X3)
                                        NewBX = (X2 / X3)
                                        ByActBl2(0) = BlBagBy(0) + (Period * (BagAc(0) - BlBagBy(0)))
                                        ByActBl2(1) = BlBagBy(1) + (Period * (BagAc(1) - BlBagBy(1)))
                                    Else
                                        Period = 0
                                        NewBX = 0
                                        ByActBl2(0) = BlBagBy(0) + (Period * (BagAc(0) - BlBagBy(0)))
                                        ByActBl2(1) = BlBagBy(1) + (Period * (BagAc(1) - BlBagBy(1)))
                                    End If
                                    Try
                                        ' Δ is how far the start point moved. When the previous
                                        ' length shrinks to the new corner (10 to 8 in the
                                        ' example), this span is shortened by Δ (10 to 8).
                                        ' Otherwise it is lengthened. The previous block's length
                                        ' is then set to the distance from its base to the corner.
                                        Dim PostavΔx = Math.Sqrt((ByActBl2(0) - ByAct(0)) * (ByActBl2(0) - ByAct(0)) + (ByActBl2(1) - ByAct(1)) * (ByActBl2(1) - ByAct(1)))
                                        If TOCHKAstar(3).value > Math.Sqrt((BlBy(0) - ByActBl2(0)) * (BlBy(0) - ByActBl2(0)) + (BlBy(1) - ByActBl2(1)) * (BlBy(1) - ByActBl2(1))) Then
                                            b(3).value = b(3).value - PostavΔx
                                        Else
                                            b(3).value = b(3).value + PostavΔx
                                        End If
                                        TOCHKAstar(3).value = Math.Sqrt((BlBy(0) - ByActBl2(0)) * (BlBy(0) - ByActBl2(0)) + (BlBy(1) - ByActBl2(1)) * (BlBy(1) - ByActBl2(1))) ' Расстояние от первой точки до опоры при смещении
                                    Catch ex As Exception
                                    End Try
                                    ' From here on the block's real base is the corner point.
                                    ByAct(0) = ByActBl2(0)
                                    ByAct(1) = ByActBl2(1)
                                End If
                                ' The current shifted line is stored as the previous line for the
                                ' next span.
                                BlByac(0) = ByAct(0) - T2(0)
                                BlByac(1) = ByAct(1) - T2(1)
                                DirByac(0) = K2op1(0) - T2(0) + BlByac(0)
                                DirByac(1) = K2op1(1) - T2(1) + BlByac(1)
                                SmPoint(0) = BlByac(0) + T2(0)
                                SmPoint(1) = BlByac(1) + T2(1)
                                SmPoint(2) = 0
                                SmPoint2(0) = DirByac(0) + T2(0)
                                SmPoint2(1) = DirByac(1) + T2(1)
                                SmPoint2(2) = 0
                                ' The block moves by the same vector that carries T2 to ByAct.
                                START.Move(T2, ByAct)
                            Else
                                ' Without an offset the base is T2 itself, and the previous base
                                ' is the previous origin.
                                ByAct(0) = T2(0)
                                ByAct(1) = T2(1)
                                PredByAct(0) = EPoint9(0)
                                PredByAct(1) = EPoint9(1)
                            End If
                        Catch ex As Exception
                        End Try

                        ' Layout and junction work runs only for the first two parts. Parts after
                        ' the second are copies of the second-part block (starBlock) and already
                        ' carry its settings.
                        If o <= 2 Then
                            Dim Tvrem(2) As Double
                            Dim EPoint9vrem(2) As Double
                            ' T2 and EPoint9 temporarily take the shifted base points, so every
                            ' relative-to-absolute conversion in this section uses the block's
                            ' real position. Both are restored after the section.
                            Tvrem(0) = T2(0)
                            Tvrem(1) = T2(1)
                            EPoint9vrem(0) = EPoint9(0)
                            EPoint9vrem(1) = EPoint9(1)
                            T2(0) = ByAct(0)
                            T2(1) = ByAct(1)
                            EPoint9(0) = PredByAct(0)
                            EPoint9(1) = PredByAct(1)
                            Try
                                ' Single-line layout. Without CheckBox4 only the visibility state
                                ' is set, and when ComboBox1 selects mode 1 or 2 the joint is
                                ' handled by SOPR instead of the geometric trimming.
                                If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                                    If CheckBox4.Checked = False Then
                                        If RIS = 0 Then b(8).value = "1) 1 Линия"
                                        If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And o = 1 Then
                                            ' SOPR runs only when a previous block exists (flag
                                            ' cleared), and only on the first part. Clearing the
                                            ' flag afterwards makes every later span eligible.
                                            If VLCount2 = 0 Then
                                                SOPR(b, TOCHKAstar, CDbl(TextBox9.Text.Replace(".", ",")), T2, EPoint9, TextBox1.Text, Kabel4Start$)
                                            End If
                                            VLCount2 = 0
                                        End If
                                    Else
                                        If RIS = 0 Then
                                            b(8).value = "2) 1 Линия с ВОЛС"
                                            ' Property 15 is a 0/1 switch driven by Button2.Tag:
                                            ' "1" gives 0 and anything else gives 1.
                                            If Button2.Tag = "1" Then
                                                b(15).value = CShort(0)
                                            Else
                                                b(15).value = CShort(1)
                                            End If
                                            ' A dot in the text is replaced by a comma before CDbl
                                            ' converts it, so the value is parsed as if the
                                            ' decimal separator were a comma.
                                            b(13).value = CDbl(TextBox7.Text.Replace(".", ","))
                                        End If
                                        If progIDstr <> "NanoCAD.Application" Then
                                            ' Mode 0 joins the two blocks geometrically by
                                            ' intersecting their main lines. This is skipped under
                                            ' NanoCAD.
                                            If ComboBox1.SelectedIndex = 0 Then
                                                If VLCount2 = 0 And o = 1 Then
                                                    RastBl = b(11).value
                                                    BlOff = b(DISTANCE).value
                                                    AcOff = b(12).value
                                                    ' Converts this block's main-line ends from block
                                                    ' coordinates to absolute points using the shifted
                                                    ' base.
                                                    BlPt(0) = BlOff(0) + T2(0) 'Определяем точку относительно первой точки
                                                    BlPt(1) = BlOff(1) + T2(1)
                                                    BlPt(2) = 0
                                                    AcPt(0) = AcOff(0) + T2(0)
                                                    AcPt(1) = AcOff(1) + T2(1)
                                                    AcPt(2) = 0
                                                    ' Same cross-product intersection as for the offset
                                                    ' corner, with this block's main line against the
                                                    ' previous block's main line (AcBsBl to ActBsBl).
                                                    ' Parallel lines fall back to t = 0.
                                                    X3 = (BlPt(0) - AcPt(0)) * (ActBsBl(1) - AcBsBl(1)) - (BlPt(1) - AcPt(1)) * (ActBsBl(0) - AcBsBl(0))
                                                    X1 = (BlPt(0) - AcBsBl(0)) * (ActBsBl(1) - AcBsBl(1)) - (BlPt(1) - AcBsBl(1)) * (ActBsBl(0) - AcBsBl(0))
                                                    X2 = (BlPt(0) - AcPt(0)) * (BlPt(1) - AcBsBl(1)) - (BlPt(1) - AcPt(1)) * (BlPt(0) - AcBsBl(0))
                                                    If X3 <> 0 Then
                                                        Period = (X1 / X3)
                                                        NewBX = (X2 / X3)
                                                        CrossPt(0) = BlPt(0) + (Period * (AcPt(0) - BlPt(0)))
                                                        CrossPt(1) = BlPt(1) + (Period * (AcPt(1) - BlPt(1)))
                                                        ' Property 11 becomes the distance from this block's
                                                        ' end point 12 to the crossing. The previous block's
                                                        ' property 9 becomes the distance from its DISTANCE
                                                        ' point to the crossing, measured in its own
                                                        ' coordinates, so both lines stop at the shared
                                                        ' point.
                                                        b(11).value = Math.Sqrt((AcOff(0) - (CrossPt(0) - T2(0))) * (AcOff(0) - (CrossPt(0) - T2(0))) + (AcOff(1) - (CrossPt(1) - T2(1))) * (AcOff(1) - (CrossPt(1) - T2(1))))
                                                        TOCHKAstar(9).value = Math.Sqrt((AcalBl(0) - (CrossPt(0) - EPoint9(0))) * (AcalBl(0) - (CrossPt(0) - EPoint9(0))) + (AcalBl(1) - (CrossPt(1) - EPoint9(1))) * (AcalBl(1) - (CrossPt(1) - EPoint9(1))))
                                                    Else
                                                        Period = 0
                                                        NewBX = 0
                                                        CrossPt(0) = BlPt(0) + (Period * (AcPt(0) - BlPt(0)))
                                                        CrossPt(1) = BlPt(1) + (Period * (AcPt(1) - BlPt(1)))
                                                        b(11).value = Math.Sqrt((AcOff(0) - (CrossPt(0) - T2(0))) * (AcOff(0) - (CrossPt(0) - T2(0))) + (AcOff(1) - (CrossPt(1) - T2(1))) * (AcOff(1) - (CrossPt(1) - T2(1))))
                                                        TOCHKAstar(9).value = Math.Sqrt((AcalBl(0) - (CrossPt(0) - EPoint9(0))) * (AcalBl(0) - (CrossPt(0) - EPoint9(0))) + (AcalBl(1) - (CrossPt(1) - EPoint9(1))) * (AcalBl(1) - (CrossPt(1) - EPoint9(1))))
                                                    End If
                                                End If
                                                ' The current block's main line is stored as the
                                                ' previous line for the next span.
                                                VLCount2 = 0
                                                ActBl = b(9).value
                                                AcalBl = b(DISTANCE).value
                                                Acal = b(12).value
                                                AcBsBl(0) = AcalBl(0) + T2(0)
                                                AcBsBl(1) = AcalBl(1) + T2(1)
                                                AcBsBl(2) = 0
                                                ActBsBl(0) = Acal(0) + T2(0)
                                                ActBsBl(1) = Acal(1) + T2(1)
                                                ActBsBl(2) = 0
                                            End If
                                            If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And o = 1 Then
                                                If VLCount2 = 0 Then
                                                    SOPR(b, TOCHKAstar, CDbl(TextBox9.Text.Replace(".", ",")), T2, EPoint9, TextBox1.Text, Kabel4Start$)
                                                End If
                                                VLCount2 = 0
                                            End If
                                        End If
                                    End If
                                End If

                                ' Two-line layout, with only one of CheckBox1/CheckBox3 ticked.
                                If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                                    If RIS = 0 Then
                                        If CheckBox1.Checked = True Then
                                            ' The spacing from TextBox4 (or TextBox5) is split
                                            ' evenly between properties 24 and 26. Text "10" gives
                                            ' 5 and 5.
                                            b(24).value = (TextBox4.Text) / 2
                                            b(26).value = (TextBox4.Text) / 2
                                        Else
                                            b(24).value = (TextBox5.Text) / 2
                                            b(26).value = (TextBox5.Text) / 2
                                        End If
                                        ' Plain "3) 2 Линии" is set only when the matching fibre
                                        ' box is off. The fibre combinations below may replace it.
                                        If (CheckBox1.Checked = True And CheckBox5.Checked = False) Or (CheckBox6.Checked = False And CheckBox3.Checked = True) Then
                                            b(8).value = "3) 2 Линии"
                                        End If
                                    End If
                                    If progIDstr <> "NanoCAD.Application" Then
                                        Try
                                            ' Both cable lines are joined: pair 17/19 against the
                                            ' stored previous pair, and pair 21/23 against
                                            ' CeBlByac/CeBlByac2.
                                            If ComboBox1.SelectedIndex = 0 Then
                                                If VLCount2 = 0 And o = 1 Then
                                                    BlOff = b(17).value
                                                    AcOff = b(19).value
                                                    CeBlT = b(21).value
                                                    CeBlT2 = b(23).value
                                                    BlPt(0) = BlOff(0) + T2(0)
                                                    BlPt(1) = BlOff(1) + T2(1)
                                                    BlPt(2) = 0
                                                    AcPt(0) = AcOff(0) + T2(0)
                                                    AcPt(1) = AcOff(1) + T2(1)
                                                    AcPt(2) = 0
                                                    CePt(0) = CeBlT(0) + T2(0)
                                                    CePt(1) = CeBlT(1) + T2(1)
                                                    BlPt(2) = 0
                                                    CePt2(0) = CeBlT2(0) + T2(0)
                                                    CePt2(1) = CeBlT2(1) + T2(1)
                                                    AcPt(2) = 0
                                                    X3 = (BlPt(0) - AcPt(0)) * (ActBsBl(1) - AcBsBl(1)) - (BlPt(1) - AcPt(1)) * (ActBsBl(0) - AcBsBl(0))
                                                    X1 = (BlPt(0) - AcBsBl(0)) * (ActBsBl(1) - AcBsBl(1)) - (BlPt(1) - AcBsBl(1)) * (ActBsBl(0) - AcBsBl(0))
                                                    X2 = (BlPt(0) - AcPt(0)) * (BlPt(1) - AcBsBl(1)) - (BlPt(1) - AcPt(1)) * (BlPt(0) - AcBsBl(0))
                                                    Dim C3 As Object = (CePt(0) - CePt2(0)) * (CeBlByac2(1) - CeBlByac(1)) - (CePt(1) - CePt2(1)) * (CeBlByac2(0) - CeBlByac(0))
                                                    Dim C1 As Object = (CePt(0) - CeBlByac(0)) * (CeBlByac2(1) - CeBlByac(1)) - (CePt(1) - CeBlByac(1)) * (CeBlByac2(0) - CeBlByac(0))
                                                    Dim C2 As Object = (CePt(0) - CePt2(0)) * (CePt(1) - CeBlByac(1)) - (CePt(1) - CePt2(1)) * (CePt(0) - CeBlByac(0))
                                                    Dim PeriodC, NewBC
                                                    ' Both lines must be non-parallel for either
                                                    ' crossing to be used. If either cross product is 0,
                                                    ' both use t = 0.
                                                    If X3 <> 0 And C3 <> 0 Then
                                                        Period = (X1 / X3)
                                                        NewBX = (X2 / X3)
                                                        CrossPt(0) = BlPt(0) + (Period * (AcPt(0) - BlPt(0)))
                                                        CrossPt(1) = BlPt(1) + (Period * (AcPt(1) - BlPt(1)))
                                                        b(18).value = Math.Sqrt((AcOff(0) - (CrossPt(0) - T2(0))) * (AcOff(0) - (CrossPt(0) - T2(0))) + (AcOff(1) - (CrossPt(1) - T2(1))) * (AcOff(1) - (CrossPt(1) - T2(1))))
                                                        TOCHKAstar(16).value = Math.Sqrt((AcalBl(0) - (CrossPt(0) - EPoint9(0))) * (AcalBl(0) - (CrossPt(0) - EPoint9(0))) + (AcalBl(1) - (CrossPt(1) - EPoint9(1))) * (AcalBl(1) - (CrossPt(1) - EPoint9(1))))
                                                        PeriodC = (C1 / C3)
                                                        NewBC = (C2 / C3)
                                                        CeCross(0) = CePt(0) + (PeriodC * (CePt2(0) - CePt(0)))
                                                        CeCross(1) = CePt(1) + (PeriodC * (CePt2(1) - CePt(1)))
                                                        ' Properties 18 and 22 on this block and 16 and 20
                                                        ' on the previous block are set to the distances to
                                                        ' the two crossings.
                                                        b(22).value = Math.Sqrt((CeBlT2(0) - (CeCross(0) - T2(0))) * (CeBlT2(0) - (CeCross(0) - T2(0))) + (CeBlT2(1) - (CeCross(1) - T2(1))) * (CeBlT2(1) - (CeCross(1) - T2(1))))
                                                        TOCHKAstar(20).value = Math.Sqrt((CeBlByt(0) - (CeCross(0) - EPoint9(0))) * (CeBlByt(0) - (CeCross(0) - EPoint9(0))) + (CeBlByt(1) - (CeCross(1) - EPoint9(1))) * (CeBlByt(1) - (CeCross(1) - EPoint9(1))))
                                                    Else
                                                        Period = 0
                                                        NewBX = 0
                                                        CrossPt(0) = BlPt(0) + (Period * (AcPt(0) - BlPt(0)))
                                                        CrossPt(1) = BlPt(1) + (Period * (AcPt(1) - BlPt(1)))
                                                        b(18).value = Math.Sqrt((AcOff(0) - (CrossPt(0) - T2(0))) * (AcOff(0) - (CrossPt(0) - T2(0))) + (AcOff(1) - (CrossPt(1) - T2(1))) * (AcOff(1) - (CrossPt(1) - T2(1))))
                                                        TOCHKAstar(16).value = Math.Sqrt((AcalBl(0) - (CrossPt(0) - EPoint9(0))) * (AcalBl(0) - (CrossPt(0) - EPoint9(0))) + (AcalBl(1) - (CrossPt(1) - EPoint9(1))) * (AcalBl(1) - (CrossPt(1) - EPoint9(1))))
                                                        PeriodC = 0
                                                        NewBC = 0
                                                        CeCross(0) = CePt(0) + (PeriodC * (CePt2(0) - CePt(0)))
                                                        CeCross(1) = CePt(1) + (PeriodC * (CePt2(1) - CePt(1)))
                                                        b(22).value = Math.Sqrt((CeBlT2(0) - (CeCross(0) - T2(0))) * (CeBlT2(0) - (CeCross(0) - T2(0))) + (CeBlT2(1) - (CeCross(1) - T2(1))) * (CeBlT2(1) - (CeCross(1) - T2(1))))
                                                        TOCHKAstar(20).value = Math.Sqrt((CeBlByt(0) - (CeCross(0) - EPoint9(0))) * (CeBlByt(0) - (CeCross(0) - EPoint9(0))) + (CeBlByt(1) - (CeCross(1) - EPoint9(1))) * (CeBlByt(1) - (CeCross(1) - EPoint9(1))))
                                                    End If
                                                End If
                                                VLCount2 = 0
                                                ' Both lines of this block become the previous lines
                                                ' for the next span.
                                                AcalBl = b(17).value
                                                Acal = b(19).value
                                                AcBsBl(0) = AcalBl(0) + T2(0)
                                                AcBsBl(1) = AcalBl(1) + T2(1)
                                                AcBsBl(2) = 0
                                                ActBsBl(0) = Acal(0) + T2(0)
                                                ActBsBl(1) = Acal(1) + T2(1)
                                                ActBsBl(2) = 0
                                                CeBlByt = b(21).value
                                                CeBlByt2 = b(23).value
                                                CeBlByac(0) = CeBlByt(0) + T2(0)
                                                CeBlByac(1) = CeBlByt(1) + T2(1)
                                                CeBlByac(2) = 0
                                                CeBlByac2(0) = CeBlByt2(0) + T2(0)
                                                CeBlByac2(1) = CeBlByt2(1) + T2(1)
                                                CeBlByac2(2) = 0
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' Upper fibre line (properties 29/31), drawn for CheckBox5, or
                                    ' for CheckBox4 when CheckBox3 is the active line box.
                                    If CheckBox5.Checked = True Or (CheckBox3.Checked = True And CheckBox4.Checked = True) Then
                                        If RIS = 0 Then
                                            ' Width and the 0/1 switch in property 40 come from
                                            ' TextBox6/Button1 when CheckBox3 is off, and from
                                            ' TextBox7/Button2 otherwise.
                                            If CheckBox3.Checked = False Then
                                                b(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                                If Button1.Tag = "1" Then
                                                    b(40).value = CShort(0)
                                                Else
                                                    b(40).value = CShort(1)
                                                End If
                                            Else
                                                b(32).value = CDbl(TextBox7.Text.Replace(".", ","))
                                                If Button2.Tag = "1" Then
                                                    b(40).value = CShort(0)
                                                Else
                                                    b(40).value = CShort(1)
                                                End If
                                            End If
                                        End If
                                        If progIDstr <> "NanoCAD.Application" Then
                                            Try
                                                If ComboBox1.SelectedIndex = 0 Then
                                                    If VLCount4 = 0 And o = 1 Then
                                                        CsBlT = b(29).value
                                                        CsBlT2 = b(31).value
                                                        CsPt(0) = CsBlT(0) + T2(0)
                                                        CsPt(1) = CsBlT(1) + T2(1)
                                                        CsPt(2) = 0
                                                        CsPt2(0) = CsBlT2(0) + T2(0)
                                                        CsPt2(1) = CsBlT2(1) + T2(1)
                                                        CsPt2(2) = 0
                                                        ' Intersects this block's upper fibre line with the
                                                        ' previous one and writes the distances into
                                                        ' property 30 here and property 28 on the previous
                                                        ' block.
                                                        Y3 = (CsPt(0) - CsPt2(0)) * (CsBlByac2(1) - CsBlByac(1)) - (CsPt(1) - CsPt2(1)) * (CsBlByac2(0) - CsBlByac(0))
                                                        Y1 = (CsPt(0) - CsBlByac(0)) * (CsBlByac2(1) - CsBlByac(1)) - (CsPt(1) - CsBlByac(1)) * (CsBlByac2(0) - CsBlByac(0))
                                                        Y2 = (CsPt(0) - CsPt2(0)) * (CsPt(1) - CsBlByac(1)) - (CsPt(1) - CsPt2(1)) * (CsPt(0) - CsBlByac(0))
                                                        If Y3 <> 0 Then
                                                            PeriodY = (Y1 / Y3)
                                                            NewBY = (Y2 / Y3)
                                                            CsCross(0) = CsPt(0) + (PeriodY * (CsPt2(0) - CsPt(0)))
                                                            CsCross(1) = CsPt(1) + (PeriodY * (CsPt2(1) - CsPt(1)))
                                                            b(30).value = Math.Sqrt((CsBlT2(0) - (CsCross(0) - T2(0))) * (CsBlT2(0) - (CsCross(0) - T2(0))) + (CsBlT2(1) - (CsCross(1) - T2(1))) * (CsBlT2(1) - (CsCross(1) - T2(1))))
                                                            TOCHKAstar(28).value = Math.Sqrt((CsBlByt(0) - (CsCross(0) - EPoint9(0))) * (CsBlByt(0) - (CsCross(0) - EPoint9(0))) + (CsBlByt(1) - (CsCross(1) - EPoint9(1))) * (CsBlByt(1) - (CsCross(1) - EPoint9(1))))
                                                        Else
                                                            PeriodY = 0
                                                            NewBY = 0
                                                            CsCross(0) = CsPt(0) + (PeriodY * (CsPt2(0) - CsPt(0)))
                                                            CsCross(1) = CsPt(1) + (PeriodY * (CsPt2(1) - CsPt(1)))
                                                            b(30).value = Math.Sqrt((CsBlT2(0) - (CsCross(0) - T2(0))) * (CsBlT2(0) - (CsCross(0) - T2(0))) + (CsBlT2(1) - (CsCross(1) - T2(1))) * (CsBlT2(1) - (CsCross(1) - T2(1))))
                                                            TOCHKAstar(28).value = Math.Sqrt((CsBlByt(0) - (CsCross(0) - EPoint9(0))) * (CsBlByt(0) - (CsCross(0) - EPoint9(0))) + (CsBlByt(1) - (CsCross(1) - EPoint9(1))) * (CsBlByt(1) - (CsCross(1) - EPoint9(1))))
                                                        End If
                                                    End If
                                                    VLCount4 = 0
                                                    CsBlByt = b(29).value
                                                    CsBlByt2 = b(31).value
                                                    CsBlByac(0) = CsBlByt(0) + T2(0)
                                                    CsBlByac(1) = CsBlByt(1) + T2(1)
                                                    CsBlByac(2) = 0
                                                    CsBlByac2(0) = CsBlByt2(0) + T2(0)
                                                    CsBlByac2(1) = CsBlByt2(1) + T2(1)
                                                    CsBlByac2(2) = 0
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' The upper-fibre reference origin moves to this block
                                        ' only because the line was drawn.
                                        y(0) = T2(0) 'Задаем первоначальное значение линии
                                        y(1) = T2(1)
                                        y(2) = T2(2)
                                    End If
                                    ' Lower fibre line (properties 35/37), drawn for CheckBox4
                                    ' together with CheckBox1, or for CheckBox6.
                                    If (CheckBox4.Checked = True And CheckBox1.Checked = True) Or CheckBox6.Checked = True Then
                                        If RIS = 0 Then
                                            If CheckBox1.Checked = True Then
                                                ' Width in property 38 and the switch in property 41
                                                ' come from TextBox7/Button2 when CheckBox1 is
                                                ' ticked, otherwise from TextBox8/Button3.
                                                b(38).value = CDbl(TextBox7.Text.Replace(".", ","))
                                                If Button2.Tag = "1" Then
                                                    b(41).value = CShort(0)
                                                Else
                                                    b(41).value = CShort(1)
                                                End If
                                            Else
                                                b(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                                If Button3.Tag = "1" Then
                                                    b(41).value = CShort(0)
                                                Else
                                                    b(41).value = CShort(1)
                                                End If
                                            End If
                                        End If
                                        If progIDstr <> "NanoCAD.Application" Then
                                            Try
                                                If ComboBox1.SelectedIndex = 0 Then
                                                    If VLCount3 = 0 And o = 1 Then
                                                        BsBlT = b(35).value
                                                        BsBlT2 = b(37).value
                                                        BsPt(0) = BsBlT(0) + T2(0)
                                                        BsPt(1) = BsBlT(1) + T2(1)
                                                        BsPt(2) = 0
                                                        BsPt2(0) = BsBlT2(0) + T2(0)
                                                        BsPt2(1) = BsBlT2(1) + T2(1)
                                                        BsPt2(2) = 0
                                                        ' The lower fibre crossing sets property 36 here and
                                                        ' property 34 on the previous block, measured from
                                                        ' the lower-fibre origin z.
                                                        Z3 = (BsPt(0) - BsPt2(0)) * (BsBlByac2(1) - BsBlByac(1)) - (BsPt(1) - BsPt2(1)) * (BsBlByac2(0) - BsBlByac(0))
                                                        Z1 = (BsPt(0) - BsBlByac(0)) * (BsBlByac2(1) - BsBlByac(1)) - (BsPt(1) - BsBlByac(1)) * (BsBlByac2(0) - BsBlByac(0))
                                                        Z2 = (BsPt(0) - BsPt2(0)) * (BsPt(1) - BsBlByac(1)) - (BsPt(1) - BsPt2(1)) * (BsPt(0) - BsBlByac(0))
                                                        If Z3 <> 0 Then
                                                            PeriodZ = (Z1 / Z3)
                                                            NewBZ = (Z2 / Z3)
                                                            BsCross(0) = BsPt(0) + (PeriodZ * (BsPt2(0) - BsPt(0)))
                                                            BsCross(1) = BsPt(1) + (PeriodZ * (BsPt2(1) - BsPt(1)))
                                                            b(36).value = Math.Sqrt((BsBlT2(0) - (BsCross(0) - T2(0))) * (BsBlT2(0) - (BsCross(0) - T2(0))) + (BsBlT2(1) - (BsCross(1) - T2(1))) * (BsBlT2(1) - (BsCross(1) - T2(1))))
                                                            TOCHKAstar(34).value = Math.Sqrt((DiBsBl(0) - (BsCross(0) - z(0))) * (DiBsBl(0) - (BsCross(0) - z(0))) + (DiBsBl(1) - (BsCross(1) - z(1))) * (DiBsBl(1) - (BsCross(1) - z(1))))
                                                        Else
                                                            PeriodZ = 0
                                                            NewBZ = 0
                                                            BsCross(0) = BsPt(0) + (PeriodZ * (BsPt2(0) - BsPt(0)))
                                                            BsCross(1) = BsPt(1) + (PeriodZ * (BsPt2(1) - BsPt(1)))
                                                            b(36).value = Math.Sqrt((BsBlT2(0) - (BsCross(0) - T2(0))) * (BsBlT2(0) - (BsCross(0) - T2(0))) + (BsBlT2(1) - (BsCross(1) - T2(1))) * (BsBlT2(1) - (BsCross(1) - T2(1))))
                                                            TOCHKAstar(34).value = Math.Sqrt((DiBsBl(0) - (BsCross(0) - z(0))) * (DiBsBl(0) - (BsCross(0) - z(0))) + (DiBsBl(1) - (BsCross(1) - z(1))) * (DiBsBl(1) - (BsCross(1) - z(1))))
                                                        End If
                                                    End If
                                                    VLCount3 = 0
                                                    DiBsBl = b(35).value
                                                    DiBsDir = b(37).value
                                                    BsBlByac(0) = DiBsBl(0) + T2(0)
                                                    BsBlByac(1) = DiBsBl(1) + T2(1)
                                                    BsBlByac(2) = 0
                                                    BsBlByac2(0) = DiBsDir(0) + T2(0)
                                                    BsBlByac2(1) = DiBsDir(1) + T2(1)
                                                    BsBlByac2(2) = 0
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        z(0) = T2(0) 'Задаем первоначальное значение линии
                                        z(1) = T2(1)
                                        z(2) = T2(2)
                                    End If
                                    If RIS = 0 Then
                                        Try
                                            ' Each condition is two And groups joined by Or. The
                                            ' assignments run in order, so "4) …(2 шт.)" wins when
                                            ' both fibres are present.
                                            If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox1.Checked = True Or CheckBox4.Checked = True And CheckBox6.Checked = False And CheckBox3.Checked = True Then
                                                b(8).value = "5) 2 Линии с ВОЛС (1 шт.в)"
                                            End If

                                            If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox4.Checked = False And CheckBox6.Checked = True And CheckBox3.Checked = True Then
                                                b(8).value = "6) 2 Линии с ВОЛС (1 шт.н)"
                                            End If

                                            If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox6.Checked = True And CheckBox4.Checked = True And CheckBox3.Checked = True Then
                                                b(8).value = "4) 2 Линии с ВОЛС (2 шт.)"
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And o = 1 Then
                                        If VLCount2 = 0 Then
                                            SOPR(b, TOCHKAstar, CDbl(TextBox9.Text.Replace(".", ",")), T2, EPoint9, TextBox1.Text, Kabel4Start$)
                                        End If
                                        VLCount2 = 0
                                    End If
                                End If
                                ' Three-line layout. Properties 24 and 26 take the full spacings
                                ' from TextBox4 and TextBox5, not halves.
                                If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                                    If RIS = 0 Then
                                        b(24).value = CDbl(TextBox4.Text)
                                        b(26).value = CDbl(TextBox5.Text)
                                    End If
                                    If progIDstr <> "NanoCAD.Application" Then
                                        Try
                                            If ComboBox1.SelectedIndex = 0 Then
                                                If VLCount2 = 0 And o = 1 Then
                                                    BlOff = b(17).value
                                                    AcOff = b(19).value
                                                    CeBlT = b(21).value
                                                    CeBlT2 = b(23).value
                                                    BlPt(0) = BlOff(0) + T2(0)
                                                    BlPt(1) = BlOff(1) + T2(1)
                                                    BlPt(2) = 0
                                                    AcPt(0) = AcOff(0) + T2(0)
                                                    AcPt(1) = AcOff(1) + T2(1)
                                                    AcPt(2) = 0
                                                    CePt(0) = CeBlT(0) + T2(0)
                                                    CePt(1) = CeBlT(1) + T2(1)
                                                    BlPt(2) = 0
                                                    CePt2(0) = CeBlT2(0) + T2(0)
                                                    CePt2(1) = CeBlT2(1) + T2(1)
                                                    AcPt(2) = 0
                                                    X3 = (BlPt(0) - AcPt(0)) * (ActBsBl(1) - AcBsBl(1)) - (BlPt(1) - AcPt(1)) * (ActBsBl(0) - AcBsBl(0))
                                                    X1 = (BlPt(0) - AcBsBl(0)) * (ActBsBl(1) - AcBsBl(1)) - (BlPt(1) - AcBsBl(1)) * (ActBsBl(0) - AcBsBl(0))
                                                    X2 = (BlPt(0) - AcPt(0)) * (BlPt(1) - AcBsBl(1)) - (BlPt(1) - AcPt(1)) * (BlPt(0) - AcBsBl(0))
                                                    Dim C3 As Object = (CePt(0) - CePt2(0)) * (CeBlByac2(1) - CeBlByac(1)) - (CePt(1) - CePt2(1)) * (CeBlByac2(0) - CeBlByac(0))
                                                    Dim C1 As Object = (CePt(0) - CeBlByac(0)) * (CeBlByac2(1) - CeBlByac(1)) - (CePt(1) - CeBlByac(1)) * (CeBlByac2(0) - CeBlByac(0))
                                                    Dim C2 As Object = (CePt(0) - CePt2(0)) * (CePt(1) - CeBlByac(1)) - (CePt(1) - CePt2(1)) * (CePt(0) - CeBlByac(0))
                                                    Dim PeriodC, NewBC
                                                    If X3 <> 0 And C3 <> 0 Then
                                                        Period = (X1 / X3)
                                                        NewBX = (X2 / X3)
                                                        CrossPt(0) = BlPt(0) + (Period * (AcPt(0) - BlPt(0)))
                                                        CrossPt(1) = BlPt(1) + (Period * (AcPt(1) - BlPt(1)))
                                                        b(18).value = Math.Sqrt((AcOff(0) - (CrossPt(0) - T2(0))) * (AcOff(0) - (CrossPt(0) - T2(0))) + (AcOff(1) - (CrossPt(1) - T2(1))) * (AcOff(1) - (CrossPt(1) - T2(1))))
                                                        TOCHKAstar(16).value = Math.Sqrt((AcalBl(0) - (CrossPt(0) - EPoint9(0))) * (AcalBl(0) - (CrossPt(0) - EPoint9(0))) + (AcalBl(1) - (CrossPt(1) - EPoint9(1))) * (AcalBl(1) - (CrossPt(1) - EPoint9(1))))
                                                        PeriodC = (C1 / C3)
                                                        NewBC = (C2 / C3)
                                                        CeCross(0) = CePt(0) + (PeriodC * (CePt2(0) - CePt(0)))
                                                        CeCross(1) = CePt(1) + (PeriodC * (CePt2(1) - CePt(1)))
                                                        b(22).value = Math.Sqrt((CeBlT2(0) - (CeCross(0) - T2(0))) * (CeBlT2(0) - (CeCross(0) - T2(0))) + (CeBlT2(1) - (CeCross(1) - T2(1))) * (CeBlT2(1) - (CeCross(1) - T2(1))))
                                                        TOCHKAstar(20).value = Math.Sqrt((CeBlByt(0) - (CeCross(0) - EPoint9(0))) * (CeBlByt(0) - (CeCross(0) - EPoint9(0))) + (CeBlByt(1) - (CeCross(1) - EPoint9(1))) * (CeBlByt(1) - (CeCross(1) - EPoint9(1))))
                                                    Else
                                                        Period = 0
                                                        NewBX = 0
                                                        CrossPt(0) = BlPt(0) + (Period * (AcPt(0) - BlPt(0)))
                                                        CrossPt(1) = BlPt(1) + (Period * (AcPt(1) - BlPt(1)))
                                                        b(18).value = Math.Sqrt((AcOff(0) - (CrossPt(0) - T2(0))) * (AcOff(0) - (CrossPt(0) - T2(0))) + (AcOff(1) - (CrossPt(1) - T2(1))) * (AcOff(1) - (CrossPt(1) - T2(1))))
                                                        TOCHKAstar(16).value = Math.Sqrt((AcalBl(0) - (CrossPt(0) - EPoint9(0))) * (AcalBl(0) - (CrossPt(0) - EPoint9(0))) + (AcalBl(1) - (CrossPt(1) - EPoint9(1))) * (AcalBl(1) - (CrossPt(1) - EPoint9(1))))
                                                        PeriodC = 0
                                                        NewBC = 0
                                                        CeCross(0) = CePt(0) + (PeriodC * (CePt2(0) - CePt(0)))
                                                        CeCross(1) = CePt(1) + (PeriodC * (CePt2(1) - CePt(1)))
                                                        b(22).value = Math.Sqrt((CeBlT2(0) - (CeCross(0) - T2(0))) * (CeBlT2(0) - (CeCross(0) - T2(0))) + (CeBlT2(1) - (CeCross(1) - T2(1))) * (CeBlT2(1) - (CeCross(1) - T2(1))))
                                                        TOCHKAstar(20).value = Math.Sqrt((CeBlByt(0) - (CeCross(0) - EPoint9(0))) * (CeBlByt(0) - (CeCross(0) - EPoint9(0))) + (CeBlByt(1) - (CeCross(1) - EPoint9(1))) * (CeBlByt(1) - (CeCross(1) - EPoint9(1))))
                                                    End If
                                                End If
                                                VLCount2 = 0
                                                AcalBl = b(17).value
                                                Acal = b(19).value
                                                AcBsBl(0) = AcalBl(0) + T2(0)
                                                AcBsBl(1) = AcalBl(1) + T2(1)
                                                AcBsBl(2) = 0
                                                ActBsBl(0) = Acal(0) + T2(0)
                                                ActBsBl(1) = Acal(1) + T2(1)
                                                ActBsBl(2) = 0
                                                CeBlByt = b(21).value
                                                CeBlByt2 = b(23).value
                                                CeBlByac(0) = CeBlByt(0) + T2(0)
                                                CeBlByac(1) = CeBlByt(1) + T2(1)
                                                CeBlByac(2) = 0
                                                CeBlByac2(0) = CeBlByt2(0) + T2(0)
                                                CeBlByac2(1) = CeBlByt2(1) + T2(1)
                                                CeBlByac2(2) = 0
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    ' Middle fibre (CheckBox4). Width goes in property 13 and the
                                    ' switch from Button2 in property 15. In mode 0 its line
                                    ' DISTANCE/12 is joined to the previous middle line SrBl/SrAc.
                                    If CheckBox4.Checked = True Then
                                        If RIS = 0 Then
                                            If Button2.Tag = "1" Then
                                                b(15).value = CShort(0)
                                            Else
                                                b(15).value = CShort(1)
                                            End If
                                            b(13).value = CDbl(TextBox7.Text.Replace(".", ","))
                                        End If
                                        If progIDstr <> "NanoCAD.Application" Then
                                            Try
                                                If ComboBox1.SelectedIndex = 0 And o = 1 Then
                                                    If VLCount1 = 0 Then
                                                        SrT = b(DISTANCE).value
                                                        SrT2 = b(12).value
                                                        SrPt(0) = SrT(0) + T2(0)
                                                        SrPt(1) = SrT(1) + T2(1)
                                                        SrPt(2) = 0
                                                        SrPt2(0) = SrT2(0) + T2(0)
                                                        SrPt2(1) = SrT2(1) + T2(1)
                                                        SrPt2(2) = 0
                                                        ' The middle fibre crossing sets property 11 here
                                                        ' and property 9 on the previous block, measured
                                                        ' from the middle-fibre origin ym.
                                                        S3 = (SrPt(0) - SrPt2(0)) * (SrAc(1) - SrBl(1)) - (SrPt(1) - SrPt2(1)) * (SrAc(0) - SrBl(0))
                                                        S1 = (SrPt(0) - SrBl(0)) * (SrAc(1) - SrBl(1)) - (SrPt(1) - SrBl(1)) * (SrAc(0) - SrBl(0))
                                                        S2 = (SrPt(0) - SrPt2(0)) * (SrPt(1) - SrBl(1)) - (SrPt(1) - SrPt2(1)) * (SrPt(0) - SrBl(0))
                                                        If S3 <> 0 Then
                                                            PeriodS = (S1 / S3)
                                                            NewBS = (S2 / S3)
                                                            SrCross(0) = SrPt(0) + (PeriodS * (SrPt2(0) - SrPt(0)))
                                                            SrCross(1) = SrPt(1) + (PeriodS * (SrPt2(1) - SrPt(1)))
                                                            b(11).value = Math.Sqrt((SrT2(0) - (SrCross(0) - T2(0))) * (SrT2(0) - (SrCross(0) - T2(0))) + (SrT2(1) - (SrCross(1) - T2(1))) * (SrT2(1) - (SrCross(1) - T2(1))))
                                                            TOCHKAstar(9).value = Math.Sqrt((DistSr(0) - (SrCross(0) - ym(0))) * (DistSr(0) - (SrCross(0) - ym(0))) + (DistSr(1) - (SrCross(1) - ym(1))) * (DistSr(1) - (SrCross(1) - ym(1))))
                                                        Else
                                                            PeriodS = 0
                                                            NewBS = 0
                                                            SrCross(0) = SrPt(0) + (PeriodS * (SrPt2(0) - SrPt(0)))
                                                            SrCross(1) = SrPt(1) + (PeriodS * (SrPt2(1) - SrPt(1)))
                                                            b(11).value = Math.Sqrt((SrT2(0) - (SrCross(0) - T2(0))) * (SrT2(0) - (SrCross(0) - T2(0))) + (SrT2(1) - (SrCross(1) - T2(1))) * (SrT2(1) - (SrCross(1) - T2(1))))
                                                            TOCHKAstar(9).value = Math.Sqrt((DistSr(0) - (SrCross(0) - ym(0))) * (DistSr(0) - (SrCross(0) - ym(0))) + (DistSr(1) - (SrCross(1) - ym(1))) * (DistSr(1) - (SrCross(1) - ym(1))))
                                                        End If
                                                    End If
                                                    VLCount1 = 0
                                                    DistSr = b(DISTANCE).value
                                                    AcalSr = b(12).value
                                                    SrBl(0) = DistSr(0) + T2(0)
                                                    SrBl(1) = DistSr(1) + T2(1)
                                                    SrBl(2) = 0
                                                    SrAc(0) = AcalSr(0) + T2(0)
                                                    SrAc(1) = AcalSr(1) + T2(1)
                                                    SrAc(2) = 0
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ym(0) = T2(0) 'Задаем первоначальное значение линии
                                        ym(1) = T2(1)
                                        ym(2) = T2(2)
                                    End If
                                    ' Upper fibre of the three-line layout, handled as in the
                                    ' two-line case but measured from origin y.
                                    If CheckBox5.Checked = True Then
                                        If RIS = 0 Then
                                            b(32).value = CDbl(TextBox6.Text.Replace(".", ","))
                                            If Button1.Tag = "1" Then
                                                b(40).value = CShort(0)
                                            Else
                                                b(40).value = CShort(1)
                                            End If
                                        End If
                                        If progIDstr <> "NanoCAD.Application" Then
                                            Try
                                                If ComboBox1.SelectedIndex = 0 Then
                                                    If VLCount4 = 0 And o = 1 Then
                                                        CsBlT = b(29).value
                                                        CsBlT2 = b(31).value
                                                        CsPt(0) = CsBlT(0) + T2(0)
                                                        CsPt(1) = CsBlT(1) + T2(1)
                                                        CsPt(2) = 0
                                                        CsPt2(0) = CsBlT2(0) + T2(0)
                                                        CsPt2(1) = CsBlT2(1) + T2(1)
                                                        CsPt2(2) = 0
                                                        Y3 = (CsPt(0) - CsPt2(0)) * (CsBlByac2(1) - CsBlByac(1)) - (CsPt(1) - CsPt2(1)) * (CsBlByac2(0) - CsBlByac(0))
                                                        Y1 = (CsPt(0) - CsBlByac(0)) * (CsBlByac2(1) - CsBlByac(1)) - (CsPt(1) - CsBlByac(1)) * (CsBlByac2(0) - CsBlByac(0))
                                                        Y2 = (CsPt(0) - CsPt2(0)) * (CsPt(1) - CsBlByac(1)) - (CsPt(1) - CsPt2(1)) * (CsPt(0) - CsBlByac(0))
                                                        If Y3 <> 0 Then
                                                            PeriodY = (Y1 / Y3)
                                                            NewBY = (Y2 / Y3)
                                                            CsCross(0) = CsPt(0) + (PeriodY * (CsPt2(0) - CsPt(0)))
                                                            CsCross(1) = CsPt(1) + (PeriodY * (CsPt2(1) - CsPt(1)))
                                                            b(30).value = Math.Sqrt((CsBlT2(0) - (CsCross(0) - T2(0))) * (CsBlT2(0) - (CsCross(0) - T2(0))) + (CsBlT2(1) - (CsCross(1) - T2(1))) * (CsBlT2(1) - (CsCross(1) - T2(1))))
                                                            TOCHKAstar(28).value = Math.Sqrt((CsBlByt(0) - (CsCross(0) - y(0))) * (CsBlByt(0) - (CsCross(0) - y(0))) + (CsBlByt(1) - (CsCross(1) - y(1))) * (CsBlByt(1) - (CsCross(1) - y(1))))
                                                        Else
                                                            PeriodY = 0
                                                            NewBY = 0
                                                            CsCross(0) = CsPt(0) + (PeriodY * (CsPt2(0) - CsPt(0)))
                                                            CsCross(1) = CsPt(1) + (PeriodY * (CsPt2(1) - CsPt(1)))
                                                            b(30).value = Math.Sqrt((CsBlT2(0) - (CsCross(0) - T2(0))) * (CsBlT2(0) - (CsCross(0) - T2(0))) + (CsBlT2(1) - (CsCross(1) - T2(1))) * (CsBlT2(1) - (CsCross(1) - T2(1))))
                                                            TOCHKAstar(28).value = Math.Sqrt((CsBlByt(0) - (CsCross(0) - y(0))) * (CsBlByt(0) - (CsCross(0) - y(0))) + (CsBlByt(1) - (CsCross(1) - y(1))) * (CsBlByt(1) - (CsCross(1) - y(1))))
                                                        End If
                                                    End If
                                                    VLCount4 = 0
                                                    CsBlByt = b(29).value
                                                    CsBlByt2 = b(31).value
                                                    CsBlByac(0) = CsBlByt(0) + T2(0)
                                                    CsBlByac(1) = CsBlByt(1) + T2(1)
                                                    CsBlByac(2) = 0
                                                    CsBlByac2(0) = CsBlByt2(0) + T2(0)
                                                    CsBlByac2(1) = CsBlByt2(1) + T2(1)
                                                    CsBlByac2(2) = 0
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        y(0) = T2(0) 'Задаем первоначальное значение линии
                                        y(1) = T2(1)
                                        y(2) = T2(2)
                                    End If
                                    ' Lower fibre of the three-line layout, with width from
                                    ' TextBox8 and the switch from Button3.
                                    If CheckBox6.Checked = True Then
                                        If RIS = 0 Then
                                            If Button3.Tag = "1" Then
                                                b(41).value = CShort(0)
                                            Else
                                                b(41).value = CShort(1)
                                            End If
                                            b(38).value = CDbl(TextBox8.Text.Replace(".", ","))
                                        End If
                                        If progIDstr <> "NanoCAD.Application" Then
                                            Try
                                                If ComboBox1.SelectedIndex = 0 Then
                                                    If VLCount3 = 0 And o = 1 Then
                                                        BsBlT = b(35).value
                                                        BsBlT2 = b(37).value
                                                        BsPt(0) = BsBlT(0) + T2(0)
                                                        BsPt(1) = BsBlT(1) + T2(1)
                                                        BsPt(2) = 0
                                                        BsPt2(0) = BsBlT2(0) + T2(0)
                                                        BsPt2(1) = BsBlT2(1) + T2(1)
                                                        BsPt2(2) = 0
                                                        Z3 = (BsPt(0) - BsPt2(0)) * (BsBlByac2(1) - BsBlByac(1)) - (BsPt(1) - BsPt2(1)) * (BsBlByac2(0) - BsBlByac(0))
                                                        Z1 = (BsPt(0) - BsBlByac(0)) * (BsBlByac2(1) - BsBlByac(1)) - (BsPt(1) - BsBlByac(1)) * (BsBlByac2(0) - BsBlByac(0))
                                                        Z2 = (BsPt(0) - BsPt2(0)) * (BsPt(1) - BsBlByac(1)) - (BsPt(1) - BsPt2(1)) * (BsPt(0) - BsBlByac(0))
                                                        If Z3 <> 0 Then
                                                            PeriodZ = (Z1 / Z3)
                                                            NewBZ = (Z2 / Z3)
                                                            BsCross(0) = BsPt(0) + (PeriodZ * (BsPt2(0) - BsPt(0)))
                                                            BsCross(1) = BsPt(1) + (PeriodZ * (BsPt2(1) - BsPt(1)))
                                                            b(36).value = Math.Sqrt((BsBlT2(0) - (BsCross(0) - T2(0))) * (BsBlT2(0) - (BsCross(0) - T2(0))) + (BsBlT2(1) - (BsCross(1) - T2(1))) * (BsBlT2(1) - (BsCross(1) - T2(1))))
                                                            TOCHKAstar(34).value = Math.Sqrt((DiBsBl(0) - (BsCross(0) - z(0))) * (DiBsBl(0) - (BsCross(0) - z(0))) + (DiBsBl(1) - (BsCross(1) - z(1))) * (DiBsBl(1) - (BsCross(1) - z(1))))
                                                        Else
                                                            PeriodZ = 0
                                                            NewBZ = 0
                                                            BsCross(0) = BsPt(0) + (PeriodZ * (BsPt2(0) - BsPt(0)))
                                                            BsCross(1) = BsPt(1) + (PeriodZ * (BsPt2(1) - BsPt(1)))
                                                            b(36).value = Math.Sqrt((BsBlT2(0) - (BsCross(0) - T2(0))) * (BsBlT2(0) - (BsCross(0) - T2(0))) + (BsBlT2(1) - (BsCross(1) - T2(1))) * (BsBlT2(1) - (BsCross(1) - T2(1))))
                                                            TOCHKAstar(34).value = Math.Sqrt((DiBsBl(0) - (BsCross(0) - z(0))) * (DiBsBl(0) - (BsCross(0) - z(0))) + (DiBsBl(1) - (BsCross(1) - z(1))) * (DiBsBl(1) - (BsCross(1) - z(1))))
                                                        End If
                                                    End If
                                                    VLCount3 = 0
                                                    DiBsBl = b(35).value
                                                    DiBsDir = b(37).value
                                                    BsBlByac(0) = DiBsBl(0) + T2(0)
                                                    BsBlByac(1) = DiBsBl(1) + T2(1)
                                                    BsBlByac(2) = 0
                                                    BsBlByac2(0) = DiBsDir(0) + T2(0)
                                                    BsBlByac2(1) = DiBsDir(1) + T2(1)
                                                    BsBlByac2(2) = 0
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        z(0) = T2(0) 'Задаем первоначальное значение линии
                                        z(1) = T2(1)
                                        z(2) = T2(2)
                                    End If
                                    If RIS = 0 Then
                                        Try
                                            ' The three fibre boxes form eight combinations, and
                                            ' each combination matches exactly one of these
                                            ' labels.
                                            If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                                b(8).value = "7) 3 Линии"
                                            End If
                                            If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                                b(8).value = "8) 3 Линии с ВОЛС"
                                            End If
                                            If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                                b(8).value = "9) 3 Линии с ВОЛС (1 шт. в)"
                                            End If
                                            If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                                b(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)"
                                            End If
                                            If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                                b(8).value = "11) 3 Линии с ВОЛС (1 шт. н)"
                                            End If
                                            If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                                b(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)"
                                            End If
                                            If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                                b(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)"
                                            End If
                                            If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                                b(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)"
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And o = 1 Then
                                        If VLCount2 = 0 Then
                                            SOPR(b, TOCHKAstar, CDbl(TextBox9.Text.Replace(".", ",")), T2, EPoint9, TextBox1.Text, Kabel4Start$)
                                        End If
                                        VLCount2 = 0
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            ' Restores the unshifted points, so the roll-forward below works from
                            ' the picked route points.
                            T2(0) = Tvrem(0)
                            T2(1) = Tvrem(1)
                            EPoint9(0) = EPoint9vrem(0)
                            EPoint9(1) = EPoint9vrem(1)
                        End If
                        Try
                            ' RISMP = 1 marks starBlock as a support block. Its eight-field XData
                            ' is rewritten with fields 1 to 5 kept and field 6 holding the
                            ' outgoing cable handle.
                            If RISMP = 1 Then
                                Try
                                    'Запоминание имени блока опоры
                                    Dim ЗначениеДанных2
                                    Dim MassivPoleya2
                                    MassivPoleya2 = Nothing
                                    ЗначениеДанных2 = Nothing
                                    starBlock.GetXData("KVL_proekt", MassivPoleya2, ЗначениеДанных2)
                                    Dim MassivPoleya1(7) As Short
                                    Dim ЗначениеДанных1(7) As Object
                                    MassivPoleya1(0) = 1001
                                    MassivPoleya1(1) = 1000
                                    MassivPoleya1(2) = 1000
                                    MassivPoleya1(3) = 1000
                                    MassivPoleya1(4) = 1000
                                    MassivPoleya1(5) = 1000
                                    MassivPoleya1(6) = 1000
                                    MassivPoleya1(7) = 1000
                                    ЗначениеДанных1(0) = "KVL_proekt"
                                    ЗначениеДанных1(1) = ЗначениеДанных2(1)
                                    ЗначениеДанных1(2) = ЗначениеДанных2(2)
                                    ЗначениеДанных1(3) = ЗначениеДанных2(3)
                                    ЗначениеДанных1(4) = ЗначениеДанных2(4)
                                    ЗначениеДанных1(5) = ЗначениеДанных2(5)
                                    ' Field 6 of the form "A^B" keeps A and replaces B with this
                                    ' block's handle. Any other shape, including an empty value,
                                    ' becomes "^" followed by the handle.
                                    Dim AA() As String = ЗначениеДанных2(6).ToString.Split("^")
                                    If AA.Length = 2 Then
                                        ЗначениеДанных1(6) = AA(0) + "^" + START.Handle
                                    Else
                                        ЗначениеДанных1(6) = "^" + START.Handle
                                    End If
                                    ЗначениеДанных1(7) = "0"

                                    starBlock.SetXData(MassivPoleya1, ЗначениеДанных1)
                                    starBlock.Update()
                                Catch ex As Exception
                                End Try
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Linking runs when a previous block exists: after the first span,
                            ' when continuing from a block marked "1", or for any later part of a
                            ' split span.
                            If RIS = 1 Or opora$ = "1" Or o > 1 Then
                                ' The previous block's field 3 always gets a value, with "0" when
                                ' SOPR left it empty.
                                If Kabel4Start$ = "" Then Kabel4Start$ = "0"
                                Dim MassivPoleya1(3) As Short
                                Dim ЗначениеДанных1(3) As Object
                                MassivPoleya1(0) = 1001
                                MassivPoleya1(1) = 1000
                                MassivPoleya1(2) = 1000
                                MassivPoleya1(3) = 1000
                                ЗначениеДанных1(0) = "KVL_proekt"
                                ЗначениеДанных1(1) = starBlock.Handle
                                ЗначениеДанных1(2) = "0"
                                ЗначениеДанных1(3) = "0"

                                ' This block points back to starBlock. Its successor field stays
                                ' "0" until the next span links it.
                                START.SetXData(MassivPoleya1, ЗначениеДанных1)
                                START.Update()
                                Dim ЗначениеДанных2
                                Dim MassivPoleya2
                                MassivPoleya2 = Nothing
                                ЗначениеДанных2 = Nothing
                                starBlock.GetXData("KVL_proekt", MassivPoleya2, ЗначениеДанных2)
                                ' The route's end point that starBlock led to is dropped, as a picked one is.
                                Try
                                    ' When the previous block's successor is a "15) Точка" end
                                    ' marker, the marker is deleted because the route now
                                    ' continues past it. A missing or invalid handle is ignored.
                                    Dim konec = Activdoc.HandleToObject(ЗначениеДанных2(2))
                                    If konec.GetDynamicBlockProperties(8).value = "15) Точка" Then konec.Delete()
                                Catch ex As Exception
                                End Try
                                ЗначениеДанных1(0) = "KVL_proekt"
                                ЗначениеДанных1(1) = ЗначениеДанных2(1)
                                ЗначениеДанных1(2) = START.Handle
                                ЗначениеДанных1(3) = Kabel4Start$
                                ' The previous block keeps its own predecessor and now points
                                ' forward to this block.
                                starBlock.SetXData(MassivPoleya1, ЗначениеДанных1)
                                starBlock.Update()
                            Else
                                ' First block of a new route: it has no predecessor unless it
                                ' leaves a support block.
                                Dim MassivPoleya1(3) As Short
                                Dim ЗначениеДанных1(3) As Object
                                MassivPoleya1(0) = 1001
                                MassivPoleya1(1) = 1000
                                MassivPoleya1(2) = 1000
                                MassivPoleya1(3) = 1000
                                ЗначениеДанных1(0) = "KVL_proekt"
                                If RISMP = 1 Then
                                    ЗначениеДанных1(1) = starBlock.Handle
                                Else
                                    ЗначениеДанных1(1) = "0"
                                End If
                                ЗначениеДанных1(2) = "0"
                                ЗначениеДанных1(3) = "0"

                                START.SetXData(MassivPoleya1, ЗначениеДанных1)
                                START.Update()
                            End If
                        Catch ex As Exception
                        End Try
                        ' RISMP only applies to the first block after a support. RIS = 1 marks
                        ' that the route has started, so later parts are copied and the junction
                        ' logic runs.
                        RISMP = 0
                        RIS = 1  'ВОССТАНАВЛИВАЕМ ПЕРЕМЕННУЮ ПОСЛЕ ВСТАВКИ БЛОКА

                        ' Roll-forward: this block's properties, base point and origin become the
                        ' previous-block data for the next span.
                        TOCHKAstar = b
                        BlBy(0) = ByAct(0)
                        BlBy(1) = ByAct(1)
                        EPoint9(0) = T2(0)
                        EPoint9(1) = T2(1)
                        EPoint9(2) = T2(2)
                        PredByAct(0) = ByAct(0)
                        PredByAct(1) = ByAct(1)
                        PredByAct(2) = ByAct(2)
                        ' The last angle is returned through Gold and mirrored into UGOL.
                        Gold = UgolLinii
                        UGOL = Gold
                        ' Shifts the previous span length into PREDDL and stores this one in DL.
                        PREDDL = DL
                        DL = DistancecabInput
                        START.Update() 'обязательно для обновления, чтобы изменения отобразились в базе

                        Try
                            START.Visible = True 'Видимость блока
                        Catch ex As Exception
                        End Try

                        ' The next part, or the next prompt, starts at this part's end.
                        T2(0) = K2op1(0)
                        T2(1) = K2op1(1)
                        T2(2) = K2op1(2)

                        ' With an offset active, TNS keeps this block's origin. A later call reads
                        ' it as the previous origin.
                        If Smesh <> 0 And Smeshdlina <> 0 Then
                            TNS(0) = EPoint9(0)
                            TNS(1) = EPoint9(1)
                            TNS(2) = EPoint9(2)
                        End If
                        ' TN keeps the route's current end point.
                        TN(0) = T2(0)
                        TN(1) = T2(1)
                        TN(2) = T2(2)

                        ' Each span block advances the counter. Non-numeric counter text throws,
                        ' and the catch below abandons the rest of this part.
                        TextBox3.Text = CInt(TextBox3.Text) + 1 'Счетчик размещенных блоков
                        TextBox3M.Text = TextBox3.Text
                        TextBox3G.Text = TextBox3.Text
                        ' This block becomes the copy source for later parts and the link target
                        ' for the next span.
                        starBlock = START 'Обработка текущего блока
                    Catch ex As Exception 'Для цикла ВСТАВКИ РАЗНЫХ ЛИНИЙ И ПОЛОВОК
                    End Try
                Next
            Loop
        Catch ex As Exception
        End Try

        ' Ensures the last block handled ends visible even if the loop was left while it was still
        ' hidden.
        Try
            START.Visible = True 'Видимость блока
        Catch ex As Exception
        End Try
    End Sub
End Class
