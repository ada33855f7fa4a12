' Inserts a "Труба" pipe block into the active CAD drawing, aligned to a cable line block that the
' user picks, and fills the pipe's attributes and dynamic properties from that cable block and the
' form's fields. Control runs through a single toolbar handler. It connects through FunCAD and
' checks the form fields, then calls FunActiv. Each pass picks a cable block, takes two user
' points, projects them onto the cable's reference line to get the pipe ends, and inserts and
' configures the block. "Кабельная линия 2024" blocks are read through infoKL2024 into row 1001 of
' the shared masKABEL2024 array. "Кабельная линия" and "Муфта" blocks are read straight from their
' own attributes and dynamic properties. After each pass the user may repeat from label 1; every
' exit path meets at label 100, which shows the form again when VIDpostr is 0.
Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Each pass of the loop picks a cable line, computes both pipe ends on it, inserts and sets up
    ''' one block, then asks whether to go again. From the field checks onward, every abort jumps to
    ''' label 100 instead of leaving directly.
    ''' </summary>
    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        ' ent starts as a plain Object and is replaced by the entity that GetEntity returns; its
        ' ObjectName, EffectiveName, Layer and block data drive all later branches.
        Dim ent As Object = New Object
        Dim bloc4 As Object = New Object
        Dim atts, block, ATTS1, block1 As Object
        Dim ATTSref As Object
        ' By the time the pipe is placed, masPoint2 is the reference line's start and masPoint1
        ' its end, both with Z forced to 0. Right after picking, masPoint1 briefly holds the pick
        ' point.
        Dim masPoint1(2), masPoint2(2) As Double
        Dim noCad As Integer = 0
        ' When FunCAD leaves noCad at 1, the command exits before label 100, so the form-show
        ' step below is skipped.
        FunCAD(noCad, AcadApp, Activdoc)
        If noCad = 1 Then
            Exit Sub
        End If

        ' An empty line name stops the command before anything is picked. Label 100 then shows the
        ' form again when VIDpostr is 0.
        If TextBox1T.Text = "" Then
            MsgBox("Заполни ИМЯ линии/трассы!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
            GoTo 100
        End If
        Try
            ' Missing pipe information only asks for confirmation: Yes continues, while No or
            ' Cancel end at label 100. If the user continues, attribute 3 of the new block is
            ' later written as an empty string.
            If TextBox100.Text = "" Then
                Dim Caption44 As String = "Сообщение"
                Dim Style44 As MsgBoxStyle = vbYesNoCancel
                Dim Msg44 As String = "Отсутствует информация по трубам, продолжить???"
                Dim Response44 As MsgBoxResult
                Response44 = MsgBox(Msg44, Style44 + MsgBoxStyle.Exclamation + TopMostMsg, Caption44)
                If Response44 = vbYes Then
                Else
                    GoTo 100
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            ' Blank numeric fields are set to "0" so later code can compare against "0" and
            ' convert them to Double. TextBox34 feeds the height value hga and TextBox32 the pipe
            ' extension.
            If TextBox34.Text = "" Or TextBox34.Text = Nothing Then
                TextBox34.Text = 0
            End If
            If TextBox32.Text = "" Or TextBox32.Text = Nothing Then
                TextBox32.Text = 0
            End If
            If TextBox39.Text = "" Or TextBox39.Text = Nothing Then
                TextBox39.Text = 0
            End If
        Catch ex As Exception

        End Try
        Try
            ' When CheckBox17 is on, this command refuses to run and points the user to the
            ' unbound pipe command.
            If CheckBox17.Checked = True Then
                MsgBox("Выберите команду построения трубы без привязки к КЛ!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                GoTo 100
            End If
        Catch ex As Exception

        End Try
        ' FunActiv sits above label 1, so passes repeated through the "continue" prompt do not
        ' call it again. The same holds for FunCAD and the field checks.
        FunActiv()
1:
        Try
            Try

                ' The two hosts fill GetEntity's out-arguments differently. AutoCAD gets the pick
                ' point through ATTSref, which is then copied into masPoint1. NanoCAD writes the
                ' pick point straight into masPoint1 and the entity into Strr, which then becomes
                ' ent. A cancelled or empty pick throws and is handled by the Catch below.
                If progIDstr = "AutoCAD.Application" Then
                    ATTSref = Nothing
                    Activdoc.Utility.GetEntity(ent, ATTSref, "Выберите кабельную линию!")
                    masPoint1 = ATTSref
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Dim Strr As Object = Nothing
                    masPoint1 = Nothing
                    Activdoc.Utility.GetEntity(Strr, masPoint1, "Выберите кабельную линию!")
                    ent = Strr
                End If
            Catch ex As Exception
                ' Any failure while picking shows a toast and ends the pass at label 100.
                ' rng.Next(2000, 2000) always returns 2000, because Random.Next returns the lower
                ' bound when both bounds are equal; the height likewise is always 100.
                Try
                    Dim TForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                    TForm.Height = rng.Next(100, 100)
                    TForm.Show()
                Catch
                End Try
                GoTo 100
            End Try

            ' Only block references get through. A block reference with another effective name
            ' gets the inner Else toast, and any non-block object gets the outer one.
            If ent.ObjectName = "AcDbBlockReference" Then
                Dim EffName As String = ent.EffectiveName

                If (EffName = "Кабельная линия" Or EffName = "Муфта" Or EffName = "Кабельная линия 2024") Then
                    If EffName = "Кабельная линия 2024" Then
                        ' infoKL2024 fills row 1001 of masKABEL2024 from the picked block. This
                        ' method then reads columns 5 (must not be empty), 6 (line name list), 12
                        ' (layout kind) and 13 (spacing between lines).
                        infoKL2024(ent, 1001)

                        ' GoTo 100 lets label 100 show the form again on this path.
                        If masKABEL2024(1001, 5) = "" Then
                            MsgBox("От этого блока УЛ построить трубный блок НЕЛЬЗЯ (удалите его)!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            GoTo 100
                        End If
                        ' Blocks whose column 12 holds an end-point layout ("7." or "8.") are
                        ' rejected, because there is no line segment to lay a pipe along.
                        If masKABEL2024(1001, 12) = "7. Конец (выноска)" Or masKABEL2024(1001, 12) = "8. Конец (без выноски)" Then
                            MsgBox("Для точки НЕЛЬЗЯ построить трубный блок!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            GoTo 100
                        End If
                        ' For the 2024 block, the reference line runs from the insertion point to
                        ' the insertion point plus the X and Y offsets held in dynamic properties
                        ' 15 and 16. For example, an insertion at (100,50) with offsets (30,40)
                        ' gives masPoint1 = (130,90), and RasKL comes out as 50.
                        block = ent.GetDynamicBlockProperties
                        masPoint2 = ent.InsertionPoint
                        masPoint2(2) = 0
                        masPoint1(0) = block(15).value + masPoint2(0)
                        masPoint1(1) = block(16).value + masPoint2(1)
                        masPoint1(2) = 0
                        Dim angleUGGrad As Double
                        ' The angle of the line is later written to the pipe's property 1. On
                        ' NanoCAD it is taken instead from the Angle of a temporary line drawn
                        ' between the same points, which is deleted at once. If that step fails,
                        ' the AngleFromXAxis value stays.
                        angleUGGrad = Activdoc.Utility.AngleFromXAxis(masPoint2, masPoint1)

                        Dim RasKL As Double
                        RasKL = Math.Sqrt((masPoint2(0) - masPoint1(0)) * (masPoint2(0) - masPoint1(0)) + (masPoint2(1) - masPoint1(1)) * (masPoint2(1) - masPoint1(1)))

                        Try
                            If progIDstr = "NanoCAD.Application" Then
                                Dim vremLiniya As Object = Activdoc.ModelSpace.AddLine(masPoint2, masPoint1)
                                angleUGGrad = vremLiniya.Angle
                                vremLiniya.delete()
                            End If
                        Catch ex As Exception

                        End Try
                        ' For layouts other than a single line, both line points are moved
                        ' sideways by half of column 13. The direction vector turned +90° divided
                        ' by RasKL gives the offset direction. Example: start (0,0), end (10,0),
                        ' column 13 = 4 gives iN24 = 2, so MN2 = (0,2) and MN1 = (10,2).
                        If (masKABEL2024(1001, 12) <> "1. Одна линия (выноска)" And masKABEL2024(1001, 12) <> "4. Одна линия (без выноски)") Then
                            Dim iN24 As Double = CDbl(masKABEL2024(1001, 13)) / 2
                            Dim MN1(2), MN2(2) As Double
                            MN2(0) = masPoint2(0) - (iN24 * (masPoint1(1) - masPoint2(1))) / (RasKL)
                            MN2(1) = masPoint2(1) + (iN24 * (masPoint1(0) - masPoint2(0))) / (RasKL)
                            MN2(2) = 0

                            MN1(0) = MN2(0) + block(15).value
                            MN1(1) = MN2(1) + block(16).value
                            MN1(2) = 0

                            masPoint2 = MN2
                            masPoint1 = MN1
                        End If

                        Dim MM2(2), MM1(2), polopoit2000(2), polopoit12000(2) As Double
                        Try
                            ' The second GetPoint rubber-bands from MM1. Cancelling either prompt
                            ' throws, and the Catch below ends the pass with a toast.
                            MM1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку ТРУБЫ или край коммуникации")
                            MM2 = Activdoc.Utility.GetPoint(MM1, "Укажите 2-ую точку ТРУБЫ или другой край коммуникации")

                            Dim razmer120000 As Double
                            Dim AA2000, bb2000, cc2000 As Double
                            Dim rr2000 As Double
                            Dim r11, razmRay1 As Double

                            ' Two picks closer than 0.001 in both X and Y are pushed apart by
                            ' 0.0001 in X only. On a line parallel to Y the projected ends can
                            ' therefore still coincide; the rasstPoloj = 0 branch below covers
                            ' that case when the extension is on.
                            If Math.Abs(MM1(0) - MM2(0)) < 0.001 And Math.Abs(MM1(1) - MM2(1)) < 0.001 Then
                                MM2(0) = MM2(0) + 0.0001
                            End If

                            ' Swaps the picks so that MM1 is always the one whose projection
                            ' comes first along the line from masPoint2 to masPoint1. This
                            ' keeps polopoit2000 as the pipe end closest to the line's start,
                            ' and the pipe vector then points along the line direction.
                            If (MM2(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM2(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) < _
                                (MM1(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM1(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) Then
                                Dim masObmen(2) As Double
                                masObmen = MM2
                                MM2 = MM1
                                MM1 = masObmen
                            End If

                            ' AA, bb and cc are the coefficients of the line through masPoint2 and
                            ' masPoint1. r11 is MM1's perpendicular distance to that line, and
                            ' Pythagoras with its distance from masPoint2 gives the distance along
                            ' the line. Example: masPoint2 (0,0), masPoint1 (10,0), MM1 (3,4) give
                            ' AA = 0, bb = 10, cc = 0, r11 = 4, razmer120000 = 5 and rr2000 = 3.
                            AA2000 = masPoint2(1) - masPoint1(1)
                            bb2000 = masPoint1(0) - masPoint2(0)
                            cc2000 = masPoint2(0) * masPoint1(1) - masPoint1(0) * masPoint2(1)
                            r11 = Math.Abs(AA2000 * MM1(0) + bb2000 * MM1(1) + cc2000) / Math.Sqrt(AA2000 * AA2000 + bb2000 * bb2000)
                            razmer120000 = Math.Sqrt((masPoint2(0) - MM1(0)) * (masPoint2(0) - MM1(0)) + _
                                                        (masPoint2(1) - MM1(1)) * (masPoint2(1) - MM1(1)))

                            razmRay1 = Math.Sqrt((masPoint2(0) - masPoint1(0)) * (masPoint2(0) - masPoint1(0)) + _
                                                 (masPoint2(1) - masPoint1(1)) * (masPoint2(1) - masPoint1(1)))
                            rr2000 = Math.Sqrt(razmer120000 * razmer120000 - r11 * r11) * If((MM1(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM1(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) < 0, -1, 1)

                            ' rr2000 takes the sign of the projection onto the direction from
                            ' masPoint2 to masPoint1, so a point behind masPoint2 lands before
                            ' it on the line. In the example above it is (3,0).
                            polopoit2000(0) = rr2000 * (masPoint1(0) - masPoint2(0)) / razmRay1 + masPoint2(0)
                            polopoit2000(1) = rr2000 * (masPoint1(1) - masPoint2(1)) / razmRay1 + masPoint2(1)
                            polopoit2000(2) = 0

                            ' The same projection applied to MM2 gives the second pipe end.
                            ' Because of the swap above, it lies at or past polopoit2000 along the
                            ' line direction.
                            r11 = Math.Abs(AA2000 * MM2(0) + bb2000 * MM2(1) + cc2000) / Math.Sqrt(AA2000 * AA2000 + bb2000 * bb2000)
                            razmer120000 = Math.Sqrt((masPoint2(0) - MM2(0)) * (masPoint2(0) - MM2(0)) + (masPoint2(1) - MM2(1)) * (masPoint2(1) - MM2(1)))
                            rr2000 = Math.Sqrt(razmer120000 * razmer120000 - r11 * r11) * If((MM2(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM2(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) < 0, -1, 1)

                            polopoit12000(0) = rr2000 * (masPoint1(0) - masPoint2(0)) / razmRay1 + masPoint2(0)
                            polopoit12000(1) = rr2000 * (masPoint1(1) - masPoint2(1)) / razmRay1 + masPoint2(1)
                            polopoit12000(2) = 0

                            ' The extension only applies when CheckBox20 is on and TextBox32 holds
                            ' something other than "0". Dots are turned into commas before the
                            ' implicit conversion to Double, which uses the current culture.
                            If CheckBox20.Checked = True And TextBox32.Text <> "" And TextBox32.Text <> "0" Then
                                Dim iprojN As Double = TextBox32.Text.Replace(".", ",")
                                Dim rasstPoloj As Double = Math.Sqrt((polopoit12000(0) - polopoit2000(0)) * (polopoit12000(0) - polopoit2000(0)) + (polopoit12000(1) - polopoit2000(1)) * (polopoit12000(1) - polopoit2000(1)))
                                ' This extends each end of the pipe by iprojN along its own
                                ' direction. With n = iprojN and r = rasstPoloj, o1 = (n + r) / n, so
                                ' o1 - 1 = r / n and winx1 works out to polopoit2000 - n *
                                ' (polopoit12000 - polopoit2000) / r. For example, with ends
                                ' (0,0) and (10,0) and n = 2: o1 = 6 and winx1 = (-2,0).
                                Dim o1 As Double = (iprojN + rasstPoloj) / iprojN
                                Dim winx1(2), winx2(2) As Double
                                winx1(0) = (o1 * polopoit2000(0) - polopoit12000(0)) / (o1 - 1)
                                winx1(1) = (o1 * polopoit2000(1) - polopoit12000(1)) / (o1 - 1)
                                winx1(2) = 0
                                ' When both projected ends coincide, o1 - 1 above divided by zero,
                                ' so both ends are rebuilt as iprojN on either side of the common
                                ' point along the line. Example: point (5,0), line along X, n = 2
                                ' gives (3,0) and (7,0).
                                If rasstPoloj = 0 Then
                                    winx1(0) = polopoit2000(0) - iprojN * (masPoint1(0) - masPoint2(0)) / razmRay1
                                    winx1(1) = polopoit2000(1) - iprojN * (masPoint1(1) - masPoint2(1)) / razmRay1
                                    polopoit12000(0) = polopoit2000(0) + iprojN * (masPoint1(0) - masPoint2(0)) / razmRay1
                                    polopoit12000(1) = polopoit2000(1) + iprojN * (masPoint1(1) - masPoint2(1)) / razmRay1
                                Else
                                    ' With o1 = (n + r) / r, winx2 is the far end pushed out by n.
                                    ' Example: ends (0,0) and (10,0) with n = 2 give o1 = 1.2 and
                                    ' winx2 = (12,0), so the pipe grows from 10 to 14.
                                    o1 = (iprojN + rasstPoloj) / rasstPoloj
                                End If
                                winx2(0) = o1 * (polopoit12000(0) - polopoit2000(0)) + polopoit2000(0)
                                winx2(1) = o1 * (polopoit12000(1) - polopoit2000(1)) + polopoit2000(1)
                                winx2(2) = 0
                                polopoit2000 = winx1
                                polopoit12000 = winx2
                            End If
                        Catch ex As Exception
                            Try
                                ' Any error in picking or computing the ends ends the pass here,
                                ' before a block is inserted, so no half-built pipe is left in the
                                ' drawing.
                                Dim TForm = New ToastForm(rng.Next(2000, 2000), "Укажите расположение трубы!!!")
                                TForm.Height = rng.Next(100, 100)
                                TForm.Show()
                            Catch
                            End Try
                            GoTo 100
                        End Try

                        Try
                            ' The block goes in at the first end with scale 1 and rotation 0; its
                            ' direction comes from dynamic property 1 instead. If insertion fails,
                            ' InsertBlock1 is called and the insert retried, then tried once more.
                            ' Only after that does the message appear and the pass end.
                            bloc4 = Activdoc.ModelSpace.InsertBlock(polopoit2000, "Труба", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                InsertBlock1()
                                bloc4 = Activdoc.ModelSpace.InsertBlock(polopoit2000, "Труба", 1, 1, 1, 0)
                            Catch
                                Try
                                    bloc4 = Activdoc.ModelSpace.InsertBlock(polopoit2000, "Труба", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                                    GoTo 100
                                End Try
                            End Try
                        End Try
                        ' Attributes and dynamic properties are reached by position. The indices
                        ' used below (attributes 3, 5, 6, 7; properties 0, 1, 3, 4, 5, 8, 9, 12,
                        ' 15, 17, 19, 21, 27, 33) rely on the order these collections have in the
                        ' "Труба" definition.
                        ATTS1 = bloc4.GetAttributes
                        block1 = bloc4.GetDynamicBlockProperties

                        Try
                            ' The pipe takes the cable's layer, and the form's name field is
                            ' refreshed to that layer. An error leaves both unchanged.
                            bloc4.Layer = ent.Layer
                            TextBox1T.Text = ent.Layer
                        Catch ex As Exception

                        End Try
                        Try
                            ' Column 6 holds entries separated by "^", each with fields separated
                            ' by "*". Only the first field of every non-empty entry is kept,
                            ' followed by "*". Example: "A*1*2^B*3" becomes "A*^B*". If the first
                            ' entry is empty, the result starts with "^", as in "^B*".
                            Dim mas00() As String = masKABEL2024(1001, 6).Split("^")
                            Dim imenaLiniy As String = ""
                            For ij = 0 To mas00.Length - 1
                                If mas00(ij) = "" Then
                                Else
                                    Dim mas_1() As String = mas00(ij).Split("*")
                                    If ij = 0 Then
                                        imenaLiniy = mas_1(0) & "*"
                                    Else
                                        imenaLiniy = imenaLiniy & "^" & mas_1(0) & "*"
                                    End If
                                End If
                            Next
                            ATTS1(6).TextString = imenaLiniy
                        Catch ex As Exception

                        End Try

                        If TextBox100.Text = "" Then
                            ATTS1(3).TextString = ""
                        Else
                            ' Ø is replaced by %%C, the AutoCAD text control code that draws the
                            ' diameter symbol.
                            ATTS1(3).TextString = TextBox100.Text.Replace("Ø", "%%C")
                        End If

                        ' Property 0 gets the pipe length, the straight distance between the two
                        ' final ends, so it includes any extension added above.
                        block1(0).value = Math.Sqrt((polopoit2000(0) - polopoit12000(0)) * (polopoit2000(0) - polopoit12000(0)) + (polopoit2000(1) - polopoit12000(1)) * (polopoit2000(1) - polopoit12000(1)))
                        block1(1).value = angleUGGrad

                        ' hga defaults to 0.001 when TextBox34 is "0". Otherwise the entry is
                        ' divided by 1000, so "500" gives 0.5. Its dot is replaced by the current
                        ' culture's decimal separator before the implicit conversion.
                        Dim hga As Double = 0.001

                        If TextBox34.Text = "0" Then

                        Else
                            hga = TextBox34.Text.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) / 1000
                        End If
                        Try
                            ' The column 12 layout picks the visibility state in property 5;
                            ' CheckBox18 switches to the "under road" variants. For two lines, 19
                            ' = spacing and 17 = hga + spacing. For three, 19 = spacing / 2 and 21
                            ' = spacing. Example: hga 0.5 and spacing 4 give 17 = 4.5 for both two
                            ' and three lines.
                            If (masKABEL2024(1001, 12) = "1. Одна линия (выноска)" Or masKABEL2024(1001, 12) = "4. Одна линия (без выноски)") Then
                                If CheckBox18.Checked = False Then
                                    block1(5).value = "1) На 1 ЛИНИЮ"
                                Else
                                    block1(5).value = "6) Под дорогой 1 Линия"
                                End If
                                block1(15).value = hga
                                block1(17).value = hga
                            End If

                            If (masKABEL2024(1001, 12) = "2. Две линии (выноска)" Or _
                                masKABEL2024(1001, 12) = "5. Две линии (без выноски)") Then
                                If CheckBox18.Checked = False Then
                                    block1(5).value = "2) На 2 ЛИНИИ"
                                Else
                                    block1(5).value = "7) Под дорогой 2 Линии"
                                End If
                                block1(19).value = CDbl(masKABEL2024(1001, 13))
                                block1(15).value = hga
                                block1(17).value = hga + CDbl(masKABEL2024(1001, 13))
                            End If

                            If (masKABEL2024(1001, 12) = "3. Три линии (выноска)" Or _
                                masKABEL2024(1001, 12) = "6. Три линии (без выноски)") Then
                                If CheckBox18.Checked = False Then
                                    block1(5).value = "3) На 3 ЛИНИИ"
                                Else
                                    block1(5).value = "8) Под дорогой 3 Линии"
                                End If

                                ' If column 13 is not numeric, CDbl throws and the Catch below
                                ' skips the remaining assignments, leaving whatever values were
                                ' set before the failure.
                                block1(19).value = CDbl(masKABEL2024(1001, 13)) / 2
                                block1(21).value = CDbl(masKABEL2024(1001, 13))

                                block1(15).value = hga
                                block1(17).value = hga + CDbl(masKABEL2024(1001, 13))

                            End If

                        Catch ex As Exception

                        End Try

                        ' FunLvinoska runs after the visibility state and offsets are set and
                        ' before text heights and widths are measured below.
                        FunLvinoska(ATTS1, block1, bloc4, 0, 0)
                        Try
                            ' RAZtruba sets the height of the three text attributes. If the
                            ' conversion or any assignment fails, the remaining heights keep their
                            ' defaults.
                            ATTS1(3).Height = CDbl(RAZtruba)
                            ATTS1(5).Height = CDbl(RAZtruba)
                            ATTS1(7).Height = CDbl(RAZtruba)
                        Catch ex As Exception

                        End Try
                        Try
                            Dim razmm11 As Double
                            ' The leader shelf width comes from the horizontal span of attribute
                            ' 3's text and of attribute 5's text, or attribute 7's for "4) С
                            ' футляром d710". The larger span doubled goes to property 27 and half
                            ' of that to 33. Example: spans 12 and 9 give 24 and 12.
                            razmm11 = Math.Abs(ATTS1(3).InsertionPoint(0) - ATTS1(3).TextAlignmentPoint(0))

                            Dim razmm33 As Double = 0

                            If block1(5).value <> "4) С футляром d710" Then
                                razmm33 = Math.Abs(ATTS1(5).InsertionPoint(0) - ATTS1(5).TextAlignmentPoint(0))
                            Else
                                razmm33 = Math.Abs(ATTS1(7).InsertionPoint(0) - ATTS1(7).TextAlignmentPoint(0))
                            End If
                            If razmm11 > razmm33 Then
                                block1(27).value = razmm11 * 2
                                block1(33).value = block1(27).value / 2
                            Else
                                block1(27).value = razmm33 * 2
                                block1(33).value = block1(27).value / 2
                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            Dim masp(2) As Double

                            ' Properties 3 and 4 hold half the pipe vector, the midpoint's offset
                            ' from the insertion point, and masp is that midpoint in drawing
                            ' coordinates. Example: ends (3,0) and (9,0) give (3,0) and masp =
                            ' (6,0).
                            block1(3).value = (polopoit12000(0) - polopoit2000(0)) / 2
                            block1(4).value = (polopoit12000(1) - polopoit2000(1)) / 2

                            masp(0) = (polopoit12000(0) - polopoit2000(0)) / 2 + polopoit2000(0)
                            masp(1) = (polopoit12000(1) - polopoit2000(1)) / 2 + polopoit2000(1)
                            masp(2) = 0

                            ' With CheckBox19 on, the user places the leader starting from the
                            ' midpoint. Properties 8 and 9 store its offset from the insertion
                            ' point, and property 12 is set to 1 when the pick is left of the
                            ' midpoint. Exit Try skips the default placement; cancelling jumps to
                            ' label 200 so the default applies.
                            If CheckBox19.Checked = True Then
                                Dim points(2) As Double
                                Try
                                    points = Activdoc.Utility.GetPoint(masp, "Укажите расположение выноски")
                                Catch ex As Exception
                                    GoTo 200
                                End Try

                                block1(8).value = points(0) - polopoit2000(0)
                                block1(9).value = points(1) - polopoit2000(1)
                                If masp(0) > points(0) Then
                                    block1(12).value = CShort(1)
                                End If
                                Exit Try
                            End If
200:
                            ' The default leader sits at the midpoint offset plus 15 in X. Y gets
                            ' +15 when the end with smaller X is the higher one, or when
                            ' polopoit12000 is higher for equal X; otherwise it gets -15. Example:
                            ' ends (0,10) and (20,0) give (25,10).
                            If polopoit2000(0) < polopoit12000(0) Then
                                If polopoit2000(1) > polopoit12000(1) Then
                                    block1(8).value = (polopoit12000(0) - polopoit2000(0)) / 2 + 15
                                    block1(9).value = (polopoit12000(1) - polopoit2000(1)) / 2 + 15
                                End If
                                If polopoit2000(1) <= polopoit12000(1) Then
                                    block1(8).value = (polopoit12000(0) - polopoit2000(0)) / 2 + 15
                                    block1(9).value = (polopoit12000(1) - polopoit2000(1)) / 2 - 15
                                End If
                            Else
                                If polopoit2000(1) < polopoit12000(1) Then
                                    block1(8).value = (polopoit12000(0) - polopoit2000(0)) / 2 + 15
                                    block1(9).value = (polopoit12000(1) - polopoit2000(1)) / 2 + 15
                                End If
                                If polopoit2000(1) >= polopoit12000(1) Then
                                    block1(8).value = (polopoit12000(0) - polopoit2000(0)) / 2 + 15
                                    block1(9).value = (polopoit12000(1) - polopoit2000(1)) / 2 - 15
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    Else
                        ' Older blocks carry their layout name in property 8, and "15) Точка" is
                        ' rejected. Only this branch hides the form before the point prompts;
                        ' label 100 shows it again when VIDpostr is 0.
                        atts = ent.GetAttributes
                        block = ent.GetDynamicBlockProperties

                        If block(8).value = "15) Точка" Then
                            MsgBox("Для точки НЕЛЬЗЯ построить трубный блок!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            GoTo 100
                        End If
                        Me.Hide()

                        masPoint2 = ent.InsertionPoint
                        masPoint2(2) = 0
                        ' Here the line is built from the insertion point, a length in property 3
                        ' and an angle in property 4, read in radians by Math.Cos and Math.Sin.
                        ' Example: length 10 and angle 0 give an end 10 units along +X.
                        masPoint1(0) = masPoint2(0) + block(3).value * Math.Cos(block(4).value)
                        masPoint1(1) = masPoint2(1) + block(3).value * Math.Sin(block(4).value)
                        masPoint1(2) = 0

                        Dim UgolGrad As Double
                        UgolGrad = Activdoc.Utility.AngleFromXAxis(masPoint2, masPoint1)

                        Dim RasKL As Double
                        RasKL = Math.Sqrt((masPoint2(0) - masPoint1(0)) * (masPoint2(0) - masPoint1(0)) + (masPoint2(1) - masPoint1(1)) * (masPoint2(1) - masPoint1(1)))

                        Try
                            If progIDstr = "NanoCAD.Application" Then
                                Dim vremLiniya As Object = Activdoc.ModelSpace.AddLine(masPoint2, masPoint1)
                                UgolGrad = vremLiniya.Angle
                                vremLiniya.delete()
                            End If
                        Catch ex As Exception

                        End Try
                        ' Layouts other than the two single-line kinds shift the line sideways by
                        ' the full value of property 24, using the same +90° direction as the 2024
                        ' branch. Example: property 24 = 2 on a line along +X moves it 2 units up.
                        If (block(8).value <> "1) 1 Линия" And block(8).value <> "2) 1 Линии с ВОЛС") Then
                            Dim [iN] As Double = block(24).value
                            Dim MN1(2), MN2(2) As Double
                            MN2(0) = masPoint2(0) - ([iN] * (masPoint1(1) - masPoint2(1))) / (RasKL)
                            MN2(1) = masPoint2(1) + ([iN] * (masPoint1(0) - masPoint2(0))) / (RasKL)
                            MN2(2) = 0

                            MN1(0) = MN2(0) + block(3).value * Math.Cos(block(4).value)
                            MN1(1) = MN2(1) + block(3).value * Math.Sin(block(4).value)
                            MN1(2) = 0

                            masPoint2 = MN2
                            masPoint1 = MN1
                        End If

                        Dim MM2(2), MM1(2), PolPerp1(2), polopoit2(2) As Double
                        Try
                            ' From here to the leader placement the steps mirror the 2024 branch.
                            ' PolPerp1 and polopoit2 play the roles of polopoit2000 and
                            ' polopoit12000: projection, ordering, optional extension and
                            ' insertion all behave the same way.
                            MM1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку ТРУБЫ или край коммуникации")
                            MM2 = Activdoc.Utility.GetPoint(MM1, "Укажите 2-ую точку ТРУБЫ или другой край коммуникации")

                            Dim razmer12 As Double
                            Dim AA, bb, cc As Double
                            Dim rr As Double
                            Dim r11, razmRay1 As Double

                            If Math.Abs(MM1(0) - MM2(0)) < 0.001 And Math.Abs(MM1(1) - MM2(1)) < 0.001 Then
                                MM2(0) = MM2(0) + 0.0001
                            End If

                            ' The picks are ordered along the line direction so that PolPerp1,
                            ' where the block is inserted, is the end nearer the line's start.
                            If (MM2(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM2(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) < _
                                (MM1(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM1(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) Then
                                Dim masObmen(2) As Double
                                masObmen = MM2
                                MM2 = MM1
                                MM1 = masObmen
                            End If

                            AA = masPoint2(1) - masPoint1(1)
                            bb = masPoint1(0) - masPoint2(0)
                            cc = masPoint2(0) * masPoint1(1) - masPoint1(0) * masPoint2(1)
                            r11 = Math.Abs(AA * MM1(0) + bb * MM1(1) + cc) / Math.Sqrt(AA * AA + bb * bb)
                            razmer12 = Math.Sqrt((masPoint2(0) - MM1(0)) * (masPoint2(0) - MM1(0)) + _
                                                     (masPoint2(1) - MM1(1)) * (masPoint2(1) - MM1(1)))

                            razmRay1 = Math.Sqrt((masPoint2(0) - masPoint1(0)) * (masPoint2(0) - masPoint1(0)) + _
                                                 (masPoint2(1) - masPoint1(1)) * (masPoint2(1) - masPoint1(1)))
                            ' rr is negative for a pick lying behind masPoint2, so that end lands
                            ' before the start. Example: masPoint2 (0,0), masPoint1 (10,0), pick
                            ' (-2,3) gives rr = -2 and the point (-2,0).
                            rr = Math.Sqrt(razmer12 * razmer12 - r11 * r11) * If((MM1(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM1(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) < 0, -1, 1)

                            PolPerp1(0) = rr * (masPoint1(0) - masPoint2(0)) / razmRay1 + masPoint2(0)
                            PolPerp1(1) = rr * (masPoint1(1) - masPoint2(1)) / razmRay1 + masPoint2(1)
                            PolPerp1(2) = 0

                            r11 = Math.Abs(AA * MM2(0) + bb * MM2(1) + cc) / Math.Sqrt(AA * AA + bb * bb)
                            razmer12 = Math.Sqrt((masPoint2(0) - MM2(0)) * (masPoint2(0) - MM2(0)) + (masPoint2(1) - MM2(1)) * (masPoint2(1) - MM2(1)))
                            rr = Math.Sqrt(razmer12 * razmer12 - r11 * r11) * If((MM2(0) - masPoint2(0)) * (masPoint1(0) - masPoint2(0)) + (MM2(1) - masPoint2(1)) * (masPoint1(1) - masPoint2(1)) < 0, -1, 1)

                            polopoit2(0) = rr * (masPoint1(0) - masPoint2(0)) / razmRay1 + masPoint2(0)
                            polopoit2(1) = rr * (masPoint1(1) - masPoint2(1)) / razmRay1 + masPoint2(1)
                            polopoit2(2) = 0

                            If CheckBox20.Checked = True And TextBox32.Text <> "" And TextBox32.Text <> "0" Then
                                Dim iprojN As Double = TextBox32.Text.Replace(".", ",")
                                Dim rasstPoloj As Double = Math.Sqrt((polopoit2(0) - PolPerp1(0)) * (polopoit2(0) - PolPerp1(0)) + (polopoit2(1) - PolPerp1(1)) * (polopoit2(1) - PolPerp1(1)))
                                Dim o1 As Double = (iprojN + rasstPoloj) / iprojN
                                Dim winx1(2), winx2(2) As Double
                                winx1(0) = (o1 * PolPerp1(0) - polopoit2(0)) / (o1 - 1)
                                winx1(1) = (o1 * PolPerp1(1) - polopoit2(1)) / (o1 - 1)
                                winx1(2) = 0
                                ' Coinciding projected ends get iprojN on each side, as in the
                                ' 2024 branch. Otherwise o1 is recomputed so that the far end
                                ' moves out by iprojN.
                                If rasstPoloj = 0 Then
                                    winx1(0) = PolPerp1(0) - iprojN * (masPoint1(0) - masPoint2(0)) / razmRay1
                                    winx1(1) = PolPerp1(1) - iprojN * (masPoint1(1) - masPoint2(1)) / razmRay1
                                    polopoit2(0) = PolPerp1(0) + iprojN * (masPoint1(0) - masPoint2(0)) / razmRay1
                                    polopoit2(1) = PolPerp1(1) + iprojN * (masPoint1(1) - masPoint2(1)) / razmRay1
                                Else
                                    o1 = (iprojN + rasstPoloj) / rasstPoloj
                                End If
                                winx2(0) = o1 * (polopoit2(0) - PolPerp1(0)) + PolPerp1(0)
                                winx2(1) = o1 * (polopoit2(1) - PolPerp1(1)) + PolPerp1(1)
                                winx2(2) = 0
                                PolPerp1 = winx1
                                polopoit2 = winx2
                            End If
                        Catch ex As Exception
                            Try
                                Dim TForm = New ToastForm(rng.Next(2000, 2000), "Укажите расположение трубы!!!")
                                TForm.Height = rng.Next(100, 100)
                                TForm.Show()
                            Catch
                            End Try
                            GoTo 100
                        End Try

                        Try
                            ' The same insert, retry and abort sequence as the 2024 branch is
                            ' used, with PolPerp1 as the insertion point.
                            bloc4 = Activdoc.ModelSpace.InsertBlock(PolPerp1, "Труба", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                InsertBlock1()
                                bloc4 = Activdoc.ModelSpace.InsertBlock(PolPerp1, "Труба", 1, 1, 1, 0)
                            Catch
                                Try
                                    bloc4 = Activdoc.ModelSpace.InsertBlock(PolPerp1, "Труба", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                                    GoTo 100
                                End Try
                            End Try
                        End Try
                        ATTS1 = bloc4.GetAttributes
                        block1 = bloc4.GetDynamicBlockProperties

                        Try
                            bloc4.Layer = ent.Layer
                            TextBox1T.Text = ent.Layer
                        Catch ex As Exception

                        End Try
                        Try
                            ' A "Кабельная линия" keeps its line list in attribute 5 and a "Муфта"
                            ' in attribute 20. Both are reduced to first fields joined by "^",
                            ' each followed by "*".
                            If ent.EffectiveName = "Кабельная линия" Then
                                Dim mas00000() As String = atts(5).TextString.ToString.Split("^")
                                Dim imenaLiniy As String = ""
                                For ij = 0 To mas00000.Length - 1
                                    If mas00000(ij) = "" Then
                                    Else
                                        Dim mas_1() As String = mas00000(ij).Split("*")
                                        If ij = 0 Then
                                            imenaLiniy = mas_1(0) & "*"
                                        Else
                                            imenaLiniy = imenaLiniy & "^" & mas_1(0) & "*"
                                        End If
                                    End If
                                Next
                                ATTS1(6).TextString = imenaLiniy
                            Else
                                Dim mas00000() As String = atts(20).TextString.ToString.Split("^")
                                Dim imenaLiniy As String = ""
                                For ij = 0 To mas00000.Length - 1
                                    If mas00000(ij) = "" Then
                                    Else
                                        Dim mas_1() As String = mas00000(ij).Split("*")
                                        If ij = 0 Then
                                            imenaLiniy = mas_1(0) & "*"
                                        Else
                                            imenaLiniy = imenaLiniy & "^" & mas_1(0) & "*"
                                        End If
                                    End If
                                Next
                                ATTS1(6).TextString = imenaLiniy

                            End If
                        Catch ex As Exception

                        End Try

                        If TextBox100.Text = "" Then
                            ATTS1(3).TextString = ""
                        Else
                            ATTS1(3).TextString = TextBox100.Text.Replace("Ø", "%%C")
                        End If

                        block1(0).value = Math.Sqrt((PolPerp1(0) - polopoit2(0)) * (PolPerp1(0) - polopoit2(0)) + (PolPerp1(1) - polopoit2(1)) * (PolPerp1(1) - polopoit2(1)))

                        ' UgolGrad comes from AngleFromXAxis or the NanoCAD temporary line,
                        ' measured along the reference line, so the sideways shift above does not
                        ' change it.
                        block1(1).value = UgolGrad

                        Dim hga As Double = 0.001

                        If TextBox34.Text = "0" Then

                        Else
                            hga = TextBox34.Text.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) / 1000
                        End If
                        Try

                            If (block(8).value = "1) 1 Линия" Or block(8).value = "2) 1 Линии с ВОЛС") Then
                                If CheckBox18.Checked = False Then
                                    block1(5).value = "1) На 1 ЛИНИЮ"
                                Else
                                    block1(5).value = "6) Под дорогой 1 Линия"
                                End If
                                block1(15).value = hga
                                block1(17).value = hga
                            End If

                            ' In two-line layouts the spacing is property 24 plus property 26.
                            ' Example: 24 = 2, 26 = 3 and hga 0.5 give 19 = 5 and 17 = 5.5.
                            If (block(8).value = "3) 2 Линии" Or block(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or _
                                block(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or block(8).value = "6) 2 Линии с ВОЛС (1 шт.н)") Then
                                If CheckBox18.Checked = False Then
                                    block1(5).value = "2) На 2 ЛИНИИ"
                                Else
                                    block1(5).value = "7) Под дорогой 2 Линии"
                                End If
                                block1(19).value = CDbl(block(24).value) + CDbl(block(26).value)
                                block1(15).value = hga

                                block1(17).value = hga + CDbl(block(24).value) + CDbl(block(26).value)
                            End If

                            If (block(8).value = "7) 3 Линии" Or block(8).value = "8) 3 Линии с ВОЛС" Or _
                                block(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or block(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or _
                                block(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or _
                                block(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or _
                                block(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or block(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                                If CheckBox18.Checked = False Then
                                    block1(5).value = "3) На 3 ЛИНИИ"
                                Else
                                    block1(5).value = "8) Под дорогой 3 Линии"
                                End If
                                ' In three-line layouts 19 takes property 24 alone, while 21 and
                                ' the offset in 17 use 24 + 26. Example: 24 = 2 and 26 = 3 give 19
                                ' = 2, 21 = 5 and 17 = hga + 5.
                                block1(19).value = CDbl(block(24).value)
                                block1(21).value = CDbl(block(24).value) + CDbl(block(26).value)

                                block1(15).value = hga
                                block1(17).value = hga + CDbl(block(24).value) + CDbl(block(26).value)

                            End If

                        Catch ex As Exception

                        End Try
                        FunLvinoska(ATTS1, block1, bloc4, 0, 0)

                        Try
                            ATTS1(3).Height = CDbl(RAZtruba)
                            ATTS1(5).Height = CDbl(RAZtruba)
                            ATTS1(7).Height = CDbl(RAZtruba)
                        Catch ex As Exception

                        End Try
                        ' As in the 2024 branch, the wider of the two measured text spans sets the
                        ' shelf width in property 27 and half of it in 33.
                        Try
                            Dim razmm11 As Double
                            razmm11 = Math.Abs(ATTS1(3).InsertionPoint(0) - ATTS1(3).TextAlignmentPoint(0))

                            Dim razmm33 As Double = 0

                            If block1(5).value <> "4) С футляром d710" Then
                                razmm33 = Math.Abs(ATTS1(5).InsertionPoint(0) - ATTS1(5).TextAlignmentPoint(0))
                            Else
                                razmm33 = Math.Abs(ATTS1(7).InsertionPoint(0) - ATTS1(7).TextAlignmentPoint(0))
                            End If
                            If razmm11 > razmm33 Then
                                block1(27).value = razmm11 * 2
                                block1(33).value = block1(27).value / 2
                            Else
                                block1(27).value = razmm33 * 2
                                block1(33).value = block1(27).value / 2
                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            Dim masp(2) As Double

                            block1(3).value = (polopoit2(0) - PolPerp1(0)) / 2
                            block1(4).value = (polopoit2(1) - PolPerp1(1)) / 2

                            masp(0) = (polopoit2(0) - PolPerp1(0)) / 2 + PolPerp1(0)
                            masp(1) = (polopoit2(1) - PolPerp1(1)) / 2 + PolPerp1(1)
                            masp(2) = 0

                            ' A cancelled leader pick jumps to label 300 for the default offsets;
                            ' a successful pick skips them through Exit Try.
                            If CheckBox19.Checked = True Then
                                Dim points(2) As Double

                                Try
                                    points = Activdoc.Utility.GetPoint(masp, "Укажите расположение выноски")
                                Catch ex As Exception
                                    GoTo 300
                                End Try

                                block1(8).value = points(0) - PolPerp1(0)
                                block1(9).value = points(1) - PolPerp1(1)
                                If masp(0) > points(0) Then
                                    block1(12).value = CShort(1)
                                End If

                                Exit Try

                            End If
300:
                            ' The rule is the same as at label 200: midpoint offset plus 15 in X,
                            ' with +15 or -15 in Y depending on which end is higher.
                            If PolPerp1(0) < polopoit2(0) Then
                                If PolPerp1(1) > polopoit2(1) Then
                                    block1(8).value = (polopoit2(0) - PolPerp1(0)) / 2 + 15
                                    block1(9).value = (polopoit2(1) - PolPerp1(1)) / 2 + 15
                                End If
                                If PolPerp1(1) <= polopoit2(1) Then
                                    block1(8).value = (polopoit2(0) - PolPerp1(0)) / 2 + 15
                                    block1(9).value = (polopoit2(1) - PolPerp1(1)) / 2 - 15
                                End If
                            Else
                                If PolPerp1(1) < polopoit2(1) Then
                                    block1(8).value = (polopoit2(0) - PolPerp1(0)) / 2 + 15
                                    block1(9).value = (polopoit2(1) - PolPerp1(1)) / 2 + 15
                                End If
                                If PolPerp1(1) >= polopoit2(1) Then
                                    block1(8).value = (polopoit2(0) - PolPerp1(0)) / 2 + 15
                                    block1(9).value = (polopoit2(1) - PolPerp1(1)) / 2 - 15
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                Else
                    Try
                        ' The picked block has some other effective name. The pass ends without
                        ' inserting anything.
                        Dim TForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию (кроме ГНБ)!!!")
                        TForm.Height = rng.Next(100, 100)
                        TForm.Show()
                    Catch
                    End Try
                    GoTo 100

                End If
            Else
                Try
                    ' The picked object is not a block reference. The pass ends the same way.
                    Dim TForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию (кроме ГНБ)!!!")
                    TForm.Height = rng.Next(100, 100)
                    TForm.Show()
                Catch
                End Try
                GoTo 100
            End If

            Dim Caption666 As String = "Сообщение"
            Dim Style666 As MsgBoxStyle = vbYesNoCancel
            Dim Msg666 As String = "Продолжить построение???"
            Dim Response666 As MsgBoxResult
            ' Yes returns to label 1 for a new cable pick, skipping FunCAD, the field checks and
            ' FunActiv. No or Cancel fall through to label 100. Any exception escaping the pass is
            ' caught silently and also ends at label 100.
            Response666 = MsgBox(Msg666, Style666 + MsgBoxStyle.Exclamation + TopMostMsg, Caption666)
            If Response666 = vbYes Then
                GoTo 1
            Else

            End If
        Catch ex As Exception

        End Try

100:

        ' Every path meets here. The form is shown again only when VIDpostr is 0, including after
        ' the older-block branch hid it.
        If VIDpostr = 0 Then
            Me.Show()
        End If

    End Sub

End Class
