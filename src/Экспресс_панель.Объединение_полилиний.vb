' Joins a chain of lines, arcs and lightweight polylines lying on one layer into a single growing
' polyline inside a CAD host driven through late-bound COM calls and typed commands. After a Yes
' answer the user picks one end of a polyline, which is turned so that end is its last vertex. The
' code then loops: it selects objects near that last vertex, chooses the nearest candidate end,
' turns the candidate to face the route, and explodes both objects to read their segments. It then
' moves vertices or rebuilds arcs so the two ends meet, and sends _JOIN. The variables doc1,
' PrevHandle and TriedConv, and the selection set named "Fenmerio", carry over between passes. The
' labels GetPoly and StartSearch drive the repetition, and every pass ends in another jump, a
' message or a silent exit.
Imports System.Runtime.InteropServices.Marshal

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' Handler for the "join similar polylines/arcs/lines" command. After confirmation, the
    ''' user picks one end of a polyline. The command then repeatedly joins the nearest line,
    ''' arc or polyline on the same layer onto the route's last vertex. Line and arc ends are
    ''' trimmed or extended to meet before each _JOIN. Every failure inside is swallowed, and
    ''' the command ends on a message or silently.
    ''' </summary>
    Private Sub ToolStripMenuItem108_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem108.Click
        ' An exception that reaches this outer handler ends the command without any message. Edits
        ' already sent to the drawing stay, since nothing here undoes them.
        Try
            ' The command continues only when EndLoop is not 1 after FunCAD.
            Dim EndLoop As Integer = 0
            Кабель_основная.FunCAD(EndLoop, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            If EndLoop = 1 Then Exit Sub
            Dim chek As String, ver As String
            Dim BoxStyle As MsgBoxStyle
            Dim myres As MsgBoxResult
            ' ver holds the confirmation question about joining similar polylines, arcs and lines,
            ' and chek holds the box caption.
            ver = "Вы уверены, что хотите ОБЪЕДИНИТЬ подобные полилинии/дуги/отрезки???"
            chek = "Сообщение"
            BoxStyle = vbYesNoCancel
            ' Only Yes starts the command. No and Cancel both leave without changes.
            myres = MsgBox(ver, BoxStyle + vbQuestion + TopMostMsg, chek)
            If myres = vbYes Then
                ' doc1 is untyped, so ObjectName, Coordinate, Handle and every other member on it
                ' are resolved at run time against whatever entity the host returned. A missing
                ' member only fails when it is reached.
                Dim doc1
                Кабель_основная.FunActiv()
' Re-entered after a conversion so the new polyline can be picked.
GetPoly:
                ' A fresh placeholder is assigned on every pass through GetPoly. After a _PEDIT
                ' conversion the stale reference is dropped before the user picks again.
                doc1 = New Object()
                Dim Point1(2) As Double, Point(2) As Double
                ' A failure inside this block leads to the toast and an exit. Failures after it
                ' follow the later handlers instead.
                Try
                    ' All three hosts return the picked entity in the first argument and the
                    ' pick point in the second. They differ only in how the out variables are
                    ' prepared. Only the X and Y of the pick point are used later.
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        ' acCllBack has no declared type, so it can receive whatever point variant
                        ' the host assigns. It is then copied into Point1.
                        Dim acCllBack
                        acCllBack = Nothing
                        Кабель_основная.Activdoc.Utility.GetEntity(doc1, acCllBack, "Выберите конец полилинии!")
                        Point1 = acCllBack
                    End If
                    ' For nanoCAD, any current selection is cleared before picking. A failure
                    ' to clear it is ignored.
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        ' Chr(13) acts as the Enter key that submits text typed into the host's
                        ' command line. Every SendCommand string in this method follows the same
                        ' convention.
                        Try
                            Кабель_основная.Activdoc.SendCommand("UnSelectAll" & Chr(13))
                        Catch ex As Exception
                        End Try
                        ' Here the entity comes back in Point0 and is moved into doc1, while
                        ' Point1 itself is passed as the point argument after being set to
                        ' Nothing.
                        Dim Point0
                        Point0 = Nothing
                        Point1 = Nothing
                        Кабель_основная.Activdoc.Utility.GetEntity(Point0, Point1, "Выберите конец полилинии!")
                        doc1 = Point0
                    End If
                    ' The three progID checks are separate Ifs. When progIDstr matches none of
                    ' them, nothing is picked and doc1 stays the placeholder. The later ObjectName
                    ' reads then throw, and the command ends without a message.
                    If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                        ' As in the first host, MyPt is untyped so the host can assign its point
                        ' array, which is then copied into Point1.
                        Dim MyPt
                        MyPt = Nothing
                        Кабель_основная.Activdoc.Utility.GetEntity(doc1, MyPt, "Выберите конец полилинии!")
                        Point1 = MyPt
                    End If
                Catch ex As Exception
                    ' Any failure while picking, including a cancelled pick, ends the command
                    ' with a short notice.
                    Try
                        ' The toast gets its own Try, so a failure to build or show the form
                        ' cannot stop the Exit Sub that follows.
                        Dim MyToastForm As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!!!")
                        MyToastForm.Height = rng.Next(100, 100)
                        MyToastForm.Show()
                    Catch ex1 As Exception
                    End Try
                    ' Leaves the whole handler at a point where no selection set has been created
                    ' and no entity has been changed.
                    Exit Sub
                End Try
                ' If the conversion attempt throws, the empty Catch lets control reach the type
                ' check below. A non-polyline then ends there with a notice.
                Try
                    ' A picked line, arc or other non-lightweight object is turned into a
                    ' polyline with _PEDIT. The trailing Enters accept the conversion prompt's
                    ' default and end the command. The user is then asked to pick again,
                    ' because the converted object replaces the one held in doc1.
                    If doc1.ObjectName <> "AcDbPolyline" Then
                        Dim HandleCom1 As String
                        ' handent is the AutoLISP function that returns the entity with a given
                        ' handle. Typed at a selection prompt, its result selects that object.
                        ' Chr(34) puts the handle in quotes, and Chr(13) submits the expression.
                        HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13)
                        Кабель_основная.Activdoc.SendCommand("_PEDIT" & Chr(13) & HandleCom1 & Chr(13) & Chr(13))
                        ' The box is system-modal, so it stays in front of the CAD window until
                        ' the user confirms it.
                        MsgBox("Объект преобразован в полилинию, выберите его ещё раз!!!", vbCritical + vbSystemModal, "Сообщение")
                        ' VB allows a GoTo out of a Try block, and this one leaves the protected
                        ' region to restart the pick. There is no limit on how often this happens
                        ' if the user keeps picking objects that are not polylines.
                        GoTo GetPoly
                    End If
                Catch ex As Exception

                End Try
                ' Only a lightweight polyline is processed. Anything else ends the command
                ' with a notice.
                If doc1.ObjectName = "AcDbPolyline" Then
                    ' A failure while orienting the picked polyline is ignored, and the route then
                    ' grows from whichever end is currently last.
                    Try
                        Dim SPoly(2) As Double
                        ' The assignment replaces the declared three-element array with whatever
                        ' Coordinate returns for vertex 0. Only indices 0 and 1 are read.
                        SPoly = doc1.Coordinate(0)
                        Dim EPoly(2) As Double
                        EPoly = doc1.Coordinate((doc1.Coordinates.Length / 2) - 1)
                        Dim PolyPoint(2) As Double
                        PolyPoint(0) = Point1(0)
                        PolyPoint(1) = Point1(1)
                        ' The route always grows from its last vertex. When the pick lies
                        ' nearer the start, the polyline is reversed so the picked end becomes
                        ' the last vertex. Example: pick (1,1), start (0,0), end (50,0). The
                        ' end is 49.01 away and the start 1.41, so it is reversed. Only X and
                        ' Y are compared.
                        If Math.Sqrt((EPoly(0) - PolyPoint(0)) ^ 2 + (EPoly(1) - PolyPoint(1)) ^ 2) > Math.Sqrt((SPoly(0) - PolyPoint(0)) ^ 2 + (SPoly(1) - PolyPoint(1)) ^ 2) Then
                            ' _REVERSE flips the vertex order of the entity in the drawing. doc1
                            ' still refers to that entity, so later Coordinate reads see the new
                            ' order without a second pick.
                            Dim HandleCom1 As String
                            HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13)
                            Кабель_основная.Activdoc.SendCommand("_REVERSE" & Chr(13) & HandleCom1 & Chr(13))
                        End If
                    Catch ex As Exception

                    End Try
                    ' Holds the handle of the candidate chosen in the previous pass. It is
                    ' compared with each new best candidate to notice a join that did not absorb
                    ' that candidate.
                    Dim PrevHandle As String = ""
                    ' Holds the handles of lines and arcs already sent to _PEDIT. If an object
                    ' stays a line or arc after conversion, its handle is found here and the
                    ' object is skipped, so the restart loop cannot convert the same object
                    ' forever.
                    Dim TriedConv As New System.Collections.Generic.List(Of String)
                    ' Elevation and width are zeroed so that the route and each candidate
                    ' share the same values before _JOIN. Candidates are flattened the same
                    ' way when scanned.
                    doc1.Elevation = 0
                    ' These assignments sit outside any inner Try. A failure here goes straight to
                    ' the outer handler and ends the command silently.
                    doc1.ConstantWidth = 0
' Every successful join jumps back here. EndPoly is read again each time, because trimming and
' joining move the route's last vertex.
StartSearch:
                    Dim EndPoly(2) As Double
                    ' Coordinates is a flat x,y list, so half its length is the vertex count.
                    ' For example, 8 values mean 4 vertices and a last index of 3. The length
                    ' is always even, so the division is exact.
                    EndPoly = doc1.Coordinate((doc1.Coordinates.Length / 2) - 1)
                    ' The empty Catch of this block covers the whole search and join pass. An
                    ' unexpected failure anywhere inside it ends the command without a message.
                    Try
                        ' SelectionSets.Add fails when a set with the same name already
                        ' exists, so any earlier "Fenmerio" set is removed first.
                        For Each mySelectionSet In Кабель_основная.Activdoc.SelectionSets
                            ' Exit For stops at the first match. SelectionSets.Add refuses
                            ' duplicate names, so at most one set can carry this name.
                            If mySelectionSet.Name = "Fenmerio" Then
                                mySelectionSet.Delete()
                                Exit For
                            End If
                        Next mySelectionSet
                        ' DXF group code 8 filters on layer and code 0 on entity type. The −4
                        ' "<OR" … "OR>" pair makes the type tests alternatives. Only arcs,
                        ' lightweight polylines and lines on doc1's layer are selected.
                        Dim FTypes(5) As Short
                        ' FData has no element type, so it can be handed to the host as a variant
                        ' array that mixes the layer name with the type and operator strings.
                        Dim FData(5)
                        FTypes(0) = 8 'Layer name
                        FData(0) = doc1.Layer
                        FTypes(1) = -4 'comperison operator
                        FData(1) = "<OR"
                        FTypes(2) = 0 'entity type
                        FData(2) = "Arc"
                        FTypes(3) = 0 'entity type
                        FData(3) = "LWPOLYLINE"
                        FTypes(4) = 0 'entity type
                        FData(4) = "LINE"
                        FTypes(5) = -4 'comperison operator
                        FData(5) = "OR>"
                        ' The set is created anew on every pass. The loop above has already
                        ' removed the one from the previous pass.
                        Dim sset = Кабель_основная.Activdoc.SelectionSets.Add("Fenmerio")
                        Dim MyPoint1(2) As Double
                        Dim MyPoint2(2) As Double
                        Dim MyPoint3(2) As Double
                        Dim MyPoint4(2) As Double
                        ' The 200 × 200 zoom puts the end point on screen, because a crossing
                        ' window only finds objects that are currently displayed. The 6 × 6
                        ' box then selects only objects passing within 3 units, in X and in Y,
                        ' of the route end.
                        MyPoint1(0) = EndPoly(0) - 100
                        MyPoint1(1) = EndPoly(1) - 100
                        MyPoint1(2) = 0
                        MyPoint2(0) = EndPoly(0) + 100
                        MyPoint2(1) = EndPoly(1) + 100
                        MyPoint2(2) = 0
                        ' Example: a route ending at (500,200) gives the zoom window
                        ' (400,100)–(600,300) and the selection box (497,197)–(503,203).
                        MyPoint3(0) = EndPoly(0) - 3
                        MyPoint3(1) = EndPoly(1) - 3
                        MyPoint3(2) = 0
                        MyPoint4(0) = EndPoly(0) + 3
                        MyPoint4(1) = EndPoly(1) + 3
                        MyPoint4(2) = 0
                        Кабель_основная.Activdoc.Application.ZoomWindow(MyPoint1, MyPoint2)
                        ' Mode 1 is a crossing selection, so objects that merely pass through
                        ' the small box are included.
                        sset.Select(1, MyPoint3, MyPoint4, FTypes, FData)
                        ' Records which end of the best candidate is nearest the route: 1 for its
                        ' first vertex, 2 for its last, and 0 while nothing qualifies.
                        Dim ClosManager As Integer = 0
                        Dim BestD As Double = 1000000
                        ' BestNum keeps a late-bound reference to the winning entity. After the
                        ' loop, every later step of this pass works on it.
                        Dim BestNum As Object = Nothing
                        ' Candidates are compared in the set's enumeration order. Because the
                        ' comparisons are strict, the earliest of several equally near candidates
                        ' keeps the win.
                        For Each SSet1 In sset
                            ' doc1 itself always lies in the box, because its end point is the
                            ' box centre, so it is skipped.
                            If doc1.Handle <> SSet1.Handle Then
                                Try
                                    ' A line or arc candidate is converted to a polyline, and
                                    ' the whole search restarts. The conversion replaces the
                                    ' object, so the current set no longer holds it. Only one
                                    ' conversion happens per pass.
                                    If SSet1.ObjectName <> "AcDbPolyline" Then
                                        ' The skip happens before any distance is measured, so an
                                        ' object that stays a line or arc after _PEDIT can never
                                        ' become BestNum.
                                        If TriedConv.Contains(SSet1.Handle) Then Continue For
                                        TriedConv.Add(SSet1.Handle)
                                        Dim HandleCom1 As String
                                        HandleCom1 = "(handent " & Chr(34) & SSet1.Handle & Chr(34) & ")" & Chr(13)
                                        Кабель_основная.Activdoc.SendCommand("_PEDIT" & Chr(13) & HandleCom1 & Chr(13) & Chr(13))
                                        ' Jumping out abandons the current set mid-loop. The next
                                        ' pass deletes and rebuilds the set, so the converted
                                        ' object is picked up as a polyline.
                                        GoTo StartSearch
                                    End If
                                    ' These assignments share the Try with the conversion. On a
                                    ' candidate that lacks these properties the failure is
                                    ' ignored, and its distances are still measured.
                                    SSet1.Elevation = 0
                                    SSet1.ConstantWidth = 0
                                Catch ex As Exception

                                End Try

                                Dim P1(2) As Double
                                Dim P2(2) As Double
                                ' These reads sit outside the inner Try. If they fail, control
                                ' drops to the search block's empty Catch, and the command ends
                                ' with no message.
                                P1 = SSet1.Coordinate(0)
                                P2 = SSet1.Coordinate((SSet1.Coordinates.Length / 2) - 1)
                                ' Example: route end (10,0), candidate start (12,0) and end (30,0)
                                ' give D1 = 2 and D2 = 20. This candidate then becomes BestNum
                                ' with ClosManager 1.
                                Dim D1 As Double = Math.Sqrt((P1(0) - EndPoly(0)) * (P1(0) - EndPoly(0)) + (P1(1) - EndPoly(1)) * (P1(1) - EndPoly(1)))
                                Dim D2 As Double = Math.Sqrt((P2(0) - EndPoly(0)) * (P2(0) - EndPoly(0)) + (P2(1) - EndPoly(1)) * (P2(1) - EndPoly(1)))
                                ' BestD starts at 1000000 as "nothing found yet". The start
                                ' end wins a tie, since the end only replaces it when strictly
                                ' closer. ClosManager stays 0 when no candidate other than
                                ' doc1 was selected.
                                If D1 < BestD Then
                                    BestNum = SSet1
                                    BestD = D1
                                    ClosManager = 1
                                End If
                                If D2 < BestD Then
                                    BestNum = SSet1
                                    BestD = D2
                                    ClosManager = 2
                                End If
                            End If
                        Next SSet1
                        If ClosManager > 0 Then
                            ' The candidate from the previous pass turning up again means it
                            ' was not absorbed by the last join. The command stops here
                            ' instead of repeating the same join forever.
                            If PrevHandle = BestNum.Handle Then
                                ' Ending here leaves the "Fenmerio" set in the drawing. The next
                                ' run deletes it before creating a new one.
                                MsgBox("Обрыв трассы!!!", vbCritical + vbSystemModal, "Ошибка")
                                Exit Sub
                            End If
                            Try
                                Dim BPoly(2) As Double
                                ' BestNum's end vertices are read again here rather than reused
                                ' from the scan. P1 and P2 there belonged to whichever candidate
                                ' was scanned last.
                                BPoly = BestNum.Coordinate(0)
                                Dim EBPoly(2) As Double
                                EBPoly = BestNum.Coordinate((BestNum.Coordinates.Length / 2) - 1)
                                Dim PolyPoint(2) As Double
                                PolyPoint(0) = EndPoly(0)
                                PolyPoint(1) = EndPoly(1)
                                ' The candidate is reversed when its start is farther from the
                                ' route end than its end. Afterwards its first vertex faces
                                ' the route, which every join case below relies on.
                                If Math.Sqrt((BPoly(0) - PolyPoint(0)) ^ 2 + (BPoly(1) - PolyPoint(1)) ^ 2) > Math.Sqrt((EBPoly(0) - PolyPoint(0)) ^ 2 + (EBPoly(1) - PolyPoint(1)) ^ 2) Then
                                    Dim HandleCom1 As String
                                    HandleCom1 = "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                    Кабель_основная.Activdoc.SendCommand("_REVERSE" & Chr(13) & HandleCom1 & Chr(13))
                                End If
                            Catch ex As Exception

                            End Try
                            ' If a failure in the segment analysis or any join case is caught by
                            ' this block, control continues to the cannot-join message after it.
                            Try
                                Dim LN As Integer = 0
                                ' Segment tables, first sized to rows 0 to 1000. Column 0 is the kind (0
                                ' line, 1 arc). Columns 1–2 hold the start x,y and columns 3–4
                                ' the end x,y. Column 5 holds the length for a line or the
                                ' radius for an arc. Column 6 holds the arc centre array and
                                ' columns 7–8 the centre x,y. StarrrArc describes doc1 and
                                ' ArrPoly describes BestNum.
                                Dim StarrrArc(1000, 8)
                                ' PID ends as the number of line and arc pieces recorded for doc1.
                                ' Exploded pieces of any other type are not counted and leave no
                                ' row.
                                Dim PID As Integer = 0
                                Dim ArrPoly(1000, 8)
                                ' TT counts BestNum's recorded pieces in the same way. It is not
                                ' checked again, so the cases below always read row 0 as BestNum's
                                ' first segment.
                                Dim TT As Integer = 0
                                Try
                                    ' Expl receives the array of entities that Explode creates. It
                                    ' is untyped, so each element's ObjectName and geometry
                                    ' members are read at run time.
                                    Dim Expl
                                    ' Explode returns new entities and leaves the polyline in
                                    ' place. The pieces are only read for geometry and are
                                    ' erased afterwards, so the drawing keeps no trace of
                                    ' them.
                                    Expl = doc1.Explode
                                    ' The ReDim gives Expl.length + 1 rows, one per piece plus a
                                    ' spare, and drops the first 1001-row allocation. ArrPoly is
                                    ' never resized, so a candidate with more than 1001 pieces
                                    ' raises an index error that its Catch absorbs, leaving that
                                    ' table partly filled.
                                    ReDim StarrrArc(Expl.length, 8)
                                    For II = 0 To Expl.length - 1
                                        ' A line piece supplies its own endpoints and Length, so
                                        ' no polyline vertex is read for it.
                                        If Expl(II).ObjectName = "AcDbLine" Then
                                            Dim PPOLY1(2) As Double
                                            PPOLY1 = Expl(II).StartPoint
                                            Dim PPOLY2(2) As Double
                                            PPOLY2 = Expl(II).EndPoint
                                            StarrrArc(PID, 0) = 0
                                            StarrrArc(PID, 1) = PPOLY1(0)
                                            StarrrArc(PID, 2) = PPOLY1(1)
                                            StarrrArc(PID, 3) = PPOLY2(0)
                                            StarrrArc(PID, 4) = PPOLY2(1)
                                            ' Example: a piece from (0,0) to (3,4) is stored as
                                            ' kind 0, start (0,0), end (3,4) and length 5.
                                            StarrrArc(PID, 5) = Expl(II).Length
                                            PID = PID + 1
                                        End If
                                        If Expl(II).ObjectName = "AcDbArc" Then
                                            StarrrArc(PID, 0) = 1
                                            Dim PPOLY1(2) As Double
                                            ' An exploded arc is always counter-clockwise, so
                                            ' its own start point may be the polyline's end. The
                                            ' segment ends are therefore taken from polyline
                                            ' vertices II and II + 1. This relies on the
                                            ' exploded pieces coming back in segment order.
                                            PPOLY1 = doc1.Coordinate(II)
                                            Dim PPOLY2(2) As Double
                                            ' UBound + 1 is the number of stored values, so
                                            ' halving it gives the vertex count. The Mod wraps
                                            ' past the last vertex to 0, which covers a closed
                                            ' polyline's final segment. Example: 6 values mean 3
                                            ' vertices, and II = 2 maps to vertex 0.
                                            PPOLY2 = doc1.Coordinate((II + 1) Mod ((UBound(doc1.Coordinates) + 1) \ 2))
                                            StarrrArc(PID, 1) = PPOLY1(0)
                                            StarrrArc(PID, 2) = PPOLY1(1)
                                            StarrrArc(PID, 3) = PPOLY2(0)
                                            StarrrArc(PID, 4) = PPOLY2(1)
                                            StarrrArc(PID, 5) = Expl(II).Radius
                                            ' Column 6 keeps the centre as the array the host
                                            ' returns. Columns 7 and 8 store its X and Y as plain
                                            ' numbers for the formulas below.
                                            StarrrArc(PID, 6) = Expl(II).Center
                                            Dim ArcCenter(2) As Double
                                            ArcCenter = Expl(II).Center
                                            StarrrArc(PID, 7) = ArcCenter(0)
                                            StarrrArc(PID, 8) = ArcCenter(1)
                                            PID = PID + 1
                                        End If
                                    Next II
                                    ' The loop deletes only the temporary pieces, from last to
                                    ' first. The source polyline that was exploded stays in the
                                    ' drawing.
                                    For XX = Expl.length - 1 To 0 Step -1
                                        Expl(XX).Delete()
                                    Next XX
                                Catch ex As Exception

                                End Try
                                Try
                                    Dim Expl
                                    ' The same extraction fills ArrPoly for the candidate, with TT
                                    ' as the row counter and BestNum's own vertices for the ends
                                    ' of its arcs. BestNum was reversed above if needed, so its
                                    ' row 0 is the segment facing the route.
                                    Expl = BestNum.Explode
                                    For II = 0 To Expl.length - 1
                                        If Expl(II).ObjectName = "AcDbLine" Then
                                            Dim PPOLY1(2) As Double
                                            PPOLY1 = Expl(II).StartPoint
                                            Dim PPOLY2(2) As Double
                                            PPOLY2 = Expl(II).EndPoint
                                            ArrPoly(TT, 0) = 0
                                            ArrPoly(TT, 1) = PPOLY1(0)
                                            ArrPoly(TT, 2) = PPOLY1(1)
                                            ArrPoly(TT, 3) = PPOLY2(0)
                                            ArrPoly(TT, 4) = PPOLY2(1)
                                            ArrPoly(TT, 5) = Expl(II).Length
                                            TT = TT + 1
                                        End If
                                        If Expl(II).ObjectName = "AcDbArc" Then
                                            ArrPoly(TT, 0) = 1
                                            Dim PPOLY1(2) As Double
                                            PPOLY1 = BestNum.Coordinate(II)
                                            Dim PPOLY2(2) As Double
                                            PPOLY2 = BestNum.Coordinate((II + 1) Mod ((UBound(BestNum.Coordinates) + 1) \ 2))
                                            ArrPoly(TT, 1) = PPOLY1(0)
                                            ArrPoly(TT, 2) = PPOLY1(1)
                                            ArrPoly(TT, 3) = PPOLY2(0)
                                            ArrPoly(TT, 4) = PPOLY2(1)
                                            ArrPoly(TT, 5) = Expl(II).Radius
                                            ArrPoly(TT, 6) = Expl(II).Center
                                            Dim ArcCenter(2) As Double
                                            ArcCenter = Expl(II).Center
                                            ArrPoly(TT, 7) = ArcCenter(0)
                                            ArrPoly(TT, 8) = ArcCenter(1)
                                            TT = TT + 1
                                        End If
                                    Next II
                                    For XX = Expl.length - 1 To 0 Step -1
                                        Expl(XX).Delete()
                                    Next XX
                                Catch ex As Exception

                                End Try
                                ' Recorded before any trimming or joining. If the next pass
                                ' finds this same handle again, the command stops with a
                                ' break.
                                PrevHandle = BestNum.Handle
                                ' If anything in the touching case throws, the empty Catch lets
                                ' control fall through to the trim or extend cases below, which
                                ' work on the same tables.
                                Try
                                    ' Touching case: doc1's end and BestNum's start agree
                                    ' within 0.01 in both X and Y. Row PID − 1 is doc1's last
                                    ' segment and row 0 is BestNum's first.
                                    If Math.Abs(StarrrArc(PID - 1, 3) - ArrPoly(0, 1)) < 0.01 And Math.Abs(StarrrArc(PID - 1, 4) - ArrPoly(0, 2)) < 0.01 Then
                                        ' When BestNum starts with an arc, its start point is
                                        ' appended to doc1 as a new final vertex, so the arc's
                                        ' own vertices stay untouched. When it starts with a
                                        ' line, that line's first vertex is moved onto doc1's
                                        ' end instead. Either way the two ends become
                                        ' identical before _JOIN.
                                        If ArrPoly(0, 0) = 1 Then
                                            Try
                                                ' The buffer holds 50001 values, room for 25000
                                                ' vertex pairs. ReDim Preserve then cuts it to
                                                ' exactly PolyLen values, because Coordinates must
                                                ' receive only real x,y pairs.
                                                Dim PolyMas(50000) As Double
                                                Dim PolyLen As Integer = 0
                                                Try
                                                    ' Every vertex of doc1 is copied into the buffer as
                                                    ' flat x,y values, in order, before the new final
                                                    ' vertex is appended.
                                                    For I = 0 To (doc1.Coordinates.Length / 2) - 1
                                                        Dim SPoly1() As Double
                                                        SPoly1 = doc1.Coordinate(I)
                                                        PolyMas(PolyLen) = SPoly1(0)
                                                        PolyLen = PolyLen + 1
                                                        PolyMas(PolyLen) = SPoly1(1)
                                                        PolyLen = PolyLen + 1
                                                    Next I
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    ' Example: route vertices (0,0),(10,0) and a
                                                    ' candidate arc starting at (10.005,0) give the
                                                    ' values 0, 0, 10, 0, 10.005, 0 and PolyLen 6. The
                                                    ' ReDim then keeps indices 0 to 5.
                                                    PolyMas(PolyLen) = ArrPoly(0, 1)
                                                    PolyLen = PolyLen + 1
                                                    PolyMas(PolyLen) = ArrPoly(0, 2)
                                                    PolyLen = PolyLen + 1
                                                    ' Keeping indices 0 to PolyLen − 1 leaves exactly
                                                    ' PolyLen values.
                                                    ReDim Preserve PolyMas(PolyLen - 1)
                                                    doc1.Coordinates = PolyMas
                                                    doc1.Update()
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception

                                            End Try
                                        Else
                                            Try
                                                Dim PolyMas(50000) As Double
                                                Dim PolyLen As Integer = 0
                                                Try
                                                    For I = 0 To (BestNum.Coordinates.Length / 2) - 1
                                                        Dim SPoly1() As Double
                                                        SPoly1 = BestNum.Coordinate(I)
                                                        PolyMas(PolyLen) = SPoly1(0)
                                                        PolyLen = PolyLen + 1
                                                        PolyMas(PolyLen) = SPoly1(1)
                                                        PolyLen = PolyLen + 1
                                                    Next I
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    ' Only BestNum's first vertex is overwritten. Under
                                                    ' the 0.01 test it moves by less than 0.01 in X and
                                                    ' in Y.
                                                    PolyMas(0) = StarrrArc(PID - 1, 3)
                                                    PolyMas(1) = StarrrArc(PID - 1, 4)
                                                    ReDim Preserve PolyMas(PolyLen - 1)
                                                    BestNum.Coordinates = PolyMas
                                                    BestNum.Update()
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception

                                            End Try
                                        End If
                                        Dim HandleCom1 As String
                                        ' Both objects are selected through (handent "…")
                                        ' expressions, and the trailing Enter ends the
                                        ' selection. doc1 is named first, and the loop carries
                                        ' on using doc1 as the growing route.
                                        HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                        Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                        ' Update asks the host to refresh doc1 before the next
                                        ' pass reads its end vertex again.
                                        doc1.Update()
                                        GoTo StartSearch
                                    End If
                                Catch ex As Exception

                                End Try
                                ' This case is reached when the two ends were at least 0.01 apart
                                ' in X or Y, or when the touching case failed. Here both facing
                                ' pieces are straight.
                                If StarrrArc(PID - 1, 0) = 0 And ArrPoly(0, 0) = 0 Then
                                    Dim PI1(2) As Double
                                    Dim PI2(2) As Double
                                    Dim PI3(2) As Double
                                    Dim PI4(2) As Double
                                    Dim Inter(2) As Double
                                    PI1(0) = ArrPoly(0, 1)
                                    PI1(1) = ArrPoly(0, 2)
                                    PI1(2) = 0
                                    PI2(0) = ArrPoly(0, 3)
                                    PI2(1) = ArrPoly(0, 4)
                                    PI2(2) = 0
                                    PI3(0) = StarrrArc(PID - 1, 1)
                                    PI3(1) = StarrrArc(PID - 1, 2)
                                    PI3(2) = 0
                                    PI4(0) = StarrrArc(PID - 1, 3)
                                    PI4(1) = StarrrArc(PID - 1, 4)
                                    PI4(2) = 0
                                    ' Intersection of the infinite lines through doc1's last
                                    ' segment (PI3→PI4) and BestNum's first segment (PI1→PI2).
                                    ' yv is the cross-product denominator, and ru1 is the
                                    ' position along PI1→PI2. Example: PI1 = (3,0), PI2 =
                                    ' (10,0), PI3 = (0,10), PI4 = (0,2). Then yv = 56, ru =
                                    ' −24 and ru1 = −3/7, giving the point (0,0). A negative
                                    ' ru1 means BestNum is extended backwards.
                                    Dim yv As Double = ((PI1(0) - PI2(0)) * (PI4(1) - PI3(1))) - ((PI1(1) - PI2(1)) * (PI4(0) - PI3(0)))
                                    ' ru is the cross product of PI1 − PI3 with doc1's segment
                                    ' direction. Dividing it by yv measures the meeting point
                                    ' along BestNum's first segment.
                                    Dim ru As Double = ((PI1(0) - PI3(0)) * (PI4(1) - PI3(1))) - ((PI1(1) - PI3(1)) * (PI4(0) - PI3(0)))
                                    ' sv1 = sv / yv is the matching parameter along doc1's last
                                    ' segment. The point itself is computed from ru1. In the
                                    ' example, sv = 70 and sv1 = 1.25: PI3 + 1.25·(PI4 − PI3) is
                                    ' also (0,0), so doc1 is extended a quarter of its segment
                                    ' past its end.
                                    Dim sv As Double = ((PI1(0) - PI2(0)) * (PI1(1) - PI3(1))) - ((PI1(1) - PI2(1)) * (PI1(0) - PI3(0)))
                                    Dim ru1 As Double
                                    Dim sv1 As Double
                                    ' Only an exact zero counts as parallel. Nearly parallel
                                    ' segments give a tiny yv and a meeting point far away, and
                                    ' both ends are still moved there.
                                    If yv <> 0 Then
                                        ru1 = ru / yv
                                        sv1 = sv / yv
                                        Inter(0) = PI1(0) + ru1 * (PI2(0) - PI1(0))
                                        Inter(1) = PI1(1) + ru1 * (PI2(1) - PI1(1))
                                        Dim PolyMas(50000) As Double
                                        Dim PolyLen As Integer = 0
                                        Try
                                            For I = 0 To (doc1.Coordinates.Length / 2) - 1
                                                Dim SPoly1() As Double
                                                SPoly1 = doc1.Coordinate(I)
                                                PolyMas(PolyLen) = SPoly1(0)
                                                PolyLen = PolyLen + 1
                                                PolyMas(PolyLen) = SPoly1(1)
                                                PolyLen = PolyLen + 1
                                            Next I
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' doc1's final vertex is moved onto the
                                            ' intersection, which trims or extends its last
                                            ' segment.
                                            PolyMas(PolyLen - 2) = Inter(0)
                                            PolyMas(PolyLen - 1) = Inter(1)
                                            ReDim Preserve PolyMas(PolyLen - 1)
                                            doc1.Coordinates = PolyMas
                                            doc1.Update()
                                        Catch ex As Exception

                                        End Try
                                        PolyLen = 0
                                        Try
                                            For I = 0 To (BestNum.Coordinates.Length / 2) - 1
                                                Dim SPoly1() As Double
                                                SPoly1 = BestNum.Coordinate(I)
                                                PolyMas(PolyLen) = SPoly1(0)
                                                PolyLen = PolyLen + 1
                                                PolyMas(PolyLen) = SPoly1(1)
                                                PolyLen = PolyLen + 1
                                            Next I
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' BestNum's first vertex is moved onto the same
                                            ' point, so both pieces meet exactly before _JOIN.
                                            PolyMas(0) = Inter(0)
                                            PolyMas(1) = Inter(1)
                                            ReDim Preserve PolyMas(PolyLen - 1)
                                            BestNum.Coordinates = PolyMas
                                            BestNum.Update()
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        ' Only an exactly zero denominator takes this branch.
                                        ' With ru1 = 0 the point is PI1, BestNum's own start.
                                        ' It is appended to doc1 as a bridging segment, and
                                        ' BestNum is left unchanged.
                                        ru1 = 0
                                        sv1 = 0
                                        Inter(0) = PI1(0) + ru1 * (PI2(0) - PI1(0))
                                        Inter(1) = PI1(1) + ru1 * (PI2(1) - PI1(1))
                                        Dim PolyMas(50000) As Double
                                        Dim PolyLen As Integer = 0
                                        Try
                                            For I = 0 To (doc1.Coordinates.Length / 2) - 1
                                                Dim SPoly1() As Double
                                                SPoly1 = doc1.Coordinate(I)
                                                PolyMas(PolyLen) = SPoly1(0)
                                                PolyLen = PolyLen + 1
                                                PolyMas(PolyLen) = SPoly1(1)
                                                PolyLen = PolyLen + 1
                                            Next I
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            PolyMas(PolyLen) = Inter(0)
                                            PolyMas(PolyLen + 1) = Inter(1)
                                            PolyLen = PolyLen + 2
                                            ReDim Preserve PolyMas(PolyLen - 1)
                                            doc1.Coordinates = PolyMas
                                            doc1.Update()
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Dim HandleCom1 As String
                                    HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                    doc1.Update()
                                    GoTo StartSearch
                                End If
                                ' Here doc1 ends with an arc and BestNum starts with a straight
                                ' line. The line is intersected with the full circle of doc1's
                                ' last arc, and both pieces are adjusted to that point.
                                If StarrrArc(PID - 1, 0) = 1 And ArrPoly(0, 0) = 0 Then
                                    Dim POnLIn As Integer = 0
                                    Dim PointOnLine(2) As Double
                                    Dim R As Double = StarrrArc(PID - 1, 5)
                                    Dim C1(2) As Double
                                    C1(0) = StarrrArc(PID - 1, 7)
                                    C1(1) = StarrrArc(PID - 1, 8)
                                    ' A,B is the start of BestNum's first line and Ae,Be is its
                                    ' end, so t = 0 is the line end that faces the route.
                                    Dim A As Double = ArrPoly(0, 1)
                                    Dim B As Double = ArrPoly(0, 2)
                                    Dim Ae As Double = ArrPoly(0, 3)
                                    Dim Be As Double = ArrPoly(0, 4)
                                    Dim Cp As Double = C1(0)
                                    Dim Dp As Double = C1(1)
                                    ' Circle–line intersection. Points on the line are A +
                                    ' t·(Ae − A), and t solves |P − C| = R. Example: centre
                                    ' (0,0), R = 5, A = (−10,3), Ae = (10,3). Then |d|² = 400,
                                    ' the dot term is 200, the cross term is −60, and the root
                                    ' is √(10000 − 3600) = 80. So T1 = 280/400 = 0.7, giving
                                    ' (4,3), and T2 = 0.3, giving (−4,3).
                                    Dim T1 As Double = ((Cp - A) * (Ae - A) + (Dp - B) * (Be - B) + Math.Sqrt(R * R * ((Ae - A) * (Ae - A) + (Be - B) * (Be - B)) - ((Ae - A) * (Dp - B) - (Cp - A) * (Be - B)) ^ 2)) / ((Ae - A) * (Ae - A) + (Be - B) * (Be - B))
                                    ' When the line misses the circle, the square root receives a
                                    ' negative value and Math.Sqrt returns NaN. Every comparison
                                    ' with NaN is false, so POnLIn stays 0 and this case changes
                                    ' nothing.
                                    Dim T2 As Double = ((Cp - A) * (Ae - A) + (Dp - B) * (Be - B) - Math.Sqrt(R * R * ((Ae - A) * (Ae - A) + (Be - B) * (Be - B)) - ((Ae - A) * (Dp - B) - (Cp - A) * (Be - B)) ^ 2)) / ((Ae - A) * (Ae - A) + (Be - B) * (Be - B))
                                    ' A root inside the segment (0 ≤ t ≤ 1) is preferred. When
                                    ' both qualify, T2 wins because it is assigned last.
                                    If (T1 >= 0 And T1 <= 1) Or (T2 >= 0 And T2 <= 1) Then
                                        If (T1 >= 0 And T1 <= 1) Then
                                            PointOnLine(0) = A + T1 * (Ae - A)
                                            PointOnLine(1) = B + T1 * (Be - B)
                                            POnLIn = 1
                                        End If
                                        If (T2 >= 0 And T2 <= 1) Then
                                            PointOnLine(0) = A + T2 * (Ae - A)
                                            PointOnLine(1) = B + T2 * (Be - B)
                                            POnLIn = 1
                                        End If
                                    Else
                                        ' With no root inside the segment, a root between −1 and 0
                                        ' is accepted. This extends the line backwards by up to
                                        ' its own length, and T1 is tried before T2.
                                        If (T1 >= -1 And T1 <= 1) Then
                                            PointOnLine(0) = A + T1 * (Ae - A)
                                            PointOnLine(1) = B + T1 * (Be - B)
                                            POnLIn = 1
                                        Else
                                            If (T2 >= -1 And T2 <= 1) Then
                                                PointOnLine(0) = A + T2 * (Ae - A)
                                                PointOnLine(1) = B + T2 * (Be - B)
                                                POnLIn = 1
                                            End If
                                        End If
                                    End If
                                    ' When no root qualified, this case does nothing. The other
                                    ' cases do not match either, so control reaches the
                                    ' cannot-join message.
                                    If POnLIn = 1 Then
                                        Dim PolyPoint1() As Double
                                        Dim PolyPoint2() As Double
                                        Try
                                            ' PolyPoint1 is the start and PolyPoint2 the end of
                                            ' doc1's last arc, read from the polyline's own last
                                            ' two vertices.
                                            PolyPoint1 = doc1.Coordinate((doc1.Coordinates.Length / 2) - 2)
                                            PolyPoint2 = doc1.Coordinate((doc1.Coordinates.Length / 2) - 1)
                                            ' Example: an arc chord of 8 and a meeting point 10
                                            ' from the arc start give D1 = 8 ≤ D2 = 10. A new arc
                                            ' is then added beyond the current end.
                                            Dim D1 As Double = Math.Sqrt((PolyPoint1(0) - PolyPoint2(0)) * (PolyPoint1(0) - PolyPoint2(0)) + (PolyPoint1(1) - PolyPoint2(1)) * (PolyPoint1(1) - PolyPoint2(1)))
                                            Dim D2 As Double = Math.Sqrt((PolyPoint1(0) - PointOnLine(0)) * (PolyPoint1(0) - PointOnLine(0)) + (PolyPoint1(1) - PointOnLine(1)) * (PolyPoint1(1) - PointOnLine(1)))
                                            ' D1 is the chord of doc1's last arc and D2 is the
                                            ' distance from the arc's start to the meeting
                                            ' point. D1 ≤ D2 means the point lies beyond the
                                            ' current arc end, so a new arc is added from that
                                            ' end to the point. Otherwise the last arc is cut
                                            ' back and rebuilt from its start to the point.
                                            If D1 <= D2 Then
                                                Dim PointOnLine3(2) As Double
                                                PointOnLine3(0) = PolyPoint2(0)
                                                PointOnLine3(1) = PolyPoint2(1)
                                                ' The two hidden lines from the centre exist only to
                                                ' read their polar angles through Angle. They are
                                                ' erased once both arcs exist.
                                                Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine3)
                                                ACL1.Visible = False
                                                Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine)
                                                ACL2.Visible = False
                                                Dim NewArc = Nothing
                                                Try
                                                    ' AddArc always runs counter-clockwise from the
                                                    ' start angle to the end angle. Both orders are
                                                    ' built, and the shorter arc is kept, so the new
                                                    ' piece is always the minor arc between the two
                                                    ' points.
                                                    Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL1.Angle, ACL2.Angle)
                                                    Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL2.Angle, ACL1.Angle)
                                                    ' Example: angles 0 and π/2 give ARC1 a quarter
                                                    ' circle and ARC2 three quarters, so ARC1 is kept.
                                                    ' With equal lengths, ARC1 is also kept.
                                                    If ARC1.ArcLength > ARC2.ArcLength Then
                                                        NewArc = ARC2
                                                        ARC1.Delete()
                                                    Else
                                                        NewArc = ARC1
                                                        ARC2.Delete()
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ' The helper lines are deleted whether or not AddArc
                                                ' succeeded. If it failed, NewArc stays Nothing, and
                                                ' reading its Handle below throws into this block's
                                                ' empty Catch.
                                                ACL1.Delete()
                                                ACL2.Delete()
                                                Dim HandleCom1 As String
                                                ' The new arc is still a separate entity. _JOIN
                                                ' merges it into doc1, which then ends at the
                                                ' meeting point on the line.
                                                HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                            Else
                                                ' In this branch the meeting point lies within the
                                                ' current arc. The arc is rebuilt on the same circle
                                                ' between that point and the arc's start vertex.
                                                Dim PointOnLine2(2) As Double
                                                PointOnLine2(0) = PointOnLine(0)
                                                PointOnLine2(1) = PointOnLine(1)
                                                Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine2)
                                                ACL1.Visible = False
                                                Dim PointOnLine4(2) As Double
                                                PointOnLine4(0) = PolyPoint1(0)
                                                PointOnLine4(1) = PolyPoint1(1)
                                                Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine4)
                                                ACL2.Visible = False
                                                Dim NewArc = Nothing
                                                Try
                                                    Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL1.Angle, ACL2.Angle)
                                                    Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL2.Angle, ACL1.Angle)
                                                    If ARC1.ArcLength > ARC2.ArcLength Then
                                                        NewArc = ARC2
                                                        ARC1.Delete()
                                                    Else
                                                        NewArc = ARC1
                                                        ARC2.Delete()
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ACL1.Delete()
                                                ACL2.Delete()
                                                ' Four coordinates mean two vertices: the last
                                                ' segment is the whole polyline, so it cannot be
                                                ' shortened by dropping a vertex. The polyline is
                                                ' deleted and the rebuilt arc takes its place as
                                                ' doc1, converted back to a polyline with _PEDIT.
                                                If doc1.Coordinates.Length = 4 Then
                                                    doc1.Delete()
                                                    doc1 = NewArc
                                                    Try
                                                        Dim HandleCom1 As String
                                                        HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13)
                                                        Кабель_основная.Activdoc.SendCommand("_PEDIT" & Chr(13) & HandleCom1 & Chr(13) & Chr(13))
                                                        ' After _PEDIT, the last entity in model space is
                                                        ' taken as the polyline that the conversion
                                                        ' produced, and it becomes the new route.
                                                        doc1 = Кабель_основная.Activdoc.ModelSpace.Item(Кабель_основная.Activdoc.ModelSpace.Count - 1)
                                                    Catch ex As Exception

                                                    End Try
                                                Else
                                                    Dim PolyMas1(50000) As Double
                                                    Dim PolyLen1 As Integer = 0
                                                    Try
                                                        ' The loop stops one vertex early, so the old end of
                                                        ' the last arc is dropped. The rebuilt arc is then
                                                        ' joined on in its place.
                                                        For I = 0 To (doc1.Coordinates.Length / 2) - 2
                                                            Dim SPoly11() As Double
                                                            SPoly11 = doc1.Coordinate(I)
                                                            PolyMas1(PolyLen1) = SPoly11(0)
                                                            PolyLen1 = PolyLen1 + 1
                                                            PolyMas1(PolyLen1) = SPoly11(1)
                                                            PolyLen1 = PolyLen1 + 1
                                                        Next I
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        ' Example: a route of 4 vertices copies 3 pairs, so
                                                        ' 6 values remain after the ReDim. The rebuilt arc
                                                        ' then replaces the dropped last segment through
                                                        ' _JOIN.
                                                        ReDim Preserve PolyMas1(PolyLen1 - 1)
                                                        doc1.Coordinates = PolyMas1
                                                        doc1.Update()
                                                    Catch ex As Exception

                                                    End Try

                                                    Dim HandleCom1 As String
                                                    HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        ' This runs after either arc branch, including the one
                                        ' that replaced doc1, and also after a failed arc step,
                                        ' because that step's Catch is empty.
                                        Dim PolyMas(50000) As Double
                                        Dim PolyLen As Integer = 0
                                        Try
                                            For I = 0 To (BestNum.Coordinates.Length / 2) - 1
                                                Dim SPoly1() As Double
                                                SPoly1 = BestNum.Coordinate(I)
                                                PolyMas(PolyLen) = SPoly1(0)
                                                PolyLen = PolyLen + 1
                                                PolyMas(PolyLen) = SPoly1(1)
                                                PolyLen = PolyLen + 1
                                            Next I
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' BestNum's first line segment is trimmed or
                                            ' extended to the point on doc1's arc by moving its
                                            ' first vertex there. The two ends then coincide
                                            ' before _JOIN.
                                            PolyMas(0) = PointOnLine(0)
                                            PolyMas(1) = PointOnLine(1)
                                            ReDim Preserve PolyMas(PolyLen - 1)
                                            BestNum.Coordinates = PolyMas
                                            BestNum.Update()
                                        Catch ex As Exception

                                        End Try
                                        ' doc1 may now be the polyline made from the rebuilt arc.
                                        ' The join uses whatever entity doc1 currently holds.
                                        Dim HandleCom2 As String
                                        HandleCom2 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                        Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom2 & Chr(13))
                                        doc1.Update()
                                        GoTo StartSearch
                                    End If
                                End If
                                ' Roles are swapped from the previous case. doc1's last straight
                                ' segment is intersected with the circle of BestNum's first arc,
                                ' so A,B and Ae,Be come from doc1's last row.
                                If StarrrArc(PID - 1, 0) = 0 And ArrPoly(0, 0) = 1 Then
                                    Dim POnLIn As Integer = 0
                                    Dim PointOnLine(2) As Double
                                    Dim R As Double = ArrPoly(0, 5)
                                    Dim C1(2) As Double
                                    C1(0) = ArrPoly(0, 7)
                                    C1(1) = ArrPoly(0, 8)
                                    Dim A As Double = StarrrArc(PID - 1, 1)
                                    Dim B As Double = StarrrArc(PID - 1, 2)
                                    Dim Ae As Double = StarrrArc(PID - 1, 3)
                                    Dim Be As Double = StarrrArc(PID - 1, 4)
                                    Dim Cp As Double = C1(0)
                                    Dim Dp As Double = C1(1)
                                    Dim T1 As Double = ((Cp - A) * (Ae - A) + (Dp - B) * (Be - B) + Math.Sqrt(R * R * ((Ae - A) * (Ae - A) + (Be - B) * (Be - B)) - ((Ae - A) * (Dp - B) - (Cp - A) * (Be - B)) ^ 2)) / ((Ae - A) * (Ae - A) + (Be - B) * (Be - B))
                                    ' Here t = 1 is doc1's end vertex, so the fallback range from
                                    ' −1 to 0 accepts points behind the start of doc1's last
                                    ' segment.
                                    Dim T2 As Double = ((Cp - A) * (Ae - A) + (Dp - B) * (Be - B) - Math.Sqrt(R * R * ((Ae - A) * (Ae - A) + (Be - B) * (Be - B)) - ((Ae - A) * (Dp - B) - (Cp - A) * (Be - B)) ^ 2)) / ((Ae - A) * (Ae - A) + (Be - B) * (Be - B))
                                    If (T1 >= 0 And T1 <= 1) Or (T2 >= 0 And T2 <= 1) Then
                                        If (T1 >= 0 And T1 <= 1) Then
                                            PointOnLine(0) = A + T1 * (Ae - A)
                                            PointOnLine(1) = B + T1 * (Be - B)
                                            POnLIn = 1
                                        End If
                                        If (T2 >= 0 And T2 <= 1) Then
                                            PointOnLine(0) = A + T2 * (Ae - A)
                                            PointOnLine(1) = B + T2 * (Be - B)
                                            POnLIn = 1
                                        End If
                                    Else
                                        If (T1 >= -1 And T1 <= 1) Then
                                            PointOnLine(0) = A + T1 * (Ae - A)
                                            PointOnLine(1) = B + T1 * (Be - B)
                                            POnLIn = 1
                                        Else
                                            If (T2 >= -1 And T2 <= 1) Then
                                                PointOnLine(0) = A + T2 * (Ae - A)
                                                PointOnLine(1) = B + T2 * (Be - B)
                                                POnLIn = 1
                                            End If
                                        End If
                                    End If
                                    ' As before, when no root qualified, nothing is changed and
                                    ' the cannot-join message follows.
                                    If POnLIn = 1 Then
                                        Try
                                            Dim P1() As Double
                                            P1 = BestNum.Coordinate(1)
                                            Dim P2() As Double
                                            P2 = BestNum.Coordinate(0)
                                            Dim D1 As Double = Math.Sqrt((P1(0) - P2(0)) * (P1(0) - P2(0)) + (P1(1) - P2(1)) * (P1(1) - P2(1)))
                                            Dim D2 As Double = Math.Sqrt((P1(0) - PointOnLine(0)) * (P1(0) - PointOnLine(0)) + (P1(1) - PointOnLine(1)) * (P1(1) - PointOnLine(1)))
                                            ' Mirror of the arc-then-line case, for BestNum's
                                            ' first arc. P2 is its start vertex and P1 its end
                                            ' vertex. D1 ≤ D2 means the meeting point lies
                                            ' beyond the arc start, so an arc from P2 to the
                                            ' point is added. Otherwise the arc is rebuilt from
                                            ' the point to P1.
                                            If D1 <= D2 Then
                                                Dim SPoly3a(2) As Double
                                                SPoly3a(0) = P2(0)
                                                SPoly3a(1) = P2(1)
                                                ' C1 and R here belong to BestNum's first arc, so
                                                ' the helper lines and new arcs lie on BestNum's
                                                ' circle.
                                                Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, SPoly3a)
                                                ACL1.Visible = False
                                                Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine)
                                                ACL2.Visible = False
                                                Dim NewArc = Nothing
                                                Try
                                                    Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL1.Angle, ACL2.Angle)
                                                    Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL2.Angle, ACL1.Angle)
                                                    If ARC1.ArcLength > ARC2.ArcLength Then
                                                        NewArc = ARC2
                                                        ARC1.Delete()
                                                    Else
                                                        NewArc = ARC1
                                                        ARC2.Delete()
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ACL1.Delete()
                                                ACL2.Delete()
                                                Dim HandleCom1 As String
                                                ' The new arc is joined onto BestNum rather than
                                                ' doc1, so the candidate gains the piece that
                                                ' reaches the meeting point. doc1 is joined to it
                                                ' afterwards.
                                                HandleCom1 = "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                            Else
                                                Dim SPoly3a(2) As Double
                                                SPoly3a(0) = P1(0)
                                                SPoly3a(1) = P1(1)
                                                Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, SPoly3a)
                                                ACL1.Visible = False
                                                Dim SPoly3b(2) As Double
                                                SPoly3b(0) = PointOnLine(0)
                                                SPoly3b(1) = PointOnLine(1)
                                                Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, SPoly3b)
                                                ACL2.Visible = False
                                                Dim NewArc = Nothing
                                                Try
                                                    Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL1.Angle, ACL2.Angle)
                                                    Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL2.Angle, ACL1.Angle)
                                                    If ARC1.ArcLength > ARC2.ArcLength Then
                                                        NewArc = ARC2
                                                        ARC1.Delete()
                                                    Else
                                                        NewArc = ARC1
                                                        ARC2.Delete()
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ACL1.Delete()
                                                ACL2.Delete()
                                                ' A single-segment BestNum is replaced outright by
                                                ' the rebuilt arc. The final _JOIN then receives the
                                                ' arc directly.
                                                If BestNum.Coordinates.Length = 4 Then
                                                    BestNum.Delete()
                                                    BestNum = NewArc
                                                Else
                                                    Dim PolyMas1(50000) As Double
                                                    Dim PolyLen1 As Integer = 0
                                                    Try
                                                        ' Reversing makes the old start vertex of the first
                                                        ' arc the last vertex. Copying all but the last
                                                        ' vertex then removes exactly that vertex, before
                                                        ' the rebuilt arc is joined on.
                                                        Dim RevCom As String
                                                        RevCom = "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                                        Кабель_основная.Activdoc.SendCommand("_REVERSE" & Chr(13) & RevCom & Chr(13))
                                                        ' Example: after reversing, vertices v0,v1,v2,v3
                                                        ' read back as v3,v2,v1,v0. The loop copies v3, v2
                                                        ' and v1 and drops v0.
                                                        For I = 0 To (BestNum.Coordinates.Length / 2) - 2
                                                            Dim SPoly1() As Double
                                                            SPoly1 = BestNum.Coordinate(I)
                                                            PolyMas1(PolyLen1) = SPoly1(0)
                                                            PolyLen1 = PolyLen1 + 1
                                                            PolyMas1(PolyLen1) = SPoly1(1)
                                                            PolyLen1 = PolyLen1 + 1
                                                        Next I
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        ReDim Preserve PolyMas1(PolyLen1 - 1)
                                                        BestNum.Coordinates = PolyMas1
                                                        BestNum.Update()
                                                    Catch ex As Exception

                                                    End Try

                                                    Dim HandleCom1 As String
                                                    HandleCom1 = "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        ' doc1 has not been changed in this case until now. Its
                                        ' vertices are copied only after BestNum has been
                                        ' adjusted.
                                        Dim PolyMas(50000) As Double
                                        Dim PolyLen As Integer = 0
                                        Try
                                            For I = 0 To (doc1.Coordinates.Length / 2) - 1
                                                Dim SPoly1() As Double
                                                SPoly1 = doc1.Coordinate(I)
                                                PolyMas(PolyLen) = SPoly1(0)
                                                PolyLen = PolyLen + 1
                                                PolyMas(PolyLen) = SPoly1(1)
                                                PolyLen = PolyLen + 1
                                            Next I
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' doc1's last line segment is trimmed or extended to
                                            ' the point on BestNum's circle by moving its final
                                            ' vertex there.
                                            PolyMas(PolyLen - 2) = PointOnLine(0)
                                            PolyMas(PolyLen - 1) = PointOnLine(1)
                                            ReDim Preserve PolyMas(PolyLen - 1)
                                            doc1.Coordinates = PolyMas
                                            doc1.Update()
                                        Catch ex As Exception

                                        End Try
                                        Dim HandleCom2 As String
                                        HandleCom2 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                        Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom2 & Chr(13))
                                        doc1.Update()
                                        GoTo StartSearch
                                    End If
                                End If
                                ' Both facing pieces are arcs. The two circles are intersected,
                                ' and each arc is extended or cut back along its own circle to the
                                ' chosen crossing.
                                If StarrrArc(PID - 1, 0) = 1 And ArrPoly(0, 0) = 1 Then
                                    Dim EndStyle As Integer = 0
                                    Dim CrossPoint(2) As Double
                                    Dim SPoly2(2) As Double
                                    Dim SPoly3(2) As Double
                                    ' SPoly2 and SPoly3 are the start and end of doc1's last arc.
                                    ' The two possible crossings are ranked by their distance to
                                    ' these points.
                                    SPoly2(0) = StarrrArc(PID - 1, 1)
                                    SPoly2(1) = StarrrArc(PID - 1, 2)
                                    SPoly3(0) = StarrrArc(PID - 1, 3)
                                    SPoly3(1) = StarrrArc(PID - 1, 4)
                                    Dim R As Double = StarrrArc(PID - 1, 5)
                                    Dim C1(2) As Double
                                    C1(0) = StarrrArc(PID - 1, 7)
                                    C1(1) = StarrrArc(PID - 1, 8)
                                    ' второй центр окружности
                                    Dim C2(2) As Double
                                    C2(0) = ArrPoly(0, 7)
                                    C2(1) = ArrPoly(0, 8)
                                    ' Rbig is the radius of BestNum's first arc, paired with
                                    ' centre C2. R and C1 belong to doc1's last arc.
                                    Dim Rbig As Double = ArrPoly(0, 5)
                                    Dim SP2(2) As Double
                                    Dim SP1(2) As Double
                                    ' SP2 is the start and SP1 the end of BestNum's first arc, as
                                    ' recorded in its table row.
                                    SP2(0) = ArrPoly(0, 1)
                                    SP2(1) = ArrPoly(0, 2)
                                    SP1(0) = ArrPoly(0, 3)
                                    SP1(1) = ArrPoly(0, 4)
                                    ' L1 is the distance between the two centres. In the worked
                                    ' example below, C1 = (8,0) and C2 = (0,0) give L1 = 8.
                                    Dim L1 As Double = Math.Sqrt((C1(0) - C2(0)) * (C1(0) - C2(0)) + (C1(1) - C2(1)) * (C1(1) - C2(1)))
                                    If L1 < R + Rbig Or L1 > Math.Abs(R - Rbig) Then
                                        ' Circle–circle intersection. xe is the distance from
                                        ' C2 along the centre line to the common chord, and he
                                        ' is half that chord. Example: C2 = (0,0), Rbig = 5,
                                        ' C1 = (8,0), R = 5. Then L1 = 8, xe = (25 − 25 +
                                        ' 64)/16 = 4 and he = 3, giving the points (4,−3) and
                                        ' (4,3).
                                        Dim xe As Double = (Rbig * Rbig - R * R + L1 * L1) / (2 * L1)
                                        ' When xe is not below Rbig, no point is computed. No
                                        ' join happens, and the command ends with the
                                        ' cannot-join message below.
                                        If xe < Rbig Then
                                            ' A negative value here means the circles do not
                                            ' meet. The whole command stops with a message.
                                            If Rbig * Rbig - xe * xe < 0 Then
                                                MsgBox("Участки нельзя соединить!!!", vbCritical + vbSystemModal, "Ошибка")
                                                Exit Sub
                                            End If
                                            ' he is half the length of the common chord. In the
                                            ' example, √(25 − 16) = 3.
                                            Dim he As Double = Math.Sqrt(Rbig * Rbig - xe * xe)
                                            ' x3,y3 is the point on the line from C2 toward C1 at
                                            ' distance xe from C2. In the example it is (4,0).
                                            Dim x3 As Double = C2(0) + xe * (C1(0) - C2(0)) / L1
                                            Dim y3 As Double = C2(1) + xe * (C1(1) - C2(1)) / L1
                                            ' The two crossings lie ±he along the perpendicular to
                                            ' the centre line. (C1 − C2)/L1 rotated a quarter turn
                                            ' gives that direction.
                                            Dim x31 As Double = x3 + he * (C1(1) - C2(1)) / L1
                                            Dim y31 As Double = y3 - he * (C1(0) - C2(0)) / L1
                                            Dim x32 As Double = x3 - he * (C1(1) - C2(1)) / L1
                                            Dim y32 As Double = y3 + he * (C1(0) - C2(0)) / L1
                                            Try
                                                Dim RB1 As Double = Math.Sqrt((x31 - SPoly2(0)) * (x31 - SPoly2(0)) + (y31 - SPoly2(1)) * (y31 - SPoly2(1)))
                                                Dim RB2 As Double = Math.Sqrt((x32 - SPoly2(0)) * (x32 - SPoly2(0)) + (y32 - SPoly2(1)) * (y32 - SPoly2(1)))
                                                Dim RBB1 As Double = Math.Sqrt((x31 - SPoly3(0)) * (x31 - SPoly3(0)) + (y31 - SPoly3(1)) * (y31 - SPoly3(1)))
                                                Dim RBB2 As Double = Math.Sqrt((x32 - SPoly3(0)) * (x32 - SPoly3(0)) + (y32 - SPoly3(1)) * (y32 - SPoly3(1)))
                                                ' The two crossings are ranked by their summed
                                                ' distance to the start and end of doc1's last arc.
                                                ' The smaller sum wins when xe is positive, and the
                                                ' larger sum otherwise.
                                                If xe > 0 Then
                                                    ' Example: C1 = (8,0), doc1's arc from (13,0) to
                                                    ' (8,5). The crossing (4,−3) sums to about 9.49 +
                                                    ' 8.94 = 18.43 and (4,3) to about 9.49 + 4.47 =
                                                    ' 13.96. Since xe = 4 is positive, the smaller sum
                                                    ' wins and (4,3) is chosen.
                                                    If RB1 + RBB1 < RB2 + RBB2 Then
                                                        CrossPoint(0) = x31
                                                        CrossPoint(1) = y31
                                                        EndStyle = 1
                                                    Else
                                                        CrossPoint(0) = x32
                                                        CrossPoint(1) = y32
                                                        EndStyle = 1
                                                    End If
                                                Else
                                                    If RB1 + RBB1 > RB2 + RBB2 Then
                                                        CrossPoint(0) = x31
                                                        CrossPoint(1) = y31
                                                        EndStyle = 1
                                                    Else
                                                        CrossPoint(0) = x32
                                                        CrossPoint(1) = y32
                                                        EndStyle = 1
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' doc1's last arc is extended or cut back along its
                                            ' own circle (C1, R) to the crossing. The steps are
                                            ' the same as in the arc-then-line case.
                                            Try
                                                Dim PolyPoint1() As Double
                                                PolyPoint1 = doc1.Coordinate((doc1.Coordinates.Length / 2) - 2)
                                                Dim PolyPoint2() As Double
                                                PolyPoint2 = doc1.Coordinate((doc1.Coordinates.Length / 2) - 1)
                                                Dim D1 As Double = Math.Sqrt((PolyPoint1(0) - PolyPoint2(0)) * (PolyPoint1(0) - PolyPoint2(0)) + (PolyPoint1(1) - PolyPoint2(1)) * (PolyPoint1(1) - PolyPoint2(1)))
                                                Dim D2 As Double = Math.Sqrt((PolyPoint1(0) - CrossPoint(0)) * (PolyPoint1(0) - CrossPoint(0)) + (PolyPoint1(1) - CrossPoint(1)) * (PolyPoint1(1) - CrossPoint(1)))
                                                If D1 <= D2 Then
                                                    Dim PointOnLine3(2) As Double
                                                    PointOnLine3(0) = PolyPoint2(0)
                                                    PointOnLine3(1) = PolyPoint2(1)
                                                    ' C1 and R are doc1's circle here, so the helper
                                                    ' lines and arcs lie on doc1's last arc.
                                                    Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine3)
                                                    ACL1.Visible = False
                                                    Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, CrossPoint)
                                                    ACL2.Visible = False
                                                    Dim NewArc = Nothing
                                                    Try
                                                        Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL1.Angle, ACL2.Angle)
                                                        Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL2.Angle, ACL1.Angle)
                                                        If ARC1.ArcLength > ARC2.ArcLength Then
                                                            NewArc = ARC2
                                                            ARC1.Delete()
                                                        Else
                                                            NewArc = ARC1
                                                            ARC2.Delete()
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ACL1.Delete()
                                                    ACL2.Delete()
                                                    Dim HandleCom1 As String
                                                    HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                                Else
                                                    Dim PointOnLine2(2) As Double
                                                    PointOnLine2(0) = CrossPoint(0)
                                                    PointOnLine2(1) = CrossPoint(1)
                                                    Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine2)
                                                    ACL1.Visible = False
                                                    Dim PointOnLine4(2) As Double
                                                    PointOnLine4(0) = PolyPoint1(0)
                                                    PointOnLine4(1) = PolyPoint1(1)
                                                    Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C1, PointOnLine4)
                                                    ACL2.Visible = False
                                                    Dim NewArc = Nothing
                                                    Try
                                                        Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL1.Angle, ACL2.Angle)
                                                        Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C1, R, ACL2.Angle, ACL1.Angle)
                                                        If ARC1.ArcLength > ARC2.ArcLength Then
                                                            NewArc = ARC2
                                                            ARC1.Delete()
                                                        Else
                                                            NewArc = ARC1
                                                            ARC2.Delete()
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ACL1.Delete()
                                                    ACL2.Delete()
                                                    If doc1.Coordinates.Length = 4 Then
                                                        doc1.Delete()
                                                        doc1 = NewArc
                                                        Try
                                                            Dim HandleCom1 As String
                                                            HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13)
                                                            Кабель_основная.Activdoc.SendCommand("_PEDIT" & Chr(13) & HandleCom1 & Chr(13) & Chr(13))
                                                            doc1 = Кабель_основная.Activdoc.ModelSpace.Item(Кабель_основная.Activdoc.ModelSpace.Count - 1)
                                                        Catch ex As Exception

                                                        End Try
                                                    Else
                                                        Dim PolyMas(50000) As Double
                                                        Dim PolyLen As Integer = 0
                                                        Try
                                                            For I = 0 To (doc1.Coordinates.Length / 2) - 2
                                                                Dim SPoly1a() As Double
                                                                SPoly1a = doc1.Coordinate(I)
                                                                PolyMas(PolyLen) = SPoly1a(0)
                                                                PolyLen = PolyLen + 1
                                                                PolyMas(PolyLen) = SPoly1a(1)
                                                                PolyLen = PolyLen + 1
                                                            Next I
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            ReDim Preserve PolyMas(PolyLen - 1)
                                                            doc1.Coordinates = PolyMas
                                                            doc1.Update()
                                                        Catch ex As Exception

                                                        End Try

                                                        Dim HandleCom1 As String
                                                        HandleCom1 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                        Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' BestNum's first arc is extended or cut back along
                                            ' its own circle (C2, Rbig) to the same crossing.
                                            ' The steps are the same as in the line-then-arc
                                            ' case.
                                            Try
                                                Dim P1() As Double
                                                P1 = BestNum.Coordinate(1)
                                                Dim P2() As Double
                                                P2 = BestNum.Coordinate(0)
                                                Dim D1 As Double = Math.Sqrt((P1(0) - P2(0)) * (P1(0) - P2(0)) + (P1(1) - P2(1)) * (P1(1) - P2(1)))
                                                Dim D2 As Double = Math.Sqrt((P1(0) - CrossPoint(0)) * (P1(0) - CrossPoint(0)) + (P1(1) - CrossPoint(1)) * (P1(1) - CrossPoint(1)))
                                                ' This is the same test as in the line-then-arc
                                                ' case, now against CrossPoint. D1 is the chord of
                                                ' BestNum's first arc measured from P1, and D2 is
                                                ' the distance from P1 to the crossing.
                                                If D1 <= D2 Then
                                                    Dim SPoly3a(2) As Double
                                                    SPoly3a(0) = P2(0)
                                                    SPoly3a(1) = P2(1)
                                                    ' These helpers use C2 and Rbig, so the new arc lies
                                                    ' on BestNum's circle rather than doc1's.
                                                    Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C2, SPoly3a)
                                                    ACL1.Visible = False
                                                    Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C2, CrossPoint)
                                                    ACL2.Visible = False
                                                    Dim NewArc = Nothing
                                                    Try
                                                        Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C2, Rbig, ACL1.Angle, ACL2.Angle)
                                                        Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C2, Rbig, ACL2.Angle, ACL1.Angle)
                                                        If ARC1.ArcLength > ARC2.ArcLength Then
                                                            NewArc = ARC2
                                                            ARC1.Delete()
                                                        Else
                                                            NewArc = ARC1
                                                            ARC2.Delete()
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ACL1.Delete()
                                                    ACL2.Delete()
                                                    Dim HandleCom1 As String
                                                    HandleCom1 = "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                                Else
                                                    Dim SPoly3a(2) As Double
                                                    SPoly3a(0) = P1(0)
                                                    SPoly3a(1) = P1(1)
                                                    Dim ACL1 = Кабель_основная.Activdoc.ModelSpace.AddLine(C2, SPoly3a)
                                                    ACL1.Visible = False
                                                    Dim SPoly3b(2) As Double
                                                    SPoly3b(0) = CrossPoint(0)
                                                    SPoly3b(1) = CrossPoint(1)
                                                    Dim ACL2 = Кабель_основная.Activdoc.ModelSpace.AddLine(C2, SPoly3b)
                                                    ACL2.Visible = False
                                                    Dim NewArc = Nothing
                                                    Try
                                                        Dim ARC1 = Кабель_основная.Activdoc.ModelSpace.AddArc(C2, Rbig, ACL1.Angle, ACL2.Angle)
                                                        Dim ARC2 = Кабель_основная.Activdoc.ModelSpace.AddArc(C2, Rbig, ACL2.Angle, ACL1.Angle)
                                                        If ARC1.ArcLength > ARC2.ArcLength Then
                                                            NewArc = ARC2
                                                            ARC1.Delete()
                                                        Else
                                                            NewArc = ARC1
                                                            ARC2.Delete()
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ACL1.Delete()
                                                    ACL2.Delete()
                                                    If BestNum.Coordinates.Length = 4 Then
                                                        BestNum.Delete()
                                                        BestNum = NewArc
                                                    Else
                                                        Dim PolyMas(50000) As Double
                                                        Dim PolyLen As Integer = 0
                                                        Try
                                                            Dim RevCom As String
                                                            RevCom = "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                                            Кабель_основная.Activdoc.SendCommand("_REVERSE" & Chr(13) & RevCom & Chr(13))
                                                            ' This is the same reverse-and-drop step as in the
                                                            ' line-then-arc case. The old start vertex of
                                                            ' BestNum's first arc is removed before the rebuilt
                                                            ' arc is joined on.
                                                            For I = 0 To (BestNum.Coordinates.Length / 2) - 2
                                                                Dim SPoly1a() As Double
                                                                SPoly1a = BestNum.Coordinate(I)
                                                                PolyMas(PolyLen) = SPoly1a(0)
                                                                PolyLen = PolyLen + 1
                                                                PolyMas(PolyLen) = SPoly1a(1)
                                                                PolyLen = PolyLen + 1
                                                            Next I
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            ReDim Preserve PolyMas(PolyLen - 1)
                                                            BestNum.Coordinates = PolyMas
                                                            BestNum.Update()
                                                        Catch ex As Exception

                                                        End Try

                                                        Dim HandleCom1 As String
                                                        HandleCom1 = "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & NewArc.Handle & Chr(34) & ")" & Chr(13)
                                                        Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom1 & Chr(13))
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' After both arcs end on the crossing, the two
                                            ' pieces are joined and the search continues from
                                            ' the new end.
                                            Dim HandleCom2 As String
                                            ' By now doc1 and BestNum may both have been reshaped
                                            ' or replaced. This last _JOIN merges whatever
                                            ' entities the two variables currently hold.
                                            HandleCom2 = "(handent " & Chr(34) & doc1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & BestNum.Handle & Chr(34) & ")" & Chr(13)
                                            Кабель_основная.Activdoc.SendCommand("_JOIN" & Chr(13) & HandleCom2 & Chr(13))
                                            doc1.Update()
                                            GoTo StartSearch
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' Reached when the segment ends could not be matched by any case,
                            ' or when a step inside failed. The command ends here without
                            ' joining further.
                            MsgBox("Участки нельзя соединить!!!", vbCritical + vbSystemModal, "Ошибка")
                        Else
                            ' No object other than the route lay within 3 units of its end, so
                            ' the route is finished or broken at this point.
                            MsgBox("Обрыв трассы!!!", vbCritical + vbSystemModal, "Ошибка")
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    ' Reached when the picked object is still not a lightweight polyline, for
                    ' example when the conversion attempt threw before it could jump back.
                    Try
                        Dim MyToastForm As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!!!")
                        MyToastForm.Height = rng.Next(100, 100)
                        MyToastForm.Show()
                    Catch ex1 As Exception
                    End Try
                    ' Leaves the handler before any selection set has been created.
                    Exit Sub
                End If
            Else
                ' No or Cancel was chosen.
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
