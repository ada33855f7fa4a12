' Places road chainage labels ("Пикетаж_дорога" blocks) at points and measures each point's
' distance along a polyline road axis in the active CAD document. ToolStripComboBox1 chooses the
' mode when ToolStripButton6 is clicked: index 0 labels every visible DataGridView1 row whose
' column-3 Tag holds a point, and any other index loops, letting the user pick block references
' one at a time. Both modes first resolve the axis. They reuse the handle in OSDOR when OSDORDoc
' matches the active document; otherwise they show the Пикет settings dialog and ask for a pick.
' The axis is then exploded into a table of line and arc segments. For each point the code walks
' the segments, adding up their lengths until it reaches the segment the point projects onto. The
' label text is TEKST, the whole pickets, "+" and a two-digit remainder, and the block's first two
' dynamic properties get 20 and the angle from the foot point to the point.
Partial Public Class Расстановка_размеров
    Inherits Form

    ''' <summary>
    ''' Key of the document in which the handle in OSDOR was picked: its FullName and Name joined
    ''' together. The handle is reused only while the active document gives the same key, so a
    ''' handle taken from one drawing is never looked up in another.
    ''' </summary>
    Private OSDORDoc As String = ""

    ''' <summary>
    ''' Control reaches label 1 through Exit Try, GoTo 1 or the outer Catch, and the progress bar is
    ''' hidden there. GoTo 2 leaves without touching the bar. The table mode shows any uncaught
    ''' error; the pick mode ends without a message.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Try
            ' True selects the table mode (combo index 0). The Else branch is the interactive pick
            ' mode.
            Dim fg As Boolean = ToolStripComboBox1.SelectedIndex = 0
            If fg = True Then
                ' The table mode needs at least one row before it asks anything or touches the CAD
                ' document.
                If DataGridView1.RowCount = 0 Then
                    MsgBox("Не заполнина таблица!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Try
                End If
                Dim Message As String = "РАССТАВИТЬ пикеты по таблице?"
                Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim Title As String = "Сообщение"
                Dim Response As MsgBoxResult = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title)
                ' Any answer other than Yes stops here and ends at label 1.
                If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                    Exit Try
                End If
                ' FunCADminus reports back through m. When it sets m to 1, the handler leaves
                ' through label 2 and does not reset the progress bar.
                Dim m As Integer = 0
                Кабель_основная.FunCADminus(m, Кабель_основная.AcadApp)
                If m = 1 Then GoTo 2
                ' Activating the stored document throws when that document has been closed. The
                ' user is told, and the handler ends at label 1.
                Try
                    Кабель_основная.Activdoc.Activate()
                Catch ex As Exception
                    MsgBox("Файл с опорами был закрыт!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End Try

                ' HX is 1 when b came from the saved handle and 0 when the axis still has to be
                ' picked. k5 receives the pick point of the axis.
                Dim HX As Integer = 0
                Dim b As Object = New Object
                Dim k3 As Double() = New Double(2) {}
                Dim k4 As Double() = New Double(2) {}
                Dim k5 As Double() = New Double(2) {}
                Try
                    ' OSDOR keeps the handle of the road axis from an earlier run. If it was picked
                    ' in the active drawing (OSDORDoc) and still resolves, the settings dialog and the axis pick are
                    ' skipped and the earlier settings are reused.
                    If OSDOR <> "" And OSDORDoc = Кабель_основная.Activdoc.FullName & Кабель_основная.Activdoc.Name Then
                        ' HandleToObject throws when the handle no longer resolves. The empty
                        ' Catch then leaves HX at 0, so the settings dialog and a fresh pick
                        ' follow.
                        b = Кабель_основная.Activdoc.HandleToObject(OSDOR)
                        HX = 1
                    End If
                Catch ex As Exception
                End Try
                If HX = 0 Then
                    ' Clearing OSDOR before the pick means that a cancelled or failed pick leaves
                    ' no old handle behind. ToolStripButton5 shows resource __ while no axis is
                    ' stored and __1 once one is.
                    OSDOR = ""
                    ToolStripButton5.Image = My.Resources.__.ToBitmap
                    Try
                        ' The dialog's result is ignored. Only the values it leaves in
                        ' Кабель_основная count: MOZHNO "0" aborts, and PICKET and PICKETAZH both
                        ' "0", or PICKETL empty or "0", are rejected. The PICKETL check also keeps
                        ' the later divisions by PICKETL away from zero.
                        Dim timer = New Пикет
                        If timer.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        End If
                        If Кабель_основная.MOZHNO = "0" Then
                            GoTo 1
                        End If
                        If Кабель_основная.PICKET = "0" And Кабель_основная.PICKETAZH = "0" Then
                            MsgBox("Выберите расстановку пикета или пикетажа!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If
                        If Кабель_основная.PICKETL = "" Or Кабель_основная.PICKETL = "0" Then
                            MsgBox("Выберите расстояние между пикетами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If
                    Catch ex As Exception
                    End Try

                    Кабель_основная.FunActiv()
                    Try
                        ' The host is chosen by progID. Each branch ends with the picked entity in
                        ' b and the pick point in k5, and the NanoCAD branch fills local variables
                        ' and then assigns the entity to b. If no progID matches, b is still a
                        ' plain Object, and reading ObjectName below throws into the outer Catch.
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Dim oObj As Object = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(b, oObj,
                                "Выберите ось дороги!")
                            k5 = oObj
                        End If
                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                            Dim oObj As Object = Nothing
                            k5 = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(oObj, k5,
                                "Выберите ось дороги!")
                            b = oObj
                        End If
                        If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                            Dim oObj As Object = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(b, oObj,
                                "Выберите ось дороги!")
                            k5 = oObj
                        End If
                    Catch ex As Exception
                        Try
                            ' A cancelled or failed pick shows a toast and ends at label 1.
                            ' rng.Next(2000, 2000) gives 2000, because Random.Next returns the
                            ' lower bound when both bounds are equal, and the height is 100 in the
                            ' same way.
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите ось дороги!!!")
                            toast.Height = rng.Next(100, 100)
                            toast.Show()
                        Catch
                        End Try
                        GoTo 1
                    End Try

                    ' Only lightweight polylines are accepted. Saving the handle and the document
                    ' key lets the next click skip the dialog and the pick. Any other entity type
                    ' gets a message, and Exit Try continues at label 1.
                    If b.ObjectName = "AcDbPolyline" Then
                        OSDOR = b.Handle
                        OSDORDoc = Кабель_основная.Activdoc.FullName & Кабель_основная.Activdoc.Name
                        ToolStripButton5.Image = My.Resources.__1.ToBitmap()
                    Else
                        MsgBox("Ось дороги д.б. полилинией!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Try
                    End If
                End If

                ' One row per usable segment, in axis order. Column 0 holds the kind (0 for a
                ' line, 1 for an arc), 1 the path length, 2 the start point and 3 the end point;
                ' arcs also keep the centre in 4 and the radius in 5. The array has 3001 rows, so
                ' a longer axis raises an index error that the outer Catch reports.
                Dim Mas(3000, 5) As Object
                Dim npolyl As Integer = 0
                ' Explode returns the axis pieces as separate entities in the drawing. Each piece
                ' is read and then deleted, so the pieces do not stay in the drawing.
                Dim blkrefObj = b.Explode
                ' Pieces that are neither lines nor arcs are deleted without a row. npolyl can
                ' therefore be smaller than the number of pieces.
                For i = 0 To blkrefObj.length - 1
                    If (blkrefObj(i)).ObjectName = "AcDbLine" Then
                        Mas(npolyl, 0) = 0
                        Mas(npolyl, 1) = blkrefObj(i).Length
                        Mas(npolyl, 2) = blkrefObj(i).StartPoint
                        Mas(npolyl, 3) = blkrefObj(i).EndPoint
                        npolyl = npolyl + 1
                    End If
                    If (blkrefObj(i)).ObjectName = "AcDbArc" Then
                        Mas(npolyl, 0) = 1
                        Mas(npolyl, 1) = blkrefObj(i).ArcLength
                        ' For arcs the endpoints are taken from the polyline's own vertices, with
                        ' the piece index i used as the vertex index, and not from the arc entity.
                        Mas(npolyl, 2) = b.Coordinate(i)
                        ' A lightweight polyline stores flat x,y pairs, so the vertex count is
                        ' (UBound + 1) \ 2. The Mod wraps the closing segment back to vertex 0.
                        ' For example, 4 vertices give 8 coordinates, UBound is 7 and the count is
                        ' 4, so for i = 3 the end vertex is (3 + 1) Mod 4 = 0.
                        Mas(npolyl, 3) = b.Coordinate((i + 1) Mod ((UBound(b.Coordinates) + 1) \ 2))
                        Mas(npolyl, 4) = blkrefObj(i).Center
                        Mas(npolyl, 5) = blkrefObj(i).Radius
                        npolyl = npolyl + 1
                    End If
                    blkrefObj(i).Delete()
                Next

                Try
                    ' Any error from adding the label layer is ignored.
                    Dim layerobj = Кабель_основная.Activdoc.Layers.Add("Кабель_Пикетаж дороги")
                Catch ex As Exception
                End Try

                ' When no line or arc was found, the message in the Else branch is shown and the
                ' handler ends at label 1.
                If npolyl > 0 Then
                    ProgressBar1.Minimum = 0
                    ProgressBar1.Value = 0
                    ProgressBar1.Step = 1
                    ' The maximum comes from ToolStripLabel1, whose text has the form "N = <count>
                    ' шт.". For example, "N = 25 шт." gives 25. Text in any other form makes CDbl
                    ' throw into the outer Catch.
                    ProgressBar1.Maximum = CDbl(ToolStripLabel1.Text.Replace("N = ", "").Replace(" шт.", ""))
                    ProgressBar1.Visible = True
                    Focus()

                    Dim pickrast As Double = CDbl(Кабель_основная.NACH)
                    Dim rastpick As Integer = Int(pickrast / CDbl(Кабель_основная.PICKETL))
                    Dim pravpick As Double = CDbl(Кабель_основная.PICKETL) + rastpick * CDbl(Кабель_основная.PICKETL)

                    ' Hidden rows are skipped and do not advance the bar.
                    For y = 0 To DataGridView1.RowCount - 1
                        If DataGridView1.Rows(y).Visible Then
                            ProgressBar1.PerformStep()
                            ' The Tag must hold a point array with at least x and y; it serves
                            ' both as the point to measure and as the insertion point. A missing
                            ' Tag throws into the outer Catch, and the rows after it are not
                            ' processed.
                            Dim c As Object = DataGridView1.Item(3, y).Tag
                            Dim k1 As Double() = New Double(2) {}
                            Dim k2 As Double() = New Double(2) {}
                            Dim k6 As Double() = New Double(2) {}
                            ' Chainage restarts for each row at NACH, the chainage given to the
                            ' start of the axis, and grows segment by segment. nh receives the
                            ' whole pickets and mh the remainder.
                            Dim segmentChainage As Double = CDbl(Кабель_основная.NACH)
                            Dim nh As Double = 0
                            Dim mh As Double = 0
                            ' The first segment that passes its test labels the point and ends the
                            ' walk through Exit For. When no segment matches, the row gets no
                            ' label.
                            For i = 0 To npolyl - 1
                                If Mas(i, 0) = 0 Then
                                    k1 = Mas(i, 2)
                                    k2 = Mas(i, 3)
                                    ' The product of the two dot products is negative only when
                                    ' the foot of the perpendicular from c falls strictly between
                                    ' k1 and k2. A point that projects onto k1 or before it, and
                                    ' onto the previous segment's end or past it (outside a bend),
                                    ' takes the shared vertex k1 as its foot (t = 0). Any other
                                    ' point that projects onto an endpoint or beyond it gives zero
                                    ' or a positive value, and the segment is counted as passed.
                                    If ((c(0) - k1(0)) * (k2(0) - k1(0)) + (c(1) - k1(1)) * (k2(1) - k1(1))) * (
                                        (c(0) - k2(0)) * (k2(0) - k1(0)) + (c(1) - k2(1)) *
                                        (k2(1) - k1(1))) < 0 OrElse i > 0 AndAlso (c(0) - k1(0)) * (k2(0) - k1(0)) + (c(1) - k1(1)) * (k2(1) - k1(1)) <= 0 AndAlso
                                        (c(0) - Mas(i - 1, 3)(0)) * (Mas(i - 1, 3)(0) - Mas(i - 1, 2)(0)) + (c(1) - Mas(i - 1, 3)(1)) * (Mas(i - 1, 3)(1) - Mas(i - 1, 2)(1)) >= 0 Then
                                        Dim oObj As Object = Nothing
                                        ' t is the position of the foot along k1→k2, 0 at k1 and 1
                                        ' at k2. For k1=(0,0), k2=(10,0), c=(4,3): t = 40/100 =
                                        ' 0.4, so k6 = (4,0). When k1 equals k2 the product above is
                                        ' zero and t is 0, so this division is never reached.
                                        Dim t As Double = If((c(0) - k1(0)) * (k2(0) - k1(0)) + (c(1) - k1(1)) * (k2(1) - k1(1)) <= 0, 0.0,
                                                ((c(0) - k1(0)) * (k2(0) - k1(0)) + (k2(1) - k1(1)) *
                                                 (c(1) - k1(1))) /
                                                ((k2(0) - k1(0)) ^ 2 + (k2(1) - k1(1)) ^ 2))
                                        ' k6 is the foot point on the segment. It is used for the
                                        ' chainage and as the start of the label's direction.
                                        k6(0) = k1(0) + t * (k2(0) - k1(0))
                                        k6(1) = k1(1) + t * (k2(1) - k1(1))
                                        ' The block is placed at the measured point itself, with
                                        ' unit scale and no rotation. If the first insert fails,
                                        ' InsertBlock1 runs and the insert is retried. If that
                                        ' also fails, one last attempt is made; when it fails too,
                                        ' a message is shown, the handler ends at label 1 and the
                                        ' remaining rows are not labelled.
                                        Try
                                            oObj = Кабель_основная.Activdoc.
                                     ModelSpace.InsertBlock(c, "Пикетаж_дорога", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Кабель_основная.InsertBlock1()
                                                oObj =
                                                Кабель_основная.Activdoc.ModelSpace.InsertBlock(c, "Пикетаж_дорога", 1, 1, 1, 0)
                                            Catch ex2 As Exception
                                                Try
                                                    oObj =
                                                    Кабель_основная.Activdoc.ModelSpace.InsertBlock(c,
                                                                                                   "Пикетаж_дорога", 1,
                                                                                                   1, 1, 0)
                                                Catch ex3 As Exception
                                                    MsgBox(
                                                "Нет доступа к шаблону блоков, вставь блок в файл вручную!!!",
                                                MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo 1
                                                End Try
                                            End Try
                                        End Try
                                        ' The label goes on the layer prepared above.
                                        ' attributes(0) receives the chainage text, and the
                                        ' dynamic properties are set by their index order.
                                        oObj.layer = "Кабель_Пикетаж дороги"
                                        Dim attributes = oObj.GetAttributes
                                        Dim properties = oObj.GetDynamicBlockProperties
                                        ' Chainage of the foot point: the distance from the
                                        ' segment start to k6, plus segmentChainage. segmentChainage holds NACH plus the
                                        ' full lengths of all earlier segments.
                                        Dim lim As Double = Math.Sqrt((k6(0) - k1(0)) ^ 2 + (k6(1) - k1(1)) ^ 2) + segmentChainage
                                        ' The chainage is split into whole pickets and a
                                        ' remainder. With PICKETL = 100 and lim = 1234.4, nh = 12
                                        ' and mh = 34.4, so the label reads TEKST followed by
                                        ' "12+34".
                                        nh = Int(lim / CDbl(Кабель_основная.PICKETL))
                                        mh = lim - nh * CDbl(Кабель_основная.PICKETL)
                                        ' Format(mh, "00") rounds the remainder to whole units.
                                        ' When the rounding reaches a full picket, the count rolls
                                        ' over. With PICKETL = 100 and lim = 299.7, nh = 2 and mh
                                        ' = 99.7, which formats as "100", so nh becomes 3, mh
                                        ' becomes 0 and the label reads "3+00". A match is only
                                        ' possible when PICKETL is a whole number.
                                        If CDbl(Format(mh, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                            nh = nh + 1
                                            mh = 0
                                        End If
                                        attributes(0).Textstring = Кабель_основная.TEKST & nh & "+" & Format(mh, "00")
                                        ' ang is the direction from the foot on the axis toward
                                        ' the point, in radians from the X axis. It goes into the
                                        ' second dynamic property, and the first is always set to
                                        ' 20.
                                        Dim ang As Double = Кабель_основная.Activdoc.Utility.AngleFromXAxis(k6, c)
                                        properties(0).value = 20.0
                                        properties(1).value = ang
                                        Exit For
                                    Else
                                        ' Mas(i,1) is Length for lines and ArcLength for arcs, so
                                        ' segmentChainage grows by path length, not chord length.
                                        segmentChainage = segmentChainage + Mas(i, 1)
                                    End If
                                Else
                                    ' Arc segment. The test uses the chord between the arc's start
                                    ' and end vertices, and the point counts only when its
                                    ' projection falls strictly between them. Unlike the line
                                    ' case, there is no shared-vertex fallback.
                                    k1 = Mas(i, 2)
                                    k2 = Mas(i, 3)
                                    If ((c(0) - k1(0)) * (k2(0) - k1(0)) + (c(1) - k1(1)) * (k2(1) - k1(1))) * (
                                        (c(0) - k2(0)) * (k2(0) - k1(0)) + (c(1) - k2(1)) *
                                        (k2(1) - k1(1))) < 0 Then
                                        Dim oObj As Object = Nothing
                                        Dim k3a As Double() = New Double(2) {}
                                        k3a = Mas(i, 4)
                                        Dim radius As Double = Mas(i, 5)
                                        ' The point is moved along the radius onto the arc's
                                        ' circle to give k6. For example, with the centre at
                                        ' (0,0), radius 10 and c = (0,15): r = 15 and k6 = (0,10).
                                        Dim r As Double = Math.Sqrt((k3a(0) - c(0)) ^ 2 + (k3a(1) - c(1)) ^ 2)
                                        k6(0) = (c(0) - k3a(0)) * radius / r + k3a(0)
                                        k6(1) = (c(1) - k3a(1)) * radius / r + k3a(1)
                                        Try
                                            oObj = Кабель_основная.Activdoc.
                                     ModelSpace.InsertBlock(c, "Пикетаж_дорога", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Кабель_основная.InsertBlock1()
                                                oObj =
                                                Кабель_основная.Activdoc.ModelSpace.InsertBlock(c, "Пикетаж_дорога", 1, 1, 1, 0)
                                            Catch ex2 As Exception
                                                Try
                                                    oObj =
                                                    Кабель_основная.Activdoc.ModelSpace.InsertBlock(c,
                                                                                                   "Пикетаж_дорога", 1,
                                                                                                   1, 1, 0)
                                                Catch ex3 As Exception
                                                    MsgBox(
                                                "Нет доступа к шаблону блоков, вставь блок в файл вручную!!!",
                                                MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo 1
                                                End Try
                                            End Try
                                        End Try
                                        oObj.layer = "Кабель_Пикетаж дороги"
                                        Dim attributes = oObj.GetAttributes
                                        Dim properties = oObj.GetDynamicBlockProperties
                                        ' lim is the chord from the arc start to k6. The law of
                                        ' cosines, with both other sides equal to the radius,
                                        ' gives the central angle, and radius × angle is the arc
                                        ' length. For example, with radius 10 and a chord of 10:
                                        ' cos = (100 + 100 − 100) / 200 = 0.5, the angle is about
                                        ' 1.0472 and about 10.47 is added to segmentChainage.
                                        Dim lim As Double = Math.Sqrt((k6(0) - k1(0)) ^ 2 + (k6(1) - k1(1)) ^ 2)
                                        Dim a As Double = radius
                                        Dim b1 As Double = radius
                                        Dim lim2 As Double = Math.Acos((a * a + b1 * b1 - lim * lim) / (2 * a * b1))
                                        Dim lim3 As Double = radius * lim2 + segmentChainage
                                        nh = Int(lim3 / CDbl(Кабель_основная.PICKETL))
                                        mh = lim3 - nh * CDbl(Кабель_основная.PICKETL)
                                        ' The same rounding rollover as on line segments, so
                                        ' "n+100" never appears when PICKETL is 100.
                                        If CDbl(Format(mh, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                            nh = nh + 1
                                            mh = 0
                                        End If
                                        attributes(0).Textstring = Кабель_основная.TEKST & nh & "+" & Format(mh, "00")
                                        ' Direction from the foot on the arc toward the point,
                                        ' written to the second dynamic property.
                                        Dim ang As Double = Кабель_основная.Activdoc.Utility.AngleFromXAxis(k6, c)
                                        properties(0).value = 20.0
                                        properties(1).value = ang
                                        Exit For
                                    Else
                                        ' The point lies beyond this arc, so its full ArcLength is
                                        ' added before the next segment is tested.
                                        segmentChainage = segmentChainage + Mas(i, 1)
                                    End If
                                End If
                            Next
                        End If
                    Next

                    Кабель_основная.AcadApp.Update()

                    ' PerformStep never goes past Maximum, so these steps fill the bar to the end.
                    ' The bar is hidden again at label 1 once the branch finishes.
                    For i As Integer = 0 To 200
                        ProgressBar1.PerformStep()
                    Next

                    Try
                        ' The success toast uses the same fixed 2000 duration and 100 height as
                        ' the pick-failure toast.
                        Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception
                    End Try

                Else
                    ' Reached when the exploded axis held no lines or arcs. Exit Try continues at
                    ' label 1.
                    MsgBox("Полилиния должна состоять из отрезков или дуг!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Try
                End If
            Else

                ' Pick mode. FunCAD also receives Activdoc. There is no table check, no
                ' confirmation and no Activate call, and m = 1 again leaves through label 2.
                Dim m As Integer = 0
                Кабель_основная.FunCAD(m, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
                If m = 1 Then GoTo 2
                Dim HX As Integer = 0
                Dim b As Object = New Object
                Dim k3 As Double() = New Double(2) {}
                Dim k4 As Double() = New Double(2) {}
                Try
                    ' Same reuse rule as the table mode: the saved handle is used only in the
                    ' document it was picked in.
                    If OSDOR <> "" And OSDORDoc = Кабель_основная.Activdoc.FullName & Кабель_основная.Activdoc.Name Then
                        b = Кабель_основная.Activdoc.HandleToObject(OSDOR)
                        HX = 1
                    End If
                Catch ex As Exception

                End Try
                ' Same settings dialog and checks as the table mode, run only when no axis could
                ' be reused.
                If HX = 0 Then
                    OSDOR = ""
                    ToolStripButton5.Image = My.Resources.__.ToBitmap
                    Try
                        Dim timer = New Пикет
                        If timer.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        End If
                        If Кабель_основная.MOZHNO = "0" Then
                            GoTo 1
                        End If
                        If Кабель_основная.PICKET = "0" And Кабель_основная.PICKETAZH = "0" Then
                            MsgBox("Выберите расстановку пикета или пикетажа!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If
                        If Кабель_основная.PICKETL = "" Or Кабель_основная.PICKETL = "0" Then
                            MsgBox("Выберите расстояние между пикетами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If
                    Catch ex As Exception
                    End Try

                    Кабель_основная.FunActiv()
                    Try
                        ' Here the axis pick point goes into k4. k4 is later overwritten with
                        ' segment end points, so the pick point is not kept.
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Dim oObj As Object = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(b, oObj,
                                "Выберите ось дороги!")
                            k4 = oObj
                        End If
                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                            Dim oObj As Object = Nothing
                            k4 = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(oObj, k4,
                                "Выберите ось дороги!")
                            b = oObj
                        End If
                        If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                            Dim oObj As Object = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(b, oObj,
                                "Выберите ось дороги!")
                            k4 = oObj
                        End If
                    Catch ex As Exception
                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите ось дороги!!!")
                            toast.Height = rng.Next(100, 100)
                            toast.Show()
                        Catch
                        End Try
                        GoTo 1
                    End Try

                    ' A polyline stores its handle and document key for later clicks, just as in
                    ' the table mode.
                    If b.ObjectName = "AcDbPolyline" Then
                        OSDOR = b.Handle
                        OSDORDoc = Кабель_основная.Activdoc.FullName & Кабель_основная.Activdoc.Name
                        ToolStripButton5.Image = My.Resources.__1.ToBitmap()
                    Else
                        MsgBox("Ось дороги д.б. полилинией!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Try
                    End If
                End If

                ' The segment table is built exactly as in the table mode, including deleting each
                ' exploded piece.
                Dim Mas(3000, 5) As Object
                Dim npolyl As Integer = 0
                Dim blkrefObj = b.Explode
                For i = 0 To blkrefObj.length - 1
                    If (blkrefObj(i)).ObjectName = "AcDbLine" Then
                        Mas(npolyl, 0) = 0
                        Mas(npolyl, 1) = blkrefObj(i).Length
                        Mas(npolyl, 2) = blkrefObj(i).StartPoint
                        Mas(npolyl, 3) = blkrefObj(i).EndPoint
                        npolyl = npolyl + 1
                    End If
                    If (blkrefObj(i)).ObjectName = "AcDbArc" Then
                        Mas(npolyl, 0) = 1
                        Mas(npolyl, 1) = blkrefObj(i).ArcLength
                        Mas(npolyl, 2) = b.Coordinate(i)
                        Mas(npolyl, 3) = b.Coordinate((i + 1) Mod ((UBound(b.Coordinates) + 1) \ 2))
                        Mas(npolyl, 4) = blkrefObj(i).Center
                        Mas(npolyl, 5) = blkrefObj(i).Radius
                        npolyl = npolyl + 1
                    End If
                    blkrefObj(i).Delete()
                Next

                Try
                    Dim layerobj = Кабель_основная.Activdoc.Layers.Add("Кабель_Пикетаж дороги")
                Catch ex As Exception
                End Try

                ' With segments present, the Do loop below has no exit of its own. The message
                ' after this If is therefore reached only when npolyl is 0.
                If npolyl > 0 Then
                    Dim pickrast As Double = CDbl(Кабель_основная.NACH)
                    Dim rastpick As Integer = Int(pickrast / CDbl(Кабель_основная.PICKETL))
                    Dim pravpick As Double = CDbl(Кабель_основная.PICKETL) + rastpick * CDbl(Кабель_основная.PICKETL)

                    ' In this mode c holds the picked entity, not a point, and k8 receives the
                    ' pick point.
                    Dim c As Object = New Object
                    Dim k8 As Double() = New Double(2) {}
                    Кабель_основная.FunActiv()
                    ' Each pass asks for one object and labels it. The loop ends only when
                    ' something throws, for example GetEntity when the user cancels the pick, or
                    ' through GoTo 1 after a failed insert. The outer Catch stays silent in this
                    ' mode, so a cancel ends the command without a message.
                    Do 'подсчет
                        Dim k1 As Double() = New Double(2) {}
                        Dim k2 As Double() = New Double(2) {}
                        Dim k7 As Double() = New Double(2) {}
                        Dim k6 As Double() = New Double(2) {}
                        ' Chainage and the picket split are reset for every picked object, and the
                        ' measuring starts again from NACH.
                        Dim segmentChainage As Double = CDbl(Кабель_основная.NACH)
                        Dim nh As Double = 0
                        Dim mh As Double = 0
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Dim oObj As Object = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(c, oObj, "Выберите объект")
                            k8 = oObj
                        End If
                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                            Dim oObj As Object = Nothing
                            Dim k8a As Object = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(oObj, k8a, "Выберите объект")
                            c = oObj
                        End If
                        If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                            Dim oObj As Object = Nothing
                            Кабель_основная.Activdoc.Utility.GetEntity(c, oObj, "Выберите объект")
                            k8 = oObj
                        End If
                        ' Only block references are labelled, measured at their insertion point
                        ' k1. Any other picked entity is ignored and the prompt repeats. Here k1
                        ' is the point, and k3→k4 is the segment.
                        If c.ObjectName = "AcDbBlockReference" Then
                            k1 = c.Insertionpoint
                            For i = 0 To npolyl - 1
                                If Mas(i, 0) = 0 Then
                                    k3 = Mas(i, 2)
                                    k4 = Mas(i, 3)
                                    ' Same projection test as the table mode's line case, with the
                                    ' insertion point k1 taking the place of c and k3→k4 the place
                                    ' of the segment. The shared-vertex case applies in the same
                                    ' way.
                                    If ((k1(0) - k3(0)) * (k4(0) - k3(0)) + (k1(1) - k3(1)) * (k4(1) - k3(1))) * (
                                        (k1(0) - k4(0)) * (k4(0) - k3(0)) + (k1(1) - k4(1)) *
                                        (k4(1) - k3(1))) < 0 OrElse i > 0 AndAlso (k1(0) - k3(0)) * (k4(0) - k3(0)) + (k1(1) - k3(1)) * (k4(1) - k3(1)) <= 0 AndAlso
                                        (k1(0) - Mas(i - 1, 3)(0)) * (Mas(i - 1, 3)(0) - Mas(i - 1, 2)(0)) + (k1(1) - Mas(i - 1, 3)(1)) * (Mas(i - 1, 3)(1) - Mas(i - 1, 2)(1)) >= 0 Then
                                        Dim oObj As Object = Nothing
                                        ' Same foot parameter t as in the table mode: 0 at k3 and
                                        ' 1 at k4, forced to 0 when k1 lies at or before k3.
                                        Dim t As Double = If((k1(0) - k3(0)) * (k4(0) - k3(0)) + (k1(1) - k3(1)) * (k4(1) - k3(1)) <= 0, 0.0,
                                                ((k1(0) - k3(0)) * (k4(0) - k3(0)) + (k4(1) - k3(1)) *
                                                 (k1(1) - k3(1))) /
                                                ((k4(0) - k3(0)) ^ 2 + (k4(1) - k3(1)) ^ 2))
                                        k6(0) = k3(0) + t * (k4(0) - k3(0))
                                        k6(1) = k3(1) + t * (k4(1) - k3(1))
                                        ' The new label is inserted at the picked block's
                                        ' insertion point, so it sits on top of that block. The
                                        ' three insert attempts and the final GoTo 1 work as in
                                        ' the table mode.
                                        Try
                                            oObj = Кабель_основная.Activdoc.
                                     ModelSpace.InsertBlock(k1, "Пикетаж_дорога", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Кабель_основная.InsertBlock1()
                                                oObj =
                                                Кабель_основная.Activdoc.ModelSpace.InsertBlock(k1, "Пикетаж_дорога", 1, 1, 1, 0)
                                            Catch ex2 As Exception
                                                Try
                                                    oObj =
                                                    Кабель_основная.Activdoc.ModelSpace.InsertBlock(k1,
                                                                                                   "Пикетаж_дорога", 1,
                                                                                                   1, 1, 0)
                                                Catch ex3 As Exception
                                                    MsgBox(
                                                "Нет доступа к шаблону блоков, вставь блок в файл вручную!!!",
                                                MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo 1
                                                End Try
                                            End Try
                                        End Try
                                        oObj.layer = "Кабель_Пикетаж дороги"
                                        Dim attributes = oObj.GetAttributes
                                        Dim properties = oObj.GetDynamicBlockProperties
                                        ' Distance from the segment start k3 to the foot k6, plus
                                        ' the lengths of all earlier segments and NACH.
                                        Dim lim As Double = Math.Sqrt((k6(0) - k3(0)) ^ 2 + (k6(1) - k3(1)) ^ 2) + segmentChainage
                                        nh = Int(lim / CDbl(Кабель_основная.PICKETL))
                                        mh = lim - nh * CDbl(Кабель_основная.PICKETL)
                                        ' Rounding rollover, as in the table mode: a remainder
                                        ' that rounds to a full PICKETL adds one picket and shows
                                        ' "00".
                                        If CDbl(Format(mh, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                            nh = nh + 1
                                            mh = 0
                                        End If
                                        attributes(0).Textstring = Кабель_основная.TEKST & nh & "+" & Format(mh, "00")
                                        ' Direction from the foot on the axis toward the picked
                                        ' block's insertion point.
                                        Dim ang As Double = Кабель_основная.Activdoc.Utility.AngleFromXAxis(k6, k1)
                                        properties(0).value = 20.0
                                        properties(1).value = ang
                                        Exit For
                                    Else
                                        segmentChainage = segmentChainage + Mas(i, 1)
                                    End If
                                Else
                                    ' Arc segment in pick mode. The chord test is strict, as in
                                    ' the table mode, so an insertion point exactly level with a
                                    ' vertex does not match this arc.
                                    k3 = Mas(i, 2)
                                    k4 = Mas(i, 3)
                                    If ((k1(0) - k3(0)) * (k4(0) - k3(0)) + (k1(1) - k3(1)) * (k4(1) - k3(1))) * (
                                        (k1(0) - k4(0)) * (k4(0) - k3(0)) + (k1(1) - k4(1)) *
                                        (k4(1) - k3(1))) < 0 Then
                                        Dim oObj As Object = Nothing
                                        Dim k3a As Double() = New Double(2) {}
                                        k3a = Mas(i, 4)
                                        Dim radius As Double = Mas(i, 5)
                                        ' Radial move onto the circle: r is the distance from the
                                        ' centre to the insertion point, and k6 lies on the same
                                        ' ray at the radius.
                                        Dim r As Double = Math.Sqrt((k3a(0) - k1(0)) ^ 2 + (k3a(1) - k1(1)) ^ 2)
                                        k6(0) = (k1(0) - k3a(0)) * radius / r + k3a(0)
                                        k6(1) = (k1(1) - k3a(1)) * radius / r + k3a(1)
                                        Try
                                            oObj = Кабель_основная.Activdoc.
                                     ModelSpace.InsertBlock(k1, "Пикетаж_дорога", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                Кабель_основная.InsertBlock1()
                                                oObj =
                                                Кабель_основная.Activdoc.ModelSpace.InsertBlock(k1, "Пикетаж_дорога", 1, 1, 1, 0)
                                            Catch ex2 As Exception
                                                Try
                                                    oObj =
                                                    Кабель_основная.Activdoc.ModelSpace.InsertBlock(k1,
                                                                                                   "Пикетаж_дорога", 1,
                                                                                                   1, 1, 0)
                                                Catch ex3 As Exception
                                                    MsgBox(
                                                "Нет доступа к шаблону блоков, вставь блок в файл вручную!!!",
                                                MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo 1
                                                End Try
                                            End Try
                                        End Try
                                        oObj.layer = "Кабель_Пикетаж дороги"
                                        Dim attributes = oObj.GetAttributes
                                        Dim properties = oObj.GetDynamicBlockProperties
                                        ' Central angle from the chord between the arc start k3
                                        ' and k6, then arc length radius × angle added to the
                                        ' chainage, as in the table mode.
                                        Dim lim As Double = Math.Sqrt((k6(0) - k3(0)) ^ 2 + (k6(1) - k3(1)) ^ 2)
                                        Dim a As Double = radius
                                        Dim b1 As Double = radius
                                        Dim lim2 As Double = Math.Acos((a * a + b1 * b1 - lim * lim) / (2 * a * b1))
                                        Dim lim3 As Double = radius * lim2 + segmentChainage
                                        nh = Int(lim3 / CDbl(Кабель_основная.PICKETL))
                                        mh = lim3 - nh * CDbl(Кабель_основная.PICKETL)
                                        If CDbl(Format(mh, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                            nh = nh + 1
                                            mh = 0
                                        End If
                                        attributes(0).Textstring = Кабель_основная.TEKST & nh & "+" & Format(mh, "00")
                                        Dim ang As Double = Кабель_основная.Activdoc.Utility.AngleFromXAxis(k6, k1)
                                        properties(0).value = 20.0
                                        properties(1).value = ang
                                        Exit For
                                    Else
                                        ' A block beyond this arc adds the arc's full path length
                                        ' before the next segment is tested.
                                        segmentChainage = segmentChainage + Mas(i, 1)
                                    End If
                                End If
                            Next
                        End If
                    Loop
                End If
                ' Shown when the axis gave no line or arc segments. In pick mode it is reached
                ' only through that case.
                MsgBox("Полилиния должна состоять из отрезков или дуг!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If
        Catch ex As Exception
            ' Only the table mode shows the error text. In pick mode the usual way out of the
            ' endless loop is an error, so it ends quietly here.
            If ToolStripComboBox1.SelectedIndex = 0 Then MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
1:
        ' Label 1: every ending except GoTo 2 passes here and hides the progress bar. Label 2
        ' follows and skips this step.
        ProgressBar1.Visible = False
2:
    End Sub
End Class
