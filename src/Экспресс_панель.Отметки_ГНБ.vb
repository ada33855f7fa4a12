' Places elevation labels along a closed crossing in a CAD drawing. The user picks either a "ГНБ"
' dynamic block or a polyline, and a list of plan points spaced RAST apart is built from it. The
' block's own length and angle give the points, while for a polyline the CAD measure command
' places points and the new point entities are collected. The points are ordered so that row 0
' lies nearest the pick point. The profile drawing is then opened and its station blocks, borehole
' blocks and ground lines are read. The code walks stations across the profile's X range and
' builds one elevation string per station in ArrAtr. Finally a "Пикетаж" block carrying that
' string is inserted at each plan point, with the plan rows and the ArrAtr indexes tied together
' through tt and c13.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' Every early exit jumps to konetsprogr so that the Form4 progress window is closed. A gg0 of
    ''' 1 bypasses that label entirely, because it sits inside the Else branch.
    ''' </summary>
    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        ' EntityEx and the other Object locals are used through late binding, so every member call
        ' such as ObjectName or GetDynamicBlockProperties is resolved at run time. Any error from
        ' those calls surfaces as a run-time exception.
        Dim EntityEx = New Object
        ' p1 first holds the pick point, which is used only when ordering the plan points. During
        ' the profile scan it is overwritten with block insertion points, and by then the ordering
        ' is already finished.
        Dim p1(2), p2(2) As Double
        ' gg0 is passed to FunCAD and then tested. When it comes back as 1, the handler does
        ' nothing at all.
        Dim gg0 As Integer = 0
        Кабель_основная.FunCAD(gg0, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
        Dim Msg, Title As String
        Dim Style As MsgBoxStyle
        Dim Response As MsgBoxResult
        If gg0 = 1 Then

        Else
            Msg = "Вы уверены, что хотите РАССТАВИТЬ отметки ЗП???"
            Style = vbYesNoCancel
            Title = "Сообщение"
            ' Only Yes continues. Any other answer skips the whole body but still falls through to
            ' konetsprogr.
            Response = MsgBox(Msg, Style + vbQuestion + TopMostMsg, Title)
            If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then

            Else

                Кабель_основная.FunActiv()

                ' GetEntity throws when the user cancels or picks empty space. The Catch shows a
                ' toast and leaves through konetsprogr.
                Try

                    ' Each supported CAD program reads the selection with its own argument order.
                    ' For AutoCAD and BricsCAD, the pick point comes back in a separate variable
                    ' and is then copied into p1.
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then

                        Dim tochkaVybora = Nothing
                        Кабель_основная.Activdoc.Utility.GetEntity(EntityEx, tochkaVybora, "Выберите закрытый переход или полилинию!")
                        p1 = tochkaVybora

                    End If


                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then

                        ' Any pre-selection is cleared before picking, and a failure of this
                        ' command is ignored.
                        Try
                            Кабель_основная.Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception

                        End Try

                        Dim vybor = Nothing
                        ' For NanoCAD, p1 is passed directly as the point argument, and the
                        ' selected entity comes back through vybor.
                        p1 = Nothing
                        Кабель_основная.Activdoc.Utility.GetEntity(vybor, p1, "Выберите закрытый переход или полилинию!")
                        EntityEx = vybor

                    End If

                    If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then

                        Dim tochkaVybora = Nothing
                        Кабель_основная.Activdoc.Utility.GetEntity(EntityEx, tochkaVybora, "Выберите закрытый переход или полилинию!")
                        p1 = tochkaVybora
                    End If

                Catch ex As Exception
                    Try
                        ' rng.Next(a, a) always returns a, so the toast always receives 2000, and
                        ' its height is always 100.
                        Dim mestoEkrana As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                        Dim testform As ToastForm = mestoEkrana
                        testform.Show()
                    Catch

                    End Try
                    GoTo konetsprogr
                End Try

                ' Holds the plan points, with row k storing the X and Y of the k-th point. Row 0
                ' is the start, and tt ends up as the index of the last filled row. At most 2001
                ' rows fit.
                Dim MyArray = New Object(2000, 1) {}

                ' Starts at 1 because row 0 is reserved for the start point.
                Dim tt As Integer = 1

                ' BX first holds the block's end point and is later reused as the insertion point
                ' of each profile station. PKT and ARR end up as the first and last plan points
                ' and serve as the final zoom window.
                Dim BX(2), PKT(2), ARR(2) As Double
                ' Plan length of the crossing, compared at the end with the profile span yMAX −
                ' yMIN.
                Dim DL As Double = 0
                ' Becomes 1 only in the polyline branch, and only when the first gap between plan
                ' points is shorter than the last gap. A value of 1 makes the profile walk from
                ' yMAX downwards.
                Dim c13 As Integer = 0

                ' Only a block reference named "ГНБ" or a lightweight polyline is accepted.
                ' Anything else shows the toast and exits.
                Dim tipObekta As String = EntityEx.ObjectName


                If tipObekta = "AcDbBlockReference" Or tipObekta = "AcDbPolyline" Then
                    If tipObekta = "AcDbBlockReference" Then

                        ' EffectiveName gives the name of the dynamic block's definition, so an
                        ' anonymous instance of "ГНБ" still matches.
                        If EntityEx.EffectiveName = "ГНБ" Then
                            Try

                                ' The dialog's result is not checked. Only a MOZHNO value of "0"
                                ' stops the command, and errors while showing the dialog are
                                ' ignored.
                                Dim frm As New Отметки_ЗП
                                If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                                End If
                                If Кабель_основная.MOZHNO = "0" Then GoTo konetsprogr
                            Catch ex As Exception

                            End Try

                            ' Dynamic property 4 is read as the crossing length and property 5 as
                            ' its angle in radians, which is how Cos and Sin receive it below.
                            Dim c11 = EntityEx.GetDynamicBlockProperties

                            Dim IP As Double() = EntityEx.Insertionpoint

                            ' The end point is the insertion point moved by the length along the
                            ' angle. For example, IP (10, 20) with length 50 and angle 0 gives BX
                            ' (60, 20).
                            BX(0) = IP(0) + c11(4).value * Math.Cos(c11(5).value)
                            BX(1) = IP(1) + c11(4).value * Math.Sin(c11(5).value)
                            BX(2) = 0

                            PKT(0) = IP(0)
                            PKT(1) = IP(1)
                            PKT(2) = 0

                            ARR(0) = BX(0)
                            ARR(1) = BX(1)
                            ARR(2) = 0

                            MyArray(0, 0) = IP(0)
                            MyArray(0, 1) = IP(1)

                            ' SHAG is the running distance from the start. Points are placed at
                            ' RAST, 2·RAST and so on, as long as they stay strictly short of DL.
                            DL = c11(4).value
                            Dim SHAG As Double = Кабель_основная.RAST

                            ' With DL = 50 and RAST = 20, row 1 is placed at 20 and row 2 at 40.
                            ' The loop stops when SHAG reaches 60, and row 3 gets the end point,
                            ' so tt = 3. The short remainder always falls on the last segment. The
                            ' loop relies on RAST being positive.
                            While DL - SHAG > 0 ' цикл пока
                                MyArray(tt, 0) = IP(0) + (BX(0) - IP(0)) * SHAG / DL
                                MyArray(tt, 1) = IP(1) + (BX(1) - IP(1)) * SHAG / DL

                                SHAG = SHAG + Кабель_основная.RAST
                                tt = tt + 1


                            End While
                            ' The end point is written to row tt without incrementing tt, so tt is
                            ' the index of the last plan point, exactly as in the polyline branch.
                            MyArray(tt, 0) = BX(0)
                            MyArray(tt, 1) = BX(1)

                        Else
                            Try
                                ' A block with any other name is rejected with the same toast.
                                Dim mestoEkrana As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                                Dim testform As ToastForm = mestoEkrana
                                testform.Show()

                            Catch

                            End Try
                            GoTo konetsprogr
                        End If

                    End If


                    If tipObekta = "AcDbPolyline" Then
                        ' For a polyline, DL is its full length, and the plan points come from the
                        ' measure command rather than from arithmetic.
                        DL = EntityEx.Length
                        Try

                            Dim frm As New Отметки_ЗП
                            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                            End If
                            If Кабель_основная.MOZHNO = "0" Then GoTo konetsprogr
                        Catch ex As Exception

                        End Try

                        ' STRR collects the handles of point entities that already existed on the
                        ' current layer, joined with "^" as in "^1A^2B". This lets the points
                        ' added by measure be told apart from them, and lets only the added ones
                        ' be deleted.
                        Dim STRR As String = ""
                        ' The points created by the measure command are looked for on the layer
                        ' that is current at this moment.
                        Dim tekSloi As String = Кабель_основная.Activdoc.ActiveLayer.Name
                        Dim nabory As Object
                        Dim nabor As Object

                        Try
                            Dim Eq(0 To 1) As Short
                            Dim Eq1(0 To 1) As Object


                            nabory = Кабель_основная.Activdoc.SelectionSets

                            For Each nabor In nabory

                                ' SelectionSets.Add fails when a set with that name already
                                ' exists, so any leftover "Brirolio" set is deleted first.
                                If nabor.Name = "Brirolio" Then
                                    nabor.Delete()
                                    Exit For
                                End If
                            Next


                            ' Selection filter pairs: DXF group code 0 (entity type) must be
                            ' "point", and code 8 (layer) must equal tekSloi.
                            Eq = New Short(0 To 1) {}
                            Eq1 = New Object(0 To 1) {}
                            Eq(0) = 0
                            Eq1(0) = "point"
                            Eq(1) = 8
                            Eq1(1) = tekSloi


                            nabor = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio")

                            Dim se = nabor

                            ' Mode 5 selects every entity in the drawing that matches the filter,
                            ' with no pick from the user.
                            se.Select(5, , , Eq, Eq1)

                            For Each el As Object In nabor
                                STRR = STRR + "^" + el.Handle

                            Next

                        Catch ex As Exception

                        End Try


                        Try
                            Dim IPP(2) As Double
                            Dim Eq(0 To 1) As Short
                            Dim Eq1(0 To 1) As Object
                            Dim komandaMeasure As String = ""
                            Dim STR1 As String
                            STR1 = ""
                            ' An AutoLISP handent expression turns the handle into the entity
                            ' itself, so the command-line prompt receives the picked polyline.
                            STR1 = "(handent " + """" + EntityEx.Handle + """" + ")"
                            ' NanoCAD gets its own command name followed by RAST twice. Other
                            ' programs get "_.measure", which takes the English command name and
                            ' the built-in version of it.
                            If Кабель_основная.progIDstr = "NanoCAD.Application" Then


                                Try
                                    Кабель_основная.Activdoc.SendCommand("UnSelectAll" & vbCr)
                                Catch ex As Exception

                                End Try


                                Кабель_основная.Activdoc.SendCommand("РАЗМЕТИТЬ " & "(handent " & """" & EntityEx.Handle & Chr(34) & ")" & vbCr)

                                Кабель_основная.Activdoc.SendCommand(Кабель_основная.RAST & vbCr)
                                Кабель_основная.Activdoc.SendCommand(Кабель_основная.RAST & vbCr)


                            Else

                                komandaMeasure = "_.measure "
                                ' The full command line is the object, then "_Y", then the segment
                                ' length RAST, each followed by a carriage return.
                                komandaMeasure = komandaMeasure & STR1 & vbCr & "_Y" & vbCr & Кабель_основная.RAST & vbCr
                                Кабель_основная.Activdoc.SendCommand(komandaMeasure)

                            End If

                            ' The "Brirolio" set made by the first pass is deleted again so that
                            ' Add can reuse the name.
                            nabory = Кабель_основная.Activdoc.SelectionSets

                            For Each nabor In nabory

                                If nabor.Name = "Brirolio" Then
                                    nabor.Delete()
                                    Exit For
                                End If
                            Next


                            Eq = New Short(0 To 1) {}
                            Eq1 = New Object(0 To 1) {}
                            Eq(0) = 0
                            Eq1(0) = "point"
                            Eq(1) = 8
                            Eq1(1) = tekSloi


                            nabor = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio")

                            Dim se = nabor

                            ' This second selection holds both the old and the new points. Only
                            ' points whose handle is missing from STRR are treated as measure
                            ' output.
                            se.Select(5, , , Eq, Eq1)

                            ' Row 0 is the polyline's first vertex.
                            IPP = EntityEx.Coordinate(0)

                            MyArray(0, 0) = IPP(0)
                            MyArray(0, 1) = IPP(1)



                            ' New points are appended from row 1 onwards in the order the
                            ' selection set returns them. After the loop, tt is the next free row.
                            For Each el As Object In nabor
                                If Not STRR.Contains("^" + el.Handle) = True Then

                                    MyArray(tt, 0) = el.Coordinates(0)
                                    MyArray(tt, 1) = el.Coordinates(1)

                                    tt = tt + 1
                                End If


                            Next
                            ' Coordinates holds X,Y pairs for the vertices, so Length / 2 − 1 is
                            ' the index of the last vertex. For example, 4 vertices give 8 values
                            ' and index 3.
                            IPP = EntityEx.Coordinate(EntityEx.Coordinates.Length / 2 - 1)

                            Try
                                ' If the first collected point lies farther than RAST + 0.1 from
                                ' vertex 0, it is not taken as that vertex's neighbour. In that
                                ' case vertex 0 moves to row tt and the last vertex takes row 0.
                                ' Otherwise the last vertex simply goes to row tt. Either way, tt
                                ' is now the index of the last point. With RAST = 10 and a
                                ' distance of 10.05, the Else branch is taken.
                                If Math.Sqrt((MyArray(0, 0) - MyArray(1, 0)) ^ 2 + (MyArray(0, 1) - MyArray(1, 1)) ^ 2) > Кабель_основная.RAST + 0.1 Then
                                    MyArray(tt, 0) = MyArray(0, 0)
                                    MyArray(tt, 1) = MyArray(0, 1)
                                    MyArray(0, 0) = IPP(0)
                                    MyArray(0, 1) = IPP(1)
                                Else
                                    MyArray(tt, 0) = IPP(0)
                                    MyArray(tt, 1) = IPP(1)
                                End If
                            Catch ex As Exception

                            End Try

                            Try

                                For Each el In nabor
                                    ' Only the points added by measure are deleted. Points that
                                    ' were already on the layer stay.
                                    If Not STRR.Contains("^" + el.Handle) = True Then el.delete
                                Next

                            Catch ex As Exception

                            End Try


                        Catch ex As Exception

                        End Try

                        ' Orders the plan points so that row 0 is the end nearer the user's pick
                        ' point. The comparison uses distances from the first and last rows to p1.
                        Try
                            Dim nach(2), kon(2), tock(2) As Double
                            nach(0) = MyArray(0, 0)
                            nach(1) = MyArray(0, 1)

                            kon(0) = MyArray(tt, 0)
                            kon(1) = MyArray(tt, 1)

                            tock(0) = p1(0)
                            tock(1) = p1(1)
                            Try
                                If Math.Sqrt((nach(0) - tock(0)) ^ 2 + (nach(1) - tock(1)) ^ 2) > Math.Sqrt((kon(0) - tock(0)) ^ 2 + (kon(1) - tock(1)) ^ 2) Then
                                    ' bv has tt + 1 rows, and nomer counts down while k counts up.
                                    ' With tt = 3, rows 0..3 of MyArray land in rows 3..0 of bv
                                    ' before being copied back.
                                    Dim bv(tt, 1) As Object

                                    Dim nomer As Integer = tt
                                    For k = 0 To tt
                                        bv(nomer, 0) = MyArray(k, 0)
                                        bv(nomer, 1) = MyArray(k, 1)
                                        nomer = nomer - 1
                                    Next
                                    For k = 0 To tt
                                        MyArray(k, 0) = bv(k, 0)
                                        MyArray(k, 1) = bv(k, 1)
                                    Next
                                    ' If rows 0 and 1 coincide after the reversal, every row from
                                    ' 1 onward moves one place left and tt shrinks by one, which
                                    ' drops the duplicate.
                                    If MyArray(0, 0) = MyArray(1, 0) And MyArray(0, 1) = MyArray(1, 1) Then
                                        For k = 1 To tt
                                            MyArray(k, 0) = MyArray(k + 1, 0)
                                            MyArray(k, 1) = MyArray(k + 1, 1)

                                        Next

                                        tt = tt - 1
                                    End If

                                ElseIf MyArray(tt, 0) = MyArray(tt - 1, 0) And MyArray(tt, 1) = MyArray(tt - 1, 1) Then
                                    tt = tt - 1
                                End If
                            Catch ex As Exception

                            End Try


                            ' When the first gap is shorter than the last, the short remainder
                            ' sits at the start. c13 = 1 then makes the profile count full RAST
                            ' steps back from yMAX. For example, gaps of 4 and 10 set c13 to 1.
                            If Math.Sqrt((MyArray(0, 0) - MyArray(1, 0)) ^ 2 + (MyArray(0, 1) - MyArray(1, 1)) ^ 2) < Math.Sqrt((MyArray(tt, 0) - MyArray(tt - 1, 0)) ^ 2 + (MyArray(tt, 1) - MyArray(tt - 1, 1)) ^ 2) Then

                                c13 = 1
                            End If

                            ' The first and last plan points become the corners of the final
                            ' ZoomWindow.
                            PKT(0) = MyArray(0, 0)
                            PKT(1) = MyArray(0, 1)
                            PKT(2) = 0
                            ARR(0) = MyArray(tt, 0)
                            ARR(1) = MyArray(tt, 1)
                            ARR(2) = 0
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    Try
                        Dim mestoEkrana As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                        Dim testform As ToastForm = mestoEkrana
                        testform.Show()

                    Catch

                    End Try
                    GoTo konetsprogr

                End If

                ' The empty Catch of this Try ends the command with no message for errors raised
                ' outside the inner Try blocks, such as the profile scan. Control then reaches
                ' konetsprogr.
                Try
                    Dim chtenieXL As New OpenFileDialog

                    Dim Hobj As Object = Nothing
                    Dim ModSp As Object

                    ' MyArray1 stores the boreholes kept for the walk: start X and Y, end X and Y,
                    ' and in column 4 the value of dynamic property 15. MyArray2 stores ground
                    ' line segments as start X, start Y, end X, end Y. ArrAtr stores one label
                    ' string per plan row.
                    Dim MyArray1 = New Object(1000, 4) {}
                    Dim MyArray2 = New Object(1000, 4) {}
                    Dim ArrAtr = New Object(2000) {}

                    ' yMIN starts at 5000 and yMAX at 0, and the later check treats those starting
                    ' values as "no station found". In practice these two hold the smallest and
                    ' largest station insertion X, not Y.
                    Dim yMIN As Object = 5000
                    Dim yMAX As Object = 0
                    Dim KolSKV As Object = 0
                    Dim KolEL As Object = 0
                    Dim tt2 As Object = 0
                    Dim OtstY As String = ""
                    Dim nachY As String = ""
                    Dim tochkaOtscheta As String = ""

                    chtenieXL.Filter = "Файл профиля закрытого перехода (*.dwg*)|*.dwg*"
                    chtenieXL.Multiselect = False


                    Dim c11 As Object
                    Dim c9 As Object
                    Dim BlkEnt As Object

                    Dim FILENAzv As String = ""

                    Dim massnekotorahuita As Object
                    Dim KVLPROEKT As Object

                    Try
                        massnekotorahuita = Nothing
                        KVLPROEKT = Nothing
                        ' Element 3 of the "KVL_proekt" XData is read as the profile path. If the
                        ' entity has no such XData, indexing the result throws, and the Catch
                        ' leaves FILENAzv empty, so the file dialog is shown instead.
                        EntityEx.GetXData("KVL_proekt", KVLPROEKT, massnekotorahuita)

                        If massnekotorahuita(3) <> "0" And massnekotorahuita(3) <> "" Then

                            ' The recorded value is used only when splitting it on "^" gives
                            ' exactly one non-empty part.
                            Dim words As String() = massnekotorahuita(3).ToString().Split(New Char() {"^"c})

                            If (words.Length = 1) And (words(0) <> "") Then
                                FILENAzv = words(0)

                                ' When the recorded path no longer exists, a file with the same
                                ' name is searched for in the folder of the current drawing. Only
                                ' if none is found is FILENAzv cleared.
                                If Not System.IO.File.Exists(FILENAzv) Then
                                    Dim gg As Integer = 0

                                    Try
                                        Dim chasti() As String = FILENAzv.Split("\")
                                        Dim imyaFaila As String = chasti(chasti.Length - 1)
                                        Dim pathh As String = Кабель_основная.Activdoc.FullName
                                        Dim imyaChertezha As String = Кабель_основная.Activdoc.Name


                                        ' Removing the drawing name from its full path leaves the
                                        ' folder with its trailing backslash. For example,
                                        ' "…\work\plan.dwg" becomes "…\work\", and a found
                                        ' "prof.dwg" gives "…\work\prof.dwg".
                                        Dim used As String = pathh.Replace(imyaChertezha, "")
                                        Dim failyPapki() As String = Directory.GetFiles(used)
                                        For vw As Integer = 0 To failyPapki.Length - 1
                                            Dim fi As New FileInfo(failyPapki(vw))
                                            If fi.Name = imyaFaila Then
                                                FILENAzv = used + imyaFaila
                                                gg = 1
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try


                                    If gg = 0 Then
                                        FILENAzv = ""
                                    End If
                                End If
                            End If

                        End If

                    Catch ex As Exception

                    End Try

                    ' The dialog is the fallback. If the user cancels, FILENAzv stays empty and
                    ' the whole profile part is skipped.
                    If FILENAzv = "" Then

                        If chtenieXL.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            FILENAzv = chtenieXL.FileName

                        End If
                    End If

                    If FILENAzv <> "" Then

                        Try
                            ' ReadDrawingProperties fills PP from the chosen file, and its errors
                            ' are ignored. The file is accepted only when the entry at index
                            ' DISTANCE reads "Профиль закрытого перехода".
                            Dim PP(0 To 100) As String
                            For Me0 = 0 To 100
                                PP(Me0) = ""
                            Next
                            Try
                                Кабель_основная.ReadDrawingProperties(FILENAzv, PP)

                            Catch ex As Exception

                            End Try

                            If PP(DISTANCE) <> "Профиль закрытого перехода" Then
                                Try
                                    Dim mestoEkrana As New ToastForm(rng.Next(2000, 2000), "Выберите файл с профилем ЗП!") With {.Height = rng.Next(100, 100)}
                                    Dim testform As ToastForm = mestoEkrana
                                    testform.Show()

                                Catch

                                End Try
                                GoTo konetsprogr

                            End If
                        Catch ex As Exception

                        End Try

                        Form4.Show()
                        Form4.ProgressBar1.Minimum = 0
                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Step = 1

                        ' The profile opens as a second document in the same CAD application.
                        ' Depending on OSTRUB1, it is later either regenerated and left open, or
                        ' closed.
                        Hobj = Кабель_основная.AcadApp.Documents.Open(FILENAzv)

                        ModSp = Hobj.ModelSpace
                        ' One progress step is taken per model-space entity and one per station.
                        ' The steps at the end then fill the bar.
                        Form4.ProgressBar1.Maximum = ModSp.Count - 1 + tt
                        ' tochkaOtscheta is added to every elevation label. The "." to "," replace lets
                        ' CDbl read the value where the current culture uses a comma. An empty
                        ' or unreadable tochkaOtscheta makes CDbl throw at its first use, which ends the
                        ' command through the outer Catch with no message.
                        Hobj.SummaryInfo.GetCustomByKey("Точка отсчета", tochkaOtscheta)


                        ' This scan fills yMIN/yMAX from "точка ГНБ" blocks, fills MyArray1 from
                        ' "Скважина ГНБ" blocks, and fills MyArray2 from ground lines. The order
                        ' of entities in model space does not matter.
                        For i = 0 To ModSp.Count - 1

                            Form4.ProgressBar1.PerformStep()

                            If ModSp.Item(i).ObjectName = "AcDbBlockReference" Then


                                If ModSp.Item(i).EffectiveName = "точка ГНБ" Then
                                    BlkEnt = ModSp.Item(i)
                                    c11 = BlkEnt.getdynamicblockproperties

                                    ' Only station blocks whose property 7 reads "С ТОЧКОЙ" count.
                                    ' When SKVAZHINA is 1, property 4 must also match the two-bore
                                    ' text.
                                    If c11(7).value = "С ТОЧКОЙ" Then


                                        If Кабель_основная.SKVAZHINA = 1 Then
                                            If c11(4).value = "5) 2 прокола ( один под другим)" Then
                                                c9 = BlkEnt.GetAttributes

                                                p1 = BlkEnt.Insertionpoint
                                                ' Only stations with a positive insertion X are
                                                ' considered. The label values stored with the
                                                ' smallest and largest X are property 2 plus
                                                ' tochkaOtscheta.
                                                If p1(0) > 0 Then
                                                    If yMIN > p1(0) Then
                                                        yMIN = p1(0)

                                                        OtstY = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00")


                                                    End If
                                                    If yMAX < p1(0) Then
                                                        yMAX = p1(0)
                                                        nachY = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00")

                                                    End If
                                                End If

                                            End If

                                        Else

                                            c9 = BlkEnt.GetAttributes

                                            p1 = BlkEnt.Insertionpoint
                                            If p1(0) > 0 Then
                                                If yMIN > p1(0) Then
                                                    yMIN = p1(0)

                                                    OtstY = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00")

                                                End If
                                                If yMAX < p1(0) Then
                                                    yMAX = p1(0)
                                                    nachY = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00")

                                                End If
                                            End If

                                        End If

                                    End If
                                End If

                                ' A borehole's end point is its insertion point moved by property
                                ' 2 along the angle in property 3.
                                If ModSp.Item(i).EffectiveName = "Скважина ГНБ" Then

                                    c11 = ModSp.Item(i).getdynamicblockproperties


                                    p1 = ModSp.Item(i).Insertionpoint


                                    p2(0) = p1(0) + c11(2).value * Math.Cos(c11(3).value)
                                    p2(1) = p1(1) + c11(2).value * Math.Sin(c11(3).value)


                                    ' ukke sorts boreholes by property 5 minus the insertion Y. A
                                    ' difference within 6.9..7.1 gives 1, within 8.9..9.1 gives 2,
                                    ' and anything else stays 0. For example, Y = 100 with
                                    ' property 5 = 107.05 gives 1.
                                    Dim ukke As Integer = 0

                                    If c11(5).value - p1(1) >= 6.9 And c11(5).value - p1(1) <= 7.1 Then
                                        ukke = 1
                                    End If

                                    If c11(5).value - p1(1) >= 8.9 And c11(5).value - p1(1) <= 9.1 Then
                                        ukke = 2
                                    End If

                                    ' VB's And binds tighter than Or, so a borehole is kept only
                                    ' when its ukke equals SKVAZHINA for the values 0, 1 or 2.
                                    If Кабель_основная.SKVAZHINA = 0 And ukke = 0 Or Кабель_основная.SKVAZHINA = 1 And ukke = 1 _
                                        Or Кабель_основная.SKVAZHINA = 2 And ukke = 2 Then

                                        MyArray1(KolSKV, 0) = p1(0)
                                        MyArray1(KolSKV, 1) = p1(1)
                                        MyArray1(KolSKV, 2) = p2(0)
                                        MyArray1(KolSKV, 3) = p2(1)
                                        ' Column 4 holds the size that the offset formula later
                                        ' halves.
                                        MyArray1(KolSKV, 4) = c11(15).value

                                        KolSKV = KolSKV + 1

                                    End If


                                End If

                            End If

                            If ModSp.Item(i).ObjectName = "AcDbLine" Then


                                ' Lines on this layer are the ground line. Each station's ground Y
                                ' is interpolated from them.
                                If ModSp.Item(i).Layer = "Профиль_Черные отметки" Then
                                    MyArray2(KolEL, 0) = ModSp.Item(i).Startpoint(0)
                                    MyArray2(KolEL, 1) = ModSp.Item(i).Startpoint(1)

                                    MyArray2(KolEL, 2) = ModSp.Item(i).Endpoint(0)
                                    MyArray2(KolEL, 3) = ModSp.Item(i).Endpoint(1)
                                    KolEL = KolEL + 1


                                End If

                            End If

                        Next

                        ' If no visible station block was found, the run stops here and the
                        ' profile document is left open.
                        If yMIN = 0 Or yMIN = 5000 Or yMAX = 0 Or yMAX = 5000 Then
                            MsgBox("Проверьте крайние точки в профиле ГНБ (не установлена видимость)!!!", vbCritical + vbSystemModal, "Сообщение")
                            GoTo konetsprogr
                        End If

                        Dim shetosh As Integer = 0

                        Dim object1 As Object = Nothing

                        ' shu and E4 are a borehole's endpoints, swapped so that shu has the
                        ' smaller X, and tmpT is the swap buffer. pervyUdalen records that the
                        ' first inserted station block has been deleted.
                        Dim shu(2), E4(2), tmpT(2) As Double
                        Dim pervyUdalen As Integer = 0

                        Try
                            If c13 = 0 Then

                                ' KolT + 1 equals tt, the last plan row. Stations run at yMIN +
                                ' RAST·shetosh while that stays within yMAX + 0.01. The station
                                ' numbered tt is additionally forced in and placed at yMAX. For
                                ' example, yMIN 0, yMAX 50, RAST 20 and tt 3 give X = 0, 20, 40
                                ' and then 50.
                                Dim KolT As Integer = tt - 1
                                Dim lin As Object

                                Do While yMIN + Кабель_основная.RAST * shetosh <= yMAX + 0.01 Or shetosh = KolT + 1
                                    ' tt2 is the ArrAtr index of this station and equals the plan
                                    ' row it labels.
                                    tt2 = shetosh

                                    Form4.ProgressBar1.PerformStep()

                                    If shetosh = KolT + 1 Then

                                        ' The first ground segment whose X span contains the
                                        ' station is used. The Y is interpolated from the
                                        ' segment's end point, so segment (0, 10)–(20, 14) at X =
                                        ' 5 gives 11. Vertical segments fail both strict
                                        ' comparisons and are never divided by. If no segment
                                        ' matches, BX(1) keeps its previous value.
                                        For j = 0 To KolEL - 1
                                            If MyArray2(j, 0) < MyArray2(j, 2) And MyArray2(j, 0) <= yMAX And MyArray2(j, 2) >= yMAX _
                                                Or MyArray2(j, 0) > MyArray2(j, 2) And MyArray2(j, 0) >= yMAX And MyArray2(j, 2) <= yMAX Then
                                                BX(1) = MyArray2(j, 3) + (MyArray2(j, 1) - MyArray2(j, 3)) * (yMAX - MyArray2(j, 2)) / (MyArray2(j, 0) - MyArray2(j, 2))
                                                Exit For
                                            End If
                                        Next
                                        BX(0) = yMAX

                                    Else

                                        For j = 0 To KolEL - 1
                                            If MyArray2(j, 0) < MyArray2(j, 2) And MyArray2(j, 0) <= yMIN + Кабель_основная.RAST * shetosh And MyArray2(j, 2) >= yMIN + Кабель_основная.RAST * shetosh _
                                                Or MyArray2(j, 0) > MyArray2(j, 2) And MyArray2(j, 0) >= yMIN + Кабель_основная.RAST * shetosh And MyArray2(j, 2) <= yMIN + Кабель_основная.RAST * shetosh Then
                                                BX(1) = MyArray2(j, 3) + (MyArray2(j, 1) - MyArray2(j, 3)) * (yMIN + Кабель_основная.RAST * shetosh - MyArray2(j, 2)) / (MyArray2(j, 0) - MyArray2(j, 2))
                                                Exit For
                                            End If
                                        Next

                                        BX(0) = yMIN + Кабель_основная.RAST * shetosh
                                    End If
                                    BX(2) = 0

                                    ' A "точка ГНБ" block is inserted at each station to carry
                                    ' the computed values. Only the first one (pervyUdalen guard) and
                                    ' the last one (after the loop) are deleted; the ones
                                    ' between stay in the profile drawing.
                                    object1 = Hobj.ModelSpace.InsertBlock(BX, "точка ГНБ", 1, 1, 1, 0)
                                    c9 = object1.GetAttributes
                                    c11 = object1.getdynamicblockproperties

                                    ' The number attribute gets the station index followed by "*",
                                    ' and dynamic property 0 receives the ground Y.
                                    c9(0).Textstring = CStr(shetosh) & "*"
                                    c11(0).value = BX(1)

                                    ' Boreholes are tried in the order they were stored. The swap
                                    ' puts the smaller X in shu, which the range test below needs.
                                    For g = 0 To KolSKV - 1

                                        shu(0) = MyArray1(g, 0)
                                        shu(1) = MyArray1(g, 1)
                                        E4(0) = MyArray1(g, 2)
                                        E4(1) = MyArray1(g, 3)

                                        If shu(0) > E4(0) Then
                                            tmpT(0) = shu(0)
                                            tmpT(1) = shu(1)
                                            shu(0) = E4(0)
                                            shu(1) = E4(1)
                                            E4(0) = tmpT(0)
                                            E4(1) = tmpT(1)
                                        End If

                                        If shetosh = KolT + 1 Then

                                            ' The first borehole whose X range contains the
                                            ' station (±0.001) is used, and Exit For stops at
                                            ' it. tt2 is set to the station index each step.
                                            If yMAX >= shu(0) - 0.001 And
                                                    yMAX <= E4(0) + 0.001 Then

                                                If Кабель_основная.OSTRUB = 1 Then

                                                    ' Axis elevation comes from linear interpolation.
                                                    ' For shu (100, 40), E4 (130, 34) and X = 110 it is
                                                    ' 40 − 6·10/30 = 38; with tochkaOtscheta = 100 the label shows
                                                    ' 138 to two decimals.
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.тр."
                                                    tt2 = tt2 + 1

                                                End If

                                                If Кабель_основная.OSTRUB = 0 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    ' OSTRUB 0 and 4 add, and 2 and 5 subtract, half of
                                                    ' column 4 divided by the cosine of the segment
                                                    ' angle. This turns a size measured across the
                                                    ' inclined segment into a vertical offset; OSTRUB 1
                                                    ' and 3 use the axis itself. The +tochkaOtscheta and −tochkaOtscheta inside
                                                    ' the expression cancel. The helper line runs from
                                                    ' E4 back to shu, so its cosine is negative and
                                                    ' Math.Abs is needed. The line is drawn only to read
                                                    ' its angle and is deleted right after. Example: a
                                                    ' value of 0.5 at 0° gives 0.25, and at 60° gives
                                                    ' 0.5. An OSTRUB outside 0–5 leaves the station
                                                    ' without a label.
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.тр."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 2 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.тр."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 3 Then

                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.скв."
                                                    tt2 = tt2 + 1

                                                End If

                                                If Кабель_основная.OSTRUB = 4 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.скв."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 5 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.скв."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If
                                                Exit For
                                            End If

                                        Else

                                            ' Same cases as the last-station branch, but the
                                            ' station X is yMIN + RAST·shetosh. The suffixes map
                                            ' OSTRUB 1, 0, 2, 3, 4 and 5 to "о.тр.", "в.тр.",
                                            ' "н.тр.", "в.скв.", "о.скв." and "н.скв.".
                                            If yMIN + Кабель_основная.RAST * shetosh >= shu(0) - 0.001 And
                                                    yMIN + Кабель_основная.RAST * shetosh <= E4(0) + 0.001 Then

                                                If Кабель_основная.OSTRUB = 1 Then

                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN + Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.тр."
                                                    tt2 = tt2 + 1

                                                End If

                                                If Кабель_основная.OSTRUB = 0 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN + Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.тр."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 2 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN + Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.тр."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 3 Then

                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN + Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.скв."
                                                    tt2 = tt2 + 1

                                                End If

                                                If Кабель_основная.OSTRUB = 4 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN + Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.скв."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 5 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN + Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.скв."
                                                    tt2 = tt2 + 1
                                                    lin.Delete()

                                                End If

                                                Exit For
                                            End If

                                        End If
                                    Next

                                    ' The counter advances before the first-block deletion below,
                                    ' so that deletion does not change the numbering.
                                    shetosh = shetosh + 1

                                    Try

                                        If pervyUdalen = 0 Then
                                            object1.Delete()
                                            pervyUdalen = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                Loop

                                Try
                                    object1.Delete()

                                Catch ex As Exception

                                End Try

                            Else

                                ' Walk for c13 = 1: station shetosh sits at yMAX − RAST·shetosh
                                ' and labels plan row tt − shetosh. With yMAX 50, yMIN 0, RAST 20
                                ' and tt 3, rows 3, 2 and 1 get X = 50, 30 and 10, and row 0 is
                                ' forced to yMIN.
                                tt2 = tt

                                Dim KolT As Integer = tt2 - 1
                                Dim lin As Object

                                ' The 0.001 tolerance keeps a station that lands on yMIN from
                                ' being skipped by rounding. The extra condition guarantees the
                                ' row-0 station.
                                Do While yMAX - Кабель_основная.RAST * shetosh + 0.001 > yMIN Or shetosh = KolT + 1
                                    tt2 = KolT - shetosh + 1

                                    If shetosh = KolT + 1 Then

                                        For j = 0 To KolEL - 1
                                            If MyArray2(j, 0) < MyArray2(j, 2) And MyArray2(j, 0) <= yMIN And MyArray2(j, 2) >= yMIN _
                                                Or MyArray2(j, 0) > MyArray2(j, 2) And MyArray2(j, 0) >= yMIN And MyArray2(j, 2) <= yMIN Then
                                                BX(1) = MyArray2(j, 3) + (MyArray2(j, 1) - MyArray2(j, 3)) * (yMIN - MyArray2(j, 2)) / (MyArray2(j, 0) - MyArray2(j, 2))
                                                Exit For
                                            End If
                                        Next
                                        BX(0) = yMIN

                                    Else

                                        For j = 0 To KolEL - 1
                                            If MyArray2(j, 0) < MyArray2(j, 2) And MyArray2(j, 0) <= yMAX - Кабель_основная.RAST * shetosh And MyArray2(j, 2) >= yMAX - Кабель_основная.RAST * shetosh _
                                                Or MyArray2(j, 0) > MyArray2(j, 2) And MyArray2(j, 0) >= yMAX - Кабель_основная.RAST * shetosh And MyArray2(j, 2) <= yMAX - Кабель_основная.RAST * shetosh Then
                                                BX(1) = MyArray2(j, 3) + (MyArray2(j, 1) - MyArray2(j, 3)) * (yMAX - Кабель_основная.RAST * shetosh - MyArray2(j, 2)) / (MyArray2(j, 0) - MyArray2(j, 2))
                                                Exit For
                                            End If
                                        Next
                                        BX(0) = yMAX - Кабель_основная.RAST * shetosh

                                    End If

                                    BX(2) = 0

                                    object1 = Hobj.ModelSpace.InsertBlock(BX, "точка ГНБ", 1, 1, 1, 0)

                                    c9 = object1.GetAttributes
                                    c11 = object1.getdynamicblockproperties

                                    ' Station numbers count down here, so each number matches the
                                    ' plan row it labels.
                                    c9(0).Textstring = CStr(KolT - shetosh + 1) & "*"
                                    c11(0).value = BX(1)

                                    For g = 0 To KolSKV - 1

                                        shu(0) = MyArray1(g, 0)
                                        shu(1) = MyArray1(g, 1)
                                        E4(0) = MyArray1(g, 2)
                                        E4(1) = MyArray1(g, 3)

                                        If shu(0) > E4(0) Then
                                            tmpT(0) = shu(0)
                                            tmpT(1) = shu(1)
                                            shu(0) = E4(0)
                                            shu(1) = E4(1)
                                            E4(0) = tmpT(0)
                                            E4(1) = tmpT(1)
                                        End If

                                        If shetosh = KolT + 1 Then

                                            If yMIN >= shu(0) - 0.001 And
                                                    yMIN <= E4(0) + 0.001 Then

                                                If Кабель_основная.OSTRUB = 1 Then

                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.тр."
                                                    ' Each ArrAtr write lowers tt2, but tt2 is
                                                    ' recomputed at the top of every pass.
                                                    tt2 = tt2 - 1

                                                End If

                                                If Кабель_основная.OSTRUB = 0 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.тр."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 2 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.тр."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 3 Then

                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.скв."
                                                    tt2 = tt2 - 1

                                                End If

                                                If Кабель_основная.OSTRUB = 4 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.скв."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 5 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMIN - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.скв."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                Exit For

                                            End If
                                        Else

                                            If yMAX - Кабель_основная.RAST * shetosh >= shu(0) - 0.001 And
                                                    yMAX - Кабель_основная.RAST * shetosh <= E4(0) + 0.001 Then

                                                If Кабель_основная.OSTRUB = 1 Then

                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.тр."
                                                    tt2 = tt2 - 1

                                                End If

                                                If Кабель_основная.OSTRUB = 0 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.тр."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 2 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.тр."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 3 Then

                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1)
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " в.скв."
                                                    tt2 = tt2 - 1

                                                End If

                                                If Кабель_основная.OSTRUB = 4 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) + Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " о.скв."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                If Кабель_основная.OSTRUB = 5 Then

                                                    lin = Кабель_основная.Activdoc.ModelSpace.AddLine(E4, shu)
                                                    c11(2).value = (E4(1) - shu(1)) * (yMAX - Кабель_основная.RAST * shetosh - shu(0)) / (E4(0) - shu(0)) + shu(1) + CDbl(tochkaOtscheta.Replace(".", ",")) - Math.Abs(MyArray1(g, 4) / (2 * Math.Cos(lin.angle))) - CDbl(tochkaOtscheta.Replace(".", ","))
                                                    ArrAtr(tt2) = Format(c11(2).value + CDbl(tochkaOtscheta.Replace(".", ",")), "0.00") & " н.скв."
                                                    tt2 = tt2 - 1
                                                    lin.Delete()

                                                End If

                                                Exit For
                                            End If
                                        End If


                                    Next

                                    shetosh = shetosh + 1

                                    Try
                                        If pervyUdalen = 0 Then
                                            object1.Delete()
                                            pervyUdalen = 1
                                        End If
                                    Catch ex As Exception

                                    End Try

                                Loop

                                Try
                                    object1.Delete()

                                Catch ex As Exception

                                End Try

                            End If

                            'сделать регенерацию

                            Try
                                ' With OSTRUB1 = 1 the profile stays open and is regenerated.
                                ' NanoCAD regenerates through a command, while the others use
                                ' Regen(1), which covers all viewports. Any other OSTRUB1 closes
                                ' it with Close(Nothing).
                                If Кабель_основная.OSTRUB1 = 1 Then

                                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then

                                        Hobj.SendCommand("_REGEN" & vbCr)

                                    Else

                                        Hobj.Regen(1)

                                    End If
                                Else
                                    Hobj.Close(Nothing)
                                End If
                            Catch ex As Exception

                            End Try

                            ' The plan drawing is made active again, and one "Пикетаж" block at
                            ' scale 0.5 is inserted for every plan row from 0 to tt.
                            Try
                                Кабель_основная.Activdoc.Activate()
                                Dim tochkaPiketa(2) As Double
                                Dim Hobj1 As Object
                                Dim ObjectLayer As Object

                                For tt3 = 0 To tt

                                    tochkaPiketa(0) = MyArray(tt3, 0)
                                    tochkaPiketa(1) = MyArray(tt3, 1)
                                    tochkaPiketa(2) = 0

                                    Try
                                        ' If the insert fails, InsertBlock1 is called and the
                                        ' insert is retried, and a third attempt follows. Only
                                        ' when that fails as well does a message appear and the
                                        ' command stop.
                                        Hobj1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(tochkaPiketa, "Пикетаж", 0.5, 0.5, 0.5, 0)
                                    Catch ex As Exception

                                        Try
                                            Кабель_основная.InsertBlock1()
                                            Hobj1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(tochkaPiketa, "Пикетаж", 0.5, 0.5, 0.5, 0)

                                        Catch

                                            Try
                                                Hobj1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(tochkaPiketa, "Пикетаж", 0.5, 0.5, 0.5, 0)

                                            Catch
                                                MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo konetsprogr
                                            End Try
                                        End Try

                                    End Try
                                    ' The first row creates the SLOYOTM layer. If Layers.Add
                                    ' throws, the layer is still assigned, and later rows only
                                    ' assign it.
                                    If tt3 = 0 Then
                                        Try

                                            ObjectLayer = Кабель_основная.Activdoc.Layers.Add(Кабель_основная.SLOYOTM)
                                            Hobj1.Layer = Кабель_основная.SLOYOTM


                                        Catch ex As Exception

                                            Try
                                                Hobj1.Layer = Кабель_основная.SLOYOTM

                                            Catch

                                            End Try
                                        End Try
                                    Else

                                        Hobj1.layer = Кабель_основная.SLOYOTM

                                    End If


                                    ' VB names are case-insensitive, so C9 here is the same
                                    ' variable as c9.
                                    C9 = Hobj1.getAttributes
                                    c11 = Hobj1.getDynamicBlockProperties

                                    Try

                                        ' A row whose station found no borehole has no label
                                        ' string, so its just-inserted block is removed again.
                                        If ArrAtr(tt3) = "" Or ArrAtr(tt3) = Nothing Then
                                            Hobj1.Delete()
                                        Else

                                            C9(0).Textstring = ArrAtr(tt3)


                                            Try
                                                ' RASPVINOSKA 0–3 selects the signs of the ±5 values
                                                ' of properties 0 and 1. Cases 1 and 3 also set
                                                ' property 4 to the Short 1, and any other value
                                                ' leaves the block's defaults.
                                                If Кабель_основная.RASPVINOSKA = 0 Then
                                                    c11(0).value = 5.0
                                                    c11(1).value = -5.0
                                                End If
                                                If Кабель_основная.RASPVINOSKA = 1 Then
                                                    c11(0).value = -5.0
                                                    c11(1).value = -5.0
                                                    c11(4).value = 1S
                                                End If
                                                If Кабель_основная.RASPVINOSKA = 2 Then
                                                    c11(0).value = 5.0
                                                    c11(1).value = 5.0
                                                End If
                                                If Кабель_основная.RASPVINOSKA = 3 Then
                                                    c11(0).value = -5.0
                                                    c11(1).value = 5.0
                                                    c11(4).value = 1S
                                                End If
                                            Catch ex As Exception

                                            End Try


                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' With Priaymok = 1, a multileader runs from the first and
                                        ' the last plan point to a spot offset by (+10, +20).
                                        ' AddMLeader receives both points as one flat array of six
                                        ' values. When tt is 0, both leaders start at the same
                                        ' point.
                                        If Кабель_основная.Priaymok = 1 Then
                                            If tt3 = 0 Then
                                                Dim vynoska = Nothing
                                                Dim faceUV(0 To 5) As Double

                                                faceUV(0) = tochkaPiketa(0)
                                                faceUV(1) = tochkaPiketa(1)
                                                faceUV(2) = 0


                                                faceUV(3) = tochkaPiketa(0) + 10
                                                faceUV(4) = tochkaPiketa(1) + 20
                                                faceUV(5) = 0

                                                vynoska = Кабель_основная.Activdoc.ModelSpace.AddMLeader(faceUV, 0)

                                                vynoska.TextString = "Рабочий котлован" + vbCrLf + "2x3x1,5 м"
                                            End If

                                            If tt3 = tt Then
                                                Dim vynoska = Nothing
                                                Dim faceUV(0 To 5) As Double

                                                faceUV(0) = tochkaPiketa(0)
                                                faceUV(1) = tochkaPiketa(1)
                                                faceUV(2) = 0


                                                faceUV(3) = tochkaPiketa(0) + 10
                                                faceUV(4) = tochkaPiketa(1) + 20
                                                faceUV(5) = 0

                                                vynoska = Кабель_основная.Activdoc.ModelSpace.AddMLeader(faceUV, 0)

                                                vynoska.TextString = "Приёмный котлован" + vbCrLf + "2x3x1,5 м"

                                            End If

                                        End If
                                    Catch ex As Exception

                                    End Try


                                Next
                            Catch ex As Exception
                                ' Errors from the insert loop are shown, and the command stops.
                                ' Blocks inserted before the error stay in the drawing.
                                MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
                                GoTo konetsprogr
                            End Try

                        Catch ex As Exception
                            ' Errors from the station walk show their message here. This includes
                            ' a tochkaOtscheta that CDbl cannot read.
                            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
                            GoTo konetsprogr
                        End Try


                        Try

                            ' Extra steps push the bar to its end, since PerformStep never goes
                            ' past Maximum.
                            For i11 = 0 To 200
                                Form4.ProgressBar1.PerformStep()

                            Next
                        Catch ex As Exception

                        End Try

                        ' Zooms the plan view to the window between the first and last plan
                        ' points.
                        Try
                            Кабель_основная.AcadApp.Update()
                            Кабель_основная.Activdoc.Application.ZoomWindow(PKT, ARR)
                        Catch ex As Exception

                        End Try

                        Try
                            Form4.Close()
                        Catch ex As Exception

                        End Try

                        ' A gap of more than 0.1 between plan length and profile span still counts
                        ' as success but adds a warning. For example, DL 50.05 against a span of
                        ' 50 shows the plain message.
                        If Math.Abs(DL - (yMAX - yMIN)) > 0.1 Then
                            MsgBox("Команда выполнена УСПЕШНО!!!" & vbCr & "...но длина профиля не совпадает с длиной ЗП по плану", vbInformation + vbSystemModal, "Сообщение")
                        Else
                            MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
                        End If
                    End If

                Catch ex As Exception
                End Try

            End If

' Every early exit arrives here. Closing Form4 is attempted even if it was never shown, and any
' error from that is ignored.
konetsprogr:

            Try

                Form4.Close()

            Catch ex As Exception

            End Try

        End If

    End Sub
End Class
