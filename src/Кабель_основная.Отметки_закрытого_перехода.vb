' Places elevation labels along a plan object, using values taken from a separate profile drawing.
' The click handler first picks either a block named "ГНБ" or a lightweight polyline. From it, it
' builds in mass the plan positions at every RAST step from start to end, and sets ZAKR to show
' which end carries the short remainder. It then opens the profile drawing, reads its pipe and
' ground geometry, walks the profile stations in the same order and writes one formatted label per
' plan row into mass00name. Finally it inserts a "Пикетаж" block at each labelled row; every path
' ends at label 1, which restores the toolbar and progress bar.
Imports System.IO

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Plan rows in mass and labels in mass00name share one index: plan row k gets the label
    ''' computed for profile station k. A row with no matching station keeps an empty label, and its
    ''' block is removed later.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        ' A nonzero DEMO flag ends the command before any CAD access.
        If Первоначальная.DEMO <> 0 Then MsgBox("Оформление только для полной версии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "DEMO версия") : GoTo 1
        Dim Ent As Object = New Object
        Dim ipoint0(2) As Double
        Dim ipoint0_POL(2) As Double
        ' Only the AutoCAD program ID attaches here through CreateObject; for other IDs the
        ' AcadApp and Activdoc values already held are used as they stand.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
            End Try
            Try
                ' A busy AutoCAD stops the command; an exception from the state query itself is
                ' ignored and the command goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
                End If
            Catch ex As Exception
            End Try
        End If
        Dim s As String = "Вы уверены, что хотите расставить отметки ЗП???"
        Dim b As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim c As String = "Сообщение"
        ' Only Yes continues; every other answer the three-button box can return leads to label 1.
        Dim d As MsgBoxResult = MsgBox(s, b + MsgBoxStyle.Question + TopMostMsg, c)
        If d = MsgBoxResult.No Or d = MsgBoxResult.Cancel Or d = MsgBoxResult.Abort Or d = MsgBoxResult.Ignore Then GoTo 1

        FunActiv()
        Try
            If progIDstr = "AutoCAD.Application" Then
                Dim p0 As Object = Nothing
                ' The entity lands in Ent and the pick point in ipoint0; the pick point later
                ' decides which polyline end becomes row 0.
                Activdoc.Utility.GetEntity(Ent, p0, "Выберите закрытый переход или полилинию!")
                ipoint0 = p0
            End If
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' Any current selection is cleared first; a failure of that command is
                    ' ignored.
                    Activdoc.SendCommand("UnSelectAll" & Chr(13))
                Catch ex As Exception
                End Try
                Dim p0 As Object = Nothing
                ipoint0 = Nothing
                ' Here the entity arrives in p0 and is copied to Ent, while the pick point goes
                ' straight into ipoint0.
                Activdoc.Utility.GetEntity(p0, ipoint0, "Выберите закрытый переход или полилинию!")
                Ent = p0
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                Dim p0 As Object = Nothing
                Activdoc.Utility.GetEntity(Ent, p0, "Выберите закрытый переход или полилинию!")
                ipoint0 = p0
            End If
        Catch
            Try
                ' A failed or cancelled pick raises, lands here, shows a toast and exits. rng.Next
                ' with equal bounds returns that bound, so the toast always gets 2000 and a height
                ' of 100.
                Dim ToastForm2 As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                ToastForm2.Show()
            Catch
            End Try
            GoTo 1
        End Try

        Dim n As Integer = 0
        ' mass holds plan X,Y pairs: row 0 is the start, row c10 the end, and the rows between are
        ' RAST-spaced points. Its 2001 rows bound how many steps fit.
        Dim mass(2000, 1) As Object
        ' c10 starts at 1 because row 0 is always filled with the start point; after filling, it
        ' indexes the end row.
        Dim c10 As Integer = 1
        Dim ipoint00(2) As Double
        Dim ipoint00_POL(2) As Double
        Dim ipoint0VSE(2) As Double
        Dim ipoint0VSE_local(2) As Double
        ' iZakr keeps the plan length, which is compared at the end with the profile span.
        Dim iZakr As Double = 0
        ' ZAKR = 1 makes the profile walk run from its far end; it is set only on the polyline
        ' path.
        Dim ZAKR As Integer = 0

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''КОРРЕКЦИЯ ВЫБОРА ОБЪЕКТА ЧЕРЕЗ РАЗНЫЕ САПР (НАЧАЛО)!!!!!!!!!!!!! 
        If Ent.ObjectName = "AcDbBlockReference" Or Ent.ObjectName = "AcDbPolyline" Then
            If Ent.ObjectName = "AcDbBlockReference" Then
                ' Only a block reference whose effective name is "ГНБ" is accepted. Its dynamic
                ' properties 4 and 5 give the length and the angle in radians used to find the far
                ' end.
                If Ent.EffectiveName = "ГНБ" Then
                    n = 1
                    Try
                        Dim Отметки As New Отметки_ЗП
                        If Отметки.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        End If
                        ' The dialog result is ignored; the shared MOZHNO value decides, and "0"
                        ' exits. Exceptions around the dialog are swallowed, so the command then
                        ' goes on.
                        If MOZHNO = "0" Then GoTo 1
                    Catch
                    End Try

                    ToolStripProgressBar1.Minimum = 0
                    ToolStripProgressBar1.Value = 0
                    ToolStripProgressBar1.Step = 1

                    Dim ish As Integer
                    ' All toolbar items are hidden while the progress bar runs; label 1 shows them
                    ' again.
                    For ish = 0 To ToolStrip1.Items.Count - 1
                        ToolStrip1.Items(ish).Visible = False
                    Next
                    ToolStripProgressBar1.Visible = True

                    Dim aa = Ent.GetDynamicBlockProperties

                    ipoint00 = Ent.Insertionpoint
                    ' Far end = insertion + length·(cos, sin) of the angle; for example, insertion
                    ' (0,0), length 25 and angle 0 give (25,0).
                    ipoint00_POL(0) = ipoint00(0) + aa(4).value * Math.Cos(aa(5).value)
                    ipoint00_POL(1) = ipoint00(1) + aa(4).value * Math.Sin(aa(5).value)
                    ipoint00_POL(2) = 0.0

                    ' ipoint0VSE and ipoint0VSE_local are the corners of the final zoom window.
                    ipoint0VSE(0) = ipoint00(0)
                    ipoint0VSE(1) = ipoint00(1)
                    ipoint0VSE(2) = 0

                    ipoint0VSE_local(0) = ipoint00_POL(0)
                    ipoint0VSE_local(1) = ipoint00_POL(1)
                    ipoint0VSE_local(2) = 0

                    mass(0, 0) = ipoint00(0)
                    mass(0, 1) = ipoint00(1)

                    iZakr = aa(4).value

                    Dim raschetn1 As Double = RAST
                    ' Interior rows sit at RAST, 2·RAST, … strictly short of the length. With
                    ' length 25 and RAST 10, rows 1 and 2 fall at 10 and 20, c10 becomes 3, and
                    ' row 3 gets the end. With length 20 the loop stops at 20, so the end is not
                    ' written twice (c10 = 2).
                    Do While iZakr - raschetn1 > 0
                        mass(c10, 0) = ipoint00(0) + (ipoint00_POL(0) - ipoint00(0)) * raschetn1 / iZakr
                        mass(c10, 1) = ipoint00(1) + (ipoint00_POL(1) - ipoint00(1)) * raschetn1 / iZakr
                        raschetn1 += RAST
                        c10 += 1
                    Loop

                    ' The far end always closes the list at row c10.
                    mass(c10, 0) = ipoint00_POL(0)
                    mass(c10, 1) = ipoint00_POL(1)
                Else
                    Try
                        Dim ToastForm2 As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                        ToastForm2.Show()
                    Catch
                    End Try
                    GoTo 1
                End If
            End If
            If Ent.ObjectName = "AcDbPolyline" Then
                ' On the polyline branch the positions come from the CAD's own measure command
                ' instead of being computed here.
                n = 2
                Try
                    Dim Отметки As New Отметки_ЗП
                    If Отметки.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    End If
                    If MOZHNO = "0" Then GoTo 1
                Catch
                End Try

                ToolStripProgressBar1.Minimum = 0
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Step = 1

                Dim ish As Integer
                For ish = 0 To ToolStrip1.Items.Count - 1
                    ToolStrip1.Items(ish).Visible = False
                Next
                ToolStripProgressBar1.Visible = True

                Dim [Handles] As String = ""
                ' Points are searched on the current layer, which is where the measure command
                ' places its points.
                Dim TekSloi As String = Activdoc.ActiveLayer.Name

                Try
                    ' An existing selection set named "Brirolio" is deleted first, since adding a
                    ' set under a name already in use raises an error.
                    For Each Sel As Object In Activdoc.SelectionSets
                        If Sel.Name = "Brirolio" Then
                            Sel.Delete()
                            Exit For
                        End If
                    Next

                    Dim items1(0 To 1) As Short
                    Dim i1(0 To 1) As Object
                    ' The filter pairs group code 0 (entity type) = "point" with group code 8
                    ' (layer) = the current layer.
                    items1(0) = 0 : i1(0) = "point" : items1(1) = 8 : i1(1) = TekSloi

                    Dim SS As Object = Activdoc.SelectionSets.Add("Brirolio")
                    ' Mode 5 selects every entity of the drawing that passes the filter.
                    SS.Select(5, , , items1, i1)
                    For Each x01 As Object In SS
                        ' Handles of points that existed before measuring are joined with "^"
                        ' separators, so the new points can be told apart afterwards.
                        [Handles] = [Handles] + "^" + x01.Handle
                    Next
                Catch
                End Try

                Try
                    ' If reading Length fails, iZakr stays 0, and the final length check then
                    ' compares against 0.
                    iZakr = Ent.Length
                Catch
                End Try
                Try
                    ' The polyline is passed to the command line as a LISP handent expression
                    ' built from its handle, so no interactive pick is needed.
                    Dim handentObj As String = "(handent """ + Ent.Handle + """" + ")"

                    Dim lcom As String
                    lcom = "_.measure "
                    ' The command string answers the measure prompts in turn and ends with RAST as
                    ' the segment length, each part closed by a carriage return.
                    lcom = lcom & handentObj & vbCr & "_Y" & vbCr & RAST & vbCr
                    Activdoc.SendCommand(lcom)

                    ' The set is rebuilt after the command so that it contains the points measure
                    ' created.
                    For Each Sel As Object In Activdoc.SelectionSets
                        If Sel.Name = "Brirolio" Then
                            Sel.Delete()
                            Exit For
                        End If
                    Next

                    Dim items1(0 To 1) As Short
                    Dim i1(0 To 1) As Object
                    items1(0) = 0 : i1(0) = "point" : items1(1) = 8 : i1(1) = TekSloi

                    Dim SS As Object = Activdoc.SelectionSets.Add("Brirolio")
                    SS.Select(5, , , items1, i1)

                    ' Row 0 is the first vertex; interior rows follow in the order the selection
                    ' set returns the new points.
                    ipoint00 = Ent.Coordinate(0)
                    mass(0, 0) = ipoint00(0)
                    mass(0, 1) = ipoint00(1)
                    For Each x02 As Object In SS
                        If [Handles].Contains("^" + x02.Handle) = False Then
                            mass(c10, 0) = x02.Coordinates(0)
                            mass(c10, 1) = x02.Coordinates(1)
                            c10 += 1
                        End If
                    Next
                    ' Coordinates is a flat X,Y list, so its length divided by 2, minus 1, is the
                    ' last vertex index: 8 values give vertex 3.
                    ipoint00 = Ent.Coordinate((Ent.Coordinates.Length / 2) - 1)
                    mass(c10, 0) = ipoint00(0)
                    mass(c10, 1) = ipoint00(1)
                    Try
                        ' The temporary measure points are removed; points present before the
                        ' command stay.
                        For Each x03 As Object In SS
                            If [Handles].Contains("^" + x03.Handle) = False Then
                                x03.delete()
                            End If
                        Next
                    Catch
                    End Try
                Catch
                End Try
                Try
                    ' Copies of the two end rows and of the pick point are taken before any swap.
                    Dim tZAKR1(0 To 2) As Double
                    tZAKR1(0) = mass(0, 0)
                    tZAKR1(1) = mass(0, 1)
                    Dim tZAKR2(0 To 2) As Double
                    tZAKR2(0) = mass(c10, 0)
                    tZAKR2(1) = mass(c10, 1)
                    Dim tZAKR03(0 To 2) As Double
                    tZAKR03(0) = ipoint0(0)
                    tZAKR03(1) = ipoint0(1)
                    ' If the pick point is nearer the last row than the first, the two end rows
                    ' swap, so the picked end becomes row 0. A pick at (9,0) on a run from (0,0)
                    ' to (10,0) gives 9 > 1, so the rows swap.
                    If Math.Sqrt((tZAKR1(0) - tZAKR03(0)) ^ 2 + (tZAKR1(1) - tZAKR03(1)) ^ 2) > Math.Sqrt((tZAKR2(0) - tZAKR03(0)) ^ 2 + (tZAKR2(1) - tZAKR03(1)) ^ 2) Then
                        mass(0, 0) = tZAKR2(0)
                        mass(0, 1) = tZAKR2(1)
                        mass(c10, 0) = tZAKR1(0)
                        mass(c10, 1) = tZAKR1(1)
                    End If
                    ' The distance is rounded to three decimals before comparing. If row 1
                    ' lies farther from row 0 than RAST, rows 1..c10-1 are
                    ' reversed in place. Example: c10 = 4 turns rows 1,2,3 into 3,2,1.
                    If Val(Format(Math.Sqrt((mass(0, 0) - mass(1, 0)) ^ 2 + (mass(0, 1) - mass(1, 1)) ^ 2), "0.000")) > RAST Then
                        Dim mass10(c10, 1) As Object
                        Dim b10 As Integer = c10 - 1
                        For k10 As Integer = 1 To c10 - 1
                            mass10(b10, 0) = mass(k10, 0)
                            mass10(b10, 1) = mass(k10, 1)
                            b10 = b10 - 1
                        Next
                        For n10 As Integer = 1 To c10 - 1
                            mass(n10, 0) = mass10(n10, 0)
                            mass(n10, 1) = mass10(n10, 1)
                        Next
                    End If

                    ' If the first interior point coincides with the start, the rows shift down by
                    ' one and c10 drops, so the start is not labelled twice.
                    If mass(0, 0) = mass(1, 0) And mass(0, 1) = mass(1, 1) Then
                        For y1 As Integer = 1 To c10
                            mass(y1, 0) = mass(y1 + 1, 0)
                            mass(y1, 1) = mass(y1 + 1, 1)
                        Next
                        c10 = c10 - 1
                    End If

                    ' ZAKR = 1 when the first gap is shorter than the last, meaning the uneven
                    ' remainder lies at the start. Rows at 0, 5, 15 and 25 with RAST 10 give a
                    ' first gap of 5 < last gap of 10, so ZAKR = 1 and the profile is walked from
                    ' its far end.
                    If Math.Sqrt((mass(0, 0) - mass(1, 0)) ^ 2 + (mass(0, 1) - mass(1, 1)) ^ 2) < Math.Sqrt((mass(c10, 0) - mass(c10 - 1, 0)) ^ 2 + (mass(c10, 1) - mass(c10 - 1, 1)) ^ 2) Then ZAKR = 1

                    ' The zoom window spans the final first and last rows.
                    ipoint0VSE(0) = mass(0, 0)
                    ipoint0VSE(1) = mass(0, 1)
                    ipoint0VSE(2) = 0.0

                    ipoint0VSE_local(0) = mass(c10, 0)
                    ipoint0VSE_local(1) = mass(c10, 1)
                    ipoint0VSE_local(2) = 0.0
                Catch
                End Try
            End If

        Else
            ' Any other entity type exits with a toast.
            Try
                Dim ToastForm2 As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                ToastForm2.Show()
            Catch
            End Try
            GoTo 1
        End If


        Try
            Dim ofd As New OpenFileDialog
            Dim DocProfile As Object = Nothing
            ' mass00 rows hold pipe segments (start X,Y, end X,Y, property 15 value), mass11 rows
            ' hold ground segments (start X,Y, end X,Y), and mass00name holds the label text per
            ' plan row.
            Dim mass00(1000, 4) As Object
            Dim mass11(1000, 4) As Object
            Dim mass00name(1000) As Object
            ' Starting upper bound for the smallest x.
            Dim dlina As Object = Double.MaxValue
            ' dlinatrassi tracks the largest X of the marked profile points; together with dlina
            ' it gives the profile span.
            Dim dlinatrassi As Object = 0
            Dim c4 As Object = 0
            Dim c5 As Object = 0
            Dim i445 As Object = 0
            Dim mq As String = ""
            Dim CAD As String = ""
            Dim HowDistance As String = ""
            Dim aa2 As Object
            Dim ptr As Object
            Dim oTochka As Object
            ofd.Filter = "Файл профиля закрытого перехода (*.dwg*)|*.dwg*"
            ofd.Multiselect = False

            Dim OpenFilePath As String = ""
            Try
                Dim rbt0 = Nothing
                Dim rbt1 = Nothing
                ' A stored path is read from element 3 of the entity's "KVL_proekt" extended data.
                ' It is used only when it holds a single "^"-separated item naming an existing
                ' file; any failure just leaves the path empty.
                Ent.GetXData("KVL_proekt", rbt0, rbt1)
                If rbt1(3) <> "0" And rbt1(3) <> "" Then
                    Dim Pod_Object As String()
                    Pod_Object = rbt1(3).ToString.Split(New Char() {CChar("^")})
                    If Pod_Object.Length = 1 And Pod_Object(0) <> "" Then
                        OpenFilePath = Pod_Object(0)
                        If File.Exists(OpenFilePath) = False Then OpenFilePath = ""
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Without a usable stored path, the user picks the profile file.
            If OpenFilePath = "" Then
                If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                    OpenFilePath = ofd.FileName
                End If
            End If

            If OpenFilePath <> "" Then

                ' Пункты gets 101 empty strings, so the check below can still compare an entry
                ' when reading the properties fails.
                Try
                    Dim Пункты As String()
                    ReDim Пункты(100)
                    For n23 = 0 To 100
                        Пункты(n23) = ""
                    Next
                    Try
                        ReadDrawingProperties(OpenFilePath, Пункты)
                    Catch ex As Exception
                    End Try
                    ' Only a drawing whose properties entry at index DISTANCE equals "Профиль
                    ' закрытого перехода" is accepted; any other file exits with a toast.
                    If Пункты(DISTANCE) <> "Профиль закрытого перехода" Then
                        Try
                            Dim ToastForm2 As New ToastForm(rng.Next(2000, 2000), "Выберите файл с профилем ЗП!") With {.Height = rng.Next(100, 100)}
                            ToastForm2.Show()
                        Catch
                        End Try
                        GoTo 1
                    End If
                Catch
                End Try

                ' The profile is opened as a second document in the same CAD application.
                DocProfile = AcadApp.Documents.Open(OpenFilePath)
                Try
                Dim blkRecId As Object = DocProfile.ModelSpace

                ' The maximum is one step per model space item plus one per plan row, matching the
                ' steps taken in the scan and in the forward station walk.
                ToolStripProgressBar1.Maximum = blkRecId.Count - 1 + c10
                ' HowDistance is read as text. Each later use replaces "." with "," before CDbl
                ' and adds the value to a computed elevation when forming a label.
                DocProfile.SummaryInfo.GetCustomByKey("Точка отсчета", HowDistance)

                For c2 As Object = 0 To blkRecId.Count - 1
                    ToolStripProgressBar1.PerformStep()
                    If blkRecId.Item(c2).ObjectName = "AcDbBlockReference" Then
                        ' Profile marker blocks set to "С ТОЧКОЙ" with X > 0 define the span: the
                        ' smallest X goes into dlina and the largest into dlinatrassi.
                        If blkRecId.Item(c2).EffectiveName = "точка ГНБ" Then
                            oTochka = blkRecId.Item(c2)
                            aa2 = oTochka.getdynamicblockproperties
                            If aa2(7).value = "С ТОЧКОЙ" Then
                                ptr = oTochka.GetAttributes
                                ipoint0 = oTochka.Insertionpoint
                                If ipoint0(0) > 0 Then
                                    If dlina > ipoint0(0) Then
                                        dlina = ipoint0(0)
                                        mq = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00")
                                    End If
                                    If dlinatrassi < ipoint0(0) Then
                                        dlinatrassi = ipoint0(0)
                                        CAD = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00")
                                    End If
                                End If
                            End If
                        End If

                        ' Each pipe segment starts at the insertion point and ends at insertion +
                        ' the property 2 length along the property 3 angle.
                        If blkRecId.Item(c2).EffectiveName = "Скважина ГНБ" Then
                            aa2 = blkRecId.Item(c2).getdynamicblockproperties
                            ipoint0 = blkRecId.Item(c2).Insertionpoint
                            ipoint0_POL(0) = ipoint0(0) + aa2(2).value * Math.Cos(aa2(3).value)
                            ipoint0_POL(1) = ipoint0(1) + aa2(2).value * Math.Sin(aa2(3).value)
                            mass00(c4, 0) = ipoint0(0)
                            mass00(c4, 1) = ipoint0(1)
                            mass00(c4, 2) = ipoint0_POL(0)
                            mass00(c4, 3) = ipoint0_POL(1)
                            ' Property 15 is kept per segment and used only for the top and bottom
                            ' offsets.
                            mass00(c4, 4) = aa2(15).value
                            c4 += 1
                        End If
                    End If
                    If blkRecId.Item(c2).ObjectName = "AcDbLine" Then
                        ' Lines on this layer form the ground line sampled at each station.
                        If blkRecId.Item(c2).Layer = "Профиль_Черные отметки" Then
                            mass11(c5, 0) = blkRecId.Item(c2).Startpoint(0)
                            mass11(c5, 1) = blkRecId.Item(c2).Startpoint(1)
                            mass11(c5, 2) = blkRecId.Item(c2).Endpoint(0)
                            mass11(c5, 3) = blkRecId.Item(c2).Endpoint(1)
                            c5 += 1
                        End If
                    End If
                Next
                Catch
                    ' On any scan failure the profile is closed and the exception is rethrown to
                    ' the outer handler, which shows the error.
                    Try
                        DocProfile.Close(Nothing)
                    Catch
                    End Try
                    Throw
                End Try

                ' iZ100 counts stations from 0; inserts3 marks that the first inserted marker has
                ' already been deleted.
                Dim iZ100 As Integer = 0
                Dim oFictPoint1 As Object = Nothing
                Dim rt1(2) As Double
                Dim rt2(2) As Double
                Dim ST1(2) As Double
                Dim inserts3 As Integer = 0

                Try
                    ' In the forward walk (ZAKR = 0), station iZ100 sits at dlina + RAST·iZ100 and
                    ' labels plan row iZ100.
                    If ZAKR = 0 Then
                        Dim kons As Integer = c10 - 1
                        ' The loop also runs once more when iZ100 reaches c10, placing that
                        ' station exactly at dlinatrassi. With dlina 0, dlinatrassi 25, RAST 10
                        ' and c10 3, stations fall at 0, 10, 20, then 25 for iZ100 = 3; at iZ100 =
                        ' 4 both tests fail. The 0.01 margin lets a station at the far end pass
                        ' despite rounding.
                        Do While dlina + (RAST * iZ100) <= dlinatrassi + 0.01 Or iZ100 = (kons + 1)
                            ToolStripProgressBar1.PerformStep()
                            If iZ100 = (kons + 1) Then
                                For ptp As Object = 0 To c5 - 1
                                    ' The first ground segment whose X range contains the station
                                    ' gives its Y by linear interpolation, matching either segment
                                    ' direction. Segment (0,5)-(10,7) at X 4 gives 7 + (5 − 7)·(4
                                    ' − 10)/(0 − 10) = 5.8. With no match, the previous Y is kept.
                                    If (mass11(ptp, 0) < mass11(ptp, 2) And mass11(ptp, 0) <= dlinatrassi And mass11(ptp, 2) >= dlinatrassi) Or (mass11(ptp, 0) > mass11(ptp, 2) And mass11(ptp, 0) >= dlinatrassi And mass11(ptp, 2) <= dlinatrassi) Then
                                        ipoint00_POL(1) = mass11(ptp, 3) + ((mass11(ptp, 1) - mass11(ptp, 3)) * (dlinatrassi - mass11(ptp, 2))) / (mass11(ptp, 0) - mass11(ptp, 2))
                                        Exit For
                                    End If
                                Next

                                ipoint00_POL(0) = dlinatrassi
                            Else
                                For ptp As Object = 0 To c5 - 1
                                    If (mass11(ptp, 0) < mass11(ptp, 2) And mass11(ptp, 0) <= dlina + (RAST * iZ100) And mass11(ptp, 2) >= dlina + (RAST * iZ100)) Or (mass11(ptp, 0) > mass11(ptp, 2) And mass11(ptp, 0) >= dlina + (RAST * iZ100) And mass11(ptp, 2) <= dlina + (RAST * iZ100)) Then
                                        ipoint00_POL(1) = mass11(ptp, 3) + ((mass11(ptp, 1) - mass11(ptp, 3)) * (dlina + (RAST * iZ100) - mass11(ptp, 2))) / (mass11(ptp, 0) - mass11(ptp, 2))
                                        Exit For
                                    End If
                                Next

                                ipoint00_POL(0) = dlina + (RAST * iZ100)
                            End If

                            ipoint00_POL(2) = 0.0

                            ' A "точка ГНБ" marker is inserted in the profile at the station on
                            ' the ground line. Its attribute shows the station number followed by
                            ' "*", and property 0 takes the ground Y.
                            oFictPoint1 = DocProfile.ModelSpace.InsertBlock(ipoint00_POL, "точка ГНБ", 1, 1, 1, 0)

                            ptr = oFictPoint1.GetAttributes
                            aa2 = oFictPoint1.getdynamicblockproperties
                            ptr(0).Textstring = iZ100 & "*"
                            aa2(0).value = ipoint00_POL(1)
                            ' i445 selects the mass00name row written below.
                            i445 = iZ100

                            For iTochki As Object = 0 To c4 - 1
                                rt1(0) = mass00(iTochki, 0)
                                rt1(1) = mass00(iTochki, 1)
                                rt2(0) = mass00(iTochki, 2)
                                rt2(1) = mass00(iTochki, 3)
                                ' Segment ends are ordered by X, so the range test and the
                                ' interpolation work for pipes drawn in either direction.
                                If rt1(0) > rt2(0) Then
                                    ST1(0) = rt1(0)
                                    ST1(1) = rt1(1)
                                    rt1(0) = rt2(0)
                                    rt1(1) = rt2(1)
                                    rt2(0) = ST1(0)
                                    rt2(1) = ST1(1)
                                End If

                                If iZ100 = (kons + 1) Then
                                    If dlinatrassi >= rt1(0) And dlinatrassi <= rt2(0) Then

                                        ' OSTRUB picks the reference: 1 uses the pipe axis
                                        ' ("о.тр."), while 0 adds and 2 subtracts |property 15 /
                                        ' (2·cos angle)| for "в.тр." and "н.тр.". The HowDistance
                                        ' terms inside cancel out, and the label adds it once. A
                                        ' value of 0.5 on a level pipe shifts by 0.25; at 60° it
                                        ' shifts by 0.5.
                                        If OSTRUB = 1 Then
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlinatrassi - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1)
                                            ' Each station writes its own label row; an uncovered
                                            ' station leaves its row empty.
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " о.тр."
                                            i445 = i445 + 1
                                        End If
                                        If OSTRUB = 0 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            ' The segment's angle is read from a temporary line
                                            ' drawn in the plan document and deleted right after.
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlinatrassi - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) + Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " в.тр."
                                            i445 = i445 + 1
                                            ll2.Delete()
                                        End If
                                        If OSTRUB = 2 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlinatrassi - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) - Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " н.тр."
                                            i445 = i445 + 1
                                            ll2.Delete()
                                        End If
                                        ' Only the first pipe segment covering the station is
                                        ' used.
                                        Exit For
                                    End If
                                Else
                                    ' Ordinary stations use the same three cases at X = dlina +
                                    ' RAST·iZ100.
                                    If dlina + (RAST * iZ100) >= rt1(0) And dlina + (RAST * iZ100) <= rt2(0) Then

                                        If OSTRUB = 1 Then
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlina + (RAST * iZ100) - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1)
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " о.тр."
                                            i445 = i445 + 1
                                        End If
                                        If OSTRUB = 0 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlina + (RAST * iZ100) - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) + Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " в.тр."
                                            i445 = i445 + 1
                                            ll2.Delete()
                                        End If
                                        If OSTRUB = 2 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlina + (RAST * iZ100) - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) - Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " н.тр."
                                            i445 = i445 + 1
                                            ll2.Delete()
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next

                            iZ100 = iZ100 + 1

                            Try
                                ' The first inserted marker is deleted right after its station is
                                ' computed; markers of the inner stations stay in the profile.
                                If inserts3 = 0 Then
                                    oFictPoint1.Delete()
                                    inserts3 = 1
                                End If
                            Catch ex As Exception
                            End Try
                        Loop

                        Try
                            ' The marker of the last station is deleted too, so only inner
                            ' stations keep new markers.
                            oFictPoint1.Delete()
                        Catch
                        End Try

                    Else
                        ' In the reverse walk (ZAKR = 1), station iZ100 sits at dlinatrassi −
                        ' RAST·iZ100 and labels plan row c10 − iZ100, so the remainder falls at
                        ' dlina, just as it falls at row 0 in the plan.
                        i445 = c10
                        Dim kons As Integer = i445 - 1
                        ' With dlina 0, dlinatrassi 25, RAST 10 and c10 3, stations 25, 15 and 5
                        ' label rows 3, 2 and 1. At iZ100 = 3 the forced pass puts the last
                        ' station at dlina and labels row 0. This loop does not advance the
                        ' progress bar.
                        Do While dlinatrassi - (RAST * iZ100) + 0.001 > dlina Or iZ100 = (kons + 1)
                            If iZ100 = (kons + 1) Then
                                For ptp As Object = 0 To c5 - 1
                                    If (mass11(ptp, 0) < mass11(ptp, 2) And mass11(ptp, 0) <= dlina And mass11(ptp, 2) >= dlina) Or (mass11(ptp, 0) > mass11(ptp, 2) And mass11(ptp, 0) >= dlina And mass11(ptp, 2) <= dlina) Then
                                        ipoint00_POL(1) = mass11(ptp, 3) + ((mass11(ptp, 1) - mass11(ptp, 3)) * (dlina - mass11(ptp, 2))) / (mass11(ptp, 0) - mass11(ptp, 2))
                                        Exit For
                                    End If
                                Next

                                ipoint00_POL(0) = dlina
                            Else
                                For ptp As Object = 0 To c5 - 1
                                    If (mass11(ptp, 0) < mass11(ptp, 2) And mass11(ptp, 0) <= dlinatrassi - (RAST * iZ100) And mass11(ptp, 2) >= dlinatrassi - (RAST * iZ100)) Or (mass11(ptp, 0) > mass11(ptp, 2) And mass11(ptp, 0) >= dlinatrassi - (RAST * iZ100) And mass11(ptp, 2) <= dlinatrassi - (RAST * iZ100)) Then
                                        ipoint00_POL(1) = mass11(ptp, 3) + ((mass11(ptp, 1) - mass11(ptp, 3)) * (dlinatrassi - (RAST * iZ100) - mass11(ptp, 2))) / (mass11(ptp, 0) - mass11(ptp, 2))
                                        Exit For
                                    End If
                                Next

                                ipoint00_POL(0) = dlinatrassi - (RAST * iZ100)
                            End If

                            ipoint00_POL(2) = 0.0

                            oFictPoint1 = DocProfile.ModelSpace.InsertBlock(ipoint00_POL, "точка ГНБ", 1, 1, 1, 0)

                            ptr = oFictPoint1.GetAttributes
                            aa2 = oFictPoint1.getdynamicblockproperties
                            ' The attribute shows the plan row number, not the walk counter.
                            ptr(0).Textstring = (kons - iZ100 + 1) & "*"
                            aa2(0).value = ipoint00_POL(1)
                            ' i445 is set to the plan row this station labels.
                            i445 = kons - iZ100 + 1

                            For iTochki As Object = 0 To c4 - 1
                                rt1(0) = mass00(iTochki, 0)
                                rt1(1) = mass00(iTochki, 1)
                                rt2(0) = mass00(iTochki, 2)
                                rt2(1) = mass00(iTochki, 3)
                                If rt1(0) > rt2(0) Then
                                    ST1(0) = rt1(0)
                                    ST1(1) = rt1(1)
                                    rt1(0) = rt2(0)
                                    rt1(1) = rt2(1)
                                    rt2(0) = ST1(0)
                                    rt2(1) = ST1(1)
                                End If

                                If iZ100 = (kons + 1) Then
                                    If dlina >= rt1(0) And dlina <= rt2(0) Then

                                        If OSTRUB = 1 Then
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlina - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1)
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " о.тр."
                                            i445 = i445 - 1
                                        End If
                                        If OSTRUB = 0 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlina - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) + Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " в.тр."
                                            i445 = i445 - 1
                                            ll2.Delete()
                                        End If
                                        If OSTRUB = 2 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlina - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) - Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " н.тр."
                                            i445 = i445 - 1
                                            ll2.Delete()
                                        End If
                                        Exit For
                                    End If
                                Else
                                    If dlinatrassi - (RAST * iZ100) >= rt1(0) And dlinatrassi - (RAST * iZ100) <= rt2(0) Then

                                        If OSTRUB = 1 Then
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlinatrassi - (RAST * iZ100) - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1)
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " о.тр."
                                            i445 = i445 - 1
                                        End If
                                        If OSTRUB = 0 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlinatrassi - (RAST * iZ100) - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) + Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " в.тр."
                                            i445 = i445 - 1
                                            ll2.Delete()
                                        End If
                                        If OSTRUB = 2 Then
                                            Dim ll2 = Activdoc.ModelSpace.AddLine(rt2, rt1)
                                            aa2(2).value = ((rt2(1) - rt1(1)) * (dlinatrassi - (RAST * iZ100) - rt1(0))) / (rt2(0) - rt1(0)) + rt1(1) + CDbl(HowDistance.Replace(".", ",")) - Math.Abs(mass00(iTochki, 4) / (2 * Math.Cos(ll2.angle))) - CDbl(HowDistance.Replace(".", ","))
                                            mass00name(i445) = Format(aa2(2).value + CDbl(HowDistance.Replace(".", ",")), "0.00") & " н.тр."
                                            i445 = i445 - 1
                                            ll2.Delete()
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next

                            iZ100 = iZ100 + 1

                            Try
                                If inserts3 = 0 Then
                                    oFictPoint1.Delete()
                                    inserts3 = 1
                                End If
                            Catch ex As Exception
                            End Try
                        Loop

                        Try
                            oFictPoint1.Delete()
                        Catch
                        End Try

                    End If

                    Try
                        ' OSTRUB1 = 1 keeps the profile open and regenerates it to show the new
                        ' markers; any other value closes it.
                        If OSTRUB1 = 1 Then
                            DocProfile.Regen(1)
                        Else
                            DocProfile.Close(Nothing)
                        End If
                    Catch
                    End Try

                    Try
                        ' The plan document is made active again before blocks are inserted into
                        ' it.
                        Activdoc.Activate()
                        Dim oFictPoint(2) As Double
                        For i10 As Integer = 0 To c10
                            Dim ENTx As Object
                            oFictPoint(0) = mass(i10, 0)
                            oFictPoint(1) = mass(i10, 1)
                            oFictPoint(2) = 0.0

                            Try
                                ' The block is inserted at half scale. If insertion fails,
                                ' InsertBlock1 runs and insertion is retried, up to three attempts
                                ' in all; a final failure shows a message and exits.
                                ENTx = Activdoc.ModelSpace.InsertBlock(oFictPoint, "Пикетаж", 0.5, 0.5, 0.5, 0)
                            Catch ex As Exception
                                Try
                                    InsertBlock1()
                                    ENTx = Activdoc.ModelSpace.InsertBlock(oFictPoint, "Пикетаж", 0.5, 0.5, 0.5, 0)
                                Catch
                                    Try
                                        ENTx = Activdoc.ModelSpace.InsertBlock(oFictPoint, "Пикетаж", 0.5, 0.5, 0.5, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
                                    End Try
                                End Try
                            End Try

                            If i10 = 0 Then
                                Try
                                    ' The layer is added once, at row 0; if adding raises, the
                                    ' block is still moved to it.
                                    Dim oLayer = Activdoc.Layers.Add(SLOYOTM)
                                    ENTx.Layer = SLOYOTM
                                Catch ex As Exception
                                    Try
                                        ENTx.Layer = SLOYOTM
                                    Catch
                                    End Try
                                End Try
                            Else
                                ENTx.layer = SLOYOTM
                            End If

                            Dim tr = ENTx.GetAttributes
                            Dim a1 = ENTx.getdynamicblockproperties
                            Try
                                ' A row with no label has its block deleted, so plan positions not
                                ' covered by any pipe segment get no mark.
                                If mass00name(i10) = "" Or mass00name(i10) = Nothing Then
                                    ENTx.Delete()
                                Else
                                    tr(0).Textstring = mass00name(i10)
                                    Try
                                        ' RASPVINOSKA sets properties 0 and 1 to ±5: 0 gives (5,
                                        ' −5), 1 gives (−5, −5), 2 gives (5, 5) and 3 gives (−5,
                                        ' 5). Cases 1 and 3 also set property 4 to 1, and other
                                        ' values leave the block's defaults.
                                        If RASPVINOSKA = 0 Then
                                            a1(0).value = 5.0
                                            a1(1).value = -5.0
                                        End If
                                        If RASPVINOSKA = 1 Then
                                            a1(0).value = -5.0
                                            a1(1).value = -5.0
                                            a1(4).value = CShort(1)
                                        End If
                                        If RASPVINOSKA = 2 Then
                                            a1(0).value = 5.0
                                            a1(1).value = 5.0
                                        End If
                                        If RASPVINOSKA = 3 Then
                                            a1(0).value = -5.0
                                            a1(1).value = 5.0
                                            a1(4).value = CShort(1)
                                        End If
                                    Catch ex2 As Exception
                                    End Try
                                End If
                            Catch ex3 As Exception
                            End Try
                        Next
                    Catch
                    End Try

                Catch
                End Try

                Try
                    AcadApp.Update()
                    ' The plan zooms to the first and last rows; failures are ignored.
                    Activdoc.Application.ZoomWindow(ipoint0VSE, ipoint0VSE_local)
                Catch
                End Try

                ' A plan length that differs from the profile span by more than 0.1 still counts
                ' as done but adds a warning; a plan length of 25.3 against a span of 25.0 warns.
                If Math.Abs(iZakr - (dlinatrassi - dlina)) > 0.1 Then
                    MsgBox("Команда выполнена УСПЕШНО!!!" & vbCr & "...но длина профиля не совпадает с длиной ЗП по плану", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception
            ' Any failure not handled earlier in the profile stage is reported with its message,
            ' after which label 1 restores the toolbar.
            MsgBox("Ошибка при расстановке отметок ЗП!!!" & vbCr & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

1:          For ish As Integer = 0 To ToolStrip1.Items.Count - 1
            ' This runs on every exit, showing again the toolbar items hidden earlier.
            ToolStrip1.Items(ish).Visible = True
        Next
        ' The progress bar is hidden and reset to 0 for the next run.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
End Class
