' Builds a coordinate sheet in Word from CAD geometry the user picks. A menu handler checks the
' demo flag and the CAD connection, then lets the user select polylines or, failing those, a
' block. Each vertex or block insertion point becomes a row in the array AllMas, together with the
' direction angle and length of the side leaving it and, per polyline, its perimeter and area;
' meanwhile a numbered text label is placed at every stored point in model space. The rows are
' then written into the first table of a Word template, with a summary row after each polyline,
' and saved where the user chooses. The shared field nompol seeds the point numbers and is
' advanced per Word row, and apart from the early return when the CAD connection check fails,
' every path ends at L11 to restore the toolbar and close helper windows.
Imports System
Imports System.Net.Mail
Imports System.Security.Permissions
Imports System.Security
Imports System.Security.AccessControl
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Threading
Imports AxAcroPDFLib

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the menu command end to end. The demo flag stops it before any CAD or Word work, and
    ''' a failed FunCAD check returns directly, skipping L11 because nothing has been hidden or
    ''' opened yet.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem32.Click
        If Первоначальная.DEMO <> 0 Then
            MsgBox("Оформление только для полной версии!!!", vbCritical + vbSystemModal, "DEMO версия")
            GoTo L11

        End If

        ' FunCAD receives otvet1, AcadApp and Activdoc by reference; a returned otvet1 of 1 makes
        ' the handler stop.
        Dim otvet1 As Integer = 0
        Call FunCAD(otvet1, AcadApp, Activdoc)
        If otvet1 = 1 Then
            Exit Sub
        End If

        Dim s30, message30, capt30 As String
        Dim buttons30 As MsgBoxStyle
        Dim i1 As MsgBoxResult

        s30 = "Вы уверены, что хотите СФОРМИРОВАТЬ ведомость координат (по полилинии) в Word???"
        buttons30 = MsgBoxStyle.YesNoCancel
        capt30 = "Сообщение"
        i1 = MsgBox(s30, buttons30 + MsgBoxStyle.Question + TopMostMsg, capt30)
        ' The box offers Yes, No and Cancel, so only Yes (6) continues; No is 7 and Cancel is 2,
        ' which is also what closing the box returns.
        If i1 = 7 Or i1 = 2 Or i1 = 3 Or i1 = 5 Then GoTo L11

        ' Form6 is shown modally, but its result is not used and any exception from it is
        ' swallowed, so the export continues either way.
        Try
            Dim formi As New Form6
            If formi.ShowDialog() = Windows.Forms.DialogResult.OK Then

            End If
        Catch ex As Exception

        End Try


        Call FunActiv()

        ' One row per exported point, up to 10,000,001 rows. Columns: 0 = drawing Y and 1 =
        ' drawing X, both formatted with Первоначальная.OKRUGLENIE; 2 = direction angle as
        ' degrees, minutes and seconds; 3 = length of the side to the next point; 4 = perimeter
        ' and 5 = area, set only on a polyline's last row; 6 = the polyline number kol2. kol1
        ' counts the rows filled so far.
        Dim AllMas(10000000, 6) As String
        Dim poly As Object = Nothing
        Dim kol1 As Integer = 0
        ' Under NanoCAD any current selection is cleared first so that SelectOnScreen starts from
        ' nothing; a failure here is ignored.
        If progIDstr = "NanoCAD.Application" Then
            Try
                Activdoc.SendCommand("UnSelectAll" + vbCr)
            Catch ex As Exception

            End Try
        End If


        Try
            Dim mySelectionSetREC As Object
            ' A set with this name can remain from an earlier run, and adding a set under an
            ' existing name raises an error, so the old one is deleted first.
            For Each mySelectionSetREC In Activdoc.SelectionSets
                If mySelectionSetREC.Name = "Brirolio83" Then
                    mySelectionSetREC.Delete()
                    Exit For
                End If
            Next
            Dim ss1 As Object = Activdoc.SelectionSets.Add("Brirolio83")
            ' SelectOnScreen waits until the user finishes picking in the CAD window; ss1 then
            ' holds the picked entities.
            ss1.SelectOnScreen()

            '****************************************
            'счетчик№4!!!
            Dim i4 As Integer
            ' Toolbar buttons are hidden while the progress bar is in use; L11 shows them again.
            For i4 = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(i4).Visible = False
            Next
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Step() = 1
            '****************************************


            Dim NewLayerObj, myObj, blueCircleObj As Object
            NewLayerObj = Nothing : myObj = Nothing : blueCircleObj = Nothing

            Try

                ' Layer for the point-number labels, colour index 1. Any failure to add it is
                ' ignored.
                NewLayerObj = Activdoc.Layers.Add("Блок_Номер точки")
                NewLayerObj.color = 1

            Catch ex As Exception

            End Try

            ' kol2 numbers polylines from 1 and tags each row in column 6 so duplicate checks
            ' compare only vertices of the same polyline. nomer_tochki starts from nompol, as the
            ' Word numbering does, so the labels match the Word rows as long as each label is
            ' placed. nik0 becomes 1 once any polyline is processed.
            Dim kol2 As Integer = 1
            Dim nomer_tochki As Integer = nompol
            Dim nik0 As Integer = 0
            Dim imyblok As String

            For Each ent In ss1
                ' Lightweight polyline: Coordinates is a flat X,Y list with two values per vertex,
                ' so nPoints is the index of the last vertex. Example: 8 values give vertices 0 to
                ' 3 and nPoints = 3.
                If ent.ObjectName = "AcDbPolyline" Then
                    ' Получим количество угловых точек полилинии
                    Dim nPoints As Integer = CInt((ent.Coordinates.length / 2) - 1)

                    Dim pt As Object

                    ' The progress bar spans the vertex indexes of the current polyline.
                    ToolStripProgressBar1.Minimum = 0
                    ToolStripProgressBar1.Maximum = nPoints
                    ToolStripProgressBar1.Value = 1
                    For i = 0 To nPoints
                        ToolStripProgressBar1.PerformStep()

                        ' Извлекаем координаты каждой угловой точки
                        pt = ent.Coordinates
                        Dim nik1 As Integer = 0

                        ' A vertex whose rounded X and Y already appear in a row of the same
                        ' polyline is skipped. This drops a closing vertex drawn back onto the
                        ' start point, so no zero-length side is listed. Comparison is on the
                        ' formatted text, so points that differ below the rounding precision count
                        ' as equal.
                        For i_1 = 0 To kol1 - 1
                            If AllMas(i_1, 1) = Format(pt(i * 2), Первоначальная.OKRUGLENIE) And AllMas(i_1, 0) = Format(pt(i * 2 + 1), Первоначальная.OKRUGLENIE) And AllMas(i_1, 6) = CStr(kol2) Then
                                nik1 = 1
                                Exit For
                            End If

                        Next
                        If nik1 = 0 Then
                            ' X goes into column 1 and Y into column 0; the Word table later
                            ' writes column 0 before column 1.
                            AllMas(kol1, 1) = Format(pt(i * 2), Первоначальная.OKRUGLENIE)
                            AllMas(kol1, 0) = Format(pt(i * 2 + 1), Первоначальная.OKRUGLENIE)
                            AllMas(kol1, 2) = ""
                            AllMas(kol1, 3) = ""
                            AllMas(kol1, 6) = kol2

                            ' Each vertex but the last describes the side to the following vertex;
                            ' the last one (Else branch) describes the closing side back to vertex
                            ' 0, so every polyline is treated as a closed contour.
                            If i <> nPoints Then
                                Dim XX1 As Double = pt(i * 2)
                                Dim YY1 As Double = pt(i * 2 + 1)
                                Dim XX2 As Double = pt(i * 2 + 2)
                                Dim YY2 As Double = pt(i * 2 + 3)
                                Dim i2(2), o1(2) As Double
                                o1(0) = XX2 : o1(1) = YY2 : o1(2) = 0
                                i2(0) = XX1 : i2(1) = YY1 : i2(2) = 0


                                ' The angle is computed only for AutoCAD and BricsCAD; under any
                                ' other program, such as NanoCAD, column 2 stays empty while the
                                ' length is still filled.
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                                    Dim rad As Object
                                    ' AngleFromXAxis returns radians measured counterclockwise
                                    ' from the X axis, from 0 up to 2π.
                                    rad = Activdoc.Utility.AngleFromXAxis(i2, o1)
                                    Dim TochTaskSngl As Double = rad * 180 / Math.PI

                                    Dim TochTaskSngl1 As Double = 0
                                    ' Turns the counterclockwise angle a from the X axis into a
                                    ' bearing measured clockwise from the Y axis, that is (90 − a)
                                    ' wrapped into 0..360. Examples: a = 30 gives 60, a = 120
                                    ' gives 330, a = 200 gives 250, a = 300 gives 150, a = 90
                                    ' gives 0.
                                    If TochTaskSngl >= 0 And TochTaskSngl <= 90 Then TochTaskSngl1 = 90 - TochTaskSngl
                                    If TochTaskSngl > 90 And TochTaskSngl <= 180 Then TochTaskSngl1 = 450 - TochTaskSngl
                                    If TochTaskSngl > 180 And TochTaskSngl <= 270 Then TochTaskSngl1 = 360 - TochTaskSngl + 90
                                    If TochTaskSngl > 270 And TochTaskSngl <= 360 Then TochTaskSngl1 = 360 - TochTaskSngl + 90

                                    ' Splits the decimal bearing into whole degrees, whole minutes
                                    ' and rounded seconds. Example: 60.2541 gives 60°, then 0.2541
                                    ' × 60 = 15.246 gives 15', then 0.246 × 60 = 14.76 rounds to
                                    ' 15ʺ.
                                    Dim i11 As Double = Int(TochTaskSngl1)
                                    Dim i111 As Double = TochTaskSngl1 - i11
                                    Dim i1111 As Double = Int(i111 * 60)
                                    Dim i11111 As Double = Math.Round(((i111 * 60) - i1111) * 60)
                                    ' Rounding can reach 60 seconds, so the overflow is carried
                                    ' into minutes and then into degrees. Example: 59.99999 gives
                                    ' 59° 59' and 59.964 seconds, which rounds to 60 and ends as
                                    ' 60° 0' 0ʺ.
                                    If i11111 >= 60 Then i11111 = 0 : i1111 = i1111 + 1
                                    If i1111 >= 60 Then i1111 = 0 : i11 = i11 + 1
                                    AllMas(kol1, 2) = i11 & "° " & i1111 & "' " & i11111 & "ʺ"
                                End If
                                ' Side length is the plain 2D distance between the two vertices
                                ' with two decimals, filled for every CAD program.
                                AllMas(kol1, 3) = Format(Math.Sqrt(((XX1 - XX2) * (XX1 - XX2)) + ((YY1 - YY2) * (YY1 - YY2))), "0.00")
                            Else

                                ' Closing side: the far end is vertex 0, read from pt(0) and
                                ' pt(1).
                                Dim XX1 As Double = pt(i * 2)
                                Dim YY1 As Double = pt(i * 2 + 1)
                                Dim XX2 As Double = pt(0)
                                Dim YY2 As Double = pt(1)
                                Dim i_2(2), o_2(2) As Double
                                o_2(0) = XX2 : o_2(1) = YY2 : o_2(2) = 0
                                i_2(0) = XX1 : i_2(1) = YY1 : i_2(2) = 0


                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                                    Dim rad As Object
                                    rad = Activdoc.Utility.AngleFromXAxis(i_2, o_2)
                                    Dim TochTaskSngl As Double = rad * 180 / Math.PI

                                    Dim TochTaskSngl1 As Double = 0
                                    If TochTaskSngl >= 0 And TochTaskSngl <= 90 Then TochTaskSngl1 = 90 - TochTaskSngl
                                    If TochTaskSngl > 90 And TochTaskSngl <= 180 Then TochTaskSngl1 = 450 - TochTaskSngl
                                    If TochTaskSngl > 180 And TochTaskSngl <= 270 Then TochTaskSngl1 = 360 - TochTaskSngl + 90
                                    If TochTaskSngl > 270 And TochTaskSngl <= 360 Then TochTaskSngl1 = 360 - TochTaskSngl + 90

                                    Dim i11 As Double = Int(TochTaskSngl1)
                                    Dim i111 As Double = TochTaskSngl1 - i11
                                    Dim i1111 As Double = Int(i111 * 60)
                                    Dim i11111 As Double = Math.Round(((i111 * 60) - i1111) * 60)
                                    If i11111 >= 60 Then i11111 = 0 : i1111 = i1111 + 1
                                    If i1111 >= 60 Then i1111 = 0 : i11 = i11 + 1
                                    AllMas(kol1, 2) = i11 & "° " & i1111 & "' " & i11111 & "ʺ"
                                End If
                                AllMas(kol1, 3) = Format(Math.Sqrt(((XX1 - XX2) * (XX1 - XX2)) + ((YY1 - YY2) * (YY1 - YY2))), "0.00")

                            End If

                            ' Perimeter and area start empty and are set only for the polyline's
                            ' final stored row further down.
                            AllMas(kol1, 4) = ""
                            AllMas(kol1, 5) = ""

                            ' The row is counted before the label is drawn, so a failed label does
                            ' not lose the row.
                            kol1 = kol1 + 1

                            Try
                                Dim p1_0(2) As Double
                                p1_0(0) = pt(i * 2)
                                p1_0(1) = pt(i * 2 + 1)
                                p1_0(2) = 0

                                ' The first vertex creates a real text entity of height 2 on the
                                ' numbering layer and keeps it in blueCircleObj; later vertices
                                ' copy it, inheriting its layer and height, then move it and
                                ' change its text. Str puts a leading space before a positive
                                ' number.
                                If i = 0 Then
                                    myObj = Activdoc.ModelSpace.AddText(Str(nomer_tochki), p1_0, 2)
                                    'заменяем слой
                                    myObj.layer = NewLayerObj.name
                                    blueCircleObj = myObj
                                Else
                                    myObj = blueCircleObj.Copy()
                                    myObj.Insertionpoint = p1_0
                                    myObj.Textstring = Str(nomer_tochki)
                                End If

                                ' Advanced only after the label is placed, since an exception
                                ' above jumps straight to the Catch.
                                nomer_tochki = nomer_tochki + 1

                            Catch ex As Exception

                            End Try

                        End If

                        Try
                            ' At the last vertex the polyline's total length and area go onto the
                            ' last row stored so far, kol1 − 1; if that vertex was a skipped
                            ' duplicate, this is the previous vertex's row. A non-empty column 4
                            ' later produces the summary row in Word.
                            If i = nPoints Then
                                AllMas(kol1 - 1, 4) = Format(ent.Length, "0.00")
                                AllMas(kol1 - 1, 5) = Format(ent.Area, "0.00")
                            End If
                        Catch ex As Exception

                        End Try

                    Next

                    ' The next polyline gets a new group number, and nik0 = 1 keeps the block
                    ' branch from running for the remaining entities.
                    kol2 = kol2 + 1
                    nik0 = 1
                End If

                ' Old-style 2D polyline: Coordinates holds X, Y and Z per vertex, so indexes step
                ' by 3 and nPoints = count / 3 − 1. Example: 12 values give vertices 0 to 3. The
                ' rest mirrors the lightweight branch.
                If ent.ObjectName = "AcDb2dPolyline" Then
                    ' Получим количество угловых точек полилинии
                    Dim nPoints As Integer = CInt((ent.Coordinates.length / 3) - 1)

                    Dim pt As Object

                    ToolStripProgressBar1.Minimum = 0
                    ToolStripProgressBar1.Maximum = nPoints
                    ToolStripProgressBar1.Value = 1
                    ' Извлекаем координаты угловых точек
                    pt = ent.Coordinates
                    For i = 0 To nPoints
                        ToolStripProgressBar1.PerformStep()

                        ' массив Coordinates содержит по 3 элемента на каждую точку
                        Dim nik1 As Integer = 0
                        For i_1 = 0 To kol1 - 1
                            If AllMas(i_1, 1) = Format(pt(i * 3), Первоначальная.OKRUGLENIE) And AllMas(i_1, 0) = Format(pt(i * 3 + 1), Первоначальная.OKRUGLENIE) And AllMas(i_1, 6) = CStr(kol2) Then
                                nik1 = 1
                                Exit For
                            End If

                        Next
                        If nik1 = 0 Then
                            AllMas(kol1, 1) = Format(pt(i * 3), Первоначальная.OKRUGLENIE)
                            AllMas(kol1, 0) = Format(pt(i * 3 + 1), Первоначальная.OKRUGLENIE)
                            AllMas(kol1, 2) = ""
                            AllMas(kol1, 3) = ""
                            AllMas(kol1, 6) = kol2

                            If i <> nPoints Then
                                Dim XX1 As Double = pt(i * 3)
                                Dim YY1 As Double = pt(i * 3 + 1)
                                ' The next vertex starts three values further on, with X at i·3+3
                                ' and Y at i·3+4.
                                Dim XX2 As Double = pt(i * 3 + 3)
                                Dim YY2 As Double = pt(i * 3 + 4)
                                Dim i3(2), o2(2) As Double
                                o2(0) = XX2 : o2(1) = YY2 : o2(2) = 0
                                i3(0) = XX1 : i3(1) = YY1 : i3(2) = 0

                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                                    Dim rad As Object
                                    rad = Activdoc.Utility.AngleFromXAxis(i3, o2)
                                    Dim TochTaskSngl As Double = rad * 180 / Math.PI

                                    Dim TochTaskSngl1 As Double = 0
                                    If TochTaskSngl >= 0 And TochTaskSngl <= 90 Then TochTaskSngl1 = 90 - TochTaskSngl
                                    If TochTaskSngl > 90 And TochTaskSngl <= 180 Then TochTaskSngl1 = 450 - TochTaskSngl
                                    If TochTaskSngl > 180 And TochTaskSngl <= 270 Then TochTaskSngl1 = 360 - TochTaskSngl + 90
                                    If TochTaskSngl > 270 And TochTaskSngl <= 360 Then TochTaskSngl1 = 360 - TochTaskSngl + 90

                                    Dim i11 As Double = Int(TochTaskSngl1)
                                    Dim i111 As Double = TochTaskSngl1 - i11
                                    Dim i1111 As Double = Int(i111 * 60)
                                    Dim i11111 As Double = Math.Round(((i111 * 60) - i1111) * 60)
                                    If i11111 >= 60 Then i11111 = 0 : i1111 = i1111 + 1
                                    If i1111 >= 60 Then i1111 = 0 : i11 = i11 + 1
                                    AllMas(kol1, 2) = i11 & "° " & i1111 & "' " & i11111 & "ʺ"
                                End If
                                AllMas(kol1, 3) = Format(Math.Sqrt(((XX1 - XX2) * (XX1 - XX2)) + ((YY1 - YY2) * (YY1 - YY2))), "0.00")
                            Else
                                Dim XX1 As Double = pt(i * 3)
                                Dim YY1 As Double = pt(i * 3 + 1)
                                ' Closing side back to vertex 0, whose X and Y are still at
                                ' indexes 0 and 1.
                                Dim XX2 As Double = pt(0)
                                Dim YY2 As Double = pt(1)
                                Dim i_2(2), o_2(2) As Double
                                o_2(0) = XX2 : o_2(1) = YY2 : o_2(2) = 0
                                i_2(0) = XX1 : i_2(1) = YY1 : i_2(2) = 0

                                If progIDstr = "AutoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                                    Dim rad As Object
                                    rad = Activdoc.Utility.AngleFromXAxis(i_2, o_2)
                                    Dim TochTaskSngl As Double = rad * 180 / Math.PI

                                    Dim TochTaskSngl1 As Double = 0
                                    If TochTaskSngl >= 0 And TochTaskSngl <= 90 Then TochTaskSngl1 = 90 - TochTaskSngl
                                    If TochTaskSngl > 90 And TochTaskSngl <= 180 Then TochTaskSngl1 = 450 - TochTaskSngl
                                    If TochTaskSngl > 180 And TochTaskSngl <= 270 Then TochTaskSngl1 = 360 - TochTaskSngl + 90
                                    If TochTaskSngl > 270 And TochTaskSngl <= 360 Then TochTaskSngl1 = 360 - TochTaskSngl + 90

                                    Dim i11 As Double = Int(TochTaskSngl1)
                                    Dim i111 As Double = TochTaskSngl1 - i11
                                    Dim i1111 As Double = Int(i111 * 60)
                                    Dim i11111 As Double = Math.Round(((i111 * 60) - i1111) * 60)
                                    If i11111 >= 60 Then i11111 = 0 : i1111 = i1111 + 1
                                    If i1111 >= 60 Then i1111 = 0 : i11 = i11 + 1
                                    AllMas(kol1, 2) = i11 & "° " & i1111 & "' " & i11111 & "ʺ"
                                End If
                                AllMas(kol1, 3) = Format(Math.Sqrt(((XX1 - XX2) * (XX1 - XX2)) + ((YY1 - YY2) * (YY1 - YY2))), "0.00")


                            End If
                            AllMas(kol1, 4) = ""
                            AllMas(kol1, 5) = ""

                            kol1 = kol1 + 1

                            Try
                                Dim p1_0(2) As Double
                                p1_0(0) = pt(i * 3)
                                p1_0(1) = pt(i * 3 + 1)
                                p1_0(2) = 0

                                If i = 0 Then
                                    myObj = Activdoc.ModelSpace.AddText(Str(nomer_tochki), p1_0, 2)
                                    'заменяем слой
                                    myObj.layer = NewLayerObj.name
                                    blueCircleObj = myObj
                                Else
                                    myObj = blueCircleObj.Copy()
                                    myObj.Insertionpoint = p1_0
                                    myObj.Textstring = Str(nomer_tochki)
                                End If

                                nomer_tochki = nomer_tochki + 1

                            Catch ex As Exception

                            End Try

                        End If

                        Try
                            ' Same per-polyline totals as the lightweight branch, placed on the
                            ' last stored row.
                            If i = nPoints Then
                                AllMas(kol1 - 1, 4) = Format(ent.Length, "0.00")
                                AllMas(kol1 - 1, 5) = Format(ent.Area, "0.00")
                            End If
                        Catch ex As Exception

                        End Try

                    Next
                    kol2 = kol2 + 1
                    nik0 = 1
                End If

                ' Blocks are handled only while nik0 is still 0, that is when no polyline came
                ' earlier in the iteration over ss1. The first block reference reached ends the
                ' whole loop through the Exit For at the end of this branch, so entities after it
                ' are not examined.
                If nik0 = 0 Then   'если полилиний нет, приступаем к блокам
                    If ent.ObjectName = "AcDbBlockReference" Then


                        ' определяем имя выделенного блока
                        imyblok = ent.EffectiveName
                        ' определяем соседние блоки
                        Dim mySelectionSet As Object = Activdoc.SelectionSets
                        ' The "Brirolio7" set is removed before being added again, for the same
                        ' reason as the first set.
                        For Each mySelectionSetREC In mySelectionSet
                            ' Same delete-then-add handling as for Brirolio83, applied to the set
                            ' used for the block search.
                            If mySelectionSetREC.Name = "Brirolio7" Then
                                mySelectionSetREC.Delete()
                                Exit For
                            End If
                        Next

                        Dim ss2 As Object

                        ' Filter for Select: DXF group 0 = "insert" keeps block references and
                        ' group 8 = the clicked block's layer keeps only inserts on that layer.
                        ' Mode 5 searches the whole drawing rather than the user's pick.
                        Dim spObj(1) As Short
                        Dim spObjData(1) As Object
                        spObj(0) = 0
                        spObjData(0) = "insert"
                        spObj(1) = 8
                        spObjData(1) = ent.Layer
                        ss2 = Activdoc.SelectionSets.Add("Brirolio7")
                        ss2.Select(5, , , spObj, spObjData)

                        ' Form4 shows progress over the candidate inserts; it is closed after the
                        ' loop and again at L11.
                        Form4.Show()
                        Form4.ProgressBar1.Minimum() = 0
                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Step() = 1
                        Form4.ProgressBar1.Maximum() = ss2.Count

                        Dim obrazecEst As Integer = 0

                        For Each block_rastor In ss2

                            Form4.ProgressBar1.PerformStep()
                            If block_rastor.ObjectName = "AcDbBlockReference" Then
                                ' The layer filter can return other blocks, so a candidate is kept
                                ' only when its effective name, which for dynamic blocks is the
                                ' definition name, matches the clicked block.
                                If block_rastor.EffectiveName = imyblok Then


                                    Dim iPt2 As Object = block_rastor.Insertionpoint
                                    ' Block rows carry only coordinates; angle, length, perimeter,
                                    ' area and group stay empty, so Word gets no summary row for
                                    ' them.
                                    AllMas(kol1, 1) = Format(iPt2(0), Первоначальная.OKRUGLENIE)
                                    AllMas(kol1, 0) = Format(iPt2(1), Первоначальная.OKRUGLENIE)
                                    AllMas(kol1, 2) = ""
                                    AllMas(kol1, 3) = ""
                                    AllMas(kol1, 6) = ""
                                    AllMas(kol1, 4) = ""
                                    AllMas(kol1, 5) = ""
                                    kol1 = kol1 + 1

                                    Try
                                        Dim p1_0(2) As Double
                                        p1_0(0) = iPt2(0)
                                        p1_0(1) = iPt2(1)
                                        p1_0(2) = 0


                                        ' obrazecEst plays the part that i = 0 plays for
                                        ' polylines: the first matching block creates the template
                                        ' text and the rest copy it.
                                        If obrazecEst = 0 Then
                                            myObj = Activdoc.ModelSpace.AddText(Str(nomer_tochki), p1_0, 2)
                                            'заменяем слой
                                            myObj.layer = NewLayerObj.name
                                            blueCircleObj = myObj
                                            obrazecEst = 1
                                        Else
                                            myObj = blueCircleObj.Copy()
                                            myObj.Insertionpoint = p1_0
                                            myObj.Textstring = Str(nomer_tochki)
                                        End If


                                        nomer_tochki = nomer_tochki + 1


                                    Catch ex As Exception

                                    End Try
                                End If
                            End If


                        Next
                        ' Only the first block reference reached is processed.
                        Exit For
                    End If
                End If

            Next

            'счетчик№4!!!

            For i4 = 0 To 200
                ' Steps Form4's bar 201 more times so it shows as full before closing; PerformStep
                ' stops at Maximum.
                Form4.ProgressBar1.PerformStep()
            Next
        Catch ex As Exception

        End Try

        Try

            Form4.Close()

        Catch ex As Exception

        End Try
        '****************************************

        Try
            ' Nothing was collected, for example an empty selection or a pick with neither
            ' polylines nor blocks, so the export ends here with a message.
            If kol1 = 0 Then
                MsgBox("Выберите полилинию или блок!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo L11
            End If

        Catch ex As Exception
        End Try


        Try
            ' Refreshes the CAD display so the new labels are visible before Word opens.
            AcadApp.Update()
            '*************************************
            Dim wrdTable As New Object
            Dim wrdApp As New Object
            Dim wrdDoc As New Object
            ' tipxml becomes 1 only when this handler starts Word itself, so on cancel it quits
            ' that instance alone and leaves a Word session the user already had open.
            Dim tipxml As Integer = 0

            Try
                ' The template in the folder put1 takes precedence over the copy in the Файлы
                ' folder under the startup path; with neither present the export stops.
                If System.IO.File.Exists(put1 & "Ведомость координат №3.docx") Then
                    'шаблон в папке пользователя
                    Try
                        ' GetObject attaches to a running Word and throws when there is none,
                        ' which falls back to starting a new instance.
                        wrdApp = GetObject(, "Word.Application")
                    Catch ex As Exception
                        wrdApp = CreateObject("Word.Application")
                        tipxml = 1
                    End Try
                    wrdDoc = wrdApp.Documents.Open(put1 & "Ведомость координат №3.docx")

                Else
                    If System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость координат №3.docx") Then
                        'шаблон в исходной папке
                        Try
                            wrdApp = GetObject(, "Word.Application")
                        Catch ex As Exception
                            wrdApp = CreateObject("Word.Application")
                            tipxml = 1
                        End Try
                        wrdDoc = wrdApp.Documents.Open(Application.StartupPath & "\Файлы\Ведомость координат №3.docx")

                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")

                        GoTo L11
                    End If

                End If

            Catch ex As Exception
                ' Any failure while locating, starting or opening ends the export with this
                ' message.
                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbCritical + vbSystemModal, "Ошибка")

                GoTo L11
            End Try

            ' Word stays hidden while the table is filled and is shown only after saving or
            ' cancelling.
            wrdApp.Visible = False

            Me.Select()
            SaveFileDialog1.FileName = "Ведомость координат"
            SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Try
                    ' startForm1 runs on a separate thread during the fill; it is aborted after
                    ' saving and again at L11, where an exception from a thread never started is
                    ' ignored.
                    thread10 = New Thread(AddressOf startForm1)
                    thread10.Start()
                Catch ex As Exception

                End Try

                Dim ii, yu As Integer
                ' ii is the next table row, starting at 2 so row 1 of the template table is left
                ' as it is; yu numbers the polyline summary rows from 1.
                ii = 2 : yu = 1
                wrdTable = wrdDoc.Tables(1)

                For yy = 0 To kol1 - 1

                    ' A row is appended only when the template table runs out, so existing
                    ' template rows are filled first.
                    If ii > wrdTable.Rows.Count Then
                        wrdTable.Rows.Add()
                    End If

                    ' Добавление
                    wrdTable.Cell(ii, 1).Range.Text = nompol
                    ' nompol numbers the Word rows and stays advanced after the handler returns,
                    ' so the next run's labels and rows continue from here.
                    nompol = nompol + 1
                    ' Word columns 2 and 3 receive AllMas columns 0 and 1, drawing Y then X,
                    ' followed by the bearing and the side length.
                    wrdTable.Cell(ii, 2).Range.Text = AllMas(yy, 0)
                    wrdTable.Cell(ii, 3).Range.Text = AllMas(yy, 1)
                    wrdTable.Cell(ii, 4).Range.Text = AllMas(yy, 2)
                    wrdTable.Cell(ii, 5).Range.Text = AllMas(yy, 3)

                    ii = ii + 1

                    'длина
                    If AllMas(yy, 4) <> "" Then

                        ' Only a polyline's last row has a perimeter, so a summary row "Участок
                        ' №n" with P and, when present, S follows each polyline's points. Example:
                        ' polylines of 4 and 3 points fill rows 2 to 5, a summary at 6, rows 7 to
                        ' 9 and a summary at 10.
                        Try
                            If ii > wrdTable.Rows.Count Then
                                wrdTable.Rows.Add()
                            End If

                            ' Добавление
                            wrdTable.Cell(ii, 1).Range.Text = "Участок №" & yu
                            wrdTable.Cell(ii, 4).Range.Text = "P=" & AllMas(yy, 4) & " м"
                            If AllMas(yy, 5) <> "" Then
                                wrdTable.Cell(ii, 5).Range.Text = "S=" & AllMas(yy, 5) & " м²"
                            End If
                            ii = ii + 1
                            yu = yu + 1
                        Catch ex As Exception

                        End Try


                    End If

                Next
                Try
                    ' SHTAMPZapoln works on the document with argument 1; an error from it does
                    ' not stop saving.
                    SHTAMPZapoln(wrdDoc, 1)
                Catch ex As Exception
                End Try
                ' Saves to the chosen path; an error here or after it drops into the outer Catch
                ' and on to L11 with no message.
                wrdDoc.SaveAs(SaveFileDialog1.FileName)

                wrdDoc.Activate()
                wrdApp.Visible = True
                Try
                    thread10.Abort()
                Catch ex As Exception

                End Try
                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", vbInformation + vbSystemModal, "Сообщение")

            Else
                ' On cancel the template is closed unsaved, Word is made visible, and it is quit
                ' only if this handler started it.
                wrdDoc.Close()
                '*************************************
                wrdApp.Visible = True
                If tipxml = 1 Then
                    wrdApp.Quit()
                End If

            End If

        Catch ex As Exception

        End Try

' Common exit where every GoTo and the normal end of the handler meet to undo the interface
' changes made above.
L11:

        Try
            ' Wrapped in a Try because thread10 may never have been started on this path.
            thread10.Abort()
        Catch ex As Exception

        End Try

        Dim i5 As Integer
        ' Restores the toolbar hidden at the start and resets the progress bar to 0.
        For i5 = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(i5).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        '****************************************
        Try
            ' Closing Form4 again covers jumps that reached L11 before the earlier Close.
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub


End Class
