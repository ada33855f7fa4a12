' Draws one cable run in AutoCAD between two points as a chain of "Кабельная линия" dynamic
' blocks, split into equal pieces when CheckBox7 is set and the run is longer than the interval in
' TextBox11. For each piece, RISOVANIEPol inserts a fresh block or copies the previous one, then
' sets its length, angle, span label and layout properties from the form's checkboxes, text boxes
' and button tags. On the first piece it also works out where the new block's reference lines
' cross those of the previous block, and writes distances into both blocks so that they meet at
' those crossings. Each block is linked to the one before it through "KVL_proekt" extended data,
' with a handle pointing back and another pointing forward. The ByRef T2 and starBlock leave the
' call holding the run's end point and its last block, and RIS and the counter in TextBox3 carry
' state into the next call.
Imports System.Math

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' T2 is the start and T1 the far end of the run, and pieces are laid from T2 toward T1. A
    ''' non-empty opora means the run continues from starBlock, whose dynamic properties are read
    ''' before the first piece. Both points and starBlock are changed in place: on return T2 and T1
    ''' sit at the end of the run and starBlock is the last block drawn.
    ''' </summary>
    Sub RISOVANIEPol(ByVal Activdoc As Object, ByRef T2() As Double, ByRef T1() As Double, ByRef opora As String, ByRef starBlock As Object) 'рисование линий в автокаде, параметры старой линии
        Dim CABELBlock As Object = Nothing 'нарисованный блок обозначения Кабля
        Dim CABELDyn As Object 'атрибуты рисуемого блока обозначения Кабля
        Dim AttributCABEL As Object 'динамические свойства рисуемого блока
        ' Cleared at the start of each piece and passed to SOPR. It is then written as the fourth
        ' "KVL_proekt" string of the previous block, with "0" used when it is still empty.
        Dim Scabel As String

        Dim starDynBlock As Object = Nothing 'динамические свойства старого блока
        Dim TSTAR() As Double = New Double(2) {}
        Dim TFIN() As Double = New Double(2) {}
        ' Advanced to T2 after every piece, so it stays the origin of whatever starDynBlock
        ' currently holds.
        Dim N() As Double = New Double(2) {} 'точка вставки старого блока
        ' S2, V2 and Z2 are origins for the offsets kept in rasstTvNMINFIN, rasstTfin and
        ' rasstpoced. Each one moves only in the branch that refreshes its pair, so a stored
        ' offset is always converted back with the insertion point of the block it was read from.
        Dim S2() As Double = New Double(2) {}
        Dim V2() As Double = New Double(2) {}
        Dim Z2() As Double = New Double(2) {}

        ' Copies the caller's opora into the class field before any drawing starts.
        starOpora = opora
        ' Starts at 0 on every call, so PREDDL receives 0 after the first piece and the previous
        ' piece's length after each later one.
        Dim rasst As Double = 0 'длина предыдущего пролета
        ' The rasst arrays hold either raw offsets read from point-type dynamic properties,
        ' relative to a block's insertion point, or those offsets plus an insertion point, which
        ' gives drawing coordinates. Only X and Y take part in the geometry, and Z is forced to 0.
        Dim rassttok() As Double = New Double(2) {}
        Dim rasst134() As Double = New Double(2) {}
        Dim rasstNk() As Double = New Double(2) {}
        Dim rasstNp() As Double = New Double(2) {}
        Dim rasstVSk() As Double = New Double(2) {}
        Dim rasstT2FINNk() As Double = New Double(2) {}
        Dim rasstT2FINNp() As Double = New Double(2) {}
        ' These are the previous block's first-line reference points in drawing coordinates.
        ' Together they form the line that the new block's Nk–Np line is intersected with.
        Dim rasstT1TSTARNfin() As Double = New Double(2) {}
        Dim rasstT1TSTARNstar() As Double = New Double(2) {}
        Dim rasstsktok() As Double = New Double(2) {}
        Dim rasstpoced() As Double = New Double(2) {}
        Dim rasstNpoced() As Double = New Double(2) {}
        Dim rasstpoced2() As Double = New Double(2) {}
        Dim rasstNpoced2() As Double = New Double(2) {}
        Dim rasstvktok() As Double = New Double(2) {}
        Dim rasstNmin2() As Double = New Double(2) {}
        Dim rasstNfin2() As Double = New Double(2) {}
        Dim rasstNmin() As Double = New Double(2) {}
        Dim rasstNfin() As Double = New Double(2) {}
        Dim rasstsknk() As Double = New Double(2) {}
        Dim rasstTfin() As Double = New Double(2) {}
        Dim rasstTfinN() As Double = New Double(2) {}
        Dim rasstTfin2() As Double = New Double(2) {}
        Dim rasstTfinN2() As Double = New Double(2) {}
        Dim rasstSkPNk() As Double = New Double(2) {}
        Dim rasstTfinPt2() As Double = New Double(2) {}
        Dim rasstTfinNPt2() As Double = New Double(2) {}
        Dim rasstTfinPt() As Double = New Double(2) {}
        Dim rasstTfinNPt() As Double = New Double(2) {}
        Dim rasstskfin() As Double = New Double(2) {}
        Dim rasst2() As Double = New Double(2) {}
        Dim rasst234() As Double = New Double(2) {}
        Dim rasstNk2() As Double = New Double(2) {}
        Dim rasstNp2() As Double = New Double(2) {}
        Dim rasstsknp() As Double = New Double(2) {}
        Dim rasstT2FINNk2() As Double = New Double(2) {}
        Dim rasstT2FINNp2() As Double = New Double(2) {}
        Dim rasstT1TSTARNfin2() As Double = New Double(2) {}
        Dim rasstT1TSTARNstar2() As Double = New Double(2) {}
        Dim rasstsktok2() As Double = New Double(2) {}
        Dim rasstTvNMINFIN() As Double = New Double(2) {}
        Dim rasstVn() As Double = New Double(2) {}
        Dim rasstTvNMINFIN2() As Double = New Double(2) {}
        Dim rasstVn2() As Double = New Double(2) {}
        Dim rasstvfin() As Double = New Double(2) {}
        Dim rasstvNMINFIN2() As Double = New Double(2) {}
        Dim rasstvNpt2() As Double = New Double(2) {}
        Dim rasstvNMINFIN() As Double = New Double(2) {}
        Dim rasstvNpt() As Double = New Double(2) {}
        Dim rasstvreal() As Double = New Double(2) {}

        Dim i3 As Object = 1
        ' j, j3 and j4 are 1 on a fresh run and 0 when continuing. They gate the Koord = 1
        ' intersection steps: j covers the main lines and the SOPR call, j4 covers properties
        ' 29/31, and j3 covers properties 35/37. Each branch clears its own flag after running.
        Dim j As Object = 1 'флаг подсчета Nmin, Nmax(для оценки расстояний, определения координат блоков Опоры) чтоб не срабатывали лишний раз
        Dim j3 As Object = 1
        Dim i4 As Object
        Dim j4 As Object = 1
        i4 = 1
        ' These are late-bound Object values. x1, x11 and x12 and their xf, xv and xn counterparts
        ' hold 2D cross products for the line-intersection formula.
        Dim x1, x11, x12, x12xn, yy, TOKOUT As Object 'TOKOUT - ток на выходе

        If opora <> "" Then 'продолжаем от существующего блока
            i3 = 0
            j = 0
            j3 = 0
            j4 = 0
            i4 = 0
            ' Property and attribute collections are indexed by position, so the numeric indices
            ' below depend on the block definition's property order.
            starDynBlock = starBlock.GetDynamicBlockProperties
            ' The old block's insertion point is the origin for turning its stored offsets into
            ' drawing coordinates.
            N = starBlock.Insertionpoint
            ' All three secondary origins start at the old block, because every stored pair read
            ' below comes from it.
            S2(0) = N(0)
            S2(1) = N(1)
            S2(2) = N(2)
            V2(0) = N(0)
            V2(1) = N(1)
            V2(2) = N(2)
            Z2(0) = N(0)
            Z2(1) = N(1)
            Z2(2) = N(2)
            ' CheckBox1 and CheckBox3 select the line count: neither gives one line, exactly one
            ' gives two, both give three. Each count keeps its reference points in different
            ' dynamic properties, so the old block is read with the indices of the layout being
            ' drawn now. Every numeric index follows the property order of the "Кабельная линия"
            ' definition. The properties hold offsets from the block's insertion point, and adding
            ' N, the old block's insertion point, turns them into drawing coordinates.
            If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                ' TOKOUT starts from the old block's property 9, and a single-line branch below
                ' can later replace it with the new block's value.
                TOKOUT = starDynBlock(9).value
                rassttok = starDynBlock(DISTANCE).value 'расстояние до тока
                rasst134 = starDynBlock(12).value
                ' For example, with the old block at N = (100, 50) and a DISTANCE offset of (3,
                ' -2), rasstT1TSTARNfin becomes (103, 48).
                rasstT1TSTARNfin(0) = rassttok(0) + N(0)
                rasstT1TSTARNfin(1) = rassttok(1) + N(1)
                rasstT1TSTARNfin(2) = 0
                rasstT1TSTARNstar(0) = rasst134(0) + N(0)
                rasstT1TSTARNstar(1) = rasst134(1) + N(1)
                rasstT1TSTARNstar(2) = 0
            End If
            ' With two lines the first pair moves to 17/19 and a second pair is read from 21/23.
            ' Pairs 29/31 and 35/37 are also loaded for the CheckBox5/CheckBox6 branches.
            If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                rassttok = starDynBlock(17).value
                rasst134 = starDynBlock(19).value
                rasstT1TSTARNfin(0) = rassttok(0) + N(0)
                rasstT1TSTARNfin(1) = rassttok(1) + N(1)
                rasstT1TSTARNfin(2) = 0
                rasstT1TSTARNstar(0) = rasst134(0) + N(0)
                rasstT1TSTARNstar(1) = rasst134(1) + N(1)
                rasstT1TSTARNstar(2) = 0
                rasst2 = starDynBlock(21).value
                rasst234 = starDynBlock(23).value
                rasstT1TSTARNfin2(0) = rasst2(0) + N(0)
                rasstT1TSTARNfin2(1) = rasst2(1) + N(1)
                rasstT1TSTARNfin2(2) = 0
                rasstT1TSTARNstar2(0) = rasst234(0) + N(0)
                rasstT1TSTARNstar2(1) = rasst234(1) + N(1)
                rasstT1TSTARNstar2(2) = 0
                ' The 29/31 pair feeds the j4-gated intersection, and the 35/37 pair feeds the
                ' j3-gated one.
                rasstTvNMINFIN = starDynBlock(29).value 'tvNmin
                rasstVn = starDynBlock(31).value 'vn
                rasstvNMINFIN(0) = rasstTvNMINFIN(0) + N(0)
                rasstvNMINFIN(1) = rasstTvNMINFIN(1) + N(1)
                rasstvNMINFIN(2) = 0
                rasstvNpt(0) = rasstVn(0) + N(0)
                rasstvNpt(1) = rasstVn(1) + N(1)
                rasstvNpt(2) = 0
                rasstTfin = starDynBlock(35).value 'tvfin
                rasstTfinN = starDynBlock(37).value 'Nfin
                rasstTfinPt(0) = rasstTfin(0) + N(0)
                rasstTfinPt(1) = rasstTfin(1) + N(1)
                rasstTfinPt(2) = 0
                rasstTfinNPt(0) = rasstTfinN(0) + N(0)
                rasstTfinNPt(1) = rasstTfinN(1) + N(1)
                rasstTfinNPt(2) = 0
            End If
            ' With three lines, DISTANCE/12 is still needed, because the CheckBox4 branch
            ' intersects its line against rasstNmin and rasstNfin.
            If CheckBox1.Checked = True And CheckBox3.Checked = True Then
                rassttok = starDynBlock(17).value
                rasst134 = starDynBlock(19).value
                rasstT1TSTARNfin(0) = rassttok(0) + N(0)
                rasstT1TSTARNfin(1) = rassttok(1) + N(1)
                rasstT1TSTARNfin(2) = 0
                rasstT1TSTARNstar(0) = rasst134(0) + N(0)
                rasstT1TSTARNstar(1) = rasst134(1) + N(1)
                rasstT1TSTARNstar(2) = 0
                rasst2 = starDynBlock(21).value
                rasst234 = starDynBlock(23).value
                rasstT1TSTARNfin2(0) = rasst2(0) + N(0)
                rasstT1TSTARNfin2(1) = rasst2(1) + N(1)
                rasstT1TSTARNfin2(2) = 0
                rasstT1TSTARNstar2(0) = rasst234(0) + N(0)
                rasstT1TSTARNstar2(1) = rasst234(1) + N(1)
                rasstT1TSTARNstar2(2) = 0
                rasstpoced = starDynBlock(DISTANCE).value
                rasstNpoced = starDynBlock(12).value
                rasstNmin(0) = rasstpoced(0) + N(0)
                rasstNmin(1) = rasstpoced(1) + N(1)
                rasstNmin(2) = 0
                rasstNfin(0) = rasstNpoced(0) + N(0)
                rasstNfin(1) = rasstNpoced(1) + N(1)
                rasstNfin(2) = 0
                rasstTvNMINFIN = starDynBlock(29).value 'tvNmin
                rasstVn = starDynBlock(31).value 'vn
                rasstvNMINFIN(0) = rasstTvNMINFIN(0) + N(0)
                rasstvNMINFIN(1) = rasstTvNMINFIN(1) + N(1)
                rasstvNMINFIN(2) = 0
                rasstvNpt(0) = rasstVn(0) + N(0)
                rasstvNpt(1) = rasstVn(1) + N(1)
                rasstvNpt(2) = 0
                rasstTfin = starDynBlock(35).value 'tvfin
                rasstTfinN = starDynBlock(37).value 'Nfin
                rasstTfinPt(0) = rasstTfin(0) + N(0)
                rasstTfinPt(1) = rasstTfin(1) + N(1)
                rasstTfinPt(2) = 0
                rasstTfinNPt(0) = rasstTfinN(0) + N(0)
                rasstTfinNPt(1) = rasstTfinN(1) + N(1)
                rasstTfinNPt(2) = 0
            End If
        End If

        ' Koord is the loop index over pieces. L and l2 receive each piece's angle and length.
        Dim TOKIN, xf1, xf11, xf12, xf12xn, yyf, xv1, xv11, xv12, xv12xn, yyv, xn1, xn11, xn12, xn12xn, yyn As Object
        Dim Koord As Integer
        Dim L As Double
        Dim l2 As Double
        Dim NewLayer, AllLayers As Object
        Dim iz As Object
        ' A failure outside the per-piece Try ends drawing without a message. The final block is
        ' still made visible after this Try.
        Try

            'подбираем номер участка для автовставки обозначения
            TSTAR(0) = T1(0) : TSTAR(1) = T1(1)
            Dim kol As Integer
            ' kol is the number of pieces. It stays 1 unless CheckBox7 splits the run.
            kol = 1

            Dim perer2 As Double
            Dim perer3 As Double
            ' Planar length from T1 to T2 with Z ignored, less 0.0001.
            perer2 = Sqrt(Abs(T1(0) - T2(0)) * Abs(T1(0) - T2(0)) + Abs(T1(1) - T2(1)) * Abs(T1(1) - T2(1))) - 0.0001
            Try
                If CheckBox7.Checked = True Then
                    'если отрисовываем и Длины пролетов > интервала отрисовки
                    perer2 = Sqrt(Abs(T1(0) - T2(0)) * Abs(T1(0) - T2(0)) + Abs(T1(1) - T2(1)) * Abs(T1(1) - T2(1))) - 0.0001
                    ' The text is converted to Double for the comparison and the division.
                    ' Example: points 25.0001 apart give perer2 = 25, and an interval of 10 gives
                    ' kol = Truncate(2.5) + 1 = 3 pieces of 8.3333. A non-numeric or zero interval
                    ' makes the conversion throw or overflow inside this Try, and kol stays 1.
                    If TextBox11.Text < perer2 Then kol = Truncate((perer2 / TextBox11.Text)) + 1
                End If
            Catch ex As Exception
            End Try
            ' Equal step length for all pieces.
            perer3 = perer2 / kol
            Dim Step2 As Double = perer3 'шаг отрисовки длины при интервале
            ' Each pass draws one piece from T2 to a newly computed T1. At the end of the pass T2
            ' becomes that T1, so the pieces chain end to end.
            For Koord = 1 To kol
                Scabel = ""
                TFIN(0) = T2(0) : TFIN(1) = T2(1) : TFIN(2) = T2(2)
                ' perer2 is the length still left to TSTAR, so the fraction Step2/perer2 grows
                ' each pass. With three pieces it runs 1/3, 1/2, then 1, and the last piece ends
                ' exactly on TSTAR. With kol = 1 the fraction is 1 at once.
                T1(0) = TFIN(0) + (TSTAR(0) - TFIN(0)) * Step2 / perer2
                T1(1) = TFIN(1) + (TSTAR(1) - TFIN(1)) * Step2 / perer2
                T1(2) = 0
                ' Keeps perer2 equal to the remaining length for the next pass's fraction.
                perer2 = perer2 - Step2
                ' A failure here abandons the rest of the piece, including the advance of T2 and
                ' starBlock, and the loop moves on to the next Koord.
                Try
                    ' A fresh block is inserted when RIS is 0 or on the second piece. Otherwise
                    ' the previous block is copied, so its property values carry over.
                    If RIS = 0 Or Koord = 2 Then
                        Try 'вставляем в автокад блок в участке где нарисовали линию
                            ' The arguments are insertion point, block name, X/Y/Z scale and
                            ' rotation. Rotation is 0 because the direction is set later through
                            ' dynamic property 4.
                            CABELBlock = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                        Catch ex As Exception
                            'если блока нет, то вставляем его в кабельную линию
                            Try
                                ' If the first insert fails, InsertBlock1 is called and the insert
                                ' is retried, then retried once more before the message.
                                InsertBlock1()
                                CABELBlock = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                            Catch
                                Try
                                    CABELBlock = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                                End Try
                            End Try
                        End Try

                        CABELBlock.Visible = False ' делаем кабель невидимым

                        CABELDyn = CABELBlock.GetAttributes
                        AttributCABEL = CABELBlock.GetDynamicBlockProperties
                        Try
                            ' When that form is open, every new handle is appended to HandleBl
                            ' with "^" between entries. For example, "1A2" becomes "1A2^1A3".
                            If Корректировка_новая.Visible = True Then
                                If Корректировка_новая.HandleBl = "" Then
                                    Корректировка_новая.HandleBl = CABELBlock.Handle
                                Else
                                    Корректировка_новая.HandleBl = Корректировка_новая.HandleBl + "^" + CABELBlock.Handle
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Assigning a missing layer throws. The catch then creates the layer
                            ' and copies settings from "Кабель_КЛ" before assigning again.
                            CABELBlock.Layer = TextBox1.Text
                        Catch ex As Exception
                            Try
                                AllLayers = Activdoc.Layers
                                NewLayer = Activdoc.Layers.Add(TextBox1.Text)
                                Try
                                    ' Stops at the first layer named "Кабель_КЛ". If there is
                                    ' none, the new layer keeps its default lineweight and colour,
                                    ' and its linetype is not set.
                                    For iz = 0 To AllLayers.count - 1
                                        If AllLayers(iz).Name = "Кабель_КЛ" Then
                                            NewLayer.Linetype = "Continuous"
                                            NewLayer.Lineweight = AllLayers(iz).Lineweight
                                            NewLayer.TrueColor = AllLayers(iz).Truecolor
                                            Exit For
                                        End If
                                    Next
                                Catch
                                End Try
                                CABELBlock.Layer = TextBox1.Text
                            Catch
                            End Try
                        End Try
                        Try
                            ' Column 1 of each row is joined with a trailing "*" and "^" between
                            ' rows. Rows "A" and "B" with ComboBox4 "X" give "X#A*^B*". With no
                            ' rows the text is "X#".
                            If DataGridView1.RowCount > 0 Then
                                Dim KL As String = ""
                                For xa As Integer = 0 To DataGridView1.RowCount - 1
                                    If xa = 0 Then KL = DataGridView1(1, xa).Value & "*" Else KL = KL & "^" & DataGridView1(1, xa).Value & "*"
                                Next
                                CABELDyn(5).TextString = ComboBox4.Text + "#" + KL
                            Else
                                CABELDyn(5).TextString = ComboBox4.Text + "#" + ""
                            End If
                        Catch ex As Exception
                        End Try
                        RIS = 0
                    Else
                        'исключаем разрыв текста в поворачиваемых динамических блоках 
                        CABELBlock = starBlock.Copy
                        ' The copy keeps every attribute and property of the previous block, and
                        ' only its position moves to the new piece's start.
                        CABELBlock.Insertionpoint = T2
                        CABELBlock.Visible = False ' делаем кабель невидимым
                        CABELDyn = CABELBlock.GetAttributes 'в переменную блока
                        AttributCABEL = CABELBlock.GetDynamicBlockProperties
                        Try
                            If Корректировка_новая.Visible = True Then
                                If Корректировка_новая.HandleBl = "" Then
                                    Корректировка_новая.HandleBl = CABELBlock.Handle
                                Else
                                    Корректировка_новая.HandleBl = Корректировка_новая.HandleBl + "^" + CABELBlock.Handle
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' AngleFromXAxis returns radians. With T2 = (0, 0) and T1 = (0, 5), L is about
                    ' 1.5708 and l2 is 5.
                    L = Activdoc.Utility.AngleFromXAxis(T2, T1) 'определяем угол для определения координат поворота блока Опора групповая
                    l2 = Sqrt((T2(0) - T1(0)) * (T2(0) - T1(0)) + (T2(1) - T1(1)) * (T2(1) - T1(1))) 'определяем длину пролета для характеристик отрисовываемого блока
                    CABELDyn(0).TextString = TextBox2.Text + TextBox3.Text 'СТРУКТУРА
                    ' Property 3 takes the piece length and property 4 the direction, which
                    ' together stretch and turn the block along the piece.
                    AttributCABEL(3).value = l2
                    AttributCABEL(4).value = L

                    ' One progress step per piece.
                    Form4.ProgressBar1.PerformStep()

                    ' Layout properties are rewritten only on the first two pieces. Later pieces
                    ' are copies of the second and inherit its values.
                    If Not (Koord > 2) Then
                        ' An exception here, such as a non-numeric text box, skips the remaining
                        ' property writes for this piece, but the piece is still linked and shown.
                        Try
                            If CheckBox1.Checked = False And CheckBox3.Checked = False Then
                                If CheckBox4.Checked = False Then
                                    ' Property 8 holds the layout text. The number at its start
                                    ' identifies the combination of lines.
                                    AttributCABEL(8).value = "1) 1 Линия" 'SOEDIN
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And Koord = 1 Then
                                        If j = 0 Then
                                            ' SOPR receives both property sets, TextBox9's number,
                                            ' both insertion points, the layer name and Scabel.
                                            ' Because j is 1 on a fresh run, it is called only
                                            ' when continuing.
                                            SOPR(AttributCABEL, starDynBlock, CDbl(TextBox9.Text.Replace(".", ",")), T2, N, TextBox1.Text, Scabel)
                                        End If
                                        j = 0
                                    End If
                                Else
                                    AttributCABEL(8).value = "2) 1 Линия с ВОЛС" 'SOEDIN
                                    ' A Tag of "1" writes 0, and any other Tag writes 1, both as
                                    ' Short values.
                                    If Button2.Tag = "1" Then AttributCABEL(15).value = 0S Else AttributCABEL(15).value = 1S
                                    ' Swapping "." for "," lets a value typed with a dot parse
                                    ' where the comma is the decimal separator.
                                    AttributCABEL(13).value = CDbl(TextBox7.Text.Replace(".", ",")) 'Zp
                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' On the first piece of a continued run, the new block's
                                        ' Nk–Np line is intersected with the previous block's
                                        ' line.
                                        If j = 0 And Koord = 1 Then
                                            'координаты первого атрибута тока
                                            TOKIN = AttributCABEL(11).value
                                            rasstNk = AttributCABEL(DISTANCE).value 'расстояние до тока
                                            rasstNp = AttributCABEL(12).value
                                            'вычисляем координаты точки пересечения от Tft до  Nmin-Nfin
                                            rasstT2FINNk(0) = rasstNk(0) + T2(0)
                                            rasstT2FINNk(1) = rasstNk(1) + T2(1)
                                            rasstT2FINNk(2) = 0
                                            rasstT2FINNp(0) = rasstNp(0) + T2(0)
                                            rasstT2FINNp(1) = rasstNp(1) + T2(1)
                                            rasstT2FINNp(2) = 0
                                            ' For the line through P1 = Nk and P2 = Np and the
                                            ' line through Q1 = Nfin and Q2 = Nstar, x1 =
                                            ' (P1−P2)×(Q2−Q1) and x11 = (P1−Q1)×(Q2−Q1). The
                                            ' crossing lies at P1 + (x11/x1)(P2−P1). Example: P1 =
                                            ' (0,1), P2 = (10,1), Q1 = (5,−5), Q2 = (5,5) gives x1
                                            ' = −100 and x11 = −50, so the ratio is 0.5 and the
                                            ' crossing is (5,1).
                                            x1 = (rasstT2FINNk(0) - rasstT2FINNp(0)) * (rasstT1TSTARNstar(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT2FINNp(1)) * (rasstT1TSTARNstar(0) - rasstT1TSTARNfin(0))
                                            x11 = (rasstT2FINNk(0) - rasstT1TSTARNfin(0)) * (rasstT1TSTARNstar(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT1TSTARNfin(1)) * (rasstT1TSTARNstar(0) - rasstT1TSTARNfin(0))
                                            x12 = (rasstT2FINNk(0) - rasstT2FINNp(0)) * (rasstT2FINNk(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT2FINNp(1)) * (rasstT2FINNk(0) - rasstT1TSTARNfin(0))
                                            ' A zero x1 means the lines are parallel or
                                            ' degenerate. Both blocks then keep their current
                                            ' values.
                                            If x1 <> 0 Then
                                                x12xn = x11 / x1
                                                yy = x12 / x1
                                                ' The crossing point in drawing coordinates.
                                                rasstsktok(0) = rasstT2FINNk(0) + x12xn * (rasstT2FINNp(0) - rasstT2FINNk(0))
                                                rasstsktok(1) = rasstT2FINNk(1) + x12xn * (rasstT2FINNp(1) - rasstT2FINNk(1))
                                                'заполняем данные первого атрибута Nk
                                                AttributCABEL(11).value = Math.Sqrt((rasstNp(0) - (rasstsktok(0) - T2(0))) * (rasstNp(0) - (rasstsktok(0) - T2(0))) + (rasstNp(1) - (rasstsktok(1) - T2(1))) * (rasstNp(1) - (rasstsktok(1) - T2(1)))) 'Nk
                                                ' This is the previous block's distance from its
                                                ' DISTANCE offset to the crossing, measured relative
                                                ' to N. Both blocks then end their lines at the same
                                                ' point. In the example with N at the origin and a
                                                ' DISTANCE offset of (5,6), the distance is 5.
                                                starDynBlock(9).value = Math.Sqrt((rassttok(0) - (rasstsktok(0) - N(0))) * (rassttok(0) - (rasstsktok(0) - N(0))) + (rassttok(1) - (rasstsktok(1) - N(1))) * (rassttok(1) - (rasstsktok(1) - N(1)))) 'расстояние до тока
                                            End If
                                        End If
                                        j = 0
                                        ' From here the new block's own pair becomes the reference
                                        ' line for the next piece.
                                        TOKOUT = AttributCABEL(9).value
                                        rassttok = AttributCABEL(DISTANCE).value 'расстояние до тока 
                                        rasst134 = AttributCABEL(12).value 'расстояние до 1 точки 
                                        rasstT1TSTARNfin(0) = rassttok(0) + T2(0)
                                        rasstT1TSTARNfin(1) = rassttok(1) + T2(1)
                                        rasstT1TSTARNfin(2) = 0
                                        rasstT1TSTARNstar(0) = rasst134(0) + T2(0)
                                        rasstT1TSTARNstar(1) = rasst134(1) + T2(1)
                                        rasstT1TSTARNstar(2) = 0
                                    End If
                                    If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And Koord = 1 Then
                                        If j = 0 Then
                                            SOPR(AttributCABEL, starDynBlock, CDbl(TextBox9.Text.Replace(".", ",")), T2, N, TextBox1.Text, Scabel)
                                        End If
                                        j = 0
                                    End If
                                End If
                            End If
                            'ВСТАВКА ДВУХ ЛИНИЙ
                            If (CheckBox1.Checked = True And CheckBox3.Checked = False) Or (CheckBox1.Checked = False And CheckBox3.Checked = True) Then
                                If CheckBox1.Checked = True Then
                                    ' Each of the two lines gets half of the entered value. For
                                    ' example, 10 in TextBox4 writes 5 to both properties.
                                    AttributCABEL(24).value = CDbl(TextBox4.Text) / 2 'Pn1
                                    AttributCABEL(26).value = CDbl(TextBox4.Text) / 2 'Pk1
                                Else
                                    AttributCABEL(24).value = CDbl(TextBox5.Text) / 2 'Pn1
                                    AttributCABEL(26).value = CDbl(TextBox5.Text) / 2 'Pk1
                                End If
                                ' And binds tighter than Or, so this reads (CheckBox1 and not
                                ' CheckBox5) or (CheckBox3 and not CheckBox6).
                                If CheckBox1.Checked = True And CheckBox5.Checked = False Or CheckBox6.Checked = False And CheckBox3.Checked = True Then
                                    AttributCABEL(8).value = "3) 2 Линии" 'SOEDIN
                                End If
                                If ComboBox1.SelectedIndex = 0 Then
                                    ' Both lines are intersected: 17/19 against the old first-line
                                    ' pair, and 21/23 against the old second-line pair.
                                    If j = 0 And Koord = 1 Then
                                        'координаты первого атрибута тока
                                        rasstNk = AttributCABEL(17).value
                                        rasstNp = AttributCABEL(19).value
                                        rasstNk2 = AttributCABEL(21).value
                                        rasstNp2 = AttributCABEL(23).value
                                        'вычисляем координаты точки пересечения от Tft до  Nmin-Nfin
                                        rasstT2FINNk(0) = rasstNk(0) + T2(0)
                                        rasstT2FINNk(1) = rasstNk(1) + T2(1)
                                        rasstT2FINNk(2) = 0
                                        rasstT2FINNp(0) = rasstNp(0) + T2(0)
                                        rasstT2FINNp(1) = rasstNp(1) + T2(1)
                                        rasstT2FINNp(2) = 0
                                        rasstT2FINNk2(0) = rasstNk2(0) + T2(0)
                                        rasstT2FINNk2(1) = rasstNk2(1) + T2(1)
                                        rasstT2FINNk(2) = 0
                                        rasstT2FINNp2(0) = rasstNp2(0) + T2(0)
                                        rasstT2FINNp2(1) = rasstNp2(1) + T2(1)
                                        rasstT2FINNp(2) = 0
                                        x1 = (rasstT2FINNk(0) - rasstT2FINNp(0)) * (rasstT1TSTARNstar(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT2FINNp(1)) * (rasstT1TSTARNstar(0) - rasstT1TSTARNfin(0))
                                        x11 = (rasstT2FINNk(0) - rasstT1TSTARNfin(0)) * (rasstT1TSTARNstar(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT1TSTARNfin(1)) * (rasstT1TSTARNstar(0) - rasstT1TSTARNfin(0))
                                        x12 = (rasstT2FINNk(0) - rasstT2FINNp(0)) * (rasstT2FINNk(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT2FINNp(1)) * (rasstT2FINNk(0) - rasstT1TSTARNfin(0))
                                        ' Same cross products for the second pair of lines.
                                        Dim x2 As Object = (rasstT2FINNk2(0) - rasstT2FINNp2(0)) * (rasstT1TSTARNstar2(1) - rasstT1TSTARNfin2(1)) - (rasstT2FINNk2(1) - rasstT2FINNp2(1)) * (rasstT1TSTARNstar2(0) - rasstT1TSTARNfin2(0))
                                        Dim x21 As Object = (rasstT2FINNk2(0) - rasstT1TSTARNfin2(0)) * (rasstT1TSTARNstar2(1) - rasstT1TSTARNfin2(1)) - (rasstT2FINNk2(1) - rasstT1TSTARNfin2(1)) * (rasstT1TSTARNstar2(0) - rasstT1TSTARNfin2(0))
                                        Dim x22 As Object = (rasstT2FINNk2(0) - rasstT2FINNp2(0)) * (rasstT2FINNk2(1) - rasstT1TSTARNfin2(1)) - (rasstT2FINNk2(1) - rasstT2FINNp2(1)) * (rasstT2FINNk2(0) - rasstT1TSTARNfin2(0))
                                        If x1 <> 0 Then
                                            x12xn = x11 / x1
                                            yy = x12 / x1
                                            rasstsktok(0) = rasstT2FINNk(0) + x12xn * (rasstT2FINNp(0) - rasstT2FINNk(0))
                                            rasstsktok(1) = rasstT2FINNk(1) + x12xn * (rasstT2FINNp(1) - rasstT2FINNk(1))
                                            'заполняем данные первого атрибута Nk
                                            AttributCABEL(18).value = Math.Sqrt((rasstNp(0) - (rasstsktok(0) - T2(0))) * (rasstNp(0) - (rasstsktok(0) - T2(0))) + (rasstNp(1) - (rasstsktok(1) - T2(1))) * (rasstNp(1) - (rasstsktok(1) - T2(1)))) 'Nk
                                            ' The previous block's distance for the first line,
                                            ' measured from its 17 offset, which rassttok holds
                                            ' here.
                                            starDynBlock(16).value = Math.Sqrt((rassttok(0) - (rasstsktok(0) - N(0))) * (rassttok(0) - (rasstsktok(0) - N(0))) + (rassttok(1) - (rasstsktok(1) - N(1))) * (rassttok(1) - (rasstsktok(1) - N(1)))) 'расстояние до тока

                                            'координаты второго атрибута тока
                                            Dim x22xn As Object = x21 / x2
                                            Dim yy2 As Object = x22 / x2
                                            rasstsktok2(0) = rasstT2FINNk2(0) + x22xn * (rasstT2FINNp2(0) - rasstT2FINNk2(0))
                                            rasstsktok2(1) = rasstT2FINNk2(1) + x22xn * (rasstT2FINNp2(1) - rasstT2FINNk2(1))
                                            'заполняем данные второго атрибута Nk
                                            AttributCABEL(22).value = Math.Sqrt((rasstNp2(0) - (rasstsktok2(0) - T2(0))) * (rasstNp2(0) - (rasstsktok2(0) - T2(0))) + (rasstNp2(1) - (rasstsktok2(1) - T2(1))) * (rasstNp2(1) - (rasstsktok2(1) - T2(1)))) 'Nk
                                            ' The previous block's distance for the second line,
                                            ' measured from its 21 offset, which rasst2 holds.
                                            starDynBlock(20).value = Math.Sqrt((rasst2(0) - (rasstsktok2(0) - N(0))) * (rasst2(0) - (rasstsktok2(0) - N(0))) + (rasst2(1) - (rasstsktok2(1) - N(1))) * (rasst2(1) - (rasstsktok2(1) - N(1)))) 'расстояние до тока
                                        End If
                                    End If
                                    j = 0
                                    ' The new block's 17/19 and 21/23 pairs become the references
                                    ' for the next piece.
                                    rassttok = AttributCABEL(17).value
                                    rasst134 = AttributCABEL(19).value
                                    rasstT1TSTARNfin(0) = rassttok(0) + T2(0)
                                    rasstT1TSTARNfin(1) = rassttok(1) + T2(1)
                                    rasstT1TSTARNfin(2) = 0
                                    rasstT1TSTARNstar(0) = rasst134(0) + T2(0)
                                    rasstT1TSTARNstar(1) = rasst134(1) + T2(1)
                                    rasstT1TSTARNstar(2) = 0
                                    rasst2 = AttributCABEL(21).value
                                    rasst234 = AttributCABEL(23).value
                                    rasstT1TSTARNfin2(0) = rasst2(0) + T2(0)
                                    rasstT1TSTARNfin2(1) = rasst2(1) + T2(1)
                                    rasstT1TSTARNfin2(2) = 0
                                    rasstT1TSTARNstar2(0) = rasst234(0) + T2(0)
                                    rasstT1TSTARNstar2(1) = rasst234(1) + T2(1)
                                    rasstT1TSTARNstar2(2) = 0
                                End If
                                ' An extra line is present either when CheckBox5 is set with two
                                ' lines, or when CheckBox3 and CheckBox4 are both set. With
                                ' CheckBox3, the values come from TextBox7 and Button2.
                                If (CheckBox5.Checked = True Or (CheckBox3.Checked = True And CheckBox4.Checked = True)) Then
                                    If CheckBox3.Checked = False Then
                                        AttributCABEL(32).value = CDbl(TextBox6.Text.Replace(".", ",")) ' sn1
                                        If Button1.Tag = "1" Then AttributCABEL(40).value = 0S Else AttributCABEL(40).value = 1S
                                    Else
                                        AttributCABEL(32).value = CDbl(TextBox7.Text.Replace(".", ",")) ' sk1
                                        If Button2.Tag = "1" Then AttributCABEL(40).value = 0S Else AttributCABEL(40).value = 1S
                                    End If
                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' Intersects this block's 29/31 line with the previous one
                                        ' held in rasstvNMINFIN and rasstvNpt.
                                        If j4 = 0 And Koord = 1 Then
                                            rasstTvNMINFIN2 = AttributCABEL(29).value 'tvNmin
                                            rasstVn2 = AttributCABEL(31).value 'vn
                                            rasstvNMINFIN2(0) = rasstTvNMINFIN2(0) + T2(0)
                                            rasstvNMINFIN2(1) = rasstTvNMINFIN2(1) + T2(1)
                                            rasstvNMINFIN2(2) = 0
                                            rasstvNpt2(0) = rasstVn2(0) + T2(0)
                                            rasstvNpt2(1) = rasstVn2(1) + T2(1)
                                            rasstvNpt2(2) = 0
                                            xv1 = (rasstvNMINFIN2(0) - rasstvNpt2(0)) * (rasstvNpt(1) - rasstvNMINFIN(1)) - (rasstvNMINFIN2(1) - rasstvNpt2(1)) * (rasstvNpt(0) - rasstvNMINFIN(0))
                                            xv11 = (rasstvNMINFIN2(0) - rasstvNMINFIN(0)) * (rasstvNpt(1) - rasstvNMINFIN(1)) - (rasstvNMINFIN2(1) - rasstvNMINFIN(1)) * (rasstvNpt(0) - rasstvNMINFIN(0))
                                            xv12 = (rasstvNMINFIN2(0) - rasstvNpt2(0)) * (rasstvNMINFIN2(1) - rasstvNMINFIN(1)) - (rasstvNMINFIN2(1) - rasstvNpt2(1)) * (rasstvNMINFIN2(0) - rasstvNMINFIN(0))
                                            If xv1 <> 0 Then
                                                xv12xn = xv11 / xv1
                                                yyv = xv12 / xv1
                                                rasstvreal(0) = rasstvNMINFIN2(0) + xv12xn * (rasstvNpt2(0) - rasstvNMINFIN2(0))
                                                rasstvreal(1) = rasstvNMINFIN2(1) + xv12xn * (rasstvNpt2(1) - rasstvNMINFIN2(1))
                                                'заполняем данные первого атрибута Vreal
                                                AttributCABEL(30).value = Math.Sqrt((rasstVn2(0) - (rasstvreal(0) - T2(0))) * (rasstVn2(0) - (rasstvreal(0) - T2(0))) + (rasstVn2(1) - (rasstvreal(1) - T2(1))) * (rasstVn2(1) - (rasstvreal(1) - T2(1)))) 'tn
                                                ' Measured relative to S2, the block the 29/31
                                                ' offsets in rasstTvNMINFIN were read from.
                                                starDynBlock(28).value = Math.Sqrt((rasstTvNMINFIN(0) - (rasstvreal(0) - S2(0))) * (rasstTvNMINFIN(0) - (rasstvreal(0) - S2(0))) + (rasstTvNMINFIN(1) - (rasstvreal(1) - S2(1))) * (rasstTvNMINFIN(1) - (rasstvreal(1) - S2(1)))) 'расстояние до тока
                                            End If
                                        End If
                                        j4 = 0
                                        rasstTvNMINFIN = AttributCABEL(29).value 'tvNmin
                                        rasstVn = AttributCABEL(31).value 'vn
                                        rasstvNMINFIN(0) = rasstTvNMINFIN(0) + T2(0)
                                        rasstvNMINFIN(1) = rasstTvNMINFIN(1) + T2(1)
                                        rasstvNMINFIN(2) = 0
                                        rasstvNpt(0) = rasstVn(0) + T2(0)
                                        rasstvNpt(1) = rasstVn(1) + T2(1)
                                        rasstvNpt(2) = 0
                                    End If
                                    ' The next 29/31 comparison must convert the offsets with this
                                    ' block's origin.
                                    S2(0) = T2(0)
                                    S2(1) = T2(1)
                                    S2(2) = T2(2)
                                End If

                                ' Reads as (CheckBox4 and CheckBox1) or CheckBox6.
                                If CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox6.Checked = True Then
                                    If CheckBox1.Checked = True Then
                                        AttributCABEL(38).value = CDbl(TextBox7.Text.Replace(".", ",")) 'Sk2
                                        If Button2.Tag = "1" Then AttributCABEL(41).value = 0S Else AttributCABEL(41).value = 1S
                                    Else
                                        AttributCABEL(38).value = CDbl(TextBox8.Text.Replace(".", ",")) 'SN2
                                        If Button3.Tag = "1" Then AttributCABEL(41).value = 0S Else AttributCABEL(41).value = 1S
                                    End If
                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' Same intersection for the 35/37 pair, using rasstTfinPt
                                        ' and rasstTfinNPt from the previous block.
                                        If j3 = 0 And Koord = 1 Then
                                            rasstTfin2 = AttributCABEL(35).value 'tvfin
                                            rasstTfinN2 = AttributCABEL(37).value 'Nfin
                                            rasstTfinPt2(0) = rasstTfin2(0) + T2(0)
                                            rasstTfinPt2(1) = rasstTfin2(1) + T2(1)
                                            rasstTfinPt2(2) = 0
                                            rasstTfinNPt2(0) = rasstTfinN2(0) + T2(0)
                                            rasstTfinNPt2(1) = rasstTfinN2(1) + T2(1)
                                            rasstTfinNPt2(2) = 0
                                            xf1 = (rasstTfinPt2(0) - rasstTfinNPt2(0)) * (rasstTfinNPt(1) - rasstTfinPt(1)) - (rasstTfinPt2(1) - rasstTfinNPt2(1)) * (rasstTfinNPt(0) - rasstTfinPt(0))
                                            xf11 = (rasstTfinPt2(0) - rasstTfinPt(0)) * (rasstTfinNPt(1) - rasstTfinPt(1)) - (rasstTfinPt2(1) - rasstTfinPt(1)) * (rasstTfinNPt(0) - rasstTfinPt(0))
                                            xf12 = (rasstTfinPt2(0) - rasstTfinNPt2(0)) * (rasstTfinPt2(1) - rasstTfinPt(1)) - (rasstTfinPt2(1) - rasstTfinNPt2(1)) * (rasstTfinPt2(0) - rasstTfinPt(0))
                                            If xf1 <> 0 Then
                                                xf12xn = xf11 / xf1
                                                yyf = xf12 / xf1
                                                rasstskfin(0) = rasstTfinPt2(0) + xf12xn * (rasstTfinNPt2(0) - rasstTfinPt2(0))
                                                rasstskfin(1) = rasstTfinPt2(1) + xf12xn * (rasstTfinNPt2(1) - rasstTfinPt2(1))
                                                AttributCABEL(36).value = Math.Sqrt((rasstTfinN2(0) - (rasstskfin(0) - T2(0))) * (rasstTfinN2(0) - (rasstskfin(0) - T2(0))) + (rasstTfinN2(1) - (rasstskfin(1) - T2(1))) * (rasstTfinN2(1) - (rasstskfin(1) - T2(1)))) 'Nn
                                                ' Measured relative to V2, where the rasstTfin
                                                ' offsets came from.
                                                starDynBlock(34).value = Math.Sqrt((rasstTfin(0) - (rasstskfin(0) - V2(0))) * (rasstTfin(0) - (rasstskfin(0) - V2(0))) + (rasstTfin(1) - (rasstskfin(1) - V2(1))) * (rasstTfin(1) - (rasstskfin(1) - V2(1)))) 'расстояние до тока
                                            End If
                                        End If
                                        j3 = 0
                                        rasstTfin = AttributCABEL(35).value 'tvfin
                                        rasstTfinN = AttributCABEL(37).value 'Nfin
                                        rasstTfinPt(0) = rasstTfin(0) + T2(0)
                                        rasstTfinPt(1) = rasstTfin(1) + T2(1)
                                        rasstTfinPt(2) = 0
                                        rasstTfinNPt(0) = rasstTfinN(0) + T2(0)
                                        rasstTfinNPt(1) = rasstTfinN(1) + T2(1)
                                        rasstTfinNPt(2) = 0
                                    End If
                                    ' Keeps V2 on the block that last refreshed the 35/37 pair.
                                    V2(0) = T2(0)
                                    V2(1) = T2(1)
                                    V2(2) = T2(2)
                                End If
                                Try
                                    ' These conditions overwrite the "3)" text when extra lines
                                    ' are present. Both extra lines give "4)". The extra line from
                                    ' CheckBox5, or from CheckBox4 with CheckBox3, gives "5)". The
                                    ' other single extra line gives "6)".
                                    If (CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox1.Checked = True Or CheckBox4.Checked = True And CheckBox6.Checked = False And CheckBox3.Checked = True) Then
                                        AttributCABEL(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" 'SOEDIN
                                    End If
                                    If (CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox4.Checked = False And CheckBox6.Checked = True And CheckBox3.Checked = True) Then
                                        AttributCABEL(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" 'SOEDIN
                                    End If
                                    If (CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox1.Checked = True Or CheckBox6.Checked = True And CheckBox4.Checked = True And CheckBox3.Checked = True) Then
                                        AttributCABEL(8).value = "4) 2 Линии с ВОЛС (2 шт.)" 'SOEDIN
                                    End If
                                Catch ex As Exception
                                End Try

                                ' Same SOPR call as the one-line case, gated by j.
                                If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And Koord = 1 Then
                                    If j = 0 Then
                                        SOPR(AttributCABEL, starDynBlock, CDbl(TextBox9.Text.Replace(".", ",")), T2, N, TextBox1.Text, Scabel)
                                    End If
                                    j = 0
                                End If
                            End If
                            'ВСТАВКА ТРЕХ ЛИНИЙ
                            If (CheckBox1.Checked = True And CheckBox3.Checked = True) Then
                                ' With three lines, TextBox4 and TextBox5 are written whole rather
                                ' than halved.
                                AttributCABEL(24).value = CDbl(TextBox4.Text) 'Pn1
                                AttributCABEL(26).value = CDbl(TextBox5.Text) 'Pk1
                                If ComboBox1.SelectedIndex = 0 Then
                                    ' The first two lines are intersected exactly as in the
                                    ' two-line case, using the 17/19 and 21/23 pairs.
                                    If j = 0 And Koord = 1 Then
                                        'координаты первого атрибута тока
                                        rasstNk = AttributCABEL(17).value
                                        rasstNp = AttributCABEL(19).value
                                        rasstNk2 = AttributCABEL(21).value
                                        rasstNp2 = AttributCABEL(23).value
                                        'вычисляем координаты точки пересечения от Tft до  Nmin-Nfin
                                        rasstT2FINNk(0) = rasstNk(0) + T2(0)
                                        rasstT2FINNk(1) = rasstNk(1) + T2(1)
                                        rasstT2FINNk(2) = 0
                                        rasstT2FINNp(0) = rasstNp(0) + T2(0)
                                        rasstT2FINNp(1) = rasstNp(1) + T2(1)
                                        rasstT2FINNp(2) = 0
                                        rasstT2FINNk2(0) = rasstNk2(0) + T2(0)
                                        rasstT2FINNk2(1) = rasstNk2(1) + T2(1)
                                        rasstT2FINNk(2) = 0
                                        rasstT2FINNp2(0) = rasstNp2(0) + T2(0)
                                        rasstT2FINNp2(1) = rasstNp2(1) + T2(1)
                                        rasstT2FINNp(2) = 0
                                        x1 = (rasstT2FINNk(0) - rasstT2FINNp(0)) * (rasstT1TSTARNstar(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT2FINNp(1)) * (rasstT1TSTARNstar(0) - rasstT1TSTARNfin(0))
                                        x11 = (rasstT2FINNk(0) - rasstT1TSTARNfin(0)) * (rasstT1TSTARNstar(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT1TSTARNfin(1)) * (rasstT1TSTARNstar(0) - rasstT1TSTARNfin(0))
                                        x12 = (rasstT2FINNk(0) - rasstT2FINNp(0)) * (rasstT2FINNk(1) - rasstT1TSTARNfin(1)) - (rasstT2FINNk(1) - rasstT2FINNp(1)) * (rasstT2FINNk(0) - rasstT1TSTARNfin(0))
                                        Dim x2 As Object = (rasstT2FINNk2(0) - rasstT2FINNp2(0)) * (rasstT1TSTARNstar2(1) - rasstT1TSTARNfin2(1)) - (rasstT2FINNk2(1) - rasstT2FINNp2(1)) * (rasstT1TSTARNstar2(0) - rasstT1TSTARNfin2(0))
                                        Dim x21 As Object = (rasstT2FINNk2(0) - rasstT1TSTARNfin2(0)) * (rasstT1TSTARNstar2(1) - rasstT1TSTARNfin2(1)) - (rasstT2FINNk2(1) - rasstT1TSTARNfin2(1)) * (rasstT1TSTARNstar2(0) - rasstT1TSTARNfin2(0))
                                        Dim x22 As Object = (rasstT2FINNk2(0) - rasstT2FINNp2(0)) * (rasstT2FINNk2(1) - rasstT1TSTARNfin2(1)) - (rasstT2FINNk2(1) - rasstT2FINNp2(1)) * (rasstT2FINNk2(0) - rasstT1TSTARNfin2(0))
                                        If x1 <> 0 Then
                                            x12xn = x11 / x1
                                            yy = x12 / x1
                                            rasstsktok(0) = rasstT2FINNk(0) + x12xn * (rasstT2FINNp(0) - rasstT2FINNk(0))
                                            rasstsktok(1) = rasstT2FINNk(1) + x12xn * (rasstT2FINNp(1) - rasstT2FINNk(1))
                                            'заполняем данные первого атрибута Nk
                                            AttributCABEL(18).value = Math.Sqrt((rasstNp(0) - (rasstsktok(0) - T2(0))) * (rasstNp(0) - (rasstsktok(0) - T2(0))) + (rasstNp(1) - (rasstsktok(1) - T2(1))) * (rasstNp(1) - (rasstsktok(1) - T2(1)))) 'Nk
                                            starDynBlock(16).value = Math.Sqrt((rassttok(0) - (rasstsktok(0) - N(0))) * (rassttok(0) - (rasstsktok(0) - N(0))) + (rassttok(1) - (rasstsktok(1) - N(1))) * (rassttok(1) - (rasstsktok(1) - N(1)))) 'расстояние до тока

                                            'координаты второго атрибута тока
                                            Dim x22xn As Object = x21 / x2
                                            Dim yy2 As Object = x22 / x2
                                            rasstsktok2(0) = rasstT2FINNk2(0) + x22xn * (rasstT2FINNp2(0) - rasstT2FINNk2(0))
                                            rasstsktok2(1) = rasstT2FINNk2(1) + x22xn * (rasstT2FINNp2(1) - rasstT2FINNk2(1))
                                            'заполняем данные второго атрибута Nk
                                            AttributCABEL(22).value = Math.Sqrt((rasstNp2(0) - (rasstsktok2(0) - T2(0))) * (rasstNp2(0) - (rasstsktok2(0) - T2(0))) + (rasstNp2(1) - (rasstsktok2(1) - T2(1))) * (rasstNp2(1) - (rasstsktok2(1) - T2(1)))) 'Nk
                                            starDynBlock(20).value = Math.Sqrt((rasst2(0) - (rasstsktok2(0) - N(0))) * (rasst2(0) - (rasstsktok2(0) - N(0))) + (rasst2(1) - (rasstsktok2(1) - N(1))) * (rasst2(1) - (rasstsktok2(1) - N(1)))) 'расстояние до тока
                                        End If
                                    End If
                                    ' The new block's pairs become the references for the next
                                    ' piece.
                                    j = 0
                                    rassttok = AttributCABEL(17).value
                                    rasst134 = AttributCABEL(19).value
                                    rasstT1TSTARNfin(0) = rassttok(0) + T2(0)
                                    rasstT1TSTARNfin(1) = rassttok(1) + T2(1)
                                    rasstT1TSTARNfin(2) = 0
                                    rasstT1TSTARNstar(0) = rasst134(0) + T2(0)
                                    rasstT1TSTARNstar(1) = rasst134(1) + T2(1)
                                    rasstT1TSTARNstar(2) = 0
                                    rasst2 = AttributCABEL(21).value
                                    rasst234 = AttributCABEL(23).value
                                    rasstT1TSTARNfin2(0) = rasst2(0) + T2(0)
                                    rasstT1TSTARNfin2(1) = rasst2(1) + T2(1)
                                    rasstT1TSTARNfin2(2) = 0
                                    rasstT1TSTARNstar2(0) = rasst234(0) + T2(0)
                                    rasstT1TSTARNstar2(1) = rasst234(1) + T2(1)
                                    rasstT1TSTARNstar2(2) = 0
                                End If
                                ' The CheckBox4 line uses the DISTANCE/12 pair, which with three
                                ' lines is free for it.
                                If CheckBox4.Checked = True Then
                                    If Button2.Tag = "1" Then AttributCABEL(15).value = 0S Else AttributCABEL(15).value = 1S

                                    AttributCABEL(13).value = CDbl(TextBox7.Text.Replace(".", ",")) 'Zp
                                    If ComboBox1.SelectedIndex = 0 And Koord = 1 Then
                                        If j = 0 Then
                                            'выявление точек пересечения Nmin-Nfin
                                            rasstpoced2 = AttributCABEL(DISTANCE).value
                                            rasstNpoced2 = AttributCABEL(12).value
                                            rasstNmin2(0) = rasstpoced2(0) + T2(0)
                                            rasstNmin2(1) = rasstpoced2(1) + T2(1)
                                            rasstNmin2(2) = 0
                                            rasstNfin2(0) = rasstNpoced2(0) + T2(0)
                                            rasstNfin2(1) = rasstNpoced2(1) + T2(1)
                                            rasstNfin2(2) = 0
                                            xn1 = (rasstNmin2(0) - rasstNfin2(0)) * (rasstNfin(1) - rasstNmin(1)) - (rasstNmin2(1) - rasstNfin2(1)) * (rasstNfin(0) - rasstNmin(0))
                                            xn11 = (rasstNmin2(0) - rasstNmin(0)) * (rasstNfin(1) - rasstNmin(1)) - (rasstNmin2(1) - rasstNmin(1)) * (rasstNfin(0) - rasstNmin(0))
                                            xn12 = (rasstNmin2(0) - rasstNfin2(0)) * (rasstNmin2(1) - rasstNmin(1)) - (rasstNmin2(1) - rasstNfin2(1)) * (rasstNmin2(0) - rasstNmin(0))
                                            If xn1 <> 0 Then
                                                xn12xn = xn11 / xn1
                                                yyn = xn12 / xn1
                                                rasstsknk(0) = rasstNmin2(0) + xn12xn * (rasstNfin2(0) - rasstNmin2(0))
                                                rasstsknk(1) = rasstNmin2(1) + xn12xn * (rasstNfin2(1) - rasstNmin2(1))
                                                'заполняем данные первого атрибута  Xk1,Yk1 
                                                AttributCABEL(11).value = Math.Sqrt((rasstNpoced2(0) - (rasstsknk(0) - T2(0))) * (rasstNpoced2(0) - (rasstsknk(0) - T2(0))) + (rasstNpoced2(1) - (rasstsknk(1) - T2(1))) * (rasstNpoced2(1) - (rasstsknk(1) - T2(1))))
                                                ' The previous block's distance, measured from its
                                                ' DISTANCE offset relative to Z2.
                                                starDynBlock(9).value = Math.Sqrt((rasstpoced(0) - (rasstsknk(0) - Z2(0))) * (rasstpoced(0) - (rasstsknk(0) - Z2(0))) + (rasstpoced(1) - (rasstsknk(1) - Z2(1))) * (rasstpoced(1) - (rasstsknk(1) - Z2(1))))
                                            End If
                                        End If
                                        j = 0
                                        ' Refreshes the DISTANCE/12 reference so the next piece
                                        ' meets this block.
                                        rasstpoced = AttributCABEL(DISTANCE).value
                                        rasstNpoced = AttributCABEL(12).value
                                        rasstNmin(0) = rasstpoced(0) + T2(0)
                                        rasstNmin(1) = rasstpoced(1) + T2(1)
                                        rasstNmin(2) = 0
                                        rasstNfin(0) = rasstNpoced(0) + T2(0)
                                        rasstNfin(1) = rasstNpoced(1) + T2(1)
                                        rasstNfin(2) = 0
                                    End If
                                    ' Keeps Z2 on the block whose DISTANCE/12 offsets were last
                                    ' stored.
                                    Z2(0) = T2(0)
                                    Z2(1) = T2(1)
                                    Z2(2) = T2(2)
                                End If
                                If CheckBox5.Checked = True Then

                                    ' The CheckBox5 line reuses properties 32 and 40, with values
                                    ' from TextBox6 and Button1.
                                    AttributCABEL(32).value = CDbl(TextBox6.Text.Replace(".", ",")) 'Sp2 
                                    If Button1.Tag = "1" Then AttributCABEL(40).value = 0S Else AttributCABEL(40).value = 1S
                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' Same j4-gated 29/31 intersection as in the two-line
                                        ' case.
                                        If j4 = 0 And Koord = 1 Then
                                            rasstTvNMINFIN2 = AttributCABEL(29).value 'tvNmin
                                            rasstVn2 = AttributCABEL(31).value 'vn
                                            rasstvNMINFIN2(0) = rasstTvNMINFIN2(0) + T2(0)
                                            rasstvNMINFIN2(1) = rasstTvNMINFIN2(1) + T2(1)
                                            rasstvNMINFIN2(2) = 0
                                            rasstvNpt2(0) = rasstVn2(0) + T2(0)
                                            rasstvNpt2(1) = rasstVn2(1) + T2(1)
                                            rasstvNpt2(2) = 0
                                            xv1 = (rasstvNMINFIN2(0) - rasstvNpt2(0)) * (rasstvNpt(1) - rasstvNMINFIN(1)) - (rasstvNMINFIN2(1) - rasstvNpt2(1)) * (rasstvNpt(0) - rasstvNMINFIN(0))
                                            xv11 = (rasstvNMINFIN2(0) - rasstvNMINFIN(0)) * (rasstvNpt(1) - rasstvNMINFIN(1)) - (rasstvNMINFIN2(1) - rasstvNMINFIN(1)) * (rasstvNpt(0) - rasstvNMINFIN(0))
                                            xv12 = (rasstvNMINFIN2(0) - rasstvNpt2(0)) * (rasstvNMINFIN2(1) - rasstvNMINFIN(1)) - (rasstvNMINFIN2(1) - rasstvNpt2(1)) * (rasstvNMINFIN2(0) - rasstvNMINFIN(0))
                                            If xv1 <> 0 Then
                                                xv12xn = xv11 / xv1
                                                yyv = xv12 / xv1
                                                rasstvreal(0) = rasstvNMINFIN2(0) + xv12xn * (rasstvNpt2(0) - rasstvNMINFIN2(0))
                                                rasstvreal(1) = rasstvNMINFIN2(1) + xv12xn * (rasstvNpt2(1) - rasstvNMINFIN2(1))
                                                'заполняем данные первого атрибута Vreal
                                                AttributCABEL(30).value = Math.Sqrt((rasstVn2(0) - (rasstvreal(0) - T2(0))) * (rasstVn2(0) - (rasstvreal(0) - T2(0))) + (rasstVn2(1) - (rasstvreal(1) - T2(1))) * (rasstVn2(1) - (rasstvreal(1) - T2(1)))) 'tn
                                                starDynBlock(28).value = Math.Sqrt((rasstTvNMINFIN(0) - (rasstvreal(0) - S2(0))) * (rasstTvNMINFIN(0) - (rasstvreal(0) - S2(0))) + (rasstTvNMINFIN(1) - (rasstvreal(1) - S2(1))) * (rasstTvNMINFIN(1) - (rasstvreal(1) - S2(1)))) 'расстояние до тока
                                            End If
                                        End If
                                        j4 = 0
                                        rasstTvNMINFIN = AttributCABEL(29).value 'tvNmin
                                        rasstVn = AttributCABEL(31).value 'vn
                                        rasstvNMINFIN(0) = rasstTvNMINFIN(0) + T2(0)
                                        rasstvNMINFIN(1) = rasstTvNMINFIN(1) + T2(1)
                                        rasstvNMINFIN(2) = 0
                                        rasstvNpt(0) = rasstVn(0) + T2(0)
                                        rasstvNpt(1) = rasstVn(1) + T2(1)
                                        rasstvNpt(2) = 0
                                    End If
                                    S2(0) = T2(0)
                                    S2(1) = T2(1)
                                    S2(2) = T2(2)
                                End If
                                ' The CheckBox6 line uses properties 38 and 41, with values from
                                ' TextBox8 and Button3.
                                If CheckBox6.Checked = True Then
                                    If Button3.Tag = "1" Then AttributCABEL(41).value = 0S Else AttributCABEL(41).value = 1S
                                    AttributCABEL(38).value = CDbl(TextBox8.Text.Replace(".", ",")) 'SN2
                                    If ComboBox1.SelectedIndex = 0 Then
                                        ' Same j3-gated 35/37 intersection as in the two-line
                                        ' case.
                                        If j3 = 0 And Koord = 1 Then
                                            rasstTfin2 = AttributCABEL(35).value 'tvfin
                                            rasstTfinN2 = AttributCABEL(37).value 'Nfin
                                            rasstTfinPt2(0) = rasstTfin2(0) + T2(0)
                                            rasstTfinPt2(1) = rasstTfin2(1) + T2(1)
                                            rasstTfinPt2(2) = 0
                                            rasstTfinNPt2(0) = rasstTfinN2(0) + T2(0)
                                            rasstTfinNPt2(1) = rasstTfinN2(1) + T2(1)
                                            rasstTfinNPt2(2) = 0
                                            xf1 = (rasstTfinPt2(0) - rasstTfinNPt2(0)) * (rasstTfinNPt(1) - rasstTfinPt(1)) - (rasstTfinPt2(1) - rasstTfinNPt2(1)) * (rasstTfinNPt(0) - rasstTfinPt(0))
                                            xf11 = (rasstTfinPt2(0) - rasstTfinPt(0)) * (rasstTfinNPt(1) - rasstTfinPt(1)) - (rasstTfinPt2(1) - rasstTfinPt(1)) * (rasstTfinNPt(0) - rasstTfinPt(0))
                                            xf12 = (rasstTfinPt2(0) - rasstTfinNPt2(0)) * (rasstTfinPt2(1) - rasstTfinPt(1)) - (rasstTfinPt2(1) - rasstTfinNPt2(1)) * (rasstTfinPt2(0) - rasstTfinPt(0))
                                            If xf1 <> 0 Then
                                                xf12xn = xf11 / xf1
                                                yyf = xf12 / xf1
                                                rasstskfin(0) = rasstTfinPt2(0) + xf12xn * (rasstTfinNPt2(0) - rasstTfinPt2(0))
                                                rasstskfin(1) = rasstTfinPt2(1) + xf12xn * (rasstTfinNPt2(1) - rasstTfinPt2(1))
                                                AttributCABEL(36).value = Math.Sqrt((rasstTfinN2(0) - (rasstskfin(0) - T2(0))) * (rasstTfinN2(0) - (rasstskfin(0) - T2(0))) + (rasstTfinN2(1) - (rasstskfin(1) - T2(1))) * (rasstTfinN2(1) - (rasstskfin(1) - T2(1)))) 'Nn
                                                starDynBlock(34).value = Math.Sqrt((rasstTfin(0) - (rasstskfin(0) - V2(0))) * (rasstTfin(0) - (rasstskfin(0) - V2(0))) + (rasstTfin(1) - (rasstskfin(1) - V2(1))) * (rasstTfin(1) - (rasstskfin(1) - V2(1)))) 'расстояние до тока
                                            End If
                                        End If
                                        j3 = 0
                                        rasstTfin = AttributCABEL(35).value 'tvfin
                                        rasstTfinN = AttributCABEL(37).value 'Nfin
                                        rasstTfinPt(0) = rasstTfin(0) + T2(0)
                                        rasstTfinPt(1) = rasstTfin(1) + T2(1)
                                        rasstTfinPt(2) = 0
                                        rasstTfinNPt(0) = rasstTfinN(0) + T2(0)
                                        rasstTfinNPt(1) = rasstTfinN(1) + T2(1)
                                        rasstTfinNPt(2) = 0
                                    End If
                                    V2(0) = T2(0)
                                    V2(1) = T2(1)
                                    V2(2) = T2(2)
                                End If

                                Try
                                    ' The eight combinations of CheckBox5, CheckBox4 and CheckBox6
                                    ' each map to exactly one of the texts "7)" through "14)".
                                    If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                        AttributCABEL(8).value = "7) 3 Линии" 'spos
                                    End If
                                    If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                        AttributCABEL(8).value = "8) 3 Линии с ВОЛС" 'spos
                                    End If
                                    If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = False Then
                                        AttributCABEL(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" 'spos
                                    End If
                                    If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                        AttributCABEL(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" 'spos
                                    End If
                                    If CheckBox5.Checked = False And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                        AttributCABEL(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" 'spos
                                    End If
                                    If CheckBox5.Checked = False And CheckBox4.Checked = True And CheckBox6.Checked = True Then
                                        AttributCABEL(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" 'spos
                                    End If
                                    If CheckBox5.Checked = True And CheckBox4.Checked = False And CheckBox6.Checked = True Then
                                        AttributCABEL(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" 'spos
                                    End If
                                    If CheckBox5.Checked = True And CheckBox4.Checked = True And CheckBox6.Checked = False Then
                                        AttributCABEL(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" 'spos
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Same SOPR call as the other layouts, gated by j.
                                If (ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 2) And Koord = 1 Then
                                    If j = 0 Then
                                        SOPR(AttributCABEL, starDynBlock, CDbl(TextBox9.Text.Replace(".", ",")), T2, N, TextBox1.Text, Scabel)
                                    End If
                                    j = 0
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' The current block becomes the predecessor for the next piece. Its properties
                    ' are kept and its origin moves to T2.
                    starDynBlock = AttributCABEL
                    N(0) = T2(0)
                    N(1) = T2(1)
                    N(2) = T2(2)

                    Try
                        If RIS = 1 Or opora = "1" Or Koord > 1 Then 'если кликнули 1 раз на участок или 1 раз не на участок рисвания или  1 раз на участок рисвания ВВЕРХ(выделили модель снизу слева вверх)
                            If Scabel = "" Then Scabel = "0"
                            ' 1001 marks the application name, and each 1000 marks a string. The
                            ' strings hold the predecessor handle, the successor handle and
                            ' Scabel.
                            Dim shar2(3) As Short
                            Dim strdata2(3) As Object
                            shar2(0) = 1001 '
                            shar2(1) = 1000
                            shar2(2) = 1000
                            shar2(3) = 1000
                            strdata2(0) = "KVL_proekt"
                            ' The new block points back to starBlock, which is still the previous
                            ' piece here.
                            strdata2(1) = starBlock.Handle '«куда от-куда»
                            strdata2(2) = "0"
                            strdata2(3) = "0"

                            CABELBlock.SetXData(shar2, strdata2) 'записываем расширенные данные в блок
                            CABELBlock.Update()

                            Dim Extdictionary As Object = Nothing
                            Dim ItemValue As Object = Nothing

                            ' ItemValue receives the group codes and Extdictionary the values. If
                            ' starBlock has no "KVL_proekt" data, indexing Extdictionary throws,
                            ' the catch skips the rest, and the new block's back link is already
                            ' written.
                            starBlock.GetXData("KVL_proekt", ItemValue, Extdictionary) 'считываем расширенные данные из строки и запись в переменные расширеных данных
                            strdata2(0) = "KVL_proekt"
                            ' Keeps the predecessor's own back link, so its entry ends up holding
                            ' both its neighbours.
                            strdata2(1) = Extdictionary(1)
                            strdata2(2) = CABELBlock.Handle 'записываем новые
                            strdata2(3) = Scabel
                            starBlock.SetXData(shar2, strdata2) 'записываем расширенные данные в блок
                            starBlock.Update()
                        Else
                            ' A block that starts a chain gets "0" in all three link slots.
                            Dim shar2(3) As Short
                            Dim strdata2(3) As Object
                            shar2(0) = 1001 '
                            shar2(1) = 1000
                            shar2(2) = 1000
                            shar2(3) = 1000
                            strdata2(0) = "KVL_proekt"
                            strdata2(1) = "0" 'OtkuddaLinia
                            strdata2(2) = "0" 'Otkudalync
                            strdata2(3) = "0" 'TOKOUT

                            CABELBlock.SetXData(shar2, strdata2) 'записываем расширенные данные в блок
                            CABELBlock.Update()

                        End If
                    Catch ex As Exception
                    End Try

                    RIS = 1
                    PREDDL = rasst
                    rasst = l2
                    CABELBlock.Update()
                    Try
                        CABELBlock.Visible = True ' делаем кабель видимым
                    Catch ex As Exception
                    End Try
                    ' T2 is ByRef, so the caller also receives the run's current end point.
                    T2(0) = T1(0) : T2(1) = T1(1) : T2(2) = T1(2) 'значение точки начала участка = точки конца предыдущего участка

                    ' Records the same end point in the class field.
                    TN(0) = T2(0)
                    TN(1) = T2(1)
                    TN(2) = T2(2)
                    TextBox3.Text = CInt(TextBox3.Text) + 1 'обрабатывается следующий пролет

                    ' starBlock is ByRef, so the next piece and the caller continue from this
                    ' block.
                    starBlock = CABELBlock
                Catch ex As Exception
                End Try
            Next

        Catch ex As Exception

        End Try
        Try
            CABELBlock.Visible = True ' делаем кабель видимым
        Catch ex As Exception
        End Try

    End Sub

End Class
