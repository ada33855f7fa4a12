' Walks a cable route in the open CAD drawing, starting from an entity the user picks, and numbers
' each element along it while linking neighbours to each other through KVL_proekt extended data.
' Button1_Click gets the application and document through Кабель_основная, hides the form, starts
' a background STA thread running ShowCancelWindow, and then loops. In the loop, a "Кабельная
' линия", "ГНБ" or "Муфта" block takes the next whole number from TextBox2 in its first attribute,
' and each polyline or multiline that follows it takes a dotted sub-number in its XData. From the
' far end of the current element, the loop follows a stored neighbour handle if that neighbour
' starts there; otherwise it searches a small crossing box on the same layer and stops on zero
' matches or on a branch. Every way out jumps to r2, which stops the thread and shows the form
' again.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Math
Imports System.Threading
Partial Public Class Кабель_нумерация
    Inherits Form

    ''' <summary>
    ''' The While loop below has no exit condition. It ends only through GoTo r2 (cancel, break in
    ''' the route, branch, wrong element) or through an exception, which the two empty outer Catch
    ''' blocks let fall through to r2 as well.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' app and doc start as Nothing and go to Кабель_основная.FunCAD; everything after this
            ' uses doc as the drawing, so the method relies on that call supplying it.
            Dim app As Object = Nothing
            Dim doc As Object = Nothing
            ' Handle of the element the trace has just left. Candidates with this handle are
            ' skipped so the walk cannot turn back; the initial "" matches no handle.
            Dim mcount As String = ""
            Dim pSe As Object
            Dim ent As Object
            ' newPoint is the far end of the current element, where the next element is looked
            ' for; anew is its start; oldPoint receives the pick point in the AutoCAD branch.
            Dim newPoint(2) As Double
            Dim oldPoint(2) As Double
            Dim anew(2) As Double
            Dim colvo As Integer = 0
            Кабель_основная.FunCAD(colvo, app, doc)
            ' A result of 1 ends the click before the form is hidden, so nothing in the drawing is
            ' touched.
            If colvo = 1 Then Exit Sub
            Кабель_основная.FunActiv()
            ' Placeholder only. If progIDstr matches neither branch below, ent2 stays a plain
            ' Object, the first late-bound ObjectName read throws, and control lands at r2.
            Dim ent2 = New Object
            Dim res2 As Object
            Dim EEnt As Object
            ' Sub-number for the polylines and multilines that follow a block; reset to 1 at every
            ' block.
            Dim nachSh As Integer
            Try
                ' The form is hidden so the user can pick in the drawing; r2 shows it again.
                Me.Hide()
                ' In the AutoCAD branch, GetEntity fills ent2 with the entity and pSe with the
                ' pick point.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    pSe = Nothing
                    doc.Utility.GetEntity(ent2, pSe, "Выберите объект")
                    oldPoint = pSe
                End If
                ' The NanoCAD branch receives the entity in fresh locals and then copies it into
                ' ent2.
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Dim EE As Object
                    EE = Nothing
                    Dim EE1 As Object
                    EE1 = Nothing
                    doc.Utility.GetEntity(EE, EE1, "Выберите объект")
                    ent2 = EE
                End If
                ' Cleared before the thread starts. While F2 is still Nothing, reading F2.Visible
                ' throws and the empty Catch around each cancel check lets the trace continue.
                F2 = Nothing
                ' A background thread does not keep the process alive after the form closes. STA
                ' is set because a WinForms window is expected to run on an STA thread.
                trd = New Thread(AddressOf ShowCancelWindow) With {.IsBackground = True}
                trd.SetApartmentState(ApartmentState.STA)
                trd.Start()
                nachSh = 1
                ' Each pass handles ent2 once, as either a block or a line, then either jumps to
                ' r1 with ent2 moved to the next element or leaves through r2.
                While 1 = 1
                    ' Block branch: number the block, find its far end, then link to whatever
                    ' starts there.
                    If ent2.ObjectName = "AcDbBlockReference" Then
                        Dim ProI As String = ent2.EffectiveName
                        ' Restarting the counter here makes the lines after each block read .1, .2
                        ' and so on again.
                        nachSh = 1
                        ' Only these three block names belong to a route; any other block gets the
                        ' "select a KL element" message and ends the trace.
                        If ProI = "Кабельная линия" Or ProI = "ГНБ" Or ProI = "Муфта" Then
                            Dim dBlockAttrs As Object
                            dBlockAttrs = ent2.GetAttributes
                            Dim dBlock As Object
                            dBlock = ent2.GetDynamicBlockProperties
                            ' For example, TextBox1 "КЛ-", TextBox2 "7" and TextBox3 "" write
                            ' "КЛ-7" into the first attribute, and TextBox2 then becomes "8".
                            ' Non-numeric TextBox2 text or a block with no attributes throws here
                            ' and ends at r2.
                            dBlockAttrs(0).TextString = TextBox1.Text + TextBox2.Text + TextBox3.Text
                            TextBox2.Text = CInt(TextBox2.Text) + 1
                            anew = ent2.InsertionPoint
                            anew(2) = 0
                            Dim popal As Integer = 0
                            If ProI = "Кабельная линия" Or ProI = "Муфта" Then
                                ' The far end is the insertion point moved by dBlock(3) along
                                ' angle dBlock(4) in radians. For example, insertion (10,20),
                                ' length 5 and angle 0 give (15,20).
                                newPoint(0) = anew(0) + dBlock(3).value * Cos(dBlock(4).value)
                                newPoint(1) = anew(1) + dBlock(3).value * Sin(dBlock(4).value)
                                ' popal = 1 lets a stored neighbour that starts at this block's
                                ' own insertion point count as a match, not only one at the far
                                ' end.
                                If dBlock(8).value = "15) Точка" Then popal = 1
                            Else
                                ' For "ГНБ", the same length and angle are read one property index
                                ' later.
                                newPoint(0) = anew(0) + dBlock(4).value * Cos(dBlock(5).value)
                                newPoint(1) = anew(1) + dBlock(4).value * Sin(dBlock(5).value)
                            End If
                            Try
                                ' A hidden F2 is treated as cancellation: a toast reports it and
                                ' the trace stops before this block is linked.
                                If F2.Visible = False Then
                                    Dim Rto As ToastForm
                                    Try
                                        ' Random.Next(2000, 2000) always returns 2000 and
                                        ' Next(100, 100) always returns 100, so these are fixed
                                        ' values. Failures to show the toast are ignored.
                                        Rto = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                                        Rto.Show()
                                    Catch ex As Exception
                                    End Try
                                    GoTo r2
                                End If
                            Catch ex As Exception
                            End Try
                            ' For a block, XData slot 2 holds the handle of its next element, as
                            ' written by the linking steps below. "0" or an empty string means no
                            ' link; a block with no XData throws on indexing, and ProL stays
                            ' empty.
                            Dim ProL As String = ""
                            Try
                                Dim xdValues As Object = Nothing
                                Dim xdTypes As Object = Nothing
                                ent2.GetXData("KVL_proekt", xdTypes, xdValues)
                                If xdValues(2) <> "0" And xdValues(2) <> "" Then
                                    ProL = xdValues(2)
                                End If
                            Catch ex1 As Exception
                            End Try
                            Dim TipRazv As Integer = 0
                            If ProL <> "" And ProL <> "0" Then
                                Try
                                    ' An unknown or erased handle throws here, and the empty Catch
                                    ' drops through to the spatial search.
                                    Dim tmp = doc.HandleToObject(ProL)
                                    Dim EHand As Object
                                    EHand = tmp
                                    Dim pE2(2) As Double
                                    ' pE2 becomes the start point of the linked element: the
                                    ' insertion point for a block, otherwise the first x,y pair of
                                    ' its coordinates.
                                    If EHand.ObjectName = "AcDbBlockReference" Then
                                        pE2 = EHand.Insertionpoint
                                    Else
                                        If ent2.ObjectName = "AcDbPolyline" Then
                                            pE2 = EHand.Coordinate(0)
                                        Else
                                            ' Coordinates is a flat array, so its first two values
                                            ' are the x and y of the first vertex.
                                            Dim koordObj() As Double = EHand.Coordinates
                                            pE2(0) = koordObj(0)
                                            pE2(1) = koordObj(1)
                                        End If
                                    End If
                                    ' And binds tighter than Or, so this reads as (far end within
                                    ' 0.3 on both axes) Or (insertion point within 0.3 And popal =
                                    ' 1). For example, a far end of (15,20) and a link start of
                                    ' (15.2,19.9) differ by 0.2 and 0.1, so the link is followed.
                                    If Abs(newPoint(0) - pE2(0)) < 0.3 And Abs(newPoint(1) - pE2(1)) < 0.3 Or Abs(anew(0) - pE2(0)) < 0.3 And Abs(anew(1) - pE2(1)) < 0.3 And popal = 1 Then
                                        Dim ext1(2) As Double
                                        Dim ext2(2) As Double
                                        ' A 60 by 60 window centred on the far end keeps the view
                                        ' following the trace.
                                        ext1(0) = newPoint(0) - 30
                                        ext1(1) = newPoint(1) - 30
                                        ext1(2) = 0
                                        ext2(0) = newPoint(0) + 30
                                        ext2(1) = newPoint(1) + 30
                                        ext2(2) = 0
                                        Try
                                            doc.Application.ZoomWindow(ext1, ext2)
                                        Catch ex As Exception
                                        End Try
                                        ' The current handle is saved before ent2 moves on, so the
                                        ' next search skips the element just left.
                                        mcount = ent2.Handle
                                        ent2 = EHand
                                        ' Jumping to r1 starts the next pass with the linked
                                        ' element and skips the spatial search.
                                        GoTo r1
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            ' TipRazv stays 0, so this search runs whenever no stored link was
                            ' followed.
                            If TipRazv = 0 Then
                                Dim p1(2) As Double
                                Dim p2(2) As Double
                                Dim p1l(2) As Double
                                Dim p2l(2) As Double
                                ' Adding a selection set whose name already exists fails, so any
                                ' leftover "Pridaro" from the previous step or run is deleted
                                ' first.
                                For Each s In doc.SelectionSets
                                    If s.Name = "Pridaro" Then
                                        s.Delete()
                                        Exit For
                                    End If
                                Next
                                ' The filter uses DXF group codes: -4 brackets an OR of entity
                                ' types (code 0: INSERT, LWPOLYLINE, MLINE), and the final code 8
                                ' entry is ANDed with it to require ent2's layer.
                                Dim event1(5) As Short
                                Dim event2(5) As Object
                                event1(0) = -4
                                event2(0) = "<OR"
                                event1(1) = 0
                                event2(1) = "insert"
                                event1(2) = 0
                                event2(2) = "LWPOLYLINE"
                                event1(3) = 0
                                event2(3) = "MLINE"
                                event1(4) = -4
                                event2(4) = "OR>"
                                event1(5) = 8
                                event2(5) = ent2.Layer
                                res2 = doc.SelectionSets.Add("Pridaro")
                                ' The search box is 1 by 1 (±0.5) around the far end.
                                p1(0) = newPoint(0) - 0.5
                                p1(1) = newPoint(1) - 0.5
                                p1(2) = 0
                                p2(0) = newPoint(0) + 0.5
                                p2(1) = newPoint(1) + 0.5
                                p2(2) = 0
                                p1l(0) = newPoint(0) - 30
                                p1l(1) = newPoint(1) - 30
                                p1l(2) = 0
                                p2l(0) = newPoint(0) + 30
                                p2l(1) = newPoint(1) + 30
                                p2l(2) = 0
                                ' A crossing selection picks from what is displayed, so the view
                                ' is moved over the search box first. Zoom errors are ignored.
                                Try
                                    doc.Application.ZoomWindow(p1l, p2l)
                                Catch ex As Exception
                                End Try
                                ' Mode 1 is a crossing selection, so anything that touches the box
                                ' is taken, not only what lies fully inside it.
                                res2.Select(1, p1, p2, event1, event2)
                                ' Nothing on the layer at the far end means the route is broken
                                ' here.
                                If res2.Count = 0 Then
                                    Try
                                        trd.Abort()
                                    Catch ex As Exception
                                    End Try
                                    MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo r2
                                Else
                                    ' colvo1 flags a "15) Точка" cable line in the box; Trc1 flags
                                    ' a counted polyline or multiline.
                                    Dim colvo1 As Integer = 0
                                    Dim Trc1 As Integer = 0
                                    Try
                                        Dim nachShh = 0
                                        ' Counting pass. nachShh counts route elements at the far
                                        ' end other than the current one and the one just left;
                                        ' "15) Точка" cable lines only set colvo1.
                                        For Each ent In res2
                                            If ent.ObjectName = "AcDbBlockReference" Then
                                                If (ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Or ent.EffectiveName = "ГНБ") And ent.Handle <> ent2.Handle And mcount <> ent.Handle Then
                                                    If ent.EffectiveName = "Кабельная линия" Then
                                                        Dim dBloc As Object
                                                        dBloc = ent.GetDynamicBlockProperties
                                                        If dBloc(8).value = "15) Точка" Then
                                                            colvo1 = 1
                                                        Else
                                                            nachShh = nachShh + 1
                                                        End If
                                                    Else
                                                        nachShh = nachShh + 1
                                                    End If
                                                End If
                                            Else
                                                If (ent.ObjectName = "AcDbPolyline" Or ent.ObjectName = "AcDbMline") And ent.Handle <> ent2.Handle And mcount <> ent.Handle Then
                                                    Dim xdValues As Object = Nothing
                                                    Dim xdTypes As Object = Nothing
                                                    ' A polyline or multiline counts only if its XData
                                                    ' has a readable sixth value; with no XData the
                                                    ' indexing throws and the element is ignored.
                                                    ent.GetXData("KVL_proekt", xdTypes, xdValues)
                                                    Dim pp2 As Object
                                                    Try
                                                        pp2 = xdValues(5)
                                                        nachShh = nachShh + 1
                                                        Trc1 = 1
                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            End If
                                        Next
                                        ' The one accepted case of two counted elements is a point
                                        ' block together with a counted line. Any other count
                                        ' above one is reported as a branch; for example, two
                                        ' tagged polylines meeting at the far end give 2 and stop
                                        ' the trace.
                                        If colvo1 = 1 And Trc1 = 1 And nachShh = 2 Then
                                        Else
                                            If nachShh > 1 Then
                                                Try
                                                    trd.Abort()
                                                Catch ex As Exception
                                                End Try
                                                MsgBox("На трассе РАЗВЕТВЛЕНИЕ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                GoTo r2
                                            End If
                                        End If
                                        ' Zero counted means only point blocks or untagged lines
                                        ' touch the far end, which is reported as a break.
                                        If nachShh = 0 Then
                                            Try
                                                trd.Abort()
                                            Catch ex As Exception
                                            End Try
                                            MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            GoTo r2
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' Linking pass: the first qualifying candidate in
                                    ' selection-set order becomes the next element.
                                    For Each ent In res2
                                        If ent.Handle <> ent2.Handle And mcount <> ent.Handle Then
                                            If ent.ObjectName = "AcDbBlockReference" Then
                                                If (ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Or ent.EffectiveName = "ГНБ") Then
                                                    Try
                                                        Dim ins(2) As Double
                                                        ins = ent.InsertionPoint
                                                        ' A neighbouring block must have its insertion point
                                                        ' within 0.3 of the far end on both axes; a block
                                                        ' that only touches the box in some other way is
                                                        ' treated as a break.
                                                        If Abs(newPoint(0) - ins(0)) > 0.3 Or Abs(newPoint(1) - ins(1)) > 0.3 Then
                                                            Try
                                                                trd.Abort()
                                                            Catch ex As Exception
                                                            End Try
                                                            MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                                                            GoTo r2
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Block XData has four values: app name, previous
                                                    ' handle, next handle, and slot 3. The new block
                                                    ' records the current block as its previous element
                                                    ' and keeps slots 2 and 3. With no XData, those two
                                                    ' slots become "0".
                                                    Try
                                                        Dim xdValues As Object = Nothing
                                                        Dim xdTypes As Object = Nothing
                                                        ent.GetXData("KVL_proekt", xdTypes, xdValues)
                                                        Dim rbTip1(3) As Short
                                                        Dim rbVal1(3) As Object
                                                        rbTip1(0) = 1001
                                                        rbTip1(1) = 1000
                                                        rbTip1(2) = 1000
                                                        rbTip1(3) = 1000
                                                        rbVal1(0) = "KVL_proekt"
                                                        rbVal1(1) = ent2.Handle
                                                        rbVal1(2) = xdValues(2)
                                                        rbVal1(3) = xdValues(3)
                                                        ent.SetXData(rbTip1, rbVal1)
                                                        ent.Update()
                                                    Catch ex As Exception
                                                        Try
                                                            Dim rbTip1(3) As Short
                                                            Dim rbVal1(3) As Object
                                                            rbTip1(0) = 1001
                                                            rbTip1(1) = 1000
                                                            rbTip1(2) = 1000
                                                            rbTip1(3) = 1000
                                                            rbVal1(0) = "KVL_proekt"
                                                            rbVal1(1) = ent2.Handle
                                                            rbVal1(2) = "0"
                                                            rbVal1(3) = "0"
                                                            ent.SetXData(rbTip1, rbVal1)
                                                            ent.Update()
                                                        Catch ex1 As Exception
                                                        End Try
                                                    End Try
                                                    ' The current block records the new neighbour as its
                                                    ' next element and keeps its own slots 1 and 3, or
                                                    ' writes "0" for them if it had no XData.
                                                    Try
                                                        Dim xdValues As Object = Nothing
                                                        Dim xdTypes As Object = Nothing
                                                        ent2.GetXData("KVL_proekt", xdTypes, xdValues)
                                                        Dim rbTip1(3) As Short
                                                        Dim rbVal1(3) As Object
                                                        rbTip1(0) = 1001
                                                        rbTip1(1) = 1000
                                                        rbTip1(2) = 1000
                                                        rbTip1(3) = 1000
                                                        rbVal1(0) = "KVL_proekt"
                                                        rbVal1(1) = xdValues(1)
                                                        rbVal1(2) = ent.Handle
                                                        rbVal1(3) = xdValues(3)
                                                        ent2.SetXData(rbTip1, rbVal1)
                                                        ent2.Update()
                                                    Catch ex As Exception
                                                        Try
                                                            Dim rbTip1(3) As Short
                                                            Dim rbVal1(3) As Object
                                                            rbTip1(0) = 1001
                                                            rbTip1(1) = 1000
                                                            rbTip1(2) = 1000
                                                            rbTip1(3) = 1000
                                                            rbVal1(0) = "KVL_proekt"
                                                            rbVal1(1) = "0"
                                                            rbVal1(2) = ent.Handle
                                                            rbVal1(3) = "0"
                                                            ent2.SetXData(rbTip1, rbVal1)
                                                            ent2.Update()
                                                        Catch ex1 As Exception
                                                        End Try
                                                    End Try
                                                    ' Advances the trace: the old element becomes the
                                                    ' one to skip, and the neighbour becomes current.
                                                    mcount = ent2.Handle
                                                    ent2 = ent
                                                    GoTo r1
                                                End If
                                            Else
                                                ' A polyline is always taken; a multiline only if no
                                                ' point block was seen in the box.
                                                If ent.ObjectName = "AcDbPolyline" Or (ent.ObjectName = "AcDbMline" And colvo1 = 0) Then
                                                    Try
                                                        Dim xdValues As Object = Nothing
                                                        Dim xdTypes As Object = Nothing
                                                        ' Line XData has eight values, and slot 6 is
                                                        ' "previous^next". For example, "A1^B2" becomes
                                                        ' "<current handle>^B2", and a value without "^"
                                                        ' becomes "<current handle>^".
                                                        ent.GetXData("KVL_proekt", xdTypes, xdValues)
                                                        Dim rbTip1(7) As Short
                                                        Dim rbVal1(7) As Object
                                                        rbTip1(0) = 1001
                                                        rbTip1(1) = 1000
                                                        rbTip1(2) = 1000
                                                        rbTip1(3) = 1000
                                                        rbTip1(4) = 1000
                                                        rbTip1(5) = 1000
                                                        rbTip1(6) = 1000
                                                        rbTip1(7) = 1000
                                                        rbVal1(0) = "KVL_proekt"
                                                        rbVal1(1) = xdValues(1)
                                                        rbVal1(2) = xdValues(2)
                                                        rbVal1(3) = xdValues(3)
                                                        rbVal1(4) = xdValues(4)
                                                        rbVal1(5) = xdValues(5)
                                                        Dim sArr() As String = xdValues(6).ToString.Split("^")
                                                        If sArr.Length = 2 Then
                                                            rbVal1(6) = ent2.Handle + "^" + sArr(1)
                                                        Else
                                                            rbVal1(6) = ent2.Handle + "^"
                                                        End If
                                                        rbVal1(7) = xdValues(7)
                                                        ent.SetXData(rbTip1, rbVal1)
                                                        ent.Update()
                                                    Catch ex As Exception
                                                        Try
                                                            trd.Abort()
                                                        Catch ex1 As Exception
                                                        End Try
                                                        MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                                                        GoTo r2
                                                    End Try
                                                    ' ent2 is still the block here, so it gets the
                                                    ' four-value layout with the line as its next
                                                    ' element.
                                                    Try
                                                        Dim xdValues As Object = Nothing
                                                        Dim xdTypes As Object = Nothing
                                                        ent2.GetXData("KVL_proekt", xdTypes, xdValues)
                                                        Dim rbTip1(3) As Short
                                                        Dim rbVal1(3) As Object
                                                        rbTip1(0) = 1001
                                                        rbTip1(1) = 1000
                                                        rbTip1(2) = 1000
                                                        rbTip1(3) = 1000
                                                        rbVal1(0) = "KVL_proekt"
                                                        rbVal1(1) = xdValues(1)
                                                        rbVal1(2) = ent.Handle
                                                        rbVal1(3) = xdValues(3)
                                                        ent2.SetXData(rbTip1, rbVal1)
                                                        ent2.Update()
                                                    Catch ex As Exception
                                                        Try
                                                            Dim rbTip1(3) As Short
                                                            Dim rbVal1(3) As Object
                                                            rbTip1(0) = 1001
                                                            rbTip1(1) = 1000
                                                            rbTip1(2) = 1000
                                                            rbTip1(3) = 1000
                                                            rbVal1(0) = "KVL_proekt"
                                                            rbVal1(1) = "0"
                                                            rbVal1(2) = ent.Handle
                                                            rbVal1(3) = "0"
                                                            ent2.SetXData(rbTip1, rbVal1)
                                                            ent2.Update()
                                                        Catch ex1 As Exception
                                                        End Try
                                                    End Try
                                                    mcount = ent2.Handle
                                                    ent2 = ent
                                                    GoTo r1
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' Reached when no candidate qualified for linking, for example
                                    ' when every element in the box was the current one or the one
                                    ' just left.
                                    Try
                                        trd.Abort()
                                    Catch ex As Exception
                                    End Try
                                    MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                                    GoTo r2
                                End If
                            End If
                        Else
                            ' Picked or reached a block that is not a route element.
                            MsgBox("Выберите элемент КЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                            GoTo r2
                        End If
                    End If
                    ' Line branch: sub-number the line, find its far end, then link to whatever
                    ' starts there.
                    If ent2.ObjectName = "AcDbPolyline" Or ent2.ObjectName = "AcDbMline" Then
                        If ent2.ObjectName = "AcDbPolyline" Then
                            Dim tope(2) As Double
                            ' Lightweight-polyline coordinates are x,y pairs. With 3 vertices,
                            ' Coordinates has 6 values, so the last vertex is Coordinate(2).
                            anew = ent2.Coordinate(0)
                            tope = ent2.Coordinate((ent2.Coordinates.Length / 2) - 1)
                            newPoint = tope
                        Else
                            ' Multiline coordinates are x,y,z triples. With 2 vertices, TT is 6,
                            ' so the last vertex's x and y are Tops(3) and Tops(4).
                            Dim Tops() As Double = ent2.Coordinates
                            Dim TT As Double = ent2.Coordinates.Length
                            anew(0) = Tops(0)
                            anew(1) = Tops(1)
                            newPoint(0) = Tops(TT - 3)
                            newPoint(1) = Tops(TT - 2)
                        End If
                        Try
                            Dim RB(7) As Short
                            Dim DB(7) As Object
                            Dim xdValues As Object = Nothing
                            Dim xdTypes As Object = Nothing
                            ent2.GetXData("KVL_proekt", xdTypes, xdValues)
                            RB(0) = 1001
                            DB(0) = "KVL_proekt"
                            RB(1) = 1000
                            ' TextBox2 was already incremented by the preceding block, so one is
                            ' taken off; the subtraction runs before the & joins. For example,
                            ' after block "КЛ-7", TextBox2 is "8", this line becomes "КЛ-7.1", and
                            ' the next one becomes "КЛ-7.2".
                            DB(1) = TextBox1.Text & CInt(TextBox2.Text) - 1 & "." & nachSh & TextBox3.Text
                            nachSh = nachSh + 1
                            RB(2) = 1000
                            ' Slots 2 to 7 are copied unchanged. A line with fewer than eight
                            ' XData values throws on indexing and is reported as a break.
                            DB(2) = xdValues(2)
                            RB(3) = 1000
                            DB(3) = xdValues(3)
                            RB(4) = 1000
                            DB(4) = xdValues(4)
                            RB(5) = 1000
                            DB(5) = xdValues(5)
                            RB(6) = 1000
                            DB(6) = xdValues(6)
                            RB(7) = 1000
                            DB(7) = xdValues(7)
                            ent2.SetXData(RB, DB)
                            ent2.Update()
                        Catch eadf As Exception
                            MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                            GoTo r2
                        End Try
                        ' The cancel check comes after this line has been numbered and before it
                        ' is linked onward.
                        Try
                            If F2.Visible = False Then
                                Dim Rto As ToastForm
                                Try
                                    Rto = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                                    Rto.Show()
                                Catch ex As Exception
                                End Try
                                GoTo r2
                            End If
                        Catch ex As Exception
                        End Try
                        ' The next-element handle is the part after "^" in slot 6. For example,
                        ' "A1^B2" gives "B2"; a value without "^" throws on sArr(1), and ProB
                        ' stays empty.
                        Dim ProB As String = ""
                        Try
                            Dim xdValues As Object = Nothing
                            Dim xdTypes As Object = Nothing
                            ent2.GetXData("KVL_proekt", xdTypes, xdValues)
                            If (xdValues(6) <> "0" And xdValues(6) <> "") Then
                                Dim sArr() As String = xdValues(6).ToString.Split("^")
                                If (sArr(1) <> "0" And sArr(1) <> "") Then
                                    ProB = sArr(1)
                                End If
                            End If
                        Catch ex21 As Exception
                        End Try
                        Dim TipRazvb As Integer = 0
                        If ProB <> "" And ProB <> "0" Then
                            Try
                                Dim tmp = doc.HandleToObject(ProB)
                                Dim BHand As Object
                                BHand = tmp
                                Dim pEb(2) As Double
                                If BHand.ObjectName = "AcDbBlockReference" Then
                                    pEb = BHand.Insertionpoint
                                Else
                                    If BHand.ObjectName = "AcDbPolyline" Then
                                        pEb = BHand.Coordinate(0)
                                    Else
                                        Dim koordObj() As Double = BHand.Coordinates
                                        pEb(0) = koordObj(0)
                                        pEb(1) = koordObj(1)
                                    End If
                                End If
                                ' A stored link from a line is followed if it starts within 1 unit
                                ' of the line's far end, a looser tolerance than the 0.3 used for
                                ' blocks.
                                If Abs(newPoint(0) - pEb(0)) < 1 And Abs(newPoint(1) - pEb(1)) < 1 Then
                                    Dim ext1(2) As Double
                                    Dim ext2(2) As Double
                                    ext1(0) = newPoint(0) - 30
                                    ext1(1) = newPoint(1) - 30
                                    ext1(2) = 0
                                    ext2(0) = newPoint(0) + 30
                                    ext2(1) = newPoint(1) + 30
                                    ext2(2) = 0
                                    Try
                                        doc.Application.ZoomWindow(ext1, ext2)
                                    Catch ex As Exception
                                    End Try
                                    mcount = ent2.Handle
                                    ent2 = BHand
                                    GoTo r1
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Same search as in the block branch, but with a 3 by 3 box (±1.5) around
                        ' the line's far end.
                        If TipRazvb = 0 Then
                            Dim p1(2) As Double
                            Dim p2(2) As Double
                            Dim p1l(2) As Double
                            Dim p2l(2) As Double
                            Dim EEntb As Object
                            For Each s In doc.SelectionSets
                                If s.Name = "Pridaro" Then
                                    s.Delete()
                                    Exit For
                                End If
                            Next
                            Dim event1(5) As Short
                            Dim event2(5) As Object
                            event1(0) = -4
                            event2(0) = "<OR"
                            event1(1) = 0
                            event2(1) = "insert"
                            event1(2) = 0
                            event2(2) = "LWPOLYLINE"
                            event1(3) = 0
                            event2(3) = "MLINE"
                            event1(4) = -4
                            event2(4) = "OR>"
                            event1(5) = 8
                            event2(5) = ent2.Layer
                            EEntb = doc.SelectionSets.Add("Pridaro")
                            p1(0) = newPoint(0) - 1.5
                            p1(1) = newPoint(1) - 1.5
                            p1(2) = 0
                            p2(0) = newPoint(0) + 1.5
                            p2(1) = newPoint(1) + 1.5
                            p2(2) = 0
                            p1l(0) = newPoint(0) - 30
                            p1l(1) = newPoint(1) - 30
                            p1l(2) = 0
                            p2l(0) = newPoint(0) + 30
                            p2l(1) = newPoint(1) + 30
                            p2l(2) = 0
                            Try
                                doc.Application.ZoomWindow(p1l, p2l)
                            Catch ex As Exception
                            End Try
                            EEntb.Select(1, p1, p2, event1, event2)
                            If EEntb.Count = 0 Then
                                Try
                                    trd.Abort()
                                Catch ex6 As Exception
                                End Try
                                MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo r2
                            Else
                                Dim colvob As Integer = 0
                                Dim Trcb As Integer = 0
                                Try
                                    Dim nachShhb = 0
                                    ' Same counting rules as the block branch: point blocks only
                                    ' set colvob, and lines count only with a readable sixth XData
                                    ' value.
                                    For Each Eent In EEntb
                                        If Eent.ObjectName = "AcDbBlockReference" Then
                                            If (Eent.EffectiveName = "Кабельная линия" Or Eent.EffectiveName = "Муфта" Or Eent.EffectiveName = "ГНБ") And Eent.Handle <> ent2.Handle And mcount <> Eent.Handle Then
                                                If Eent.EffectiveName = "Кабельная линия" Then
                                                    Dim dBloc As Object
                                                    dBloc = Eent.GetDynamicBlockProperties
                                                    If dBloc(8).value = "15) Точка" Then
                                                        colvob = 1
                                                    Else
                                                        nachShhb = nachShhb + 1
                                                    End If
                                                Else
                                                    nachShhb = nachShhb + 1
                                                End If
                                            End If
                                        Else
                                            If (Eent.ObjectName = "AcDbPolyline" Or Eent.ObjectName = "AcDbMline") And Eent.Handle <> ent2.Handle And mcount <> Eent.Handle Then
                                                Dim xdValues As Object = Nothing
                                                Dim xdTypes As Object = Nothing
                                                Eent.GetXData("KVL_proekt", xdTypes, xdValues)
                                                Dim pp2 As Object
                                                Try
                                                    pp2 = xdValues(5)
                                                    nachShhb = nachShhb + 1
                                                    Trcb = 1
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    Next
                                    ' Same acceptance rule: one point block plus a counted line
                                    ' with exactly two counted elements; otherwise more than one
                                    ' counted element is a branch.
                                    If colvob = 1 And Trcb = 1 And nachShhb = 2 Then
                                    Else
                                        If nachShhb > 1 Then
                                            Try
                                                trd.Abort()
                                            Catch ex As Exception
                                            End Try
                                            MsgBox("На трассе РАЗВЕТВЛЕНИЕ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            GoTo r2
                                        End If
                                    End If
                                    If nachShhb = 0 Then
                                        Try
                                            trd.Abort()
                                        Catch ex As Exception
                                        End Try
                                        MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo r2
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Linking pass from a line. A block candidate is taken here
                                ' without the insertion-point distance check that the block branch
                                ' applies.
                                For Each Eent In EEntb
                                    If Eent.Handle <> ent2.Handle And mcount <> Eent.Handle Then
                                        If Eent.ObjectName = "AcDbBlockReference" Then
                                            If (Eent.EffectiveName = "Кабельная линия" Or Eent.EffectiveName = "Муфта" Or Eent.EffectiveName = "ГНБ") Then
                                                Try
                                                    Dim xdValues As Object = Nothing
                                                    Dim xdTypes As Object = Nothing
                                                    Eent.GetXData("KVL_proekt", xdTypes, xdValues)
                                                    Dim rbTip1(3) As Short
                                                    Dim rbVal1(3) As Object
                                                    rbTip1(0) = 1001
                                                    rbTip1(1) = 1000
                                                    rbTip1(2) = 1000
                                                    rbTip1(3) = 1000
                                                    rbVal1(0) = "KVL_proekt"
                                                    ' The new block records this line as its previous
                                                    ' element, or writes "0" for slots 2 and 3 if it had
                                                    ' no XData.
                                                    rbVal1(1) = ent2.Handle
                                                    rbVal1(2) = xdValues(2)
                                                    rbVal1(3) = xdValues(3)
                                                    Eent.SetXData(rbTip1, rbVal1)
                                                    Eent.Update()
                                                Catch exb As Exception
                                                    Try
                                                        Dim rbTip1(3) As Short
                                                        Dim rbVal1(3) As Object
                                                        rbTip1(0) = 1001
                                                        rbTip1(1) = 1000
                                                        rbTip1(2) = 1000
                                                        rbTip1(3) = 1000
                                                        rbVal1(0) = "KVL_proekt"
                                                        rbVal1(1) = ent2.Handle
                                                        rbVal1(2) = "0"
                                                        rbVal1(3) = "0"
                                                        Eent.SetXData(rbTip1, rbVal1)
                                                        Eent.Update()
                                                    Catch exb1 As Exception
                                                    End Try
                                                End Try
                                                ' The line keeps the previous half of slot 6 and
                                                ' replaces the next half. For example, "A1^B2"
                                                ' becomes "A1^<block handle>", and a value without
                                                ' "^" becomes "^<block handle>".
                                                Try
                                                    Dim xdValues As Object = Nothing
                                                    Dim xdTypes As Object = Nothing
                                                    ent2.GetXData("KVL_proekt", xdTypes, xdValues)
                                                    Dim rbTip1(7) As Short
                                                    Dim rbVal1(7) As Object
                                                    rbTip1(0) = 1001
                                                    rbTip1(1) = 1000
                                                    rbTip1(2) = 1000
                                                    rbTip1(3) = 1000
                                                    rbTip1(4) = 1000
                                                    rbTip1(5) = 1000
                                                    rbTip1(6) = 1000
                                                    rbTip1(7) = 1000
                                                    rbVal1(0) = "KVL_proekt"
                                                    rbVal1(1) = xdValues(1)
                                                    rbVal1(2) = xdValues(2)
                                                    rbVal1(3) = xdValues(3)
                                                    rbVal1(4) = xdValues(4)
                                                    rbVal1(5) = xdValues(5)
                                                    Dim sArr() As String = xdValues(6).ToString.Split("^")
                                                    If sArr.Length = 2 Then
                                                        rbVal1(6) = sArr(0) + "^" + Eent.Handle
                                                    Else
                                                        rbVal1(6) = "^" + Eent.Handle
                                                    End If
                                                    rbVal1(7) = xdValues(7)
                                                    ent2.SetXData(rbTip1, rbVal1)
                                                    ent2.Update()
                                                Catch exb As Exception
                                                End Try
                                                mcount = ent2.Handle
                                                ent2 = Eent
                                                GoTo r1
                                            End If
                                        Else
                                            ' Line-to-line link: the new line gets this line as
                                            ' the previous half of its slot 6, keeping its own
                                            ' next half.
                                            If Eent.ObjectName = "AcDbPolyline" Or (Eent.ObjectName = "AcDbMline" And colvob = 0) Then
                                                Try
                                                    Dim xdValues As Object = Nothing
                                                    Dim xdTypes As Object = Nothing
                                                    Eent.GetXData("KVL_proekt", xdTypes, xdValues)
                                                    Dim rbTip1(7) As Short
                                                    Dim rbVal1(7) As Object
                                                    rbTip1(0) = 1001
                                                    rbTip1(1) = 1000
                                                    rbTip1(2) = 1000
                                                    rbTip1(3) = 1000
                                                    rbTip1(4) = 1000
                                                    rbTip1(5) = 1000
                                                    rbTip1(6) = 1000
                                                    rbTip1(7) = 1000
                                                    rbVal1(0) = "KVL_proekt"
                                                    rbVal1(1) = xdValues(1)
                                                    rbVal1(2) = xdValues(2)
                                                    rbVal1(3) = xdValues(3)
                                                    rbVal1(4) = xdValues(4)
                                                    rbVal1(5) = xdValues(5)
                                                    Dim sArr() As String = xdValues(6).ToString.Split("^")
                                                    If sArr.Length = 2 Then
                                                        rbVal1(6) = ent2.Handle + "^" + sArr(1)
                                                    Else
                                                        rbVal1(6) = ent2.Handle + "^"
                                                    End If
                                                    rbVal1(7) = xdValues(7)
                                                    Eent.SetXData(rbTip1, rbVal1)
                                                    Eent.Update()
                                                Catch exb As Exception
                                                    ' A candidate line without readable eight-value
                                                    ' XData stops the trace; r2 still stops the thread.
                                                    MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                                                    GoTo r2
                                                End Try
                                                ' This line's slot 6 keeps its previous half and
                                                ' takes the new line as its next element.
                                                Try
                                                    Dim xdValues As Object = Nothing
                                                    Dim xdTypes As Object = Nothing
                                                    ent2.GetXData("KVL_proekt", xdTypes, xdValues)
                                                    Dim rbTip1(7) As Short
                                                    Dim rbVal1(7) As Object
                                                    rbTip1(0) = 1001
                                                    rbTip1(1) = 1000
                                                    rbTip1(2) = 1000
                                                    rbTip1(3) = 1000
                                                    rbTip1(4) = 1000
                                                    rbTip1(5) = 1000
                                                    rbTip1(6) = 1000
                                                    rbTip1(7) = 1000
                                                    rbVal1(0) = "KVL_proekt"
                                                    rbVal1(1) = xdValues(1)
                                                    rbVal1(2) = xdValues(2)
                                                    rbVal1(3) = xdValues(3)
                                                    rbVal1(4) = xdValues(4)
                                                    rbVal1(5) = xdValues(5)
                                                    Dim sArr() As String = xdValues(6).ToString.Split("^")
                                                    If sArr.Length = 2 Then
                                                        rbVal1(6) = sArr(0) + "^" + Eent.Handle
                                                    Else
                                                        rbVal1(6) = "^" + Eent.Handle
                                                    End If
                                                    rbVal1(7) = xdValues(7)
                                                    ent2.SetXData(rbTip1, rbVal1)
                                                    ent2.Update()
                                                Catch exb As Exception
                                                End Try
                                                mcount = ent2.Handle
                                                ent2 = Eent
                                                GoTo r1
                                            End If
                                        End If
                                    End If
                                Next
                                ' No candidate around the line's far end qualified for linking.
                                Try
                                    trd.Abort()
                                Catch ex6 As Exception
                                End Try
                                MsgBox("Обрыв ТРАССЫ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                                GoTo r2
                            End If
                        End If
                    Else
                        ' The current element is neither a block nor a polyline or multiline, so
                        ' the trace cannot continue.
                        MsgBox("Выберите элемент КЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Соообщение")
                        GoTo r2
                    End If
' Jump target at the end of the loop body; reaching it starts the next pass with the new ent2.
r1:
                End While
            Catch ex22 As Exception
            End Try
        Catch ex12 As Exception
        End Try
' Common exit for every stop. Abort is attempted again and its errors are ignored, then the form
' hidden at the start is shown.
r2:
        Try
            trd.Abort()
        Catch ex6 As Exception

        End Try
        MyBase.Show()
    End Sub
End Class
