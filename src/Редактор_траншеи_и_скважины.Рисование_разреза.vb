' Renders the trench cross-section in PictureBox1 straight from the form's input controls on every
' repaint, and keeps no drawing state between paints. The trench size comes from TextBox1 to
' TextBox3. The contents come from five grids: layers (DataGridView1), plates (1P), pipes (1T),
' cables (1K) and extra items (1L), with hatch codes read from My.Settings.Штриховка. One
' pixels-per-unit factor tt and the trench bottom midpoint turn each row's column 2 offset and
' column 3 height into screen points, and the form's xScale and yScale then zoom the whole
' picture. Rows refer to one another by 1-based row numbers kept as text: cable column 7 names a
' pipe row, and pipe column 8 names a case row. A Tag of 1 on a row's column 1 cell highlights
' that item, and the messages gathered by the checks are painted in red on top.
Partial Public Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints the whole cross-section on every Paint of PictureBox1. Sections are drawn in a fixed
    ''' order: soil, layers, plates, pipes, loose cables, extra items, planks, outline, grid,
    ''' dimensions, axes. Each later section paints over the earlier ones. Each section has its own
    ''' Try, so a failure in one section does not stop the others. Inside a section, the first row
    ''' that throws ends that section, and the rows after it are not drawn.
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        ' kof99 is 1 while this handler runs. Every failure below is swallowed by a Catch, so the
        ' reset to 0 at the end is reached even when drawing stops early.
        kof99 = 1
        ' Only the setup code sitting directly in this block, before the first drawing section,
        ' can reach its Catch, because each section below catches its own failures. When the setup
        ' finishes, control therefore always arrives at the disposal loop near the end.
        Try
            ' All five grids lose their selection and current cell on every repaint, so a
            ' selection made in any grid does not survive a redraw. Highlighting in the drawing
            ' comes from the Tag = 1 marks instead.
            DataGridView1.ClearSelection()
            DataGridView1.CurrentCell = Nothing
            DataGridView1T.ClearSelection()
            DataGridView1T.CurrentCell = Nothing
            DataGridView1K.ClearSelection()
            DataGridView1K.CurrentCell = Nothing
            DataGridView1P.ClearSelection()
            DataGridView1P.CurrentCell = Nothing
            DataGridView1L.ClearSelection()
            DataGridView1L.CurrentCell = Nothing
            ' Validation messages for this paint only; the text starts empty on every repaint.
            ' Each check appends its message, separated by Chr(13) from any earlier one. Each
            ' check reports at most once per paint, because its scan stops at the first offending
            ' row. The messages are drawn over the picture last, with the axes.
            Dim soob = ""
            ' DoubleBuffered here is the form's own property, not PictureBox1's. Assigning True
            ' again on later paints leaves it unchanged.
            Me.DoubleBuffered = True
            ' Y and X are the picture box's height and width in pixels, before the zoom scale is
            ' applied. The layout below centres the trench on the point (X/2, Y/2).
            Dim Y As Single = PictureBox1.Height
            Dim X As Single = PictureBox1.Width
            ' Implicit String to Single conversion. An empty or non-numeric width throws, and the
            ' outer Catch skips the whole drawing.
            Dim w1 As Single = TextBox3.Text 'Ширина низ
            ' w1 and w2 stay in input units, like the depth below. They become pixels only where
            ' they are multiplied by tt, so the checks and comparisons on them are unit-free.
            Dim w2 As Single = TextBox2.Text 'Ширина верх
            ' A top narrower than the bottom is only reported. Drawing goes on with the walls
            ' leaning inward.
            If w1 > w2 Then
                If soob = "" Then soob = "Ширина нижнего основания больше верхнего" Else soob = soob + Chr(13) & "Ширина нижнего основания больше верхнего"
            End If
            ' The depth is a divisor both in the scale and in the layer taper.
            Dim vys As Single = TextBox1.Text 'Высота
            Dim myPen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
            myPen.DashStyle = Drawing2D.DashStyle.DashDot
            myPen.EndCap = Drawing2D.LineCap.ArrowAnchor
            ' Custom arrowhead: a narrow wedge whose point is at (0,0), the end of the line,
            ' closed by a small arc at its base. The axis pen uses it at the end only; the
            ' dimension pen uses it at both ends.
            Dim aPath As New Drawing2D.GraphicsPath
            aPath.AddLine(New Point(0, 0), New Point(2, -8))
            ' The rectangle spans x −2 to 2 and y −9 to −7, centred on (0, −8). The 0° to 180° arc
            ' therefore runs clockwise from the wedge's base corner (2, −8) to the other base
            ' corner (−2, −8), bulging 1 unit toward the tip.
            Dim circleRectangle As New Rectangle(-2, -9, 4, 2)
            aPath.AddArc(circleRectangle, 0, 180)
            aPath.AddLine(New Point(-2, -8), New Point(0, 0))
            ' The path is passed as the fill path, with no stroke path, so the arrowhead is drawn
            ' as a filled shape in the pen's colour.
            Dim capToUse As New Drawing2D.CustomLineCap(aPath, Nothing)
            ' BaseInset shortens the stroke so the line ends inside the head instead of running to
            ' the tip.
            capToUse.BaseInset = 7
            ' myPen2 draws the two axes. Its round start cap and custom arrow end are set here,
            ' but its DashDot style is assigned only in the axis section, just before the axes are
            ' drawn.
            Dim myPen2 As New System.Drawing.Pen(Color.Black, 1)
            myPen2.StartCap = System.Drawing.Drawing2D.LineCap.Round
            myPen2.CustomEndCap = capToUse
            ' Every dimension line uses this pen, so each dimension ends in the same arrowhead at
            ' both ends, in DimGray.
            Dim penDimLine As New System.Drawing.Pen(Color.DimGray, 1)
            penDimLine.CustomStartCap = capToUse
            penDimLine.CustomEndCap = capToUse
            ' planpen outlines highlighted items. planpen2's 10 px stroke around a 2 × 2 ellipse
            ' draws a red dot on a highlighted item's anchor point.
            Dim planpen As New System.Drawing.Pen(Color.Gold, 5)
            Dim planpen2 As New System.Drawing.Pen(Color.Red, 10)
            Dim grid As New System.Drawing.Pen(Color.LightGray, 1)
            ' krai, 5 px black, draws the two surface lines and the trench outline. krai2, the
            ' thin DimGray pen below, draws the extension lines that tie each dimension to the
            ' drawing.
            Dim krai As New System.Drawing.Pen(Color.Black, 5)

            Dim krai2 As New System.Drawing.Pen(Color.DimGray, 1)
            ' liniamain outlines the planks, slou (3 px) outlines the layer bands, and truba (4 px
            ' blue) strokes the outer and inner edges of every pipe.
            Dim liniamain As New System.Drawing.Pen(Color.Black, 2)
            Dim slou As New System.Drawing.Pen(Color.Black, 3)
            Dim truba As New System.Drawing.Pen(Color.Blue, 4)

            Dim cabel As New System.Drawing.Pen(Color.Blue, 3)
            ' provodnik outlines the case pipes in the nested pass. YgolPlity outlines the cables
            ' in red, and plita outlines plates and extra items in black when they are not
            ' highlighted.
            Dim provodnik As New System.Drawing.Pen(Color.DarkBlue, 4)
            Dim YgolPlity As New System.Drawing.Pen(Color.Red, 4)
            Dim plita As New System.Drawing.Pen(Color.Black, 4)
            ' myFont with myBrush writes the two axis labels. myFont1m with the DimGray brush
            ' writes the dimension values, and in red it writes the collected messages.
            Dim myFont As New Font("Times New Roman", 18, FontStyle.Italic)
            Dim myBrush As New SolidBrush(Color.Black)
            Dim sf As New StringFormat With {.Alignment = StringAlignment.Near}
            Dim myFont1m As New Font("Times New Roman", 14, FontStyle.Italic)
            Dim myBrush1m As New SolidBrush(Color.DimGray)
            ' Centre alignment puts the text's middle on the given x. LineAlignment Far puts its
            ' bottom on the given y, so a label drawn at a dimension line's height sits just above
            ' that line.
            Dim sf2 As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Far}
            ' DirectionVertical writes the characters top to bottom. It is used for the height
            ' labels, which run along the vertical dimension lines.
            Dim sf3 As New StringFormat With {.FormatFlags = StringFormatFlags.DirectionVertical, .Alignment = StringAlignment.Center}
            ' tt is pixels per input unit. 400 px of both the width and the height are kept free,
            ' 200 on each side, for the soil band and the dimensions. The rest of the width is
            ' divided by the wider of the two trench widths, and the rest of the height by the
            ' depth. The smaller ratio wins, so the trench fits both ways. Example: box 1200 ×
            ' 900, widths 600 and 1000, depth 500: x1 = 800/1000 = 0.8, y1 = 500/500 = 1.0, tt =
            ' 0.8. A zero width or depth gives an infinite ratio, which loses to the other one. A
            ' box under 400 px in either direction makes tt negative and flips the sign of every
            ' offset.
            Dim x1 As Single = (X - 400) / TextBox3.Text
            ' When the top is wider, the horizontal ratio is based on the top width. With equal
            ' widths TextBox3 stays in use, which is the same number. Like TextBox3 above, the
            ' text is converted to a number inside the division.
            If w2 > w1 Then x1 = (X - 400) / TextBox2.Text
            ' The vertical ratio divides the free height by the depth text, converted again from
            ' TextBox1.
            Dim y1 As Single = (Y - 400) / TextBox1.Text
            Dim tt As Single = 0
            If x1 < y1 Then tt = x1 Else tt = y1
            ' This scale is applied before anything is drawn. All coordinates below, including the
            ' centre X/2 taken from the unscaled box size, are multiplied by xScale and yScale on
            ' screen.
            e.Graphics.ScaleTransform(xScale, yScale)
            ' Anti-aliasing and high-quality compositing smooth the circles and the sloped walls.
            ' The ClearType grid-fit hint applies to every DrawString in the handler.
            e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
            ' The four trench corners, centred on the picture box: x1tk/y1tl top-left, x2tm/y2tn
            ' bottom-left, x3to/y3tp top-right, x4tq/y4tr bottom-right. Screen Y grows downward,
            ' so the top edge is at Y/2 − vys·tt/2 and the bottom at Y/2 + vys·tt/2. Example with
            ' the numbers above (w2 = 1000, w1 = 600, tt = 0.8): x1tk = 600 − 400 = 200, x2tm =
            ' 600 − 240 = 360, y1tl = 450 − 200 = 250, y2tn = 650. Every item below is placed
            ' relative to the bottom midpoint x2tm + (x4tq − x2tm)/2, which equals X/2, and to the
            ' bottom line y2tn.
            Dim x1tk As Single = X / 2 - w2 * tt / 2
            Dim y1tl As Single = Y / 2 - vys * tt / 2
            Dim x2tm As Single = X / 2 - w1 * tt / 2
            ' The corner pairs hold equal values: y1tl equals y3tp, and y2tn equals y4tr. Keeping
            ' four names lets each corner's x and y be read together in the polygons below.
            Dim y2tn As Single = Y / 2 + vys * tt / 2
            Dim x3to As Single = X / 2 + w2 * tt / 2
            Dim y3tp As Single = Y / 2 - vys * tt / 2
            Dim x4tq As Single = X / 2 + w1 * tt / 2
            Dim y4tr As Single = Y / 2 + vys * tt / 2
            ' The soil is one 12-point polygon: a ground strip 100·tt wide on each side at surface
            ' level, 50·tt thick, joined by a band 50·tt thick that follows both walls and the
            ' bottom. With tt = 0.8, the strips are 80 px wide and the band is 40 px thick.
            Try
                'Штриховка грунта
                Dim p(11) As Point
                ' Point takes integers, so each Single coordinate is rounded to a whole pixel here
                ' and in every polygon below.
                p(0) = New Point(x1tk - 100 * tt, y1tl)
                ' Points p1 to p4 are the inner edge along the trench walls and bottom. Points p6
                ' to p11 are the outer edge, 50·tt outside it, and p0, p5 and the ends close the
                ' two surface strips.
                p(1) = New Point(x1tk, y1tl)
                p(2) = New Point(x2tm, y2tn)
                p(3) = New Point(x4tq, y4tr)
                p(4) = New Point(x3to, y3tp)
                p(5) = New Point(x3to + 100 * tt, y3tp)
                p(6) = New Point(x3to + 100 * tt, y3tp + 50 * tt)
                p(7) = New Point(x3to + 50 * tt, y3tp + 50 * tt)
                p(8) = New Point(x4tq + 50 * tt, y4tr + 50 * tt)
                p(9) = New Point(x2tm - 50 * tt, y2tn + 50 * tt)
                p(10) = New Point(x1tk - 50 * tt, y1tl + 50 * tt)
                p(11) = New Point(x1tk - 100 * tt, y1tl + 50 * tt)
                ' Green DiagonalBrick on white marks the soil. The brush is released straight
                ' after its single fill, before the surface lines are drawn.
                Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalBrick, Color.Green, Color.White)
                e.Graphics.FillPolygon(brush, p)
                brush.Dispose()
                ' Thick surface lines over the two ground strips, drawn on top of the hatch.
                e.Graphics.DrawLine(krai, x1tk - 100 * tt, y1tl, x1tk, y1tl)
                e.Graphics.DrawLine(krai, x3to + 100 * tt, y3tp, x3to, y3tp)
            Catch ex As Exception
            End Try

            Try
                'Штриховка слоёв
                Dim sht As String = My.Settings.Штриховка 'Типы штриховки слоёв
                Dim strok() As String
                ' My.Settings.Штриховка holds entries separated by "^", each of the form
                ' name*code. A layer whose name equals an entry's name gets HatchStyle code − 1.
                ' Code "0", or a name with no entry, keeps 7. An entry without "*" or with a
                ' non-numeric code throws inside the search; the search stops there and per stays
                ' 7.
                strok = sht.Split("^")
                ' The checks have their own Try, so a failure while testing or summing the heights
                ' does not keep the layers from being drawn.
                Try

                    ' a1 collects the layer heights in input units for comparison with the depth
                    ' vys, which is in the same units.
                    Dim a1 As Single = 0
                    ' Only the first layer with no height is reported. A Nothing value compares
                    ' equal to "" in VB, so both kinds of empty cell count.
                    For i1 = 0 To DataGridView1.RowCount - 1
                        If DataGridView1.Item(2, i1).Value = "" Or DataGridView1.Item(2, i1).Value Is Nothing Then
                            If soob = "" Then soob = "Не заполнена высота слоя" Else soob = soob + Chr(13) & "Не заполнена высота слоя"
                            Exit For
                        End If
                    Next
                    a1 = 0
                    For i1 = 0 To DataGridView1.RowCount - 1
                        ' A blank height cell makes this addition throw, which skips the
                        ' total-height check; the missing height is already reported above. A
                        ' Nothing cell adds 0.
                        a1 = a1 + DataGridView1.Item(2, i1).Value
                    Next
                    ' Only a warning. Layers taller than the trench are still drawn and run past
                    ' its top edge.
                    If vys < a1 Then
                        If soob = "" Then soob = "Сумма высот всех слоёв больше высоты траншеи" Else soob = soob + Chr(13) & "Сумма высот всех слоёв больше высоты траншеи"
                    End If
                Catch ex As Exception

                End Try
                Dim shir As Single = 0
                ' Rows are read from last to first, so the last grid row is the bottom layer and
                ' the first row is the top one. shir holds the total height already stacked below.
                ' A row with an empty name or height is skipped and adds nothing to shir, so the
                ' layers above it drop down and close the gap.
                For i = DataGridView1.RowCount - 1 To 0 Step -1
                    ' And evaluates both comparisons. A Nothing cell compares equal to "" and is
                    ' skipped in the same way as an empty string.
                    If DataGridView1.Item(1, i).Value <> "" And DataGridView1.Item(2, i).Value <> "" Then
                        ' A height that is not numeric throws at this conversion. The section's
                        ' Catch then ends the layer drawing, so this layer and every layer above
                        ' it are missing from the picture.
                        Dim visota As Single = DataGridView1.Item(2, i).Value
                        Dim СдвигВерха As Single = 0
                        Dim СдвигНиза As Single = 0
                        If w2 <> w1 Then
                            ' With sloped walls, the half-width grows by (w2 − w1)/2 over the full
                            ' depth vys. At height h above the bottom, each wall has therefore
                            ' moved out by tt·(w2 − w1)·h/(2·vys) px. СдвигВерха is that offset at the
                            ' layer's top (shir + visota), and СдвигНиза is the offset at its bottom
                            ' (shir). Example: w1 = 600, w2 = 1000, vys = 500, tt = 0.8, bottom
                            ' layer 100 high. Then СдвигВерха = 0.8·400·100/1000 = 32 px and СдвигНиза = 0,
                            ' so the top edge reaches 32 px past the bottom corners on each side.
                            ' With equal widths both offsets stay 0 and the layer is a rectangle.
                            СдвигВерха = tt * (w2 - w1) * (visota + shir) / (2 * vys)
                            СдвигНиза = tt * (w2 - w1) * (shir) / (2 * vys)
                        End If
                        ' The points run top-left, top-right, bottom-right, bottom-left. The
                        ' bottom edge is shir·tt above the trench bottom and the top edge is (shir
                        ' + visota)·tt above it, each widened by its own taper offset.
                        Dim pp(3) As Point
                        pp(0) = New Point(x2tm - СдвигВерха, y2tn - shir * tt - visota * tt)
                        pp(1) = New Point(x4tq + СдвигВерха, y2tn - shir * tt - visota * tt)
                        pp(2) = New Point(x4tq + СдвигНиза, y2tn - shir * tt)
                        pp(3) = New Point(x2tm - СдвигНиза, y2tn - shir * tt)
                        ' Default hatch when the layer name has no entry or the lookup throws.
                        Dim per As Integer = 7
                        ' An empty setting splits into one empty entry. It cannot match a drawn
                        ' layer, because rows with an empty name were skipped above, so per stays
                        ' 7.
                        Try
                            For k = 0 To strok.Length - 1
                                Dim strok1 As String() = strok(k).Split("*")
                                ' strok1(1) is read only after the name has matched. An entry
                                ' without "*" therefore ends the search only when its whole text
                                ' equals the layer's name; other such entries are passed over.
                                If strok1(0) = DataGridView1.Item(1, i).Value Then
                                    If strok1(1) = "0" Then
                                        per = 7
                                    Else
                                        ' Example: code 5 gives per = 4, so the stored codes are
                                        ' HatchStyle numbers counted from 1. Code "0" is the one
                                        ' exception and gives 7.
                                        per = CInt(strok1(1)) - 1
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' per is an Integer passed where a HatchStyle is expected, and the
                        ' implicit conversion keeps the number as it is. The hatch is gray on
                        ' white.
                        Dim brush1 As New Drawing2D.HatchBrush(per, Color.Gray, Color.White)
                        e.Graphics.FillPolygon(brush1, pp)
                        brush1.Dispose()
                        ' The outline is drawn after the fill, so layer borders stay visible over
                        ' the hatch.
                        e.Graphics.DrawPolygon(slou, pp)
                        ' The height is added after drawing, so the next row up starts on top of
                        ' this layer.
                        shir = shir + DataGridView1.Item(2, i).Value
                    End If
                Next
            Catch ex As Exception
            End Try

            ' The plate checks are caught inside. A failure while drawing ends only the plate
            ' section, and the pipe section still runs.
            Try
                'Постель трубы
                Dim schetchik As Integer = 2
                Try
                    For i = 0 To DataGridView1P.RowCount - 1
                        ' Each check stops at the first bad row, so each message appears once
                        ' however many rows lack data.
                        If DataGridView1P.Item(6, i).Value = "" Or DataGridView1P.Item(6, i).Value Is Nothing Or DataGridView1P.Item(7, i).Value = "" Or DataGridView1P.Item(7, i).Value Is Nothing Then
                            If soob = "" Then soob = "Проверьте диаметр и толщину стенки плиты" Else soob = soob + Chr(13) & "Проверьте диаметр и толщину стенки плиты"
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1P.RowCount - 1
                        If DataGridView1P.Item(2, i).Value = "" Or DataGridView1P.Item(2, i).Value Is Nothing Or DataGridView1P.Item(3, i).Value = "" Or DataGridView1P.Item(3, i).Value Is Nothing Then
                            If soob = "" Then soob = "Не заполнены отметки расположения плиты" Else soob = soob + Chr(13) & "Не заполнены отметки расположения плиты"
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' Plate columns: 2 is the offset from the trench axis, 3 the height above the
                ' bottom, 4 the orientation, 6 and 7 the two sides. (xp, yp) is the midpoint of
                ' the plate's bottom edge. A blank number in any row throws here, and the Catch
                ' ends the section, so that row and every plate after it are not drawn.
                For i = 0 To DataGridView1P.RowCount - 1
                    Dim diam1 As Single = DataGridView1P.Item(6, i).Value * tt
                    Dim diam2 As Single = DataGridView1P.Item(7, i).Value * tt
                    ' Adding half the bottom width to x2tm gives the bottom midpoint, X/2. The
                    ' column 2 offset is added in input units times tt, so positive offsets move
                    ' right of the axis.
                    Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1P.Item(2, i).Value * tt
                    ' The column 3 height is subtracted because screen y grows downward. Positive
                    ' heights therefore move the plate up from the trench bottom.
                    Dim yp As Single = y2tn - DataGridView1P.Item(3, i).Value * tt
                    ' "Гориз." lays the plate with column 7 as its width and column 6 as its
                    ' height. Any other value stands it the other way round.
                    If DataGridView1P.Item(4, i).Value = "Гориз." Then
                        Dim p(3) As Point
                        ' Example: sides 200 (column 6) and 1000 (column 7), tt = 0.8, horizontal.
                        ' The plate is 800 px wide and 160 px tall and spans xp ± 400 above the
                        ' point (xp, yp).
                        p(0) = New Point(xp - diam2 / 2, yp - diam1)
                        p(1) = New Point(xp + diam2 / 2, yp - diam1)
                        p(2) = New Point(xp + diam2 / 2, yp)
                        p(3) = New Point(xp - diam2 / 2, yp)
                        Dim brush As New Drawing2D.HatchBrush(schetchik, Color.Gray, Color.White)
                        e.Graphics.FillPolygon(brush, p)
                        brush.Dispose()
                        ' Tag = 1 on the column 1 cell marks a highlighted item. It gets a gold
                        ' outline and a red dot on its anchor point instead of the black outline.
                        ' The same rule applies to every item type below.
                        If DataGridView1P.Item(1, i).Tag = 1 Then
                            e.Graphics.DrawPolygon(planpen, p)
                            e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                        Else
                            e.Graphics.DrawPolygon(plita, p)
                        End If
                    Else
                        Dim p(3) As Point
                        ' With the same sides 200 and 1000 and tt = 0.8, this standing shape is
                        ' 160 px wide and 800 px tall, still centred on xp with its bottom on yp.
                        p(0) = New Point(xp - diam1 / 2, yp - diam2)
                        p(1) = New Point(xp + diam1 / 2, yp - diam2)
                        p(2) = New Point(xp + diam1 / 2, yp)
                        p(3) = New Point(xp - diam1 / 2, yp)
                        Dim brush As New Drawing2D.HatchBrush(schetchik, Color.Gray, Color.White)
                        e.Graphics.FillPolygon(brush, p)
                        brush.Dispose()
                        If DataGridView1P.Item(1, i).Tag = 1 Then
                            e.Graphics.DrawPolygon(planpen, p)
                            e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                        Else
                            e.Graphics.DrawPolygon(plita, p)
                        End If
                    End If
                    ' Toggle for the next row.
                    If schetchik = 2 Then schetchik = 3 Else schetchik = 2
                Next
            Catch ex As Exception
            End Try


            ' Cable rows that name a pipe are drawn inside that pipe in this section. The
            ' loose-cable section later draws only the cable rows whose column 7 is empty.
            Try
                'Труба
                Try
                    ' Pipe checks: column 6 is the outer diameter, column 7 the wall thickness,
                    ' columns 2 and 3 the anchor offset and height.
                    For i = 0 To DataGridView1T.RowCount - 1
                        If DataGridView1T.Item(6, i).Value = "" Or DataGridView1T.Item(6, i).Value Is Nothing Or DataGridView1T.Item(7, i).Value = "" Or DataGridView1T.Item(7, i).Value Is Nothing Then
                            If soob = "" Then soob = "Проверьте диаметр и толщину стенки трубы" Else soob = soob + Chr(13) & "Проверьте диаметр и толщину стенки трубы"
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1T.RowCount - 1
                        If DataGridView1T.Item(2, i).Value = "" Or DataGridView1T.Item(2, i).Value Is Nothing Or DataGridView1T.Item(3, i).Value = "" Or DataGridView1T.Item(3, i).Value Is Nothing Then
                            If soob = "" Then soob = "Не заполнены отметки расположения трубы" Else soob = soob + Chr(13) & "Не заполнены отметки расположения трубы"
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                'пересчёт слоёв по номерам
                Dim chet As Integer = 0
                ' Column 8 of a pipe row holds the 1-based row number of the case that pipe lies
                ' in. sloi collects those numbers in row order, duplicates included, and chet
                ' counts them. The array has 101 slots: a 102nd filled column 8 throws, and the
                ' Catch abandons the whole pipe section.
                Dim sloi(100) As String
                ' A Nothing cell in column 8 does not count as filled, because Nothing <> "" is
                ' False.
                For i = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(8, i).Value <> "" Then
                        sloi(chet) = DataGridView1T.Item(8, i).Value
                        chet = chet + 1
                    End If
                Next
                ' No nesting: every pipe row is drawn on its own, by the layout code in column 4.
                If chet = 0 Then
                    ' Each row is tested against layout codes №1 to №5 in turn. A code outside
                    ' them draws nothing for that row and raises no message.
                    For i = 0 To DataGridView1T.RowCount - 1
                        ' Layout №1 is one pipe with its bottom point on the anchor. Column 2 is
                        ' the offset from the axis and column 3 the height above the bottom.
                        If DataGridView1T.Item(4, i).Value = "№1" Then
                            Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                            ' Example: outer diameter 100, offset 0, height 50, tt = 0.8. Then
                            ' diam1 = 80, xp = X/2 − 40 and yp = y2tn − 40 − 80, so the circle's
                            ' lowest point lies 40 px above the trench bottom.
                            Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                            'Внутренний
                            Dim diam2 As Single = 0
                            ' Column 7 is the wall thickness. A blank cell throws here and leaves
                            ' diam2 at 0. The white bore then covers the whole blue disk, and the
                            ' pipe shows only as a thin blue ring from the outer stroke.
                            Try
                                diam2 = DataGridView1T.Item(7, i).Value * tt
                            Catch ex As Exception
                            End Try

                            ' A pipe is drawn as outline, blue disk, then white bore inset by
                            ' diam2 on every side. That leaves a blue ring diam2 thick. The same
                            ' sequence is repeated for every pipe below.
                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            ' Each outline is stroked before its fill. The fill covers the inner
                            ' half of the 4 px stroke, so only the outer half stays visible at the
                            ' pipe's edge and at the bore's edge.
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            Try
                                ' Cable rows whose column 7 equals this pipe's 1-based row number
                                ' lie inside it. Only the first such row is used (Exit For). A
                                ' cable row that names a pipe is skipped by the loose-cable
                                ' section, so any further rows naming the same pipe are not drawn
                                ' anywhere. Column 4 of the cable row selects the cable layout.
                                For i2 = 0 To DataGridView1K.RowCount - 1
                                    ' CStr(i + 1) turns the 0-based loop index into the 1-based
                                    ' pipe number that cable column 7 holds.
                                    If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                        If DataGridView1K.Item(4, i2).Value = "№1" Then
                                            ' Cable №1 in a single pipe: one cable resting on the
                                            ' bottom of the bore, the wall thickness diam2 above
                                            ' the anchor.
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            ' The cable is centred on the pipe's axis and placed
                                            ' from the pipe row's columns 2 and 3. The cable row's
                                            ' own anchor columns are not read for a cable inside a
                                            ' pipe.
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            ' Red outline, then the cross-hatch fill over it; any
                                            ' highlight outline is drawn last so it stays on top.
                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            ' A new hatch brush is created for each matched cable
                                            ' row and released once that row's cables are drawn.
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        ' Both code tests run for the matched row, but one cell
                                        ' value can satisfy only one of them, so at most one cable
                                        ' arrangement is drawn.
                                        If DataGridView1K.Item(4, i2).Value = "№2" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            ' Three-cable bundle inside a single pipe. Two cables
                                            ' lie side by side on the bore, and the third rests on
                                            ' them. Each lower cable touches both the bore and its
                                            ' neighbour. Its centre is therefore (bore − d)/2 from
                                            ' the pipe centre and d/2 off the axis. r is the
                                            ' vertical drop of those centres below the pipe
                                            ' centre: sqrt(((bore − d)/2)² − (d/2)²). Example:
                                            ' pipe 100 px with a 5 px wall (bore 90) and cable 20
                                            ' px gives r = 0.5·sqrt(70² − 20²) ≈ 33.5 px. If the
                                            ' cable is wider than half the bore, the radicand is
                                            ' negative and ^ (1/2) yields NaN.
                                            Dim r As Single = 0.5 * ((((diam1 - 2 * diam2 - diam11) ^ 2) - (diam11) ^ 2) ^ (1 / 2))
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11
                                            ' The pipe centre is diam1/2 above the anchor. Adding
                                            ' r moves down to the centres of the lower cables, and
                                            ' subtracting diam11/2 gives the top of their box. The
                                            ' left cable spans axis − d to the axis, and the right
                                            ' one spans the axis to axis + d.
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            ' The single brush21 fills all three cables of the
                                            ' bundle and is released after the third one.
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            ' The top cable's centre is sqrt(3)·d/2 above the
                                            ' lower pair. That is the height of an equilateral
                                            ' triangle of three touching circles; for d = 20 px it
                                            ' is about 17.3 px.
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2 - Math.Sqrt(3) * diam11 / 2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try


                            ' The pipe's highlight is drawn after its cables, so the gold ring is
                            ' not covered by them.
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                ' The red dot is centred on the circle's lowest point, (xp +
                                ' diam1/2, yp + diam1), which is the pipe's anchor.
                                e.Graphics.DrawEllipse(planpen2, xp + diam1 / 2 - 1, yp + diam1 - 1, 2, 2)
                            End If
                        End If

                        ' Layout №2 packs three pipes as an equilateral triangle. Two sit side by
                        ' side on the anchor line: the left one ends at the axis and the right one
                        ' starts there. The third is centred on top, raised by sqrt(3)·d/2; for d
                        ' = 40 px that is a lift of 34.6 px.
                        If DataGridView1T.Item(4, i).Value = "№2" Then
                            Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                            ' The left pipe's box starts one diameter left of the anchor, so its
                            ' right edge touches the axis.
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1
                            ' Both lower pipes use the same yp, one diameter above the anchor, so
                            ' they rest on the anchor line together.
                            Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                            'Внутренний
                            Dim diam2 As Single = 0
                            Try
                                diam2 = DataGridView1T.Item(7, i).Value * tt
                            Catch ex As Exception
                            End Try

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            ' Each pipe of the group gets its own gold ring when the row is
                            ' highlighted. The red dot is added once, at the end of the group.
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + 0
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                            ' Example: d = 40 px and the anchor at y = 600. The top pipe's box
                            ' then starts at 600 − 34.6 − 40 = 525.4, so it touches both lower
                            ' pipes.
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If

                            Try
                                For i2 = 0 To DataGridView1K.RowCount - 1
                                    ' Cables for a three-pipe group are matched through the
                                    ' group's single row number, so one cable row fills all the
                                    ' pipes of the group.
                                    If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                        ' In the three-pipe layout, cable codes №1 and №2 are
                                        ' handled alike: one cable on the bore bottom of each
                                        ' pipe. Any other code draws nothing inside.
                                        If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            ' The lower pipe centres are d/2 left and right of the
                                            ' axis, so each cable is centred there and lifted by
                                            ' the wall thickness diam2.
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                            ' Each cable's bottom edge sits the wall thickness
                                            ' diam2 above its pipe's lowest point. For the lower
                                            ' pair, that point is on the anchor line.
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            ' The second cable is centred under the right lower
                                            ' pipe, d/2 right of the axis, at the same height as
                                            ' the first.
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            ' The cable in the top pipe is raised by the triangle
                                            ' height sqrt(3)·d/2 plus the wall.
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            ' In layouts with several pipes, the red anchor dot is drawn once,
                            ' after all pipes and cables, at the shared anchor point.
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                ' The dot is centred on the anchor: the axis plus the column 2
                                ' offset, and the bottom minus the column 3 height, both in
                                ' pixels.
                                e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                            End If

                        End If

                        ' Layout №3 is the three-pipe triangle plus a fourth pipe in the upper
                        ' row. The fourth pipe sits to the left of the top one, spanning axis −
                        ' 3d/2 to axis − d/2, so the four form a rhombus leaning left.
                        If DataGridView1T.Item(4, i).Value = "№3" Then
                            Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                            ' The first three pipes are placed exactly as in layout №2, and only
                            ' the fourth pipe is new.
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1
                            Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                            'Внутренний
                            Dim diam2 As Single = 0
                            Try
                                diam2 = DataGridView1T.Item(7, i).Value * tt
                            Catch ex As Exception
                            End Try

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + 0
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            ' The top pipe of the triangle is centred on the axis.
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            ' The fourth pipe sits one diameter left of the top pipe, in the same
                            ' upper row.
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam1
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If

                            Try
                                For i2 = 0 To DataGridView1K.RowCount - 1
                                    If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                        If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        ' Cable codes №3 and №4 put one cable on the bore bottom
                                        ' of each of the four pipes. Codes №1 and №2, handled
                                        ' above, fill only the first three pipes and leave the
                                        ' fourth empty.
                                        If DataGridView1K.Item(4, i2).Value = "№3" Or DataGridView1K.Item(4, i2).Value = "№4" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            ' The fourth pipe's centre is one pipe diameter left
                                            ' of the axis, in the upper row.
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2 - diam1
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                            End If

                        End If

                        ' Layout №4 mirrors №3: the fourth pipe sits in the upper row to the right
                        ' of the top one, with its centre at axis + d.
                        If DataGridView1T.Item(4, i).Value = "№4" Then
                            Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                            ' Layout №4 draws the same first three pipes as layouts №2 and №3, and
                            ' then adds its fourth pipe on the right.
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1
                            Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                            'Внутренний
                            Dim diam2 As Single = 0
                            Try
                                diam2 = DataGridView1T.Item(7, i).Value * tt
                            Catch ex As Exception
                            End Try

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + 0
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            ' The fourth pipe sits one diameter right of the top pipe, in the same
                            ' upper row.
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 + diam1
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If

                            Try
                                For i2 = 0 To DataGridView1K.RowCount - 1
                                    If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                        ' As in layout №3, codes №1 and №2 leave the fourth pipe
                                        ' empty, while codes №3 and №4 put a cable in all four
                                        ' pipes.
                                        If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        If DataGridView1K.Item(4, i2).Value = "№3" Or DataGridView1K.Item(4, i2).Value = "№4" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            ' The fourth pipe's centre is one pipe diameter right
                                            ' of the axis, in the upper row.
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                            End If

                        End If

                        ' Layout №5 stacks two pipes on the axis. The upper pipe rests directly on
                        ' the lower one, so its top is 2·d above the anchor.
                        If DataGridView1T.Item(4, i).Value = "№5" Then
                            Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                            ' Both pipes share this xp, so the stack is centred on the axis plus
                            ' the column 2 offset.
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                            Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                            'Внутренний
                            Dim diam2 As Single = 0
                            Try
                                diam2 = DataGridView1T.Item(7, i).Value * tt
                            Catch ex As Exception
                            End Try

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                            ' The upper pipe rests on the lower one: its top is two diameters
                            ' above the anchor.
                            yp = y2tn - DataGridView1T.Item(3, i).Value * tt - 2 * diam1

                            e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                            e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            End If

                            Try
                                For i2 = 0 To DataGridView1K.RowCount - 1
                                    If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                        ' Only the lower pipe of the stack receives cables. Code
                                        ' №1 puts a single cable on its bore bottom, code №2 puts
                                        ' the three-cable triangle. Other codes draw nothing
                                        ' inside.
                                        If DataGridView1K.Item(4, i2).Value = "№1" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            ' The single cable rests on the lower pipe's bore
                                            ' bottom, centred on the axis, with its bottom edge
                                            ' diam2 above the anchor.
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        If DataGridView1K.Item(4, i2).Value = "№2" Then
                                            Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                            ' The same bundle rule as in layout №1, applied to the
                                            ' lower pipe's bore.
                                            Dim r As Single = 0.5 * ((((diam1 - 2 * diam2 - diam11) ^ 2) - (diam11) ^ 2) ^ (1 / 2))
                                            Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11
                                            ' The lower cable centres are measured from the lower
                                            ' pipe's centre, diam1/2 above the anchor, and lie r
                                            ' below it.
                                            Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                            yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2 - Math.Sqrt(3) * diam11 / 2

                                            e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                            e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                            brush21.Dispose()
                                            If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            If DataGridView1T.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                            End If
                        End If
                    Next
                Else
                    ' Nesting is present. Each listed case row is drawn as a dark blue pipe, and
                    ' every pipe row whose column 8 names that case is drawn inside its bore. A
                    ' case named by n rows appears n times in sloi and is drawn n times with all
                    ' its contents. A column 8 value that is not a valid 1-based row number
                    ' throws, and the Catch ends the whole pipe section.
                    For i = 0 To chet - 1
                        ' Column 8 is 1-based; st is the 0-based row index of the case.
                        Dim st As Integer = sloi(i) - 1
                        ' The case row supplies the diameter, the wall and the anchor. Until the
                        ' inner loop reassigns it, diam1 here is the case's outer size.
                        Dim diam1 As Single = DataGridView1T.Item(6, st).Value * tt
                        Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2
                        Dim yp As Single = y2tn - DataGridView1T.Item(3, st).Value * tt - diam1
                        'Внутренний
                        Dim diam2 As Single = 0
                        Try
                            ' diam2 is the case's wall thickness. It keeps that value for every
                            ' inner pipe drawn in this case.
                            diam2 = DataGridView1T.Item(7, st).Value * tt
                        Catch ex As Exception
                        End Try
                        ' diam3 keeps the case's outer diameter, because diam1 is reused below for
                        ' each inner pipe.
                        Dim diam3 As Single = diam1
                        ' The case uses the dark blue pen and fill so it stands apart from the
                        ' blue pipes inside it.
                        e.Graphics.DrawEllipse(provodnik, xp, yp, diam1, diam1)
                        e.Graphics.FillEllipse(Brushes.DarkBlue, xp, yp, diam1, diam1)
                        e.Graphics.DrawEllipse(provodnik, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                        e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                        ' Scan every pipe row for those whose column 8 names this case.
                        For i1 = 0 To DataGridView1T.RowCount - 1
                            If DataGridView1T.Item(8, i1).Value = sloi(i) Then
                                diam1 = DataGridView1T.Item(6, i1).Value * tt
                                Dim diam4 As Single = 0
                                Try
                                    ' diam4 is the inner pipe's own wall. A blank cell leaves it
                                    ' at 0, and that inner pipe is then drawn as a thin ring only.
                                    diam4 = DataGridView1T.Item(7, i1).Value * tt
                                Catch ex As Exception
                                End Try
                                ' Inner pipes are placed from the case row st's columns 2 and 3;
                                ' the inner row's own anchor columns are not read. Each layout
                                ' branch below reassigns xp1 and yp1 before drawing.
                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt
                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, st).Value * tt
                                ' r places the lower row of inner pipes inside the case bore. It
                                ' uses the same rule as the three-cable bundle, with bore diam3 −
                                ' 2·diam2 and item size diam1. Example: case 200 px, wall 10 px,
                                ' inner pipes 60 px: r = 0.5·sqrt(120² − 60²) ≈ 52 px below the
                                ' case centre. It is computed for every inner row, although inner
                                ' layouts №1 and №5 place their pipes without it.
                                Dim r As Single = 0.5 * ((((diam3 - 2 * diam2 - diam1) ^ 2) - (diam1) ^ 2) ^ (1 / 2))

                                ' Inner layout №1: one pipe resting on the bottom of the case
                                ' bore, the case wall diam2 above the anchor.
                                If DataGridView1T.Item(4, i1).Value = "№1" Then

                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2
                                    yp1 = y2tn - DataGridView1T.Item(3, st).Value * tt - diam1 - diam2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    Try
                                        For i2 = 0 To DataGridView1K.RowCount - 1
                                            ' Cables are matched against the inner pipe's 1-based
                                            ' row number i1 + 1, not the case's number.
                                            If DataGridView1K.Item(7, i2).Value = CStr(i1 + 1) Then
                                                If DataGridView1K.Item(4, i2).Value = "№1" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    ' The cable's bottom edge is lifted by both the case
                                                    ' wall diam2 and the inner pipe wall diam4.
                                                    Dim yp2 As Single = y2tn - DataGridView1T.Item(3, st).Value * tt - diam11 - diam2 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                If DataGridView1K.Item(4, i2).Value = "№2" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    ' The bundle rule again, with the inner pipe's bore
                                                    ' diam1 − 2·diam4.
                                                    Dim r21 As Single = 0.5 * ((((diam1 - 2 * diam4 - diam11) ^ 2) - (diam11) ^ 2) ^ (1 / 2))
                                                    ' The left lower cable spans from one cable diameter
                                                    ' left of the case axis to the axis, inside the
                                                    ' inner pipe's bore.
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11
                                                    ' The inner pipe's centre is diam2 + diam1/2 above
                                                    ' the anchor, because the pipe rests on the case
                                                    ' wall.
                                                    Dim yp2 As Single = y2tn - DataGridView1T.Item(3, st).Value * tt - diam2 - diam1 / 2 + r21 - diam11 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    'провода - определяем расположение проводов и диаметр
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If

                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt
                                                    yp2 = y2tn - DataGridView1T.Item(3, st).Value * tt - diam2 - diam1 / 2 + r21 - diam11 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    yp2 = y2tn - DataGridView1T.Item(3, st).Value * tt - diam2 - diam1 / 2 + r21 - diam11 / 2 - Math.Sqrt(3) * diam11 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try

                                    ' An inner pipe gets only the gold ring, drawn after its
                                    ' cables so they do not cover it. The red anchor dot is drawn
                                    ' for the case instead.
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)
                                    End If
                                End If
                                ' Inner layout №2: three inner pipes in a triangle, the lower pair
                                ' placed by r inside the case bore.
                                If DataGridView1T.Item(4, i1).Value = "№2" Then

                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1
                                    ' yp is the case's top edge, so yp + diam3/2 is the case
                                    ' centre. Adding r reaches the centres of the lower inner
                                    ' pipes, and subtracting diam1/2 gives their top edges.
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)
                                    End If
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + 0
                                    ' Example: case top yp = 400, diam3 = 200, r = 52, diam1 = 60.
                                    ' Then yp1 = 400 + 100 + 52 − 30 = 522, so the lower inner
                                    ' pipes span 522 to 582, inside a bore that ends at 590 when
                                    ' the wall is 10.
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)
                                    End If
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2
                                    ' The upper inner pipe sits sqrt(3)·diam1/2 above the lower
                                    ' pair, as in the free three-pipe layout.
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2 - Math.Sqrt(3) * diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)
                                    End If
                                    Try
                                        For i2 = 0 To DataGridView1K.RowCount - 1
                                            If DataGridView1K.Item(7, i2).Value = CStr(i1 + 1) Then
                                                If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    ' Cables in the lower inner pipes are centred under
                                                    ' each pipe, diam1/2 either side of the case axis.
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2 - diam11 / 2
                                                    ' Cable at the bottom of a lower inner pipe: its
                                                    ' bottom edge is the pipe centre plus diam1/2, minus
                                                    ' the pipe wall diam4.
                                                    Dim yp2 As Single = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + diam1 / 2 - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    ' The cable in the top inner pipe uses the same
                                                    ' bottom-edge rule, raised by the triangle height
                                                    ' sqrt(3)·diam1/2.
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4 - Math.Sqrt(3) * diam1 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If

                                ' Inner layout №3: the inner triangle plus a fourth inner pipe
                                ' left of the top one in the upper row.
                                If DataGridView1T.Item(4, i1).Value = "№3" Then

                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1
                                    ' The first three inner pipes repeat inner layout №2, and the
                                    ' fourth is added after them.
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + 0
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2 - Math.Sqrt(3) * diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    ' The fourth inner pipe spans axis − 3·diam1/2 to axis −
                                    ' diam1/2.
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2 - diam1
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2 - Math.Sqrt(3) * diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    Try
                                        For i2 = 0 To DataGridView1K.RowCount - 1
                                            If DataGridView1K.Item(7, i2).Value = CStr(i1 + 1) Then
                                                ' Cable codes №1 and №2 put one cable in each of the
                                                ' three triangle pipes; the fourth inner pipe stays
                                                ' empty.
                                                If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2 - diam11 / 2
                                                    Dim yp2 As Single = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + diam1 / 2 - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4 - Math.Sqrt(3) * diam1 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                ' Cable codes №3 and №4 put one cable in each of the
                                                ' four inner pipes.
                                                If DataGridView1K.Item(4, i2).Value = "№3" Or DataGridView1K.Item(4, i2).Value = "№4" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2 - diam11 / 2
                                                    Dim yp2 As Single = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + diam1 / 2 - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4 - Math.Sqrt(3) * diam1 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    ' The cable in the fourth inner pipe, centred one
                                                    ' inner diameter left of the axis.
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4 - Math.Sqrt(3) * diam1 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try

                                End If
                                ' Inner layout №4 mirrors №3: the fourth inner pipe sits right of
                                ' the top one.
                                If DataGridView1T.Item(4, i1).Value = "№4" Then
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1
                                    ' Inner layout №4 repeats the first three inner pipes of
                                    ' layouts №2 and №3, and then adds its fourth on the right.
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + 0
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2 - Math.Sqrt(3) * diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    ' The fourth inner pipe spans axis + diam1/2 to axis +
                                    ' 3·diam1/2.
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2 + diam1
                                    yp1 = yp + diam3 / 2 + r - diam1 / 2 - Math.Sqrt(3) * diam1 / 2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    Try
                                        For i2 = 0 To DataGridView1K.RowCount - 1
                                            If DataGridView1K.Item(7, i2).Value = CStr(i1 + 1) Then
                                                ' The cable codes work as in inner layout №3: codes
                                                ' №1 and №2 fill three inner pipes, and codes №3 and
                                                ' №4 fill all four.
                                                If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2 - diam11 / 2
                                                    Dim yp2 As Single = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + diam1 / 2 - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4 - Math.Sqrt(3) * diam1 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                If DataGridView1K.Item(4, i2).Value = "№3" Or DataGridView1K.Item(4, i2).Value = "№4" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2 - diam11 / 2
                                                    Dim yp2 As Single = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + diam1 / 2 - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4 - Math.Sqrt(3) * diam1 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    ' The cable in the fourth inner pipe, centred one
                                                    ' inner diameter right of the axis.
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt + diam1 - diam11 / 2
                                                    yp2 = yp + diam3 / 2 + r + diam1 / 2 - diam11 - diam4 - Math.Sqrt(3) * diam1 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Inner layout №5 stacks two inner pipes on the bottom of the case
                                ' bore and does not use r.
                                If DataGridView1T.Item(4, i1).Value = "№5" Then
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2
                                    ' The lower inner pipe rests on the case wall, so its lowest
                                    ' point is diam2 above the case's anchor.
                                    yp1 = y2tn - DataGridView1T.Item(3, st).Value * tt - diam1 - diam2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam1 / 2
                                    ' The upper inner pipe rests on the lower one, two diameters
                                    ' plus the case wall above the anchor.
                                    yp1 = y2tn - DataGridView1T.Item(3, st).Value * tt - 2 * diam1 - diam2
                                    e.Graphics.DrawEllipse(truba, xp1, yp1, diam1, diam1)
                                    e.Graphics.FillEllipse(Brushes.Blue, xp1, yp1, diam1, diam1)
                                    e.Graphics.DrawEllipse(truba, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    e.Graphics.FillEllipse(Brushes.White, xp1 + diam4, yp1 + diam4, diam1 - 2 * diam4, diam1 - 2 * diam4)
                                    If DataGridView1T.Item(1, i1).Tag = 1 Then
                                        e.Graphics.DrawEllipse(planpen, xp1, yp1, diam1, diam1)

                                    End If
                                    ' Only the lower inner pipe of the stack receives cables.
                                    Try
                                        For i2 = 0 To DataGridView1K.RowCount - 1
                                            If DataGridView1K.Item(7, i2).Value = CStr(i1 + 1) Then
                                                If DataGridView1K.Item(4, i2).Value = "№1" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    ' The cable's bottom edge is lifted by both walls,
                                                    ' the case wall diam2 and the inner pipe wall diam4.
                                                    Dim yp2 As Single = y2tn - DataGridView1T.Item(3, st).Value * tt - diam11 - diam4 - diam2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                If DataGridView1K.Item(4, i2).Value = "№2" Then
                                                    Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                    Dim r21 As Single = 0.5 * ((((diam1 - 2 * diam4 - diam11) ^ 2) - (diam11) ^ 2) ^ (1 / 2))
                                                    Dim xp2 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11
                                                    Dim yp2 As Single = y2tn - DataGridView1T.Item(3, st).Value * tt - diam2 - diam1 / 2 + r21 - diam11 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    'провода - определяем расположение проводов и диаметр
                                                    Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If

                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt
                                                    yp2 = y2tn - DataGridView1T.Item(3, st).Value * tt - diam2 - diam1 / 2 + r21 - diam11 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                    xp2 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, st).Value * tt - diam11 / 2
                                                    yp2 = y2tn - DataGridView1T.Item(3, st).Value * tt - diam2 - diam1 / 2 + r21 - diam11 / 2 - Math.Sqrt(3) * diam11 / 2

                                                    e.Graphics.DrawEllipse(YgolPlity, xp2, yp2, diam11, diam11)
                                                    e.Graphics.FillEllipse(brush21, xp2, yp2, diam11, diam11)
                                                    brush21.Dispose()
                                                    If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                        e.Graphics.DrawEllipse(planpen, xp2, yp2, diam11, diam11)
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If

                        Next
                        ' By now diam1 holds the last inner pipe's size, so the case highlight
                        ' uses diam3.
                        If DataGridView1T.Item(1, st).Tag = 1 Then
                            e.Graphics.DrawEllipse(planpen, xp, yp, diam3, diam3)
                            ' The red dot marks the case's lowest point, which is the anchor of
                            ' the case row.
                            e.Graphics.DrawEllipse(planpen2, xp + diam3 / 2 - 1, yp + diam3 - 1, 2, 2)
                        End If
                    Next
                    'остальные трубы только внешний диаметр при незаполненной таблице
                    For i = 0 To DataGridView1T.RowCount - 1
                        ' pri marks rows the nested pass has already drawn: a case (its index is
                        ' in sloi) or a pipe inside a case (column 8 filled). Rows with neither
                        ' are drawn here, by the same layout codes as in the pass without nesting.
                        Dim pri As Integer = 0
                        Try
                            ' When i is a case index, the loop stops at once. Otherwise it runs
                            ' through every entry of sloi, and the column 8 test gives the same
                            ' answer on each pass.
                            For i1 = 0 To chet - 1
                                ' sloi holds 1-based numbers, hence the − 1.
                                If i = sloi(i1) - 1 Then
                                    pri = 1
                                    Exit For
                                Else
                                    ' A pipe inside a case was already drawn within that case.
                                    If DataGridView1T.Item(8, i).Value <> "" Then
                                        pri = 1
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' This drawing matches the pass without nesting, layout by layout.
                        If pri = 0 Then
                            ' This is layout №1 for a pipe row outside any case. Its cables are
                            ' matched by i + 1, as in the pass without nesting.
                            If DataGridView1T.Item(4, i).Value = "№1" Then
                                Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                                Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                                Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                                'Внутренний
                                Dim diam2 As Single = 0
                                Try
                                    diam2 = DataGridView1T.Item(7, i).Value * tt
                                Catch ex As Exception
                                End Try

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                Try
                                    For i2 = 0 To DataGridView1K.RowCount - 1
                                        If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                            If DataGridView1K.Item(4, i2).Value = "№1" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            If DataGridView1K.Item(4, i2).Value = "№2" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim r As Single = 0.5 * ((((diam1 - 2 * diam2 - diam11) ^ 2) - (diam11) ^ 2) ^ (1 / 2))
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2 - Math.Sqrt(3) * diam11 / 2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                    e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                                End If
                            End If
                            ' Layout №2 here takes cable codes №1 and №2 only; any other code
                            ' draws nothing inside.
                            If DataGridView1T.Item(4, i).Value = "№2" Then
                                Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                                Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1
                                Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                                'Внутренний
                                Dim diam2 As Single = 0
                                Try
                                    diam2 = DataGridView1T.Item(7, i).Value * tt
                                Catch ex As Exception
                                End Try

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + 0
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If

                                Try
                                    For i2 = 0 To DataGridView1K.RowCount - 1
                                        If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                            If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                                End If

                            End If

                            ' This is layout №3 for a pipe row outside any case: the triangle plus
                            ' a fourth pipe left of the top one.
                            If DataGridView1T.Item(4, i).Value = "№3" Then
                                Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                                Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1
                                Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                                'Внутренний
                                Dim diam2 As Single = 0
                                Try
                                    diam2 = DataGridView1T.Item(7, i).Value * tt
                                Catch ex As Exception
                                End Try

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + 0
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam1
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If

                                Try
                                    For i2 = 0 To DataGridView1K.RowCount - 1
                                        If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                            ' Codes №1 and №2 fill the three triangle pipes and
                                            ' leave the fourth empty.
                                            If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            ' Codes №3 and №4 put one cable in each of the four
                                            ' pipes.
                                            If DataGridView1K.Item(4, i2).Value = "№3" Or DataGridView1K.Item(4, i2).Value = "№4" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                                End If
                            End If

                            ' This is layout №4 for a pipe row outside any case. It mirrors layout
                            ' №3, with the fourth pipe right of the top one.
                            If DataGridView1T.Item(4, i).Value = "№4" Then
                                Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                                Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1
                                Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                                'Внутренний
                                Dim diam2 As Single = 0
                                Try
                                    diam2 = DataGridView1T.Item(7, i).Value * tt
                                Catch ex As Exception
                                End Try

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + 0
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 + diam1
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If

                                Try
                                    For i2 = 0 To DataGridView1K.RowCount - 1
                                        If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                            If DataGridView1K.Item(4, i2).Value = "№1" Or DataGridView1K.Item(4, i2).Value = "№2" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            If DataGridView1K.Item(4, i2).Value = "№3" Or DataGridView1K.Item(4, i2).Value = "№4" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2 - diam11 / 2
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 / 2 - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt + diam1 - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                                End If

                            End If

                            ' This is layout №5 for a pipe row outside any case: two stacked
                            ' pipes, with cables placed only in the lower one.
                            If DataGridView1T.Item(4, i).Value = "№5" Then
                                Dim diam1 As Single = DataGridView1T.Item(6, i).Value * tt
                                Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                                Dim yp As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1
                                'Внутренний
                                Dim diam2 As Single = 0
                                Try
                                    diam2 = DataGridView1T.Item(7, i).Value * tt
                                Catch ex As Exception
                                End Try

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam1 / 2
                                yp = y2tn - DataGridView1T.Item(3, i).Value * tt - 2 * diam1

                                e.Graphics.DrawEllipse(truba, xp, yp, diam1, diam1)
                                e.Graphics.FillEllipse(Brushes.Blue, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(truba, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                e.Graphics.FillEllipse(Brushes.White, xp + diam2, yp + diam2, diam1 - 2 * diam2, diam1 - 2 * diam2)
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                End If

                                Try
                                    For i2 = 0 To DataGridView1K.RowCount - 1
                                        If DataGridView1K.Item(7, i2).Value = CStr(i + 1) Then
                                            If DataGridView1K.Item(4, i2).Value = "№1" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam11 - diam2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            If DataGridView1K.Item(4, i2).Value = "№2" Then
                                                Dim diam11 As Single = DataGridView1K.Item(6, i2).Value * tt
                                                Dim r As Single = 0.5 * ((((diam1 - 2 * diam2 - diam11) ^ 2) - (diam11) ^ 2) ^ (1 / 2))
                                                Dim xp1 As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11
                                                Dim yp1 As Single = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                                xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - diam11 / 2
                                                yp1 = y2tn - DataGridView1T.Item(3, i).Value * tt - diam1 / 2 + r - diam11 / 2 - Math.Sqrt(3) * diam11 / 2

                                                e.Graphics.DrawEllipse(YgolPlity, xp1, yp1, diam11, diam11)
                                                e.Graphics.FillEllipse(brush21, xp1, yp1, diam11, diam11)
                                                brush21.Dispose()
                                                If DataGridView1K.Item(1, i2).Tag = 1 Then
                                                    e.Graphics.DrawEllipse(planpen, xp1, yp1, diam11, diam11)
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If DataGridView1T.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawEllipse(planpen2, x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i).Value * tt - 1, y2tn - DataGridView1T.Item(3, i).Value * tt - 1, 2, 2)
                                End If
                            End If

                        End If
                    Next
                End If
            Catch ex As Exception
            End Try


            Try
                'Проверка заполнения кабеля
                Try
                    ' Cable checks: column 6 is the diameter, columns 2 and 3 the anchor. Each
                    ' message is added once per paint.
                    For i1 = 0 To DataGridView1K.RowCount - 1
                        If DataGridView1K.Item(6, i1).Value = "" Or DataGridView1K.Item(6, i1).Value Is Nothing Then
                            If soob = "" Then soob = "Проверьте диаметр кабеля" Else soob = soob + Chr(13) & "Проверьте диаметр кабеля"
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1K.RowCount - 1
                        If DataGridView1K.Item(2, i).Value = "" Or DataGridView1K.Item(2, i).Value Is Nothing Or DataGridView1K.Item(3, i).Value = "" Or DataGridView1K.Item(3, i).Value Is Nothing Then
                            If soob = "" Then soob = "Не заполнены отметки расположения кабеля" Else soob = soob + Chr(13) & "Не заполнены отметки расположения кабеля"
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' Only cable rows with an empty column 7 are drawn here; a Nothing cell also
                ' counts as empty. Rows naming a pipe were drawn inside it. Column 2 is the offset
                ' from the axis, column 3 the height above the bottom, column 6 the cable
                ' diameter.
                For i = 0 To DataGridView1K.RowCount - 1
                    If DataGridView1K.Item(7, i).Value = "" Then
                        ' Loose №1: one cable with its bottom point on the anchor; the red dot
                        ' marks that same point.
                        If DataGridView1K.Item(4, i).Value = "№1" Then
                            ' diam1 is the cable diameter in pixels. xp and yp are the top-left of
                            ' its bounding box, half a diameter left of the anchor and one
                            ' diameter above it.
                            Dim diam1 As Single = DataGridView1K.Item(6, i).Value * tt
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1 / 2
                            Dim yp As Single = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1

                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                            ' Loose cables are filled first and outlined afterwards, so the red or
                            ' gold outline stays on top of the hatch.
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            brush21.Dispose()
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                                e.Graphics.DrawEllipse(planpen2, xp + diam1 / 2 - 1, yp + diam1 - 1, 2, 2)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If
                        End If

                        ' Loose №2 is three touching cables: two on the anchor line either side of
                        ' the axis, and one centred on top, raised by sqrt(3)·d/2. Each cable is
                        ' outlined gold when the row is highlighted and red otherwise.
                        If DataGridView1K.Item(4, i).Value = "№2" Then
                            Dim diam1 As Single = DataGridView1K.Item(6, i).Value * tt
                            ' The left lower cable's box starts one diameter left of the anchor.
                            ' The right one, drawn next, starts on the axis, so the two touch
                            ' there.
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1
                            Dim yp As Single = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1
                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1 / 2
                            ' Example: d = 20 px. The top cable's box starts 17.3 + 20 px above
                            ' the anchor line, resting on the two lower cables.
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            brush21.Dispose()
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If
                            ' The anchor dot is drawn once, after all cables of the group.
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                ' xp and yp are reused here for the anchor point itself, so the
                                ' dot is centred on it.
                                yp = y2tn - DataGridView1K.Item(3, i).Value * tt
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt
                                e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                            End If
                        End If

                        ' Loose №3 is the №2 triangle plus a fourth cable in the lower row on the
                        ' left, spanning axis − 2d to axis − d. Unlike pipe layout №3, the extra
                        ' item goes in the bottom row.
                        If DataGridView1K.Item(4, i).Value = "№3" Then
                            Dim diam1 As Single = DataGridView1K.Item(6, i).Value * tt
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1
                            Dim yp As Single = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1
                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If

                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1 / 2
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If

                            ' The fourth cable sits two diameters left of the axis in the bottom
                            ' row.
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1 * 2
                            ' Example: d = 20 px and offset 0. The four boxes start at axis − 20,
                            ' at the axis, at axis − 10 for the upper cable, and at axis − 40 for
                            ' the extra one.
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1

                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            brush21.Dispose()
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                yp = y2tn - DataGridView1K.Item(3, i).Value * tt
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt
                                e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                            End If
                        End If

                        ' Loose №4 mirrors №3: the fourth cable is in the lower row on the right,
                        ' from axis + d to axis + 2d.
                        If DataGridView1K.Item(4, i).Value = "№4" Then
                            Dim diam1 As Single = DataGridView1K.Item(6, i).Value * tt
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1
                            Dim yp As Single = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1
                            Dim brush21 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Red, Color.White)
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If

                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt - diam1 / 2
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - Math.Sqrt(3) * diam1 / 2 - diam1
                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If

                            ' The fourth cable starts one diameter right of the axis in the bottom
                            ' row.
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt + diam1
                            ' Example: d = 20 px. The fourth cable's box spans axis + 20 to axis +
                            ' 40, just beside the right lower cable.
                            yp = y2tn - DataGridView1K.Item(3, i).Value * tt - diam1

                            e.Graphics.FillEllipse(brush21, xp, yp, diam1, diam1)
                            brush21.Dispose()
                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            Else
                                e.Graphics.DrawEllipse(YgolPlity, xp, yp, diam1, diam1)
                            End If

                            If DataGridView1K.Item(1, i).Tag = 1 Then
                                yp = y2tn - DataGridView1K.Item(3, i).Value * tt
                                xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt
                                e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                            End If
                        End If
                    End If


                Next
            Catch ex As Exception
            End Try

            ' Rows of DataGridView1L are drawn in table order, so a later row paints over an
            ' earlier one where they overlap.
            Try
                'Расчет точек для отслеживания слоёв
                For i = 0 To DataGridView1L.RowCount - 1
                    ' Column 4 "0" draws a plate-like shape. Any other value draws only a circle
                    ' outline with diameter column 6, bottom point on the anchor, and no fill.
                    If DataGridView1L.Item(4, i).Value = "0" Then
                        ' Column 6 is the height, column 8 the bottom width, column 7 the top
                        ' width.
                        Dim plita1 As Single = DataGridView1L.Item(6, i).Value
                        ' plita2 and plita3 are compared as Single values, so widths typed as
                        ' "300" and "300.0" count as equal.
                        Dim plita2 As Single = DataGridView1L.Item(8, i).Value
                        Dim plita3 As Single = DataGridView1L.Item(7, i).Value
                        ' Equal widths give a rectangle; different widths give a trapezoid.
                        If plita2 = plita3 Then

                            Dim diam1 As Single = plita1 * tt
                            Dim diam2 As Single = plita2 * tt
                            ' (xp, yp) is the midpoint of the shape's bottom edge: the axis plus
                            ' the column 2 offset, and the bottom minus the column 3 height.
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1L.Item(2, i).Value * tt
                            Dim yp As Single = y2tn - DataGridView1L.Item(3, i).Value * tt
                            ' Column 9 "0" uses column 6 as the height and column 8 as the width.
                            ' Any other value turns the rectangle, with column 6 as the width and
                            ' column 8 as the height.
                            If DataGridView1L.Item(9, i).Value = "0" Then
                                Dim p(3) As Point
                                p(0) = New Point(xp - diam2 / 2, yp - diam1)
                                p(1) = New Point(xp + diam2 / 2, yp - diam1)
                                p(2) = New Point(xp + diam2 / 2, yp)
                                p(3) = New Point(xp - diam2 / 2, yp)
                                ' The settings are read and split again for each matching row,
                                ' rather than once for the section.
                                Dim shtrihL = My.Settings.Штриховка 'Типы штриховки слоёв
                                Dim str = shtrihL.Split("^")
                                ' 1000 means no hatch entry matched, and then the shape is
                                ' outlined but not filled. Here the name is taken from the column
                                ' 1 cell's ToolTipText, not its Value. A code "0" still maps to 7,
                                ' and other codes map to code − 1.
                                Dim per As Integer = 1000
                                Try
                                    For i3 = 0 To str.Length - 1
                                        Dim strok2 As String() = str(i3).Split("*")
                                        ' The match uses the tooltip text of the column 1 cell.
                                        If strok2(0) = DataGridView1L.Item(1, i).ToolTipText Then
                                            If strok2(1) = "0" Then
                                                per = 7
                                            Else
                                                ' Example: code 12 gives HatchStyle 11, the same
                                                ' mapping used for the layers.
                                                per = CInt(strok2(1)) - 1
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                ' Only a matched name gets a fill. The outline below is drawn
                                ' whether or not the shape was filled.
                                If per <> 1000 Then
                                    Dim brush1 As New Drawing2D.HatchBrush(per, Color.Gray, Color.White)
                                    e.Graphics.FillPolygon(brush1, p)
                                    brush1.Dispose()
                                End If
                                If DataGridView1L.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawPolygon(planpen, p)
                                    e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                                Else
                                    e.Graphics.DrawPolygon(plita, p)
                                End If
                            Else
                                Dim p(3) As Point
                                ' Example: column 6 = 400, column 8 = 100, tt = 0.8. This turned
                                ' shape is 320 px wide and 80 px tall, standing on (xp, yp).
                                p(0) = New Point(xp - diam1 / 2, yp - diam2)
                                p(1) = New Point(xp + diam1 / 2, yp - diam2)
                                p(2) = New Point(xp + diam1 / 2, yp)
                                p(3) = New Point(xp - diam1 / 2, yp)
                                Dim shtrihL = My.Settings.Штриховка 'Типы штриховки слоёв
                                Dim str = shtrihL.Split("^")
                                Dim per As Integer = 1000
                                Try
                                    For i3 = 0 To str.Length - 1
                                        Dim strok2 As String() = str(i3).Split("*")
                                        If strok2(0) = DataGridView1L.Item(1, i).ToolTipText Then
                                            If strok2(1) = "0" Then
                                                per = 7
                                            Else
                                                per = CInt(strok2(1)) - 1
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If per <> 1000 Then
                                    Dim brush1 As New Drawing2D.HatchBrush(per, Color.Gray, Color.White)
                                    e.Graphics.FillPolygon(brush1, p)
                                    brush1.Dispose()
                                End If
                                If DataGridView1L.Item(1, i).Tag = 1 Then
                                    e.Graphics.DrawPolygon(planpen, p)
                                    e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                                Else
                                    e.Graphics.DrawPolygon(plita, p)
                                End If

                            End If
                        Else
                            ' Trapezoid: its top edge has width column 7, its bottom edge width
                            ' column 8, and its height is column 6.
                            Dim diam1 As Single = plita1 * tt
                            Dim diam2 As Single = plita2 * tt
                            Dim diam3 As Single = plita3 * tt
                            Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1L.Item(2, i).Value * tt
                            Dim yp As Single = y2tn - DataGridView1L.Item(3, i).Value * tt
                            Dim p(3) As Point
                            ' Example: height 100, top width 200, bottom width 400, tt = 0.8. The
                            ' top edge is 160 px wide and the bottom edge 320 px, 80 px apart,
                            ' both centred on xp.
                            p(0) = New Point(xp - diam3 / 2, yp - diam1)
                            p(1) = New Point(xp + diam3 / 2, yp - diam1)
                            p(2) = New Point(xp + diam2 / 2, yp)
                            p(3) = New Point(xp - diam2 / 2, yp)
                            Dim shtrihL = My.Settings.Штриховка 'Типы штриховки слоёв
                            Dim str = shtrihL.Split("^")
                            Dim per As Integer = 1000
                            Try
                                For i3 = 0 To str.Length - 1
                                    Dim strok2 As String() = str(i3).Split("*")
                                    If strok2(0) = DataGridView1L.Item(1, i).ToolTipText Then
                                        If strok2(1) = "0" Then
                                            per = 7
                                        Else
                                            per = CInt(strok2(1)) - 1
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            If per <> 1000 Then
                                Dim brush1 As New Drawing2D.HatchBrush(per, Color.Gray, Color.White)
                                e.Graphics.FillPolygon(brush1, p)
                                brush1.Dispose()
                            End If
                            If DataGridView1L.Item(1, i).Tag = 1 Then
                                e.Graphics.DrawPolygon(planpen, p)
                                e.Graphics.DrawEllipse(planpen2, xp - 1, yp - 1, 2, 2)
                            Else
                                e.Graphics.DrawPolygon(plita, p)
                            End If

                        End If
                    Else
                        ' For a circle, (xp, yp) is the top-left of its bounding box; the anchor
                        ' is the circle's bottom point.
                        Dim diam1 As Single = DataGridView1L.Item(6, i).Value * tt
                        ' The circle's diameter is column 6 in pixels. Subtracting half of it and
                        ' the whole of it from the anchor gives the top-left corner of its box.
                        Dim xp As Single = x2tm + (x4tq - x2tm) / 2 + DataGridView1L.Item(2, i).Value * tt - diam1 / 2
                        Dim yp As Single = y2tn - DataGridView1L.Item(3, i).Value * tt - diam1
                        If DataGridView1L.Item(1, i).Tag = 1 Then
                            e.Graphics.DrawEllipse(planpen, xp, yp, diam1, diam1)
                            e.Graphics.DrawEllipse(planpen2, xp + diam1 / 2 - 1, yp + diam1 - 1, 2, 2)
                        Else
                            e.Graphics.DrawEllipse(plita, xp, yp, diam1, diam1)
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                ' The widths are compared as numbers, so equal widths typed differently, such as
                ' "1000" and "1000.0", count as equal.
                If w2 = w1 Then
                    ' The planks are drawn only while the box is ticked and the walls are
                    ' vertical.
                    If CheckBox1.Checked = True Then
                        Try
                            'Простейшее раскрепление
                            Dim p(3) As Point
                            ' Left plank: 30·tt wide, from 50·tt above the surface down to the
                            ' bottom, against the wall.
                            p(0) = New Point(x1tk, y1tl - 50 * tt)
                            p(1) = New Point(x1tk + 30 * tt, y1tl - 50 * tt)
                            ' With equal widths x2tm equals x1tk, so these four points form a true
                            ' rectangle.
                            p(2) = New Point(x2tm + 30 * tt, y2tn)
                            p(3) = New Point(x2tm, y2tn)
                            Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, Color.Gray, Color.White)
                            e.Graphics.FillPolygon(brush, p)
                            brush.Dispose()
                            e.Graphics.DrawPolygon(liniamain, p)
                        Catch ex As Exception

                        End Try
                        Try
                            Dim p(3) As Point
                            ' Right plank, mirrored against the right wall.
                            p(0) = New Point(x3to - 30 * tt, y3tp - 50 * tt)
                            ' The right plank's points mirror the left one's: 30·tt wide inward
                            ' from the right wall, from 50·tt above the surface down to the
                            ' bottom.
                            p(1) = New Point(x3to, y3tp - 50 * tt)
                            p(2) = New Point(x4tq, y4tr)
                            p(3) = New Point(x4tq - 30 * tt, y4tr)
                            Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, Color.Gray, Color.White)
                            e.Graphics.FillPolygon(brush, p)
                            brush.Dispose()
                            e.Graphics.DrawPolygon(liniamain, p)
                        Catch ex As Exception

                        End Try

                    End If

                Else
                    ' A checked box is reset while painting, which raises its CheckedChanged event
                    ' from inside the paint handler, and the planks are refused with a message.
                    If CheckBox1.Checked = True Then
                        CheckBox1.Checked = False
                        If soob = "" Then soob = "Инвентарные крепления только для прямоугольной траншеи" Else soob = soob + Chr(13) & "Инвентарные крепления только для прямоугольной траншеи"
                    End If
                End If

            Catch ex As Exception
            End Try

            ' The outline is drawn after the fills, planks and items, so its 5 px edges stay on
            ' top of them.
            Try


                'Основной крест
                e.Graphics.DrawLine(krai, x2tm, y2tn, x4tq, y4tr)
                e.Graphics.DrawLine(krai, x1tk, y1tl, x3to, y3tp)
                e.Graphics.DrawLine(krai, x2tm, y2tn, x1tk, y1tl)
                e.Graphics.DrawLine(krai, x4tq, y4tr, x3to, y3tp)
            Catch ex As Exception
            End Try

            Try
                'Сетка
                If PAR <> 0 Then
                    ' The grid step in input units comes from TextBox1R. A blank or non-numeric
                    ' step throws, and no grid is drawn. 10000 caps both loops.
                    Dim st As Single = TextBox1R.Text
                    ' A step of zero or less skips both loops, so no grid is drawn.
                    If st > 0 Then
                    ' Example: step 100, tt = 0.8, half-widths 240 and 400 px. Lines are drawn at
                    ' ±80, ±160, and so on up to ±400 px, and the loop exits at 480.
                    For i = st To 10000 Step st
                        Dim pp3 As Single = i * tt
                        ' Vertical lines go out symmetrically from the axis while they stay within
                        ' the wider half-width.
                        If pp3 <= (w1 * tt / 2) Or pp3 <= (w2 * tt / 2) Then
                            e.Graphics.DrawLine(grid, X / 2 + pp3, y1tl, X / 2 + pp3, y4tr)
                            e.Graphics.DrawLine(grid, X / 2 - pp3, y1tl, X / 2 - pp3, y4tr)
                        Else
                            Exit For
                        End If
                    Next
                    ' Horizontal lines go up from the bottom at every step until they pass the top
                    ' edge.
                    For j = st To 10000 Step st
                        Dim pp As Single = j * tt
                        ' y2tn − y1tl is the trench depth in pixels (vys·tt); horizontal lines go
                        ' up from the bottom while they stay within it.
                        If pp <= y2tn - y1tl Then
                            e.Graphics.DrawLine(grid, x1tk, y2tn - pp, x3to, y2tn - pp)
                        Else
                            Exit For
                        End If
                    Next
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                ' Bottom width dimension, 150·tt below the bottom. Its extension lines run to
                ' 160·tt so they cross it. The label is TextBox3's text as typed.
                e.Graphics.DrawLine(penDimLine, x2tm, y2tn + 150 * tt, x4tq, y4tr + 150 * tt)
                e.Graphics.DrawLine(krai2, x2tm, y2tn, x2tm, y2tn + 160 * tt)
                e.Graphics.DrawLine(krai2, x4tq, y4tr, x4tq, y4tr + 160 * tt)
                ' The label is centred at X/2, the bottom midpoint, and sf2 lifts it just above
                ' the dimension line.
                e.Graphics.DrawString(TextBox3.Text, myFont1m, myBrush1m, X / 2, y2tn + 150 * tt, sf2)
                ' Height dimension 250·tt left of the top-left corner; its extension lines start
                ' 270·tt out.
                e.Graphics.DrawLine(penDimLine, x1tk - 250 * tt, y1tl, x1tk - 250 * tt, y2tn)
                ' The extension lines run from the top-left and bottom-left trench corners out to
                ' 270·tt, crossing the height dimension line at 250·tt.
                e.Graphics.DrawLine(krai2, x1tk - 270 * tt, y1tl, x1tk, y1tl)
                e.Graphics.DrawLine(krai2, x1tk - 270 * tt, y2tn, x2tm, y2tn)
                ' Rotating about the dimension's midpoint centres the vertical text on it. With
                ' the vertical format and the 180° turn, the text reads from bottom to top.
                ' Restoring the saved state afterwards returns the Graphics to the zoom scale.
                Dim gsH As Drawing2D.GraphicsState = e.Graphics.Save()
                e.Graphics.TranslateTransform(x1tk - 250 * tt, y1tl + (y2tn - y1tl) / 2)
                e.Graphics.RotateTransform(180)
                e.Graphics.DrawString(TextBox1.Text, myFont1m, myBrush1m, 0, 0, sf3)
                e.Graphics.Restore(gsH)
                Try
                    ' a1 starts again at 0 so that the dimensions stack exactly as the layers were
                    ' stacked.
                    Dim a1 As Single = 0
                    ' Layer height dimensions, 150·tt left of the top-left corner. Rows run last
                    ' to first with the same skip rule and taper as the layer drawing, so each
                    ' dimension lines up with its layer. a1 is the height stacked below.
                    For i = DataGridView1.RowCount - 1 To 0 Step -1
                        If DataGridView1.Item(1, i).Value <> "" And DataGridView1.Item(2, i).Value <> "" Then
                            ' A height that is not numeric throws here. The inner Catch ends only
                            ' the layer dimensions, and the cable dimensions still run.
                            Dim visota As Single = DataGridView1.Item(2, i).Value
                            Dim СдвигВерха As Single = 0
                            Dim СдвигНиза As Single = 0
                            If w2 <> w1 Then
                                СдвигВерха = tt * (w2 - w1) * (visota + a1) / (2 * vys)
                                СдвигНиза = tt * (w2 - w1) * (a1) / (2 * vys)
                            End If
                            ' Extension lines stop at the sloped wall, x2tm minus the taper offset
                            ' at each edge.
                            Dim yy1 As Single = y2tn - a1 * tt - visota * tt
                            Dim yy2 As Single = y4tr - a1 * tt
                            ' Each layer gets its own dimension line between its bottom and top
                            ' edges, so neighbouring layers meet at a shared extension line
                            ' height.
                            e.Graphics.DrawLine(penDimLine, x1tk - 150 * tt, yy1, x1tk - 150 * tt, yy2)
                            e.Graphics.DrawLine(krai2, x1tk - 170 * tt, yy1, x2tm - СдвигВерха, yy1)
                            e.Graphics.DrawLine(krai2, x1tk - 170 * tt, yy2, x2tm - СдвигНиза, yy2)
                            Dim gsL As Drawing2D.GraphicsState = e.Graphics.Save()
                            e.Graphics.TranslateTransform(x1tk - 150 * tt, yy1 + (yy2 - yy1) / 2)
                            e.Graphics.RotateTransform(180)
                            ' The label is the height cell's value as stored, converted to text,
                            ' not the Single value read above.
                            e.Graphics.DrawString(DataGridView1.Item(2, i).Value, myFont1m, myBrush1m, 0, 0, sf3)
                            e.Graphics.Restore(gsL)
                            a1 = a1 + DataGridView1.Item(2, i).Value
                        End If
                    Next
                Catch ex As Exception
                End Try

                Try
                    ' Distance dimensions between consecutive cable rows, row i − 1 against row i,
                    ' 100·tt below the bottom. Only neighbouring rows in table order are
                    ' dimensioned. With fewer than two cable rows, nothing is drawn.
                    For i = 1 To DataGridView1K.RowCount - 1
                        Dim xp As Single = 0
                        Dim yp As Single = 0
                        Dim xp1 As Single = 0
                        Dim yp1 As Single = 0
                        Dim vi As Single = 0
                        Dim vi1 As Single = 0
                        ' The initial "0" is overwritten on every pass before the label is drawn.
                        Dim stroka As String = "0"

                        ' A loose cable is measured at its own anchor. A cable inside a pipe is
                        ' measured at that pipe's anchor, and if the pipe itself lies in a case
                        ' (column 8 filled), at the case's anchor. Columns 7 and 8 hold 1-based
                        ' row numbers.
                        If DataGridView1K.Item(7, i - 1).Value = "" Then
                            ' A loose cable is measured at its own anchor, and vi keeps its column
                            ' 2 offset in input units for the label.
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i - 1).Value * tt
                            yp = y2tn - DataGridView1K.Item(3, i - 1).Value * tt
                            vi = DataGridView1K.Item(2, i - 1).Value
                        Else
                            ' Turns the 1-based pipe number into a row index.
                            Dim i8 As Integer = DataGridView1K.Item(7, i - 1).Value - 1
                            ' An empty column 8 leaves i8 on the pipe row; the empty Then branch
                            ' does nothing.
                            If DataGridView1T.Item(8, i8).Value = "" Then

                            Else
                                ' If that pipe lies in a case, i8 moves on to the case row.
                                i8 = DataGridView1T.Item(8, i8).Value - 1
                            End If
                            ' A number outside the pipe grid throws at this lookup, and the Catch
                            ' ends all the remaining cable dimensions.
                            xp = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i8).Value * tt
                            yp = y2tn - DataGridView1T.Item(3, i8).Value * tt
                            vi = DataGridView1T.Item(2, i8).Value
                        End If
                        ' The same lookup for the second cable of the pair.
                        If DataGridView1K.Item(7, i).Value = "" Then
                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1K.Item(2, i).Value * tt
                            yp1 = y2tn - DataGridView1K.Item(3, i).Value * tt
                            vi1 = DataGridView1K.Item(2, i).Value
                        Else
                            Dim i8 As Integer = DataGridView1K.Item(7, i).Value - 1
                            If DataGridView1T.Item(8, i8).Value = "" Then

                            Else
                                i8 = DataGridView1T.Item(8, i8).Value - 1
                            End If
                            xp1 = x2tm + (x4tq - x2tm) / 2 + DataGridView1T.Item(2, i8).Value * tt
                            yp1 = y2tn - DataGridView1T.Item(3, i8).Value * tt
                            vi1 = DataGridView1T.Item(2, i8).Value
                        End If
                        ' The label is the difference of the column 2 offsets in input units, not
                        ' pixels. Abs makes the order of the pair irrelevant.
                        stroka = Math.Abs(vi - vi1)
                        Dim xSeredina As Single = 0
                        If xp1 > xp Then
                            xSeredina = xp + (xp1 - xp) / 2
                        Else
                            xSeredina = xp1 + (xp - xp1) / 2
                        End If
                        ' The label sits at the midpoint between the two points, whichever lies
                        ' further left.
                        e.Graphics.DrawLine(penDimLine, xp, y4tr + 100 * tt, xp1, y4tr + 100 * tt)
                        e.Graphics.DrawLine(krai2, xp, yp, xp, y4tr + 110 * tt)
                        e.Graphics.DrawLine(krai2, xp1, yp1, xp1, y4tr + 110 * tt)
                        ' sf2 centres the distance on xSeredina and places it just above the
                        ' dimension line.
                        e.Graphics.DrawString(stroka, myFont1m, myBrush1m, xSeredina, y4tr + 100 * tt, sf2)
                    Next
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

            Try
                'Направление  - пунктиром
                myPen2.DashStyle = Drawing2D.DashStyle.DashDot
                ' The X axis runs along the trench bottom line (the same y as y2tn), from left to
                ' right, with the arrowhead at the right end.
                e.Graphics.DrawLine(myPen2, 10, Y / 2 + vys * tt / 2, X - 10, Y / 2 + vys * tt / 2)
                ' The Y axis is drawn upward on the trench centre line, so its arrowhead is at the
                ' top.
                e.Graphics.DrawLine(myPen2, X / 2, Y - 10, X / 2, 10)
                ' Both labels are placed at fixed pixel offsets beside the arrowheads: just right
                ' of the Y axis tip, and left of the X axis tip and above that axis.
                e.Graphics.DrawString("ось Y", myFont, myBrush, X / 2 + 5, 10, sf)
                e.Graphics.DrawString("ось X", myFont, myBrush, X - 75, Y / 2 + vys * tt / 2 - 30, sf)
                ' The checks' messages, one a line, in red at the top-left corner of the picture.
                If soob <> "" Then e.Graphics.DrawString(soob, myFont1m, Brushes.Red, 10, 10, sf)

            Catch ex As Exception
            End Try
            ' Disposes the pens, fonts, brushes, string formats, cap and path created during
            ' setup. Brushes created inside the sections are handled where they are created.
            For Each gdiObj As IDisposable In New IDisposable() {myPen, myPen2, penDimLine, planpen, planpen2, grid, krai, krai2, liniamain, slou, truba, cabel, provodnik, YgolPlity, plita, myFont, myBrush, sf, myFont1m, myBrush1m, sf2, sf3, capToUse, aPath}
                gdiObj.Dispose()
            Next
        Catch ex As Exception
        End Try
        ' Reached after every section, since each failure above is caught.
        kof99 = 0
    End Sub
End Class
