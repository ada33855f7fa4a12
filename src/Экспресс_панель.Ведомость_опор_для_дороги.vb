' Builds a statement of road-side poles from an open CAD drawing and writes it into a Word
' template. The menu handler checks the maximum offset, connects to CAD and reads picket settings
' from shared fields of Кабель_основная. The user then picks the road axis polyline, which is
' split into line and arc pieces with running lengths, and picks one sample block. Every block
' reference in the drawing with the same effective name is projected onto the first axis piece
' that accepts it, and one grid row is added per pole within the offset. The grid rows are sorted
' by a key built from the pole number and copied into table 1 of the template, which is saved
' under a name the user chooses.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem65_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem65.Click

        Try

            ' The offset limit in this box is later compared as a number against distances in
            ' drawing units, so an empty or zero value would accept no pole and ends the command
            ' early.
            If ToolStripTextBox6.Text = "" Or ToolStripTextBox6.Text = "0" Then
                MsgBox("Установите максимальное расстояние до дороги!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim RetCodePoint As Integer = 0
            ' FunCAD works on the shared CAD application and document objects that every later
            ' call uses. A return code of 1 means there is no usable drawing, so the command stops
            ' before anything is selected.
            Call Кабель_основная.FunCAD(RetCodePoint, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            If RetCodePoint = 1 Then

                Exit Sub
            End If

            ' Errors raised while the dialog is shown or checked are swallowed here, and the
            ' command then goes on to the axis selection.
            Try
                ' The dialog result is ignored. The checks below read the values the dialog leaves
                ' in the shared fields of Кабель_основная.
                Dim form2 As New Пикет()
                If form2.ShowDialog() = DialogResult.OK Then

                End If

                ' A value of "0" in MOZHNO ends the command. Picket spacing PICKETL must be
                ' non-zero, because it is the divisor for every chainage split below.
                If Кабель_основная.MOZHNO = "0" Then
                    Exit Sub
                End If
                If Кабель_основная.PICKET = "0" And Кабель_основная.PICKETAZH = "0" Then
                    MsgBox("Выберите расстановку пикета или пикетажа!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If Кабель_основная.PICKETL = "" Or Кабель_основная.PICKETL = "0" Then
                    MsgBox("Выберите расстояние между пикетами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If


            Catch ex As Exception

            End Try
            'выбираем ось дороги

            Call Кабель_основная.FunActiv()
            Dim osDor = New Object


            Dim PointDor0(0 To 2) As Double
            Dim PointDor1(0 To 2) As Double


            Try
                ' GetEntity returns the picked entity and the pick point through its first two
                ' arguments. Each CAD host gets its own branch, and the NanoCAD one routes them
                ' through swapped variables before copying the entity into osDor.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim pointcom As Object = Nothing
                    Кабель_основная.Activdoc.Utility.GetEntity(osDor, pointcom, "Выберите ось дороги!")
                    PointDor0 = pointcom
                End If

                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Dim pointcom As Object = Nothing
                    PointDor0 = Nothing
                    Кабель_основная.Activdoc.Utility.GetEntity(pointcom, PointDor0, "Выберите ось дороги!")
                    osDor = pointcom
                End If


                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim pointcom As Object = Nothing
                    Кабель_основная.Activdoc.Utility.GetEntity(osDor, pointcom, "Выберите ось дороги!")
                    PointDor0 = pointcom
                End If


            Catch ex As Exception
                ' Cancelling or missing the pick throws. A short toast is shown instead of a
                ' dialog, and the command ends.
                Try
                    Dim FF As New ToastForm(rng.Next(2000, 2000), "Выберите ось дороги!!!")
                    FF.Height = rng.Next(100, 100)

                    FF.Show()
                Catch
                End Try

                Exit Sub

            End Try

            If osDor.ObjectName = "AcDbPolyline" Then
                ' Each row holds: type (0 line, 1 arc), length, start, end, arc centre, radius.
                ' More than 3001 pieces overflow the array, and the outer handler ends the
                ' command with a message.
                Dim massDOR(0 To 3000, 0 To 5) As Object
                Dim kolDOR As Integer = 0
                ' Explode returns the polyline's pieces as new entities added to the drawing. Each
                ' piece is deleted at the end of its loop pass, so the drawing keeps only the
                ' original axis.
                Dim chastiOsi As Object = osDor.Explode
                For i = 0 To chastiOsi.length - 1
                    ' Pieces are indexed in polyline order, so row kolDOR follows the road
                    ' direction. Chainage is accumulated in this order later.
                    If chastiOsi(i).ObjectName = "AcDbLine" Then


                        massDOR(kolDOR, 0) = 0
                        massDOR(kolDOR, 1) = chastiOsi(i).Length
                        massDOR(kolDOR, 2) = chastiOsi(i).StartPoint
                        massDOR(kolDOR, 3) = chastiOsi(i).EndPoint
                        kolDOR = kolDOR + 1

                    End If

                    If chastiOsi(i).ObjectName = "AcDbArc" Then


                        massDOR(kolDOR, 0) = 1
                        massDOR(kolDOR, 1) = chastiOsi(i).ArcLength
                        ' The arc's ends are taken from polyline vertices i and i+1 rather than
                        ' from the arc entity, so they follow the polyline's direction, whereas an
                        ' arc entity always runs counterclockwise.
                        massDOR(kolDOR, 2) = osDor.Coordinate(i)
                        ' The Mod wraps the closing piece of a closed polyline back to vertex 0.
                        ' With 4 vertices, Coordinates holds 8 values, so (7+1)\2 = 4, and i = 3
                        ' maps to vertex 0.
                        massDOR(kolDOR, 3) = osDor.Coordinate((i + 1) Mod ((UBound(osDor.Coordinates) + 1) \ 2))
                        massDOR(kolDOR, 4) = chastiOsi(i).Center

                        massDOR(kolDOR, 5) = chastiOsi(i).Radius

                        kolDOR = kolDOR + 1

                    End If

                    chastiOsi(i).Delete()

                Next

                ' kolDOR stays 0 when the polyline has no line or arc pieces.
                If kolDOR > 0 Then


                    ' CAD is activated again before the block prompt, so the user can pick in the
                    ' drawing window.
                    Call Кабель_основная.FunActiv()


                    Try
                        MsgBox("Выберите нужный элемент в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Catch ex As Exception
                    End Try
                    Dim Result2 As Object = Nothing

                    Try
                        ' A selection set name must be unused before Add succeeds, so any leftover
                        ' set named Brirolio72 is deleted first.
                        Dim ss As Object = Кабель_основная.Activdoc.SelectionSets
                        For Each item As Object In ss
                            Result2 = item
                            If item.Name = "Brirolio72" Then
                                item.Delete()
                                Exit For
                            End If

                        Next
                        Dim FilterType2 As Short() = New Short(0) {}
                        Dim FilterData2 As Object() = New Object(0) {}
                        ' Group code 0 filters by entity type, and "insert" limits the on-screen
                        ' pick to block references.
                        FilterType2(0) = 0
                        FilterData2(0) = "insert"
                        Result2 = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio72")
                        Result2.SelectOnScreen(FilterType2, FilterData2)

                        If Result2.Count = 0 Then
                            MsgBox("Ничего не выбрано!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            Exit Sub
                        End If
                    Catch ex As Exception
                        Exit Sub
                    End Try

                    ' mm makes only the first block reference in the pick define the block name.
                    ' Other picked blocks are skipped, and picking a non-block ends the command.
                    Dim mm As Integer = 0
                    ' The grid is cleared so each run starts a fresh list of poles.
                    DataGridView1.RowCount = 0
                    For Each obj As Object In Result2

                        If obj.ObjectName = "AcDbBlockReference" Then
                            'условие для вставки только ОДНОГО блока!!!
                            If mm = 0 Then
                                Dim VSTname As String = obj.EffectiveName

                                Dim Result1 As Object = Nothing
                                For Each item As Object In Кабель_основная.Activdoc.SelectionSets
                                    Result1 = item
                                    ' Brirolio7 is recreated the same way as Brirolio72 so that
                                    ' Add does not fail on an existing name.
                                    If item.Name = "Brirolio7" Then
                                        item.Delete()
                                        Exit For
                                    End If
                                Next
                                Dim FilterType1 As Short() = New Short(0) {}
                                Dim FilterData1 As Object() = New Object(0) {}
                                FilterType1(0) = 0
                                FilterData1(0) = "insert"

                                Result1 = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio7")

                                ' Selection mode 5 takes every entity in the drawing that passes
                                ' the filter, here every block reference. The matching name is
                                ' checked later per object.
                                Result1.Select(5, , , FilterType1, FilterData1)

                                Form4.Show()

                                Form4.ProgressBar1.Minimum = 0
                                Form4.ProgressBar1.Value = 0
                                Form4.ProgressBar1.Step = 1
                                ' The bar gets one step per block reference found, including those
                                ' with other names.
                                Form4.ProgressBar1.Maximum = Result1.Count

                                Dim PlastNACH As Double = Кабель_основная.NACH 'начальный пикетаж
                                Dim PickNom As Integer = Int(PlastNACH / Кабель_основная.PICKETL) 'номер начального пикета
                                Dim PickNach As Double = Кабель_основная.PICKETL + PickNom * Кабель_основная.PICKETL 'пикетажное значение ближайшего пикета
                                For Each ob As Object In Result1
                                    Form4.ProgressBar1.PerformStep()
                                    If ob.ObjectName = "AcDbBlockReference" Then
                                        If ob.EffectiveName = VSTname Then
                                            ' Only X and Y of the insertion point are used below,
                                            ' so poles are matched in plan.
                                            Dim PointBlock As Object = ob.Insertionpoint

                                            Dim ptDistMIN(0 To 2) As Double
                                            Dim ptDistMIN1(0 To 2) As Double
                                            Dim ptDistMIN2(0 To 2) As Double
                                            Dim DlinaTypePoint As Double
                                            Dim Dist As Double
                                            ' PlastTekKab is the chainage at the start of piece j.
                                            ' It starts at the initial value NACH and grows by
                                            ' each rejected piece's length, so the first accepting
                                            ' piece gives the pole's position.
                                            Dim PlastTekKab As Double = Кабель_основная.NACH
                                            Dim PlastNom2 As Double = 0
                                            Dim PlastOst2 As Double = 0
                                            ' Pieces are tried in order. The first one that
                                            ' accepts the pole within the offset limit produces
                                            ' its row and ends this loop, so each pole yields at
                                            ' most one row.
                                            For j = 0 To kolDOR - 1

                                                If massDOR(j, 0) = 0 Then


                                                    PointDor0 = massDOR(j, 2)
                                                    PointDor1 = massDOR(j, 3)


                                                    ' The product of the two dot products is zero or
                                                    ' negative when the pole projects onto the segment,
                                                    ' its ends included. A pole before this segment's
                                                    ' start and past the previous one's end (outside a
                                                    ' bend) is taken at their shared vertex.
                                                    If ((PointBlock(0) - PointDor0(0)) * (PointDor1(0) - PointDor0(0)) + (PointBlock(1) - PointDor0(1)) * (PointDor1(1) - PointDor0(1))) * ((PointBlock(0) - PointDor1(0)) * (PointDor1(0) - PointDor0(0)) + (PointBlock(1) - PointDor1(1)) * (PointDor1(1) - PointDor0(1))) <= 0 OrElse j > 0 AndAlso ((PointBlock(0) - PointDor0(0)) * (PointDor1(0) - PointDor0(0)) + (PointBlock(1) - PointDor0(1)) * (PointDor1(1) - PointDor0(1))) < 0 AndAlso ((PointBlock(0) - massDOR(j - 1, 3)(0)) * (massDOR(j - 1, 3)(0) - massDOR(j - 1, 2)(0)) + (PointBlock(1) - massDOR(j - 1, 3)(1)) * (massDOR(j - 1, 3)(1) - massDOR(j - 1, 2)(1))) > 0 Then
                                                        ' This is the projection parameter t, between 0 and
                                                        ' 1 here (0 at the vertex of a bend). For a segment
                                                        ' (0,0)-(10,0) and a pole at (4,3), t = 40/100 = 0.4,
                                                        ' the foot is (4,0) and the offset is 3.
                                                        DlinaTypePoint = Math.Max(0.0, ((PointBlock(0) - PointDor0(0)) * (PointDor1(0) - PointDor0(0)) + (PointDor1(1) - PointDor0(1)) * (PointBlock(1) - PointDor0(1))) / ((PointDor1(0) - PointDor0(0)) ^ 2 + (PointDor1(1) - PointDor0(1)) ^ 2))
                                                        ' The foot of the perpendicular is the segment start
                                                        ' moved by t times the segment vector.
                                                        ptDistMIN2(0) = PointDor0(0) + DlinaTypePoint * (PointDor1(0) - PointDor0(0))
                                                        ptDistMIN2(1) = PointDor0(1) + DlinaTypePoint * (PointDor1(1) - PointDor0(1))

                                                        ' The limit text is converted to a number for this
                                                        ' comparison. Text that is not a number throws, and
                                                        ' the outer handler ends the command with a message.
                                                        If (Math.Sqrt((ptDistMIN2(0) - PointBlock(0)) ^ 2 + (ptDistMIN2(1) - PointBlock(1)) ^ 2)) <= ToolStripTextBox6.Text Then


                                                            Dim atributy As Object = ob.GetAttributes

                                                            ' Dist is the distance along the segment to the foot
                                                            ' plus the chainage of the segment start. A foot
                                                            ' 49.7 along a segment that starts at 1250 gives
                                                            ' 1299.7.
                                                            Dist = (Math.Sqrt((ptDistMIN2(0) - PointDor0(0)) ^ 2 + (ptDistMIN2(1) - PointDor0(1)) ^ 2)) + PlastTekKab

                                                            ' The chainage is split into whole picket spans and
                                                            ' a remainder. With PICKETL 100, 1299.7 gives 12 and
                                                            ' 99.7.
                                                            PlastNom2 = Int(Dist / Кабель_основная.PICKETL)
                                                            PlastOst2 = Dist - PlastNom2 * Кабель_основная.PICKETL

                                                            ' The remainder is printed rounded to whole units,
                                                            ' so 99.7 would read as 100. When it rounds to a
                                                            ' full span, the picket count is carried. Here it
                                                            ' becomes 13 with remainder 0, printed as 13+00.
                                                            If CDbl(Format(PlastOst2, "00")) = Кабель_основная.PICKETL Then
                                                                PlastNom2 = PlastNom2 + 1
                                                                PlastOst2 = 0
                                                            End If
                                                            Dim NOM As String = ""
                                                            ' The pole number is read from the first attribute.
                                                            ' A block with no attributes throws here, and the
                                                            ' outer handler ends the command with a message.
                                                            NOM = atributy(0).TextString

                                                            Dim DataArr() As String
                                                            ' The regex yields the digit runs of the pole name.
                                                            ' A name such as "12-3" gives "12" and "3".
                                                            DataArr = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(NOM, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                                            DataGridView1.Rows.Add()
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = NOM
                                                            ' One to three runs become a numeric sort key of
                                                            ' first×1,000,000 + second×1,000 + third, so "12-3"
                                                            ' gives 12,003,000. Any other count leaves the key
                                                            ' cell empty.
                                                            If DataArr.Length = 1 Then
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(DataArr(0)) * 1000000
                                                            End If
                                                            If DataArr.Length = 2 Then
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(DataArr(0)) * 1000000 + CDbl(DataArr(1)) * 1000
                                                            End If
                                                            If DataArr.Length = 3 Then
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(DataArr(0)) * 1000000 + CDbl(DataArr(1)) * 1000 + CDbl(DataArr(2))
                                                            End If

                                                            ' Column 9 holds the chainage text, prefixed with
                                                            ' TEKST. The DISTANCE column receives the Y
                                                            ' coordinate, and column 11 receives X.
                                                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.TEKST + CStr(PlastNom2) + "+" + Format(PlastOst2, "00")
                                                            DataGridView1.Item(DISTANCE, DataGridView1.RowCount - 1).Value = Format(PointBlock(1), "0.0000")
                                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(PointBlock(0), "0.0000")
                                                            Exit For

                                                        End If
                                                    End If
                                                    ' The piece was rejected, so its full length is
                                                    ' added to reach the start chainage of the next
                                                    ' piece.
                                                    PlastTekKab = PlastTekKab + massDOR(j, 1)

                                                Else

                                                    PointDor0 = massDOR(j, 2)
                                                    PointDor1 = massDOR(j, 3)

                                                    ' For an arc, the same dot-product test runs against
                                                    ' its chord. The pole is only considered when its
                                                    ' projection falls between the arc's start and end
                                                    ' vertices.
                                                    If ((PointBlock(0) - PointDor0(0)) * (PointDor1(0) - PointDor0(0)) + (PointBlock(1) - PointDor0(1)) * (PointDor1(1) - PointDor0(1))) * ((PointBlock(0) - PointDor1(0)) * (PointDor1(0) - PointDor0(0)) + (PointBlock(1) - PointDor1(1)) * (PointDor1(1) - PointDor0(1))) <= 0 Then
                                                        Dim centerArkPoint(0 To 2) As Double

                                                        centerArkPoint = massDOR(j, 4)
                                                        Dim RadiusArk As Double = massDOR(j, 5)
                                                        ' DlinaTypePoint is reused here as the pole's
                                                        ' distance from the arc centre.
                                                        DlinaTypePoint = (Math.Sqrt((centerArkPoint(0) - PointBlock(0)) ^ 2 + (centerArkPoint(1) - PointBlock(1)) ^ 2))

                                                        ' The foot on the arc is the centre moved toward the
                                                        ' pole by the radius. For centre (0,0), radius 10
                                                        ' and pole (0,13), the foot is (0,10) and the offset
                                                        ' is 3.
                                                        ptDistMIN2(0) = ((PointBlock(0) - centerArkPoint(0)) * RadiusArk) / DlinaTypePoint + centerArkPoint(0)
                                                        ptDistMIN2(1) = ((PointBlock(1) - centerArkPoint(1)) * RadiusArk) / DlinaTypePoint + centerArkPoint(1)

                                                        If (Math.Sqrt((ptDistMIN2(0) - PointBlock(0)) ^ 2 + (ptDistMIN2(1) - PointBlock(1)) ^ 2)) <= ToolStripTextBox6.Text Then


                                                            Dim atributy As Object = ob.GetAttributes

                                                            ' dlinaK is the chord from the arc's start vertex to
                                                            ' the foot.
                                                            Dim dlinaK As Double = (Math.Sqrt((ptDistMIN2(0) - PointDor0(0)) ^ 2 + (ptDistMIN2(1) - PointDor0(1)) ^ 2))


                                                            Dim A As Double = RadiusArk
                                                            Dim B As Double = RadiusArk
                                                            Dim C As Double = dlinaK
                                                            ' The law of cosines with two sides equal to the
                                                            ' radius gives the central angle. For radius 10 and
                                                            ' chord 10, the cosine is 0.5, so the angle is π/3
                                                            ' and the arc length is about 10.47.
                                                            Dim Ugol As Double = Math.Acos(((A * A) + (B * B) - (C * C)) / (2 * A * B))
                                                            ' Arc length from the start vertex to the foot is
                                                            ' added to the chainage at the start of the arc.
                                                            Dim KablDlina As Double = RadiusArk * Ugol + PlastTekKab

                                                            PlastNom2 = Int(KablDlina / Кабель_основная.PICKETL)
                                                            PlastOst2 = KablDlina - PlastNom2 * Кабель_основная.PICKETL

                                                            If CDbl(Format(PlastOst2, "00")) = Кабель_основная.PICKETL Then
                                                                PlastNom2 = PlastNom2 + 1
                                                                PlastOst2 = 0
                                                            End If

                                                            Dim NOM As String = ""
                                                            NOM = atributy(0).TextString
                                                            Dim DataArr() As String
                                                            DataArr = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(NOM, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                                            DataGridView1.Rows.Add()
                                                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = NOM
                                                            If DataArr.Length = 1 Then
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(DataArr(0)) * 1000000
                                                            End If
                                                            If DataArr.Length = 2 Then
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(DataArr(0)) * 1000000 + CDbl(DataArr(1)) * 1000
                                                            End If
                                                            If DataArr.Length = 3 Then
                                                                DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = CDbl(DataArr(0)) * 1000000 + CDbl(DataArr(1)) * 1000 + CDbl(DataArr(2))
                                                            End If
                                                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.TEKST + CStr(PlastNom2) + "+" + Format(PlastOst2, "00")
                                                            ' Arc poles format their coordinates with the
                                                            ' pattern in Первоначальная.OKRUGLENIE, while line
                                                            ' poles use four decimals.
                                                            DataGridView1.Item(DISTANCE, DataGridView1.RowCount - 1).Value = Format(PointBlock(1), Первоначальная.OKRUGLENIE)
                                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(PointBlock(0), Первоначальная.OKRUGLENIE)
                                                            Exit For
                                                        End If
                                                    End If
                                                    ' A rejected arc adds its ArcLength, so chainage
                                                    ' follows the curve rather than the chord.
                                                    PlastTekKab = PlastTekKab + massDOR(j, 1)

                                                End If

                                            Next


                                        End If


                                    End If
                                Next

                                ' After the first block reference, its name has been used for the
                                ' whole drawing, so further picked blocks add nothing.
                                mm = 1
                            End If
                        Else
                            MsgBox("Выбрать можно только блок!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            Exit Sub

                        End If
                    Next


                    ' Extra steps push the bar to its maximum before the form closes. PerformStep
                    ' stops at Maximum.
                    For h = 0 To 200

                        Form4.ProgressBar1.PerformStep()

                    Next
                    Try
                        Form4.Close()
                    Catch ex As Exception

                    End Try

                    Try


                        If DataGridView1.RowCount > 0 Then
                            ' Rows are ordered by the numeric key from the pole name, not by
                            ' chainage. Rows with an empty key take part in the same sort.
                            DataGridView1.Sort(DataGridView1.Columns(3), System.ComponentModel.ListSortDirection.Ascending)

                            Dim DocsWord As Object = New Object
                            Dim ApWord As Object = New Object
                            Dim TablWord As Object = New Object
                            Dim flagwrd As Integer = 0
                            Try

                                ' A template in the put1 folder takes priority over the one in the
                                ' program's Файлы folder.
                                If System.IO.File.Exists(Кабель_основная.put1 + "Ведомость опор для дороги.docx") Then

                                    Try
                                        ' A running Word instance is reused when there is one.
                                        ' Otherwise, a new one is started and flagwrd marks that
                                        ' this command owns it.
                                        ApWord = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        ApWord = CreateObject("Word.Application")
                                        flagwrd = 1
                                    End Try

                                    TablWord = ApWord.Documents.Open(Кабель_основная.put1 + "Ведомость опор для дороги.docx")

                                ElseIf System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость опор для дороги.docx") Then

                                    Try
                                        ApWord = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        ApWord = CreateObject("Word.Application")
                                        flagwrd = 1
                                    End Try

                                    TablWord = ApWord.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор для дороги.docx")
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End Try
                            ' Word stays hidden while the table is filled, and it is shown again
                            ' on every exit path below.
                            ApWord.Visible = False
                            Try


                            SaveFileDialog1.FileName = "Ведомость опор"

                            SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then


                                Try


                                    ' Кабель_основная.startForm1 runs on its own thread while the
                                    ' table is filled, and that thread is aborted after saving or
                                    ' on error.
                                    thread1 = New Threading.Thread(AddressOf Кабель_основная.startForm1)
                                    thread1.Start()

                                Catch ex As Exception

                                End Try

                                ' Writing starts at row 2, so row 1 of the template table is left
                                ' as it is.
                                Dim strokaTabl As Integer = 2

                                Dim PromOBJ As Object


                                DocsWord = TablWord.Tables(1)

                                Dim coll As Integer = 0
                                Dim row As Integer = 0
                                For F = 0 To DataGridView1.RowCount - 1
                                    ' When the grid has more poles than the template has rows, a
                                    ' row is appended before writing.
                                    If strokaTabl > DocsWord.Rows.Count Then
                                        DocsWord.Rows.Add()
                                    End If

                                    ' Word columns 1 to 4 receive the pole name, chainage text, Y
                                    ' and X, in sorted grid order.
                                    PromOBJ = DocsWord.Cell(strokaTabl, 1)
                                    PromOBJ.Range.Text = DataGridView1.Item(2, F).Value

                                    PromOBJ = DocsWord.Cell(strokaTabl, 2)
                                    PromOBJ.Range.Text = DataGridView1.Item(9, F).Value

                                    PromOBJ = DocsWord.Cell(strokaTabl, 3)
                                    PromOBJ.Range.Text = DataGridView1.Item(DISTANCE, F).Value

                                    PromOBJ = DocsWord.Cell(strokaTabl, 4)
                                    PromOBJ.Range.Text = DataGridView1.Item(11, F).Value

                                    strokaTabl += 1
                                Next

                                Try
                                    Кабель_основная.SHTAMPZapoln(TablWord, 1)
                                Catch ex As Exception

                                End Try

                                ' SaveAs uses the path chosen in the dialog. The document is then
                                ' activated and Word is shown with the result.
                                TablWord.SaveAs(SaveFileDialog1.FileName)
                                TablWord.Activate()
                                ApWord.Visible = True


                                Try
                                    thread1.Abort()
                                Catch ex As Exception

                                End Try

                                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")


                            Else
                                ' On cancel, the template is closed, and Word is quit only when
                                ' this command started it, so a Word instance the user already had
                                ' stays open.
                                TablWord.Close()
                                ApWord.Visible = True
                                If flagwrd = 1 Then ApWord.Quit

                            End If
                            Catch ex As Exception
                                ' Any failure while filling or saving stops the helper thread and
                                ' makes Word visible, so the half-filled document is not left
                                ' hidden.
                                Try
                                    thread1.Abort()
                                Catch
                                End Try
                                Try
                                    ApWord.Visible = True
                                Catch
                                End Try
                                MsgBox("Ведомость опор НЕ СФОРМИРОВАНА: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            End Try

                        End If
                    Catch ex As Exception
                    End Try


                Else
                    ' Reached when the polyline yields no line or arc pieces.
                    MsgBox("Полилиния должна состоять из отрезков или дуг!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End If
            Else
                ' Entities other than a lightweight polyline are refused as the road axis.
                MsgBox("Ось дороги д.б. полилинией!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End If

        Catch ex As Exception
            ' The outer handler also catches array overflow, missing attributes and non-numeric
            ' input. It closes the progress form first, so it does not stay open over the error
            ' message.
            Try
                Form4.Close()
            Catch
            End Try
            MsgBox("Ошибка: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class
