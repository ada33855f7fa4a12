' Handles a toolbar command on a CAD route-profile drawing that sets the depth of a pipe crossing
' drawn as a "Кабель" dynamic block. The click handler reads the depth limits from three text
' boxes and the scale from the drawing's custom properties, then has the user pick the block. It
' finds the ground-mark line above the block and the "Коммуникация" blocks, ellipses, "Плита" and
' "Точка" blocks over its horizontal span. From these it searches for one depth, first around the
' recommended value and then by stepping below crossed objects, and writes it back as the block's
' end offsets. Slab, points and the neighbouring "Кабель" block are then moved to follow the new
' pipe line.
Partial Public Class Профиль_Редактирование
    Inherits Form

    ''' <summary>
    ''' The whole body sits in one Try with an empty Catch, so an error not handled by an inner
    ''' block ends the command with no message. All drawing objects are reached through late
    ''' binding, so property and method names are resolved only at run time.
    ''' </summary>
    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click

        Try

            Dim acadApp As Object = Nothing

            Dim acadapp1 As Object = Nothing

            Dim adoc_2013 As Integer = Nothing

            Кабель_основная.FunCAD(adoc_2013, acadapp1, acadApp)

            ' adoc_2013 starts at 0 (Nothing for an Integer). FunCAD receives all three variables,
            ' and a value of 1 after the call ends the command.
            If adoc_2013 = 1 Then
                Exit Sub
            End If


            ' The Subject check has its own empty Catch, so a document whose SummaryInfo cannot be
            ' read is still processed. The command stops only when a readable Subject differs from
            ' "Профиль трассы".
            Try
                If acadApp.SummaryInfo.Subject <> "Профиль трассы" Then
                    MsgBox("Активный файл д.б. профилем трассы!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' Only empty text and the literal "0" are rejected here. Text that is not a number
            ' passes this check, fails the implicit Double conversion a few steps later, and the
            ' outermost Catch then ends the command silently.
            If TextBox1.Text = "" Or TextBox1.Text = "0" Or TextBox2.Text = "" Or TextBox2.Text = "0" Then
                MsgBox("Установите допустимый диапазон глубин!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            If TextBoxS.Text = "" Or TextBoxS.Text = "0" Then
                MsgBox("Установите рекомендуемую глубину!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            ' These defaults are kept when a custom property is missing or cannot be converted.
            Dim scale As Double = 50
            Dim scaleG As Double = 500
            Dim start As Double = 100

            ' Each custom value is converted to Double implicitly, using the current culture. Only
            ' the start value has "." replaced with ",", which lets it parse under a comma-decimal
            ' culture. The first read or conversion that fails jumps to the empty Catch, so that
            ' value and every later one keep their defaults.
            Try
                Dim customValue As String = ""
                acadApp.SummaryInfo.GetCustomByKey("Масштаб вертикальный", customValue)
                scale = customValue
                acadApp.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", customValue)
                scaleG = customValue
                acadApp.SummaryInfo.GetCustomByKey("Точка отсчета", customValue)
                start = customValue.Replace(".", ",")
            Catch ex As Exception
            End Try

            ' Entered depths are divided by scale/50 to get drawing units. With scale 50 they pass
            ' unchanged; with scale 100 an entry of 2 becomes 1; with scale 25 it becomes 4.
            Dim glmin As Double = TextBox1.Text / (scale / 50)
            Dim glmax As Double = TextBox2.Text / (scale / 50)
            ' The recommended depth glr is scaled the same way. The first search starts from it,
            ' and the final check of the second search may fall back to it.
            Dim glr As Double = TextBoxS.Text / (scale / 50)

            ' This runs after scaling. Both bounds share the same divisor, so their order is kept,
            ' and equal bounds are rejected as well.
            If glmin >= glmax Then
                MsgBox("Установите корректный допустимый диапазон глубин!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            Кабель_основная.FunActiv()

            ' acadSel_cabel starts as a plain Object. If progIDstr matches none of the three
            ' programs below, it stays that way, and the ObjectName access further down throws
            ' into the outermost Catch.
            Dim acadSel_cabel As Object = New Object
            Dim acadSel_cabel1 As Object = New Object
            Dim acadSel_cabel2 As Object = New Object
            Dim nachodka_kab As Integer = 0
            Dim Stribs_kab_att As Object = Nothing
            Dim Stribs_kab_dyn As Object = Nothing
            Dim Stribs_iko_dyn_t As Object = Nothing
            Dim Stribs_iko_dyn As Object = Nothing
            Dim kabzarray As Object = Nothing
            Dim iko_x As Double()
            ' iko_x may first receive the pick point, but it is replaced by the block's insertion
            ' point before it is used.
            iko_x = New Double(2) {}
            Dim iko_y As Double
            ' GetEntity hands back the picked entity and the pick point through its first two
            ' arguments.
            Try
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim acadSel_cabel_method As Object = Nothing
                    acadApp.Utility.GetEntity(acadSel_cabel, acadSel_cabel_method, "Выберите трубный переход!")
                    iko_x = acadSel_cabel_method
                End If
                ' For NanoCAD the entity lands in acadSel_cabel_method and is copied into
                ' acadSel_cabel. For BricsCAD the pick point is not kept.
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Dim acadSel_cabel_method As Object = Nothing
                    iko_x = Nothing
                    acadApp.Utility.GetEntity(acadSel_cabel_method, iko_x, "Выберите трубный переход!")
                    acadSel_cabel = acadSel_cabel_method
                End If
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim acadSel_cabel_method As Object = Nothing
                    acadApp.Utility.GetEntity(acadSel_cabel, acadSel_cabel_method, "Выберите трубный переход!")
                End If
            Catch ex As Exception
                ' Any error raised while picking shows this toast and ends the command.
                Try
                    Dim t As ToastForm
                    t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!")
                    t.Height = rng.Next(100, 100)
                    t.Show()
                Catch
                End Try
                Exit Sub
            End Try

            ' iko_y stays 0 unless the block is a pipe crossing.
            iko_y = 0
            ' Three nested checks gate the work: the entity must be a block reference, its
            ' effective name must be "Кабель" (so dynamic-block instances match), and property 8
            ' must be "5). С трубой". Each failed check reaches its own Else at the end, which
            ' shows the same toast.
            If acadSel_cabel.ObjectName = "AcDbBlockReference" Then
                If acadSel_cabel.EffectiveName = "Кабель" Then
                    ' Dynamic properties are read by position. The indexes used throughout (0 to 3
                    ' for the end offsets, 8 for the type, 20, and 26 to 29) therefore depend on
                    ' the property order in the block definition.
                    Stribs_kab_att = acadSel_cabel.GetAttributes
                    Stribs_kab_dyn = acadSel_cabel.GetDynamicBlockProperties
                    iko_x = acadSel_cabel.InsertionPoint
                    ' The Z coordinate is cleared, because only X and Y take part in the profile
                    ' arithmetic.
                    iko_x(2) = 0
                    Dim iko_p1(2) As Double
                    Dim iko_p2(2) As Double
                    If Stribs_kab_dyn(8).value = "5). С трубой" Then
                        ' The pipe ends are the insertion point plus the offsets in properties 0/1
                        ' and 2/3. Example: insertion (1000, 200) with offsets (10, −5) and (60,
                        ' −13) gives ends (1010, 195) and (1060, 187).
                        iko_p1(0) = iko_x(0) + Stribs_kab_dyn(0).value
                        iko_p1(1) = iko_x(1) + Stribs_kab_dyn(1).value
                        iko_p2(0) = iko_x(0) + Stribs_kab_dyn(2).value
                        iko_p2(1) = iko_x(1) + Stribs_kab_dyn(3).value

                        ' Property 20 is subtracted from every gap measured below an object's
                        ' lower Y in both depth searches.
                        iko_y = Stribs_kab_dyn(20).value

                        Dim iko_p_k1(2) As Double
                        Dim iko_p_k2(2) As Double
                        Dim nachodka_zemli As Integer = 0

                        Try
                            ' acadApp serves as the document here, and its ModelSpace is scanned
                            ' by index.
                            Dim acadSel_iko_a As Object = acadApp.ModelSpace
                            Dim nachodka_krasn As Integer = 0
                            Dim acadSel_iter_iko_a As Object

                            For acadSel_iter_iko_a = 0 To acadSel_iko_a.Count - 1
                                Dim veno_iko_ent As Object = acadSel_iko_a.item(acadSel_iter_iko_a)
                                If veno_iko_ent.Layer = "Профиль_Красные отметки" Then
                                    Dim veno_iko_ent1 As Object = acadSel_iko_a.item(acadSel_iter_iko_a)
                                    If veno_iko_ent1.ObjectName = "AcDbLine" Then
                                        Dim line_k1(2) As Double
                                        Dim line_k2(2) As Double
                                        line_k1 = acadSel_iko_a.item(acadSel_iter_iko_a).Startpoint
                                        line_k2 = acadSel_iko_a.item(acadSel_iter_iko_a).Endpoint
                                        ' A line qualifies when the pipe's X span lies strictly
                                        ' inside the line's X span, in either drawing direction. A
                                        ' pipe end exactly on a line end does not qualify, and the
                                        ' first qualifying line wins.
                                        If (iko_p1(0) > line_k1(0) And iko_p2(0) < line_k2(0)) Or (iko_p1(0) > line_k2(0) And iko_p2(0) < line_k1(0)) Then
                                            iko_p_k1(0) = iko_p1(0)
                                            ' Ground Y at each pipe end comes from linear
                                            ' interpolation along the line. Example: line (0,
                                            ' 10)–(100, 20) and pipe end X 30 give (20 − 10) · 30
                                            ' / 100 + 10 = 13.
                                            iko_p_k1(1) = (line_k2(1) - line_k1(1)) * (iko_p1(0) - line_k1(0)) / (line_k2(0) - line_k1(0)) + line_k1(1)
                                            iko_p_k2(0) = iko_p2(0)
                                            iko_p_k2(1) = (line_k2(1) - line_k1(1)) * (iko_p2(0) - line_k1(0)) / (line_k2(0) - line_k1(0)) + line_k1(1)
                                            ' nachodka_krasn only decides whether the black-mark
                                            ' scan runs. nachodka_zemli records that a ground line
                                            ' was found on either layer.
                                            nachodka_krasn = 1
                                            nachodka_zemli = 1
                                            Exit For
                                        End If
                                    End If

                                End If
                            Next
                            ' Lines on "Профиль_Черные отметки" are tried only when no
                            ' "Профиль_Красные отметки" line spans the pipe. If neither does,
                            ' the command stops with a message.
                            If nachodka_krasn = 0 Then
                                Dim inders1 As Object
                                For inders1 = 0 To acadSel_iko_a.Count - 1
                                    Dim veno_iko_ent As Object = acadSel_iko_a.item(inders1)
                                    If veno_iko_ent.Layer = "Профиль_Черные отметки" Then
                                        Dim veno_iko_ent1 As Object = acadSel_iko_a.item(inders1)
                                        If veno_iko_ent1.ObjectName = "AcDbLine" Then
                                            Dim line_k1(2) As Double
                                            Dim line_k2(2) As Double
                                            line_k1 = acadSel_iko_a.item(inders1).Startpoint
                                            line_k2 = acadSel_iko_a.item(inders1).Endpoint
                                            ' Lines wider than 0.05 are reordered so that line_k1
                                            ' is the left end. Narrower lines are rejected by the
                                            ' span test, which also keeps the interpolation from
                                            ' dividing by a width near zero.
                                            If Math.Abs(line_k1(0) - line_k2(0)) > 0.05 Then
                                                If line_k1(0) > line_k2(0) Then
                                                    Dim otvet1(2) As Double
                                                    otvet1(0) = line_k1(0)
                                                    otvet1(1) = line_k1(1)
                                                    line_k1(0) = line_k2(0)
                                                    line_k1(1) = line_k2(1)
                                                    line_k2(0) = otvet1(0)
                                                    line_k2(1) = otvet1(1)
                                                End If
                                            End If

                                            ' This is the same span test as for the red lines,
                                            ' with the 0.05 width filter added.
                                            If ((iko_p1(0) > line_k1(0) And iko_p2(0) < line_k2(0)) Or (iko_p1(0) > line_k2(0) And iko_p2(0) < line_k1(0))) And Math.Abs(line_k1(0) - line_k2(0)) > 0.05 Then
                                                iko_p_k1(0) = iko_p1(0)
                                                iko_p_k1(1) = (line_k2(1) - line_k1(1)) * (iko_p1(0) - line_k1(0)) / (line_k2(0) - line_k1(0)) + line_k1(1)
                                                iko_p_k2(0) = iko_p2(0)
                                                iko_p_k2(1) = (line_k2(1) - line_k1(1)) * (iko_p2(0) - line_k1(0)) / (line_k2(0) - line_k1(0)) + line_k1(1)
                                                nachodka_zemli = 1
                                                Exit For
                                            End If
                                        End If

                                    End If
                                Next
                            End If

                        Catch ex As Exception
                        End Try

                        ' An error inside the scans also lands here with nachodka_zemli still 0,
                        ' so it ends with this message.
                        If nachodka_zemli = 0 Then
                            MsgBox("Не найдена линия отметок над трубным переходом!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If

                        ' These are fixed tables of 1001 rows. nachodka_kustov holds an ellipse's
                        ' start point and MajorRadius. nachodka_zdan holds a "Точка" block, its
                        ' insertion point and a flag that is cleared once the slab step has placed
                        ' the point. An overflow throws into the scan's empty Catch and keeps the
                        ' rows gathered so far.
                        Dim nachodka_kustov(1000, 2) As Object
                        Dim kolichestvo_kust As Integer = 0

                        Dim nachodka_zdan(1000, 2) As Object
                        Dim kolichestvo_zdan As Integer = 0

                        Try
                            Dim acadSel_iko_z As Object = acadApp.ModelSpace
                            Dim acadSel_iter_iko_z As Object
                            ' One pass over model space collects objects over the pipe's X span.
                            ' They must lie strictly between the two ends, except the neighbouring
                            ' cable, which is matched at the right end.
                            For acadSel_iter_iko_z = 0 To acadSel_iko_z.Count - 1
                                Dim veno_iko_ent_z As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                If veno_iko_ent_z.ObjectName = "AcDbBlockReference" Then
                                    Dim veno_iko_ent_z1 As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                    If veno_iko_ent_z1.EffectiveName = "Кабель" Then
                                        Dim veno_iko_ent_z2 As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                        If veno_iko_ent_z2.visible = True Then
                                            Dim nach_n As Double() = New Double(2) {}
                                            nach_n = acadSel_iko_z.item(acadSel_iter_iko_z).Insertionpoint
                                            ' A visible "Кабель" block inserted within 0.05 of the
                                            ' pipe's right-end X is taken as the neighbour. If
                                            ' several match, the last in model-space order is
                                            ' kept. If none matches, kabzarray stays Nothing and
                                            ' the neighbour step near the end is skipped by its
                                            ' Catch.
                                            If Math.Abs(iko_p2(0) - nach_n(0)) < 0.05 Then
                                                Stribs_iko_dyn_t = acadSel_iko_z.item(acadSel_iter_iko_z).GetDynamicBlockProperties
                                                kabzarray = acadSel_iko_z.item(acadSel_iter_iko_z).InsertionPoint
                                                acadSel_cabel1 = acadSel_iko_z.item(acadSel_iter_iko_z)
                                            End If
                                        End If
                                    End If
                                    Dim veno_iko_ent_z3 As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                    If veno_iko_ent_z3.EffectiveName = "Плита" Then
                                        Dim veno_iko_ent_z4 As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                        If veno_iko_ent_z4.visible = True Then
                                            Dim nach_n11 As Double() = New Double(2) {}
                                            nach_n11 = acadSel_iko_z.item(acadSel_iter_iko_z).Insertionpoint
                                            ' Only one slab is kept: the last visible "Плита"
                                            ' inserted strictly inside the span. nachodka_kab then
                                            ' turns on the slab placement step.
                                            If iko_p1(0) < nach_n11(0) And iko_p2(0) > nach_n11(0) Then
                                                Stribs_iko_dyn = acadSel_iko_z.item(acadSel_iter_iko_z).GetDynamicBlockProperties
                                                acadSel_cabel2 = acadSel_iko_z.item(acadSel_iter_iko_z)
                                                nachodka_kab = 1
                                            End If
                                        End If
                                    End If
                                    Dim veno_iko_ent_z5 As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                    If veno_iko_ent_z5.EffectiveName = "Точка" Then
                                        Dim veno_iko_ent_z6 As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                        If veno_iko_ent_z6.visible = True Then
                                            Dim nach_n11 As Double() = New Double(2) {}
                                            nach_n11 = acadSel_iko_z.item(acadSel_iter_iko_z).Insertionpoint
                                            ' Every visible "Точка" inside the span is recorded
                                            ' with flag 1, meaning it still needs its height set.
                                            If iko_p1(0) < nach_n11(0) And iko_p2(0) > nach_n11(0) Then
                                                nachodka_zdan(kolichestvo_zdan, 0) = acadSel_iko_z.item(acadSel_iter_iko_z)
                                                nachodka_zdan(kolichestvo_zdan, 1) = nach_n11
                                                nachodka_zdan(kolichestvo_zdan, 2) = 1
                                                kolichestvo_zdan = kolichestvo_zdan + 1
                                            End If
                                        End If
                                    End If
                                End If

                                Dim veno_iko_ent_z8 As Object = acadSel_iko_z.item(acadSel_iter_iko_z)
                                ' This test sits outside the block-reference branch, so any
                                ' ellipse counts, judged by the X of its StartPoint alone.
                                If veno_iko_ent_z8.ObjectName = "AcDbEllipse" Then
                                    Dim eli_max As Double() = New Double(2) {}
                                    eli_max = acadSel_iko_z.item(acadSel_iter_iko_z).StartPoint
                                    If eli_max(0) > iko_p1(0) And eli_max(0) < iko_p2(0) Then
                                        nachodka_kustov(kolichestvo_kust, 0) = eli_max
                                        nachodka_kustov(kolichestvo_kust, 1) = acadSel_iko_z.item(acadSel_iter_iko_z).MajorRadius
                                        kolichestvo_kust = kolichestvo_kust + 1
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        ' Each crossed object gets one row: 0 holds attribute-1 text used as the
                        ' gap value, 1 the X, 2 the upper Y, 3 the lower Y, and 5 the active flag
                        ' for the stepping search. Column 4 is never written. The table has 101
                        ' rows; an overflow throws into the empty Catch and keeps the rows found
                        ' so far.
                        Dim nachodka_kolod(100, 5) As Object
                        Dim kolichestvo_kolod As Integer = 0

                        Try
                            Dim acadSel_iko As Object = acadApp.ModelSpace
                            Dim acadSel_iter_iko As Object
                            For acadSel_iter_iko = 0 To acadSel_iko.Count - 1
                                Dim veno_iko_ent As Object = acadSel_iko.item(acadSel_iter_iko)
                                If veno_iko_ent.ObjectName = "AcDbBlockReference" Then
                                    Dim veno_iko_ent1 As Object = acadSel_iko.item(acadSel_iter_iko)
                                    If veno_iko_ent1.EffectiveName = "Коммуникация" Then

                                        Dim nach_n11(2) As Double
                                        nach_n11 = acadSel_iko.item(acadSel_iter_iko).Insertionpoint

                                        If nach_n11(0) > iko_p1(0) And nach_n11(0) < iko_p2(0) Then

                                            Dim Stribs_kolodez_dyn = acadSel_iko.item(acadSel_iter_iko).getdynamicblockproperties
                                            Dim Stribs_kolodez_att = acadSel_iko.item(acadSel_iter_iko).GetAttributes

                                            ' The gap text must end up numeric, because every
                                            ' depth pass converts it with CDbl and divides it by
                                            ' scale/50 as it does the entered depths.
                                            Dim Stribs_kol_name As String = Stribs_kolodez_att(1).TextString

                                            Try
                                                ' Removes MText width codes of the form "\W...;" so
                                                ' the text can go through CDbl later. The code ends
                                                ' at the next ";" after it, or at the next "}" when
                                                ' there is none. If neither exists, Remove
                                                ' throws and the name is kept as stripped so far.
                                                While Stribs_kol_name.Contains("\W")
                                                    Dim first As Integer = Stribs_kol_name.IndexOf("\W")
                                                    Dim last As Integer
                                                    If Stribs_kol_name.IndexOf(";", first) >= 0 Then
                                                        last = Stribs_kol_name.IndexOf(";", first)
                                                    Else
                                                        last = Stribs_kol_name.IndexOf("}", first)
                                                    End If

                                                    ' Remove deletes from the backslash through the
                                                    ' terminator inclusive, hence the +1. Example:
                                                    ' "\W0.8;1.2" becomes "1.2".
                                                    Stribs_kol_name = Stribs_kol_name.Remove(first, (last) - first + 1)

                                                End While
                                            Catch ex As Exception
                                            End Try

                                            ' Columns 0, 1 and 5 are written before the type is
                                            ' known. The row counts only once kolichestvo_kolod is
                                            ' incremented, so an uncounted row is overwritten by
                                            ' the next block.
                                            nachodka_kolod(kolichestvo_kolod, 5) = 1

                                            nachodka_kolod(kolichestvo_kolod, 0) = Stribs_kol_name

                                            nachodka_kolod(kolichestvo_kolod, 1) = nach_n11(0)

                                            ' For these types, column 3 is property 0 and column 2
                                            ' adds a height: property 2, 6 or 18, or a fixed 0.1
                                            ' for the four cable kinds. Example: property 0 = 95
                                            ' and property 2 = 1.5 under "1) Труба" give lower 95
                                            ' and upper 96.5.
                                            If Stribs_kolodez_dyn(8).value = "1) Труба" Then
                                                nachodka_kolod(kolichestvo_kolod, 2) = CDbl(Stribs_kolodez_dyn(0).value) + CDbl(Stribs_kolodez_dyn(2).value)
                                                nachodka_kolod(kolichestvo_kolod, 3) = CDbl(Stribs_kolodez_dyn(0).value)
                                            End If

                                            If Stribs_kolodez_dyn(8).value = "2) Труба с футляром" Then
                                                nachodka_kolod(kolichestvo_kolod, 2) = CDbl(Stribs_kolodez_dyn(0).value) + CDbl(Stribs_kolodez_dyn(6).value)
                                                nachodka_kolod(kolichestvo_kolod, 3) = CDbl(Stribs_kolodez_dyn(0).value)
                                            End If

                                            If Stribs_kolodez_dyn(8).value = "3) Сооружение" Then
                                                nachodka_kolod(kolichestvo_kolod, 2) = CDbl(Stribs_kolodez_dyn(0).value) + CDbl(Stribs_kolodez_dyn(18).value)
                                                nachodka_kolod(kolichestvo_kolod, 3) = CDbl(Stribs_kolodez_dyn(0).value)
                                            End If

                                            If Stribs_kolodez_dyn(8).value = "4) Кабели и телефоны №1" Then
                                                nachodka_kolod(kolichestvo_kolod, 2) = CDbl(Stribs_kolodez_dyn(0).value) + 0.1
                                                nachodka_kolod(kolichestvo_kolod, 3) = CDbl(Stribs_kolodez_dyn(0).value)
                                            End If

                                            If Stribs_kolodez_dyn(8).value = "5) Кабели и телефоны №2" Then
                                                nachodka_kolod(kolichestvo_kolod, 2) = CDbl(Stribs_kolodez_dyn(0).value) + 0.1
                                                nachodka_kolod(kolichestvo_kolod, 3) = CDbl(Stribs_kolodez_dyn(0).value)
                                            End If

                                            If Stribs_kolodez_dyn(8).value = "6) Кабели и телефоны №3" Then
                                                nachodka_kolod(kolichestvo_kolod, 2) = CDbl(Stribs_kolodez_dyn(0).value) + 0.1
                                                nachodka_kolod(kolichestvo_kolod, 3) = CDbl(Stribs_kolodez_dyn(0).value)
                                            End If

                                            If Stribs_kolodez_dyn(8).value = "7) Кабели и телефоны №4" Then
                                                nachodka_kolod(kolichestvo_kolod, 2) = CDbl(Stribs_kolodez_dyn(0).value) + 0.1
                                                nachodka_kolod(kolichestvo_kolod, 3) = CDbl(Stribs_kolodez_dyn(0).value)
                                            End If

                                            ' For this type the rows come from ellipses. An
                                            ' ellipse matches when its start X is within 2 of the
                                            ' block's X and its start Y is within 2 of property 0
                                            ' plus twice its MajorRadius. Each match adds a row
                                            ' with the upper Y at the start point and the lower Y
                                            ' one diameter below. Example: property 0 = 10,
                                            ' MajorRadius 1.5, start Y 13.4 give |13.4 − 10 − 3| =
                                            ' 0.4, so the rows hold upper 13.4 and lower 10.4.
                                            If Stribs_kolodez_dyn(8).value = "8) Пусто" Then

                                                Dim x_kol As Double = Stribs_kolodez_dyn(0).value

                                                For i = 0 To kolichestvo_kust - 1

                                                    Dim tochkaKusta(2) As Double
                                                    tochkaKusta = nachodka_kustov(i, 0)

                                                    Dim dliinna_kust As Double
                                                    dliinna_kust = nachodka_kustov(i, 1) * 2

                                                    Dim dlina_kolod As Double
                                                    dlina_kolod = x_kol

                                                    If Math.Abs(tochkaKusta(1) - dlina_kolod - dliinna_kust) < 2 And Math.Abs(tochkaKusta(0) - nach_n11(0)) < 2 Then

                                                        Dim in_m(2) As Double
                                                        in_m(0) = tochkaKusta(0)

                                                        nachodka_kolod(kolichestvo_kolod, 0) = Stribs_kol_name
                                                        nachodka_kolod(kolichestvo_kolod, 1) = in_m(0)
                                                        nachodka_kolod(kolichestvo_kolod, 2) = tochkaKusta(1)
                                                        nachodka_kolod(kolichestvo_kolod, 3) = tochkaKusta(1) - dliinna_kust
                                                        nachodka_kolod(kolichestvo_kolod, 5) = 1
                                                        kolichestvo_kolod = kolichestvo_kolod + 1

                                                    End If

                                                Next

                                            Else
                                                ' This Else belongs only to the "8) Пусто" test.
                                                ' Every other type value keeps its row, including a
                                                ' value that none of the tests above matched.
                                                kolichestvo_kolod = kolichestvo_kolod + 1
                                            End If

                                        End If

                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        Dim glubina_v_iko_translp As Double = 0

                        ' This is the chosen depth below ground. 0 means no depth yet, so an exact
                        ' depth of 0 is never kept as a result.
                        Dim Glubina_v_iko_v_zdan As Double = 0

                        Try

                            ' First search: for each crossed object, work out a depth within the
                            ' allowed range that clears it, starting from glr, and keep the
                            ' smallest of these. An object that allows no such depth resets the
                            ' result to 0 and ends the pass.
                            For iii = 0 To kolichestvo_kolod - 1

                                Dim glubina_dobl As Double = 0

                                Dim kolodezX As Double = nachodka_kolod(iii, 1)
                                Dim veno_iko_glubv As Double = CDbl(nachodka_kolod(iii, 0)) / (scale / 50)

                                ' This is the pipe Y at the object's X if the pipe were laid at
                                ' glr: the ground line through both ends, shifted down by glr.
                                ' Example: ground (0, 100) and (50, 110), glr 2 and X 20 give (108
                                ' − 98) · 20 / 50 + 98 = 102.
                                Dim delta_kuda_idet_luch = ((iko_p_k2(1) - glr) - (iko_p_k1(1) - glr)) * (kolodezX - iko_p_k1(0)) / (iko_p_k2(0) - iko_p_k1(0)) + (iko_p_k1(1) - glr)

                                ' Here the pipe is above the object. If the gap to the upper Y is
                                ' less than the gap value, the depth shrinks by the shortfall.
                                ' Example: glr 2, pipe Y 102, upper 101.5 and gap value 1 give 2 +
                                ' 102 − 102.5 = 1.5. A wide enough gap keeps glr.
                                If delta_kuda_idet_luch > nachodka_kolod(iii, 2) Then

                                    If (delta_kuda_idet_luch - nachodka_kolod(iii, 2)) < veno_iko_glubv Then
                                        If (glr + delta_kuda_idet_luch - (veno_iko_glubv + nachodka_kolod(iii, 2))) >= glmin And (glr + delta_kuda_idet_luch - (veno_iko_glubv + nachodka_kolod(iii, 2))) <= glmax Then
                                            glubina_dobl = glr + delta_kuda_idet_luch - (veno_iko_glubv + nachodka_kolod(iii, 2))
                                        End If
                                    Else
                                        glubina_dobl = glr
                                    End If

                                Else
                                    ' Here the pipe is at or below the lower Y, and the gap
                                    ' measured there also subtracts iko_y. If that gap is short
                                    ' and passing above yields a positive depth, the pipe goes
                                    ' deeper by the shortfall when the gap is positive, or above
                                    ' the object when it is not. Either result must lie inside the
                                    ' range, and the deeper case needs strictly more than glmin.
                                    If delta_kuda_idet_luch <= nachodka_kolod(iii, 3) Then
                                        If (nachodka_kolod(iii, 3) - delta_kuda_idet_luch - iko_y) < veno_iko_glubv Then
                                            If (glr + delta_kuda_idet_luch > veno_iko_glubv + nachodka_kolod(iii, 2)) Then
                                                If (nachodka_kolod(iii, 3) - delta_kuda_idet_luch - iko_y) > 0 Then
                                                    If (glr + delta_kuda_idet_luch) - (nachodka_kolod(iii, 3) - veno_iko_glubv - iko_y) > glmin And (glr + delta_kuda_idet_luch) - (nachodka_kolod(iii, 3) - veno_iko_glubv - iko_y) <= glmax Then
                                                        glubina_dobl = (glr + delta_kuda_idet_luch) - (nachodka_kolod(iii, 3) - veno_iko_glubv - iko_y)
                                                    End If
                                                Else
                                                    If (glr + delta_kuda_idet_luch) - (veno_iko_glubv + nachodka_kolod(iii, 2)) >= glmin And (glr + delta_kuda_idet_luch) - (veno_iko_glubv + nachodka_kolod(iii, 2)) <= glmax Then
                                                        glubina_dobl = (glr + delta_kuda_idet_luch) - (veno_iko_glubv + nachodka_kolod(iii, 2))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Here the pipe is inside the object's vertical extent, so
                                        ' the only candidate is the depth that puts it the gap
                                        ' value above the upper Y.
                                        If (glr + delta_kuda_idet_luch) - (veno_iko_glubv + nachodka_kolod(iii, 2)) >= glmin And (glr + delta_kuda_idet_luch) - (veno_iko_glubv + nachodka_kolod(iii, 2)) <= glmax Then
                                            glubina_dobl = (glr + delta_kuda_idet_luch) - (veno_iko_glubv + nachodka_kolod(iii, 2))
                                        End If
                                    End If

                                End If

                                ' A 0 candidate means this object allowed no depth within the
                                ' range, so the first search gives up and the second search takes
                                ' over. Otherwise the smallest candidate so far is kept.
                                If glubina_dobl = 0 Then
                                    Glubina_v_iko_v_zdan = 0
                                    Exit For
                                Else
                                    If Glubina_v_iko_v_zdan = 0 Then
                                        Glubina_v_iko_v_zdan = glubina_dobl
                                    Else
                                        If glubina_dobl < Glubina_v_iko_v_zdan Then
                                            Glubina_v_iko_v_zdan = glubina_dobl
                                        End If
                                    End If
                                End If
                            Next

                        Catch ex As Exception
                            ' Any error in the first search, such as gap text that CDbl cannot
                            ' convert, shows this message and stops.
                            MsgBox("Некорректное значение у пересекаемой коммуникации!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End Try

                        ' The second search runs when the first found nothing. This includes the
                        ' case with no crossed objects, which reaches the glr fallback below with
                        ' 0.
                        If Glubina_v_iko_v_zdan = 0 Then

                            Try

                                Dim glubina_dobl_last As Double = 0

                                Dim nomer_izprocent As Integer = 0

                                ' The starting depth is the smallest of the depths that put the
                                ' pipe the gap value plus iko_y below each object's lower Y:
                                ' ground Y − lower Y + gap value + iko_y. Example: ground 102,
                                ' lower 95, gap 1 and iko_y 0.5 give 8.5. glmin is zeroed and
                                ' reused as a scratch value, so the entered minimum no longer
                                ' applies from here on.
                                For iii = 0 To kolichestvo_kolod - 1
                                    Dim kolodezX As Double = nachodka_kolod(iii, 1)
                                    Dim veno_iko_glubv As Double = CDbl(nachodka_kolod(iii, 0)) / (scale / 50)

                                    glmin = 0

                                    Dim delta_kuda_idet_luch = ((iko_p_k2(1) - glmin - (iko_p_k1(1) - glmin)) * (kolodezX - iko_p_k1(0)) / (iko_p_k2(0) - iko_p_k1(0))) + (iko_p_k1(1) - glmin)

                                    glubina_dobl_last = (delta_kuda_idet_luch - nachodka_kolod(iii, 3) + veno_iko_glubv) + iko_y

                                    If Glubina_v_iko_v_zdan = 0 Then
                                        Glubina_v_iko_v_zdan = glubina_dobl_last
                                        nomer_izprocent = iii
                                    Else
                                        If glubina_dobl_last < Glubina_v_iko_v_zdan Then
                                            Glubina_v_iko_v_zdan = glubina_dobl_last
                                            nomer_izprocent = iii
                                        End If
                                    End If
                                Next

                                ' The object that set the starting depth is marked inactive, so
                                ' the stepping loop does not test it again.
                                nachodka_kolod(nomer_izprocent, 5) = 0

                                ' Stepping loop: each pass tests the current depth against every
                                ' active object. Among the conflicting objects it takes the
                                ' smallest depth that clears one of them from below. That depth
                                ' becomes the current one and its object is deactivated. Each pass
                                ' deactivates one object, so the loop stops after at most
                                ' kolichestvo_kolod passes.
                                Do
                                    glubina_dobl_last = 0

                                    glmin = 0

                                    For iii = 0 To kolichestvo_kolod - 1

                                        If nachodka_kolod(iii, 5) = 1 Then

                                            Dim kolodezX As Double = nachodka_kolod(iii, 1)
                                            Dim veno_iko_glubv As Double = CDbl(nachodka_kolod(iii, 0)) / (scale / 50)

                                            ' No depth term appears here, so this is the ground Y,
                                            ' and the pipe Y at the current depth is ground Y
                                            ' minus Glubina_v_iko_v_zdan.
                                            Dim delta_kuda_idet_luch = ((iko_p_k2(1) - iko_p_k1(1)) * (kolodezX - iko_p_k1(0)) / (iko_p_k2(0) - iko_p_k1(0))) + iko_p_k1(1)

                                            ' An object conflicts when the pipe sits above its
                                            ' upper Y by less than the gap value, between its
                                            ' lower and upper Y, or below its lower Y with the gap
                                            ' minus iko_y under the gap value. Each case asks for
                                            ' the same depth: gap value plus iko_y below the lower
                                            ' Y.
                                            If (delta_kuda_idet_luch - Glubina_v_iko_v_zdan) > nachodka_kolod(iii, 2) Then
                                                If (delta_kuda_idet_luch - Glubina_v_iko_v_zdan) - nachodka_kolod(iii, 2) < veno_iko_glubv Then
                                                    glmin = delta_kuda_idet_luch - nachodka_kolod(iii, 3) + veno_iko_glubv + iko_y
                                                End If
                                            Else
                                                If (delta_kuda_idet_luch - Glubina_v_iko_v_zdan) < nachodka_kolod(iii, 2) And (delta_kuda_idet_luch - Glubina_v_iko_v_zdan) >= nachodka_kolod(iii, 3) Then
                                                    glmin = delta_kuda_idet_luch - nachodka_kolod(iii, 3) + veno_iko_glubv + iko_y
                                                Else
                                                    If (delta_kuda_idet_luch - Glubina_v_iko_v_zdan) < nachodka_kolod(iii, 3) Then
                                                        If Glubina_v_iko_v_zdan - iko_y - (delta_kuda_idet_luch - nachodka_kolod(iii, 3)) < veno_iko_glubv Then
                                                            glmin = delta_kuda_idet_luch - nachodka_kolod(iii, 3) + veno_iko_glubv + iko_y
                                                        End If
                                                    End If
                                                End If
                                            End If

                                            If glubina_dobl_last = 0 Then
                                                glubina_dobl_last = glmin
                                                nomer_izprocent = iii
                                            Else
                                                If glmin < glubina_dobl_last Then
                                                    glubina_dobl_last = glmin
                                                    nomer_izprocent = iii
                                                End If
                                            End If

                                        End If
                                    Next

                                    ' A pass that finds no conflicting active object ends the loop
                                    ' and keeps the current depth.
                                    If glubina_dobl_last = 0 Then
                                        Exit Do

                                    Else
                                        Glubina_v_iko_v_zdan = glubina_dobl_last
                                        nachodka_kolod(nomer_izprocent, 5) = 0
                                    End If

                                Loop

                                ' A result shallower than glr is replaced by glr when glr
                                ' conflicts with no object under the same three tests, active or
                                ' not. With no objects the result here is still 0, so it becomes
                                ' glr whenever glr is above 0.
                                If Glubina_v_iko_v_zdan < glr Then

                                    Dim test_if_v_z As Integer = 0


                                    For iii = 0 To kolichestvo_kolod - 1
                                        Dim kolodezX As Double = nachodka_kolod(iii, 1)
                                        Dim veno_iko_glubv As Double = CDbl(nachodka_kolod(iii, 0)) / (scale / 50)

                                        Dim delta_kuda_idet_luch = ((iko_p_k2(1) - iko_p_k1(1)) * (kolodezX - iko_p_k1(0)) / (iko_p_k2(0) - iko_p_k1(0))) + iko_p_k1(1)

                                        If (delta_kuda_idet_luch - glr) > nachodka_kolod(iii, 2) Then
                                            If (delta_kuda_idet_luch - glr) - nachodka_kolod(iii, 2) < veno_iko_glubv Then
                                                test_if_v_z = 1
                                            End If
                                        Else
                                            If (delta_kuda_idet_luch - glr) < nachodka_kolod(iii, 2) And (delta_kuda_idet_luch - glr) >= nachodka_kolod(iii, 3) Then
                                                test_if_v_z = 1
                                            Else
                                                If (delta_kuda_idet_luch - glr) < nachodka_kolod(iii, 3) Then
                                                    If (nachodka_kolod(iii, 3) - iko_y) - (delta_kuda_idet_luch - glr) < veno_iko_glubv Then
                                                        test_if_v_z = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                    If test_if_v_z = 0 Then
                                        Glubina_v_iko_v_zdan = glr
                                    End If
                                End If

                            Catch ex As Exception
                            End Try

                        End If


                        Try
                            ' Only the maximum is enforced here. When the second search ran, it
                            ' cleared glmin, and the first search enforces both bounds itself.
                            If Glubina_v_iko_v_zdan > glmax Then
                                MsgBox("Глубина трубного блока превышает допустимую!!!", vbCritical + vbSystemModal, "Ошибка")
                                Exit Sub
                            End If

                            ' Both ends are set Glubina_v_iko_v_zdan below their ground Y, written
                            ' as offsets from the insertion point. Example: ground Y 120,
                            ' insertion Y 100 and depth 3 give 120 − 100 − 3 = 17. Properties 4
                            ' and 5 become the midpoints of 26/28 and 27/29. A failure here is
                            ' swallowed and Update still runs.
                            Stribs_kab_dyn(1).value = iko_p_k1(1) - iko_x(1) - Glubina_v_iko_v_zdan
                            Stribs_kab_dyn(3).value = iko_p_k2(1) - iko_x(1) - Glubina_v_iko_v_zdan
                            Stribs_kab_dyn(4).value = (CDbl(Stribs_kab_dyn(26).value) + CDbl(Stribs_kab_dyn(28).value)) / 2
                            Stribs_kab_dyn(5).value = (CDbl(Stribs_kab_dyn(27).value) + CDbl(Stribs_kab_dyn(29).value)) / 2

                        Catch ex As Exception
                        End Try

                        acadSel_cabel.Update()

                        Try
                            ' The slab is moved so that its insertion point sits property 11 below
                            ' the new pipe line at its X. Property 16 becomes the pipe line's rise
                            ' over the slab length, taken from property 15. Example: ends (1010,
                            ' 187) and (1060, 177), slab X 1020, property 11 = 0.5 and length 20
                            ' give insertion Y 184.5, far X 1040 with line Y 181, and property 16
                            ' = −3.5.
                            If nachodka_kab = 1 Then
                                Dim gluk_k As Double
                                gluk_k = Stribs_iko_dyn(11).value
                                ' The ends are recomputed from the offsets just written, so the
                                ' slab follows the new depth.
                                iko_p1(0) = iko_x(0) + Stribs_kab_dyn(0).value
                                iko_p1(1) = iko_x(1) + Stribs_kab_dyn(1).value
                                iko_p2(0) = iko_x(0) + Stribs_kab_dyn(2).value
                                iko_p2(1) = iko_x(1) + Stribs_kab_dyn(3).value
                                Dim t_point(2) As Double
                                t_point = acadSel_cabel2.InsertionPoint
                                t_point(1) = iko_p2(1) - (iko_p2(1) - iko_p1(1)) * (iko_p2(0) - t_point(0)) / (iko_p2(0) - iko_p1(0)) - gluk_k
                                Dim t_point2(2) As Double
                                t_point2(0) = t_point(0) + Stribs_iko_dyn(15).value
                                t_point2(1) = iko_p2(1) - (iko_p2(1) - iko_p1(1)) * (iko_p2(0) - t_point2(0)) / (iko_p2(0) - iko_p1(0))
                                acadSel_cabel2.InsertionPoint = t_point
                                Stribs_iko_dyn(16).value = t_point2(1) - t_point(1)
                                ' Properties 2 and 3 are set to half of properties 0 and 1.
                                Stribs_iko_dyn(2).value = Stribs_iko_dyn(0).value / 2
                                Stribs_iko_dyn(3).value = Stribs_iko_dyn(1).value / 2
                                acadSel_cabel2.Update()

                                Try
                                    Dim iterator_ern As Integer

                                    ' Points whose X lies strictly between the slab's insertion
                                    ' and its far end are placed on the slab's slope. Their flag
                                    ' is cleared so the next step leaves them alone.
                                    For iterator_ern = 0 To kolichestvo_zdan - 1
                                        Dim nach_kolich(2) As Double


                                        nach_kolich = nachodka_zdan(iterator_ern, 1)
                                        If t_point(0) < nach_kolich(0) And t_point2(0) > nach_kolich(0) Then

                                            Dim obj_spros As Object
                                            obj_spros = nachodka_zdan(iterator_ern, 0)

                                            Dim Stribs_iko_dyn_s As Object = obj_spros.GetDynamicBlockProperties
                                            ' The t_point terms cancel, leaving slab insertion Y +
                                            ' slab property 1 · (X − insertion X) / slab property
                                            ' 0.
                                            Stribs_iko_dyn_s(0).value = t_point(1) + ((t_point(1) + CDbl(Stribs_iko_dyn(1).value) - t_point(1)) * (nach_kolich(0) - t_point(0)) / (t_point(0) + CDbl(Stribs_iko_dyn(0).value) - t_point(0)))
                                            obj_spros.Update()
                                            nachodka_zdan(iterator_ern, 2) = 0

                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                        Catch ex As Exception
                        End Try

                        ' Points still flagged and inside the pipe span get property 0 set to the
                        ' pipe line's Y at their X.
                        Try
                            If kolichestvo_zdan > 0 Then
                                For iterator_ern = 0 To kolichestvo_zdan - 1
                                    If nachodka_zdan(iterator_ern, 2) = 1 Then
                                        Dim nach_kolich1(2) As Double
                                        nach_kolich1 = nachodka_zdan(iterator_ern, 1)
                                        ' Without a slab, the span test uses the ends from before
                                        ' the depth change. This does not matter, because only the
                                        ' Y offsets were rewritten and the X values stay the same.
                                        If iko_p1(0) < nach_kolich1(0) And iko_p2(0) > nach_kolich1(0) Then
                                            If nachodka_kab = 0 Then

                                                iko_p1(0) = iko_x(0) + Stribs_kab_dyn(0).value
                                                iko_p1(1) = iko_x(1) + Stribs_kab_dyn(1).value
                                                iko_p2(0) = iko_x(0) + Stribs_kab_dyn(2).value
                                                iko_p2(1) = iko_x(1) + Stribs_kab_dyn(3).value
                                            End If
                                            Dim obj_spros As Object
                                            obj_spros = nachodka_zdan(iterator_ern, 0)

                                            Dim Stribs_iko_dyn_s As Object = obj_spros.GetDynamicBlockProperties
                                            Stribs_iko_dyn_s(0).value = iko_p1(1) + ((iko_p2(1) - iko_p1(1)) * (nach_kolich1(0) - iko_p1(0)) / (iko_p2(0) - iko_p1(0)))
                                            obj_spros.Update()

                                        End If

                                    End If
                                Next
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' The neighbouring cable's insertion Y moves to the pipe's new
                            ' right-end Y and keeps its X. toch_mif is the shift: old Y 190 and
                            ' new Y 177 give −13.
                            Dim toch_mif As Double = kabzarray(1)
                            Dim toch_mif1(2) As Double
                            toch_mif1(0) = kabzarray(0)
                            toch_mif1(1) = iko_x(1) + Stribs_kab_dyn(3).value


                            toch_mif = iko_x(1) + Stribs_kab_dyn(3).value - toch_mif


                            acadSel_cabel1.InsertionPoint = toch_mif1


                            ' Subtracting the shift from properties 1, 3, 5 and 7 offsets the move
                            ' of the insertion point. This keeps the points these offsets describe
                            ' at their drawing positions, as properties 1 and 3 are Y offsets from
                            ' the insertion point in this block.
                            Stribs_iko_dyn_t(1).value = Stribs_iko_dyn_t(1).value - toch_mif
                            Stribs_iko_dyn_t(3).value = Stribs_iko_dyn_t(3).value - toch_mif
                            Stribs_iko_dyn_t(5).value = Stribs_iko_dyn_t(5).value - toch_mif
                            Stribs_iko_dyn_t(7).value = Stribs_iko_dyn_t(7).value - toch_mif
                            acadSel_cabel1.Update()

                        Catch ex As Exception

                        End Try

                        ' This toast is shown once every step has run. A step that failed inside
                        ' its own Try is not reported here.
                        Try
                            Dim t As ToastForm
                            t = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!")
                            t.Height = rng.Next(100, 100)
                            t.Show()
                        Catch

                        End Try

                    Else
                        ' Reached when property 8 is not "5). С трубой".
                        Try
                            Dim t As ToastForm
                            t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!")
                            t.Height = rng.Next(100, 100)
                            t.Show()
                        Catch

                        End Try
                        Exit Sub
                    End If

                Else
                    ' Reached when the block's effective name is not "Кабель".
                    Try
                        Dim t As ToastForm
                        t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!")
                        t.Height = rng.Next(100, 100)
                        t.Show()
                    Catch

                    End Try
                    Exit Sub
                End If

            Else
                ' Reached when the picked entity is not a block reference.
                Try
                    Dim t As ToastForm
                    t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!")
                    t.Height = rng.Next(100, 100)
                    t.Show()
                Catch

                End Try
                Exit Sub
            End If


        Catch ex As Exception

        End Try

    End Sub

End Class
