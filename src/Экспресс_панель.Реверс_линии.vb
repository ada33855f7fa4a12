' Reverses the direction of one selected route in the open CAD drawing when the menu item is
' clicked, for either a cable route (Namelinii) or a pole route (NameliniiV). After the checks and
' a confirmation, the route's rows are read from a grid from last to first. Each drawing object
' takes its number from the original forward order and takes over geometry from its neighbour, and
' is then collected into an array. A second pass over that array rewrites each object's extended
' data with the handles of its new previous and next objects. Bounds gathered along the way drive
' a final zoom, and a progress form is stepped and then closed.
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Linq
Imports System.Drawing.Drawing2D


Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to label2 so that the progress form is closed. The only exception is
    ''' the return after FunCAD. Any exception in the body is swallowed by the outer Try, which also
    ''' falls through to label2.
    ''' </summary>
    Private Sub ToolStripMenuItem81_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem81.Click
        Try

            ' Exactly one of the two route names must be set. If neither is set the user gets an
            ' information message, and if both are set the user gets an error.
            If Namelinii = "" And NameliniiV = "" Then
                MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
                GoTo label2
            End If

            If Namelinii <> "" And NameliniiV <> "" Then
                MsgBox("Только для одной линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo label2
            End If
            ' linii counts the selected routes, and more than one is refused.
            If linii > 1 Then
                MsgBox("Только для одной линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo label2
            End If
            ' A '^' in the pole route name means that several routes were joined. When this check
            ' passes, the later split of NameliniiV therefore always yields a single entry.
            If NameliniiV.Contains("^") Then
                MsgBox("Только для одной линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo label2
            End If
            ' The active document name is remembered so that a change of document during FunCAD
            ' can be detected afterwards.
            Dim nameAct As String = Кабель_основная.Activdoc.Name
            Dim i As Integer = 0

            ' FunCAD receives i together with the CAD application and document. When i comes back
            ' as 1, the handler returns at once and does not reach label2.
            Call Кабель_основная.FunCAD(i, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            If i = 1 Then

                Exit Sub
            End If

            ' If the active drawing has changed, the panel's selection belongs to another
            ' document. The button caption, the three combo boxes and both route names are
            ' therefore reset, and the user is asked to choose again.
            If Кабель_основная.Activdoc.Name <> nameAct Then
                ToolStripSplitButton2.Text = "Выберите линию!"
                Try
                    ' The caption just assigned has 15 characters, so this test selects the
                    ' 700-pixel width. The 800-pixel width is used only for captions longer than
                    ' 21 characters.
                    If ToolStripSplitButton2.Text.Length > 21 Then
                        Me.Size = New System.Drawing.Size(800, 30)
                    Else
                        Me.Size = New System.Drawing.Size(700, 30)
                    End If
                Catch

                End Try
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                ToolStripComboBox4.Items.Clear()
                Namelinii = ""
                NameliniiV = ""
                MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
                GoTo label2
            End If
            ' k is reused as the loop counter of the section filter in the duplicate check below.
            Dim k As Integer = 0
            Dim l As Integer = 0
            Dim m As Integer = 0
            Dim slayM As String
            Dim otvet As MsgBoxResult

            slayM = "Вы уверены, что хотите ВЫПОЛНИТЬ реверс трассы ZENTATIX???"
            ' Any answer other than Yes cancels the whole command and goes to label2.
            otvet = MsgBox(slayM, vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
            If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then
                GoTo label2
            End If

            ' Укрупненно becomes 1 once any route has been processed. Only then do the final zoom,
            ' the last progress steps and the success toast run.
            Dim Укрупненно As Integer = 0

            Dim knoptext As String = ""

            ' pointA and pintB are the lower-left and upper-right corners of the zoom window.
            ' Their Z element stays 0.
            Dim pointA() As Double = New Double(2) {}
            Dim pintB() As Double = New Double(2) {}
            ' The bounds start at extreme values, so the first point seen replaces both the
            ' minimum and the maximum. They are never reset between routes, so the final window
            ' covers every route processed.
            Dim MinX As Double = 1000000000.0
            Dim MaxX As Double = -100000000.0
            Dim MinY As Double = 1000000000.0
            Dim MaxY As Double = -100000000.0
            Try
                If Namelinii <> "" Then
                    ' Namelinii may hold several route names joined by '^', and each one is
                    ' processed in turn.
                    Dim nameliniiM() As String = Namelinii.Split("^")

                    For reploff = 0 To nameliniiM.Length - 1
                        Dim ArrayCoordinatesLinii() As Double = New Double(50000) {}
                        Dim MyPoligon As Object = Nothing

                        Dim Polyindex As Integer = 0
                        Dim message As String = ""
                        Dim one As String = ""
                        Dim PolyVis As Integer = 0
                        Try
                            ' MASSIVtab is called with the route name and 1, and the rows of
                            ' DataGridView2 are read after it. Any exception from the call is
                            ' ignored, so processing goes on with whatever the grid holds.
                            Call MASSIVtab(nameliniiM(reploff), 1)
                        Catch ex As Exception

                        End Try


                        Try
                            ' Duplicate check: a row is reported when a later row has the same
                            ' column 3 value. Its column 2 value is added to message wrapped in
                            ' spaces, and the Contains test on " value " keeps each number from
                            ' being listed twice.
                            For i = 0 To DataGridView2.RowCount - 2
                                ' When no item or the first item is selected in
                                ' ToolStripComboBox4, every row is checked. Otherwise only rows
                                ' are checked whose column 18 holds a '^'-separated entry whose
                                ' first '*' field equals the combo text.
                                If ToolStripComboBox4.SelectedIndex <= 0 Then
                                    If message.Contains(" " + DataGridView2(2, i).Value + " ") = False Then

                                        For j = i + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2(3, i).Value = DataGridView2(3, j).Value Then

                                                message = message + " " + DataGridView2(2, i).Value + " "
                                                Exit For
                                            End If
                                        Next


                                    End If
                                Else
                                    ' Example: with column 18 "A*1^B*2" and combo text "B", the
                                    ' second entry matches. Exit For stops after the first
                                    ' matching entry, so each row is checked at most once.
                                    Dim arraI() As String = DataGridView2(18, i).Value.ToString.Split("^")
                                    For k = 0 To arraI.Length - 1
                                        Dim arrayP() As String = arraI(k).Split("*")

                                        If arrayP(0) = ToolStripComboBox4.Text Then


                                            If message.Contains(" " + DataGridView2(2, i).Value + " ") = False Then

                                                For j = i + 1 To DataGridView2.RowCount - 1
                                                    If DataGridView2(3, i).Value = DataGridView2(3, j).Value Then

                                                        message = message + " " + DataGridView2(2, i).Value + " "
                                                        Exit For
                                                    End If
                                                Next


                                            End If
                                            Exit For
                                        End If
                                    Next

                                End If
                            Next

                            ' Declining the duplicate warning skips only the current route,
                            ' through Continue For on the route loop. Other routes in Namelinii
                            ' are still processed.
                            If message <> "" Then
                                message = "На трассе: " & nameliniiM(reploff) & "-одинаковые участки №:" & message

                                slayM = message & vbCr & "Продолжить???"

                                otvet = MsgBox(slayM, vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
                                If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then
                                    Continue For
                                End If

                            End If
                        Catch ex As Exception

                        End Try


                        ' massiv collects the objects in their new order. Column 0 holds the
                        ' drawing object, column 1 holds 0 for a block and 1 for a polyline or
                        ' multiline, and column 2 holds the polyline's number text. k1 counts the
                        ' entries, and l1 is a forward row index used to take numbers in the
                        ' original order.
                        Dim massiv(5000, 2) As Object
                        Dim k1 As Integer = 0
                        Dim l1 As Integer = 0
                        ' objarcel2, XataPolig2, Xdatatext3_1 and xdatainsert1 carry the block
                        ' handled on the previous step. A block is finished only when its
                        ' successor in reversed order is read.
                        Dim objarcel1 As Object = New Object
                        Dim objarcel2 As Object = New Object
                        Dim XDataPolig As Object = Nothing
                        Dim XataPolig2 As Object = Nothing
                        Dim xdatainsert1 As Object = Nothing
                        Dim PointFirst As Object = Nothing
                        Dim Xdatatext3_1 As Object = Nothing
                        Dim XdataInsert2 As Object = Nothing
                        If DataGridView2.RowCount <> 0 Then
                            ' Rows are walked from last to first, which is what reverses the
                            ' route. Each row also advances the progress bar on Form4.
                            For i = DataGridView2.RowCount - 1 To 0 Step -1
                                Form4.ProgressBar1.PerformStep()

                                ' l1 skips polyline and multiline rows, so numbers taken from
                                ' column 2 at l1 come only from block rows and follow the forward
                                ' order. Example: with row 0 a block, row 1 a polyline and row 2 a
                                ' block, l1 goes from 0 to 2.
                                Do While DataGridView2(6, l1).Value = "Кабельная полилиния" Or DataGridView2(6, l1).Value = "Кабельная мультилиния"
                                    l1 = l1 + 1
                                Loop
                                ' For block rows, the object is fetched by the handle in column 0,
                                ' together with its attributes and dynamic block properties.
                                ' Column 12 holds its insertion point, which widens the bounds.
                                If DataGridView2(6, i).Value <> "Кабельная полилиния" And DataGridView2(6, i).Value <> "Кабельная мультилиния" Then
                                    objarcel1 = Кабель_основная.Activdoc.HandleToObject(DataGridView2(0, i).Value)
                                    XDataPolig = objarcel1.GetAttributes
                                    PointFirst = objarcel1.GetDynamicBlockProperties
                                    XdataInsert2 = DataGridView2(12, i).Value
                                    If XdataInsert2(0) > MaxX Then
                                        MaxX = XdataInsert2(0)
                                    End If
                                    If XdataInsert2(0) < MinX Then
                                        MinX = XdataInsert2(0)
                                    End If

                                    If XdataInsert2(1) > MaxY Then
                                        MaxY = XdataInsert2(1)
                                    End If
                                    If XdataInsert2(1) < MinY Then
                                        MinY = XdataInsert2(1)
                                    End If

                                    ' The first row visited, the last grid row, has no predecessor
                                    ' yet. It is only appended to massiv, in the Else branch
                                    ' further down.
                                    If i <> DataGridView2.RowCount - 1 Then
                                        ' For cable-line and coupling rows, the previously visited
                                        ' block receives values from this row. It takes the number
                                        ' at the forward index l1, and its dynamic properties are
                                        ' copied from the current block in mirrored pairs, so it
                                        ' now points the opposite way.
                                        If DataGridView2(6, i).Value = "Кабельная линия" Or DataGridView2(6, i).Value = "Муфта" Then
                                            Xdatatext3_1(0).TextString = DataGridView2(2, l1).Value 'Номерзнака

                                            l1 = l1 + 1

                                            XataPolig2(8).value = PointFirst(8).value
                                            XataPolig2(3).value = PointFirst(3).value

                                            ' Property 4 is turned by π, that is 180 degrees. For
                                            ' example, an angle of π/2 becomes -π/2.
                                            XataPolig2(4).value = PointFirst(4).value - Math.PI
                                            ' When the property collection has more than 90
                                            ' entries, properties 42 and 44 are left as they are.
                                            ' Otherwise they are swapped like the other pairs.
                                            If XataPolig2.Length > 90 Then

                                            Else
                                                XataPolig2(42).value = PointFirst(44).value
                                                XataPolig2(44).value = PointFirst(42).value
                                            End If
                                            XataPolig2(24).value = PointFirst(26).value
                                            XataPolig2(26).value = PointFirst(24).value

                                            ' The pairs 16-22 and 18-20 are exchanged crosswise,
                                            ' which mirrors their order.
                                            XataPolig2(16).value = PointFirst(22).value
                                            XataPolig2(18).value = PointFirst(20).value
                                            XataPolig2(20).value = PointFirst(18).value
                                            XataPolig2(22).value = PointFirst(16).value
                                            ' objarcel2 is the previous block, the one just
                                            ' edited. Update makes the drawing show its new
                                            ' properties.
                                            objarcel2.Update()
                                            ' At row 0, the last row visited, the current block
                                            ' has no successor to hand its values to. It therefore
                                            ' gets property 8 set to the fixed text and the next
                                            ' number directly, and it is appended.
                                            If i = 0 Then
                                                PointFirst(8).value = "15) Точка"
                                                XDataPolig(0).TextString = DataGridView2(2, l1).Value
                                                massiv(k1, 0) = objarcel1
                                                massiv(k1, 1) = 0
                                                massiv(k1, 2) = ""
                                                k1 = k1 + 1
                                            Else
                                                Try
                                                    ' If the next row to visit (i-1) is a ГНБ row, this
                                                    ' block is not appended now. The ГНБ branch appends
                                                    ' it right after the ГНБ block. The Try covers the
                                                    ' read of row i-1.
                                                    If DataGridView2(6, i - 1).Value <> "ГНБ" Then
                                                        massiv(k1, 0) = objarcel1
                                                        massiv(k1, 1) = 0
                                                        massiv(k1, 2) = ""
                                                        k1 = k1 + 1
                                                    End If
                                                Catch ex As Exception

                                                End Try


                                            End If
                                        End If
                                        ' For ГНБ rows, the block is moved to its end point in
                                        ' column 13, its property 5 angle is turned by π, and it
                                        ' gets the current number.
                                        If DataGridView2(6, i).Value = "ГНБ" Then
                                            objarcel1.Insertionpoint = DataGridView2(13, i).Value 'Точка начала инсерта
                                            PointFirst(5).value = PointFirst(5).value - Math.PI
                                            XDataPolig(0).TextString = DataGridView2(2, l1).Value
                                            Try
                                                Dim POintGNB1(2) As Double
                                                Dim POintGNB2(2) As Double
                                                ' Columns 12 and 13 are the start and end points.
                                                ' Each X-type property is reduced by dx = end X -
                                                ' start X, and each Y-type property by dy. Example:
                                                ' a start of (0,0) and an end of (30,4) give dx 30
                                                ' and dy 4, so a property value of 30 becomes 0.
                                                ' DISTANCE is used as an index in place of 10.
                                                POintGNB1 = DataGridView2(12, i).Value
                                                POintGNB2 = DataGridView2(13, i).Value
                                                PointFirst(7).value = PointFirst(7).value - (POintGNB2(0) - POintGNB1(0))
                                                PointFirst(8).value = PointFirst(8).value - (POintGNB2(1) - POintGNB1(1))
                                                PointFirst(9).value = PointFirst(9).value - (POintGNB2(0) - POintGNB1(0))
                                                PointFirst(DISTANCE).value = PointFirst(DISTANCE).value - (POintGNB2(1) - POintGNB1(1))
                                                PointFirst(11).value = PointFirst(11).value - (POintGNB2(0) - POintGNB1(0))
                                                PointFirst(12).value = PointFirst(12).value - (POintGNB2(1) - POintGNB1(1))
                                                PointFirst(24).value = PointFirst(24).value - (POintGNB2(0) - POintGNB1(0))
                                                PointFirst(25).value = PointFirst(25).value - (POintGNB2(1) - POintGNB1(1))
                                            Catch ex As Exception

                                            End Try

                                            ' The ГНБ block is appended first. The previous block
                                            ' (objarcel2) is then moved to this ГНБ's start point
                                            ' and appended after it, with the number that follows
                                            ' the ГНБ's number.
                                            massiv(k1, 0) = objarcel1
                                            massiv(k1, 1) = 0
                                            massiv(k1, 2) = ""
                                            k1 = k1 + 1

                                            objarcel2.Insertionpoint = DataGridView2(12, i).Value 'Точка начала инсерта
                                            ' The state is rolled back to the previous block.
                                            ' After the shared assignments below, the block before
                                            ' the ГНБ is still the one the next visited row hands
                                            ' its values to.
                                            objarcel1 = objarcel2
                                            XDataPolig = Xdatatext3_1
                                            XDataPolig(0).TextString = DataGridView2(2, l1 + 1).Value
                                            l1 = l1 + 1
                                            PointFirst = XataPolig2
                                            XdataInsert2 = xdatainsert1
                                            massiv(k1, 0) = objarcel1
                                            massiv(k1, 1) = 0
                                            massiv(k1, 2) = ""
                                            k1 = k1 + 1


                                        End If


                                    Else


                                        massiv(k1, 0) = objarcel1
                                        massiv(k1, 1) = 0
                                        massiv(k1, 2) = ""
                                        k1 = k1 + 1
                                    End If

                                    ' The current block becomes the previous block for the next
                                    ' iteration. PolyVis records that something of this route was
                                    ' found.
                                    objarcel2 = objarcel1

                                    Xdatatext3_1 = XDataPolig
                                    XataPolig2 = PointFirst
                                    xdatainsert1 = XdataInsert2
                                    PolyVis = 1

                                Else
                                    ' For polyline and multiline rows, both end points in columns
                                    ' 12 and 13 widen the bounds on X and Y.
                                    Dim MinMaxX(2) As Double
                                    Dim MinmaxY(2) As Double
                                    MinMaxX = DataGridView2(12, i).Value
                                    MinmaxY = DataGridView2(13, i).Value
                                    If MinMaxX(0) > MaxX Then
                                        MaxX = MinMaxX(0)
                                    End If
                                    If MinMaxX(0) < MinX Then
                                        MinX = MinMaxX(0)
                                    End If

                                    If MinMaxX(1) > MaxY Then
                                        MaxY = MinMaxX(1)
                                    End If
                                    If MinMaxX(1) < MinY Then
                                        MinY = MinMaxX(1)
                                    End If
                                    If MinmaxY(0) > MaxX Then
                                        MaxX = MinmaxY(0)
                                    End If
                                    If MinmaxY(0) < MinX Then
                                        MinX = MinmaxY(0)
                                    End If

                                    If MinmaxY(1) > MaxY Then
                                        MaxY = MinmaxY(1)
                                    End If
                                    If MinmaxY(1) < MinY Then
                                        MinY = MinmaxY(1)
                                    End If
                                    If DataGridView2(6, i).Value = "Кабельная полилиния" Then

                                        Try


                                            Dim objarcel2P As Object
                                            ' A lightweight polyline's Coordinates are flat X,Y
                                            ' pairs. The loop reads the pairs from last to first
                                            ' to reverse the vertex order.
                                            objarcel2P = Кабель_основная.Activdoc.HandleToObject(DataGridView2(0, i).Value)
                                            Dim MasP() As Double
                                            MasP = objarcel2P.Coordinates
                                            Dim iP As Integer = 0

                                            Dim mas2P(50000) As Double

                                            ' A pair is kept only when its X or Y differs by more
                                            ' than 0.05 from the last pair kept, which drops
                                            ' near-duplicate vertices. Example: {0,0, 10,0,
                                            ' 10,0.01, 20,5} becomes {20,5, 10,0.01, 0,0}, because
                                            ' (10,0) lies within 0.05 of (10,0.01).
                                            For z = MasP.Length - 1 To 1 Step -2
                                                If z = MasP.Length - 1 Then
                                                    mas2P(iP) = MasP(z - 1)
                                                    iP = iP + 1
                                                    mas2P(iP) = MasP(z)
                                                    iP = iP + 1
                                                Else
                                                    If (Math.Abs(mas2P(iP - 2) - MasP(z - 1)) > 0.05) Or (Math.Abs(mas2P(iP - 1) - MasP(z)) > 0.05) Then

                                                        mas2P(iP) = MasP(z - 1)
                                                        iP = iP + 1
                                                        mas2P(iP) = MasP(z)
                                                        iP = iP + 1
                                                    End If
                                                End If

                                            Next
                                            ' mas2P has room for 50001 values and is trimmed to
                                            ' the count written. When the polyline has at least
                                            ' one vertex, the first pair is always written.
                                            ReDim Preserve mas2P(iP - 1)
                                            objarcel2P.Coordinates = mas2P

                                            ' The polyline enters massiv with flag 1 and the
                                            ' number at l1. l1 is not advanced, so the next block
                                            ' that takes a number uses the same value.
                                            massiv(k1, 0) = objarcel2P
                                            massiv(k1, 1) = 1
                                            massiv(k1, 2) = DataGridView2(2, l1).Value
                                            k1 = k1 + 1

                                            objarcel2P.Update()
                                        Catch ex As Exception

                                        End Try


                                    End If
                                    If DataGridView2(6, i).Value = "Кабельная мультилиния" Then
                                        Try
                                            Dim objarcel2P As Object
                                            ' Multiline coordinates are flat X,Y,Z triples, read
                                            ' from the last triple down. Z is written as 0.
                                            objarcel2P = Кабель_основная.Activdoc.HandleToObject(DataGridView2(0, i).Value)
                                            Dim MasP() As Double
                                            MasP = objarcel2P.Coordinates
                                            Dim iP As Integer = 0

                                            Dim mas2P(50000) As Double

                                            ' The same 0.05 filter on X and Y applies here.
                                            ' Example: for {0,0,5, 10,0,5}, z takes the values 5
                                            ' and then 2, and the result is {10,0,0, 0,0,0}.
                                            For z = MasP.Length - 1 To 1 Step -3


                                                If z = MasP.Length - 1 Then
                                                    mas2P(iP) = MasP(z - 2)
                                                    iP = iP + 1
                                                    mas2P(iP) = MasP(z - 1)
                                                    iP = iP + 1
                                                    mas2P(iP) = 0
                                                    iP = iP + 1
                                                Else
                                                    If (Math.Abs(mas2P(iP - 3) - MasP(z - 2)) > 0.05) Or (Math.Abs(mas2P(iP - 2) - MasP(z - 1)) > 0.05) Then

                                                        mas2P(iP) = MasP(z - 2)
                                                        iP = iP + 1
                                                        mas2P(iP) = MasP(z - 1)
                                                        iP = iP + 1
                                                        mas2P(iP) = 0
                                                        iP = iP + 1

                                                    End If
                                                End If

                                            Next
                                            ReDim Preserve mas2P(iP - 1)

                                            objarcel2P.Coordinates = mas2P
                                            massiv(k1, 0) = objarcel2P
                                            massiv(k1, 1) = 1
                                            massiv(k1, 2) = DataGridView2(2, l1).Value
                                            k1 = k1 + 1

                                            objarcel2P.Update()

                                        Catch ex As Exception

                                        End Try

                                    End If
                                    PolyVis = 1


                                End If

                            Next
                        End If

                        ' If nothing of the route was found, the progress form is closed and the
                        ' missing route name is shown. The linking pass and the zoom corners are
                        ' then skipped for this route.
                        If PolyVis = 0 Then
                            Try
                                Form4.Close()
                            Catch ex As Exception

                            End Try
                            MsgBox("НЕ обнаружена линия: " & nameliniiM(reploff), vbInformation + vbSystemModal, "Сообщение")
                        Else
                            Try
                                Dim objEnd As Object = Nothing
                                Dim objStap As Object = Nothing
                                Dim objStap2 As Object = Nothing
                                ' Linking pass: each entry's extended data under the "KVL_proekt"
                                ' application receives the handles of its neighbours in massiv,
                                ' that is, in the new order. Group code 1001 marks the application
                                ' name and 1000 marks a string item.
                                For obj = 0 To k1 - 1
                                    ' The first entry has no predecessor. If k1 is 1, massiv(1, 0)
                                    ' is empty, so reading its Handle throws and the entry keeps
                                    ' its old data.
                                    If obj = 0 Then
                                        objEnd = massiv(obj, 0)
                                        objStap2 = massiv(obj + 1, 0)
                                        ' Blocks use four items: the application name, the
                                        ' previous handle, the next handle, and item 3 kept from
                                        ' the existing data. Here the previous handle is an empty
                                        ' string.
                                        If massiv(obj, 1) = 0 Then
                                            Try
                                                Dim DataRegIst(3) As Short
                                                Dim DataRegIstXd(3) As Object
                                                DataRegIst(0) = 1001
                                                DataRegIst(1) = 1000
                                                DataRegIst(2) = 1000
                                                DataRegIst(3) = 1000
                                                Dim namePolyobj As Object = Nothing
                                                Dim XDataPolylineBlock As Object = Nothing

                                                objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                                DataRegIstXd(0) = "KVL_proekt"
                                                DataRegIstXd(1) = ""
                                                DataRegIstXd(2) = objStap2.Handle
                                                DataRegIstXd(3) = XDataPolylineBlock(3)
                                                objEnd.SetXData(DataRegIst, DataRegIstXd)
                                            Catch ex As Exception

                                            End Try

                                        Else
                                            ' Polylines use eight items. The number gets ".1"
                                            ' appended, items 2 to 5 and item 7 are copied from
                                            ' the existing data, and item 6 is "^" followed by the
                                            ' next handle, so the empty previous side comes before
                                            ' the '^'.
                                            Try
                                                Dim DataRegIst(7) As Short
                                                Dim DataRegIstXd(7) As Object
                                                DataRegIst(0) = 1001
                                                DataRegIst(1) = 1000
                                                DataRegIst(2) = 1000
                                                DataRegIst(3) = 1000
                                                DataRegIst(4) = 1000
                                                DataRegIst(5) = 1000
                                                DataRegIst(6) = 1000
                                                DataRegIst(7) = 1000
                                                Dim namePolyobj As Object = Nothing
                                                Dim XDataPolylineBlock As Object = Nothing

                                                objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                                DataRegIstXd(0) = "KVL_proekt"
                                                DataRegIstXd(1) = massiv(obj, 2) + ".1"
                                                DataRegIstXd(2) = XDataPolylineBlock(2)
                                                DataRegIstXd(3) = XDataPolylineBlock(3)
                                                DataRegIstXd(4) = XDataPolylineBlock(4)
                                                DataRegIstXd(5) = XDataPolylineBlock(5)
                                                DataRegIstXd(6) = "^" + objStap2.Handle
                                                DataRegIstXd(7) = XDataPolylineBlock(7)
                                                objEnd.SetXData(DataRegIst, DataRegIstXd)
                                            Catch ex As Exception

                                            End Try

                                        End If


                                        Continue For

                                    End If

                                    ' The last entry gets an empty next handle. For a polyline,
                                    ' item 6 becomes the previous handle followed by "^".
                                    If obj = k1 - 1 Then
                                        objEnd = massiv(obj, 0)
                                        objStap = massiv(obj - 1, 0)
                                        If massiv(obj, 1) = 0 Then
                                            Try
                                                Dim DataRegIst(3) As Short
                                                Dim DataRegIstXd(3) As Object
                                                DataRegIst(0) = 1001
                                                DataRegIst(1) = 1000
                                                DataRegIst(2) = 1000
                                                DataRegIst(3) = 1000

                                                Dim namePolyobj As Object = Nothing
                                                Dim XDataPolylineBlock As Object = Nothing

                                                objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                                DataRegIstXd(0) = "KVL_proekt"
                                                DataRegIstXd(1) = objStap.Handle
                                                DataRegIstXd(2) = ""
                                                DataRegIstXd(3) = XDataPolylineBlock(3)

                                                objEnd.SetXData(DataRegIst, DataRegIstXd)
                                            Catch ex As Exception

                                            End Try

                                        Else
                                            Try
                                                Dim DataRegIst(7) As Short
                                                Dim DataRegIstXd(7) As Object
                                                DataRegIst(0) = 1001
                                                DataRegIst(1) = 1000
                                                DataRegIst(2) = 1000
                                                DataRegIst(3) = 1000
                                                DataRegIst(4) = 1000
                                                DataRegIst(5) = 1000
                                                DataRegIst(6) = 1000
                                                DataRegIst(7) = 1000
                                                Dim namePolyobj As Object = Nothing
                                                Dim XDataPolylineBlock As Object = Nothing

                                                objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                                DataRegIstXd(0) = "KVL_proekt"
                                                DataRegIstXd(1) = massiv(obj, 2) + ".1"
                                                DataRegIstXd(2) = XDataPolylineBlock(2)
                                                DataRegIstXd(3) = XDataPolylineBlock(3)
                                                DataRegIstXd(4) = XDataPolylineBlock(4)
                                                DataRegIstXd(5) = XDataPolylineBlock(5)
                                                DataRegIstXd(6) = objStap.Handle + "^"
                                                DataRegIstXd(7) = XDataPolylineBlock(7)
                                                objEnd.SetXData(DataRegIst, DataRegIstXd)
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    Else
                                        ' Middle entries get both neighbours. For a polyline, item
                                        ' 6 is the previous handle, then "^", then the next
                                        ' handle.
                                        objStap = massiv(obj - 1, 0)
                                        objEnd = massiv(obj, 0)
                                        objStap2 = massiv(obj + 1, 0)
                                        If massiv(obj, 1) = 0 Then
                                            Try
                                                Dim DataRegIst(3) As Short
                                                Dim DataRegIstXd(3) As Object
                                                DataRegIst(0) = 1001
                                                DataRegIst(1) = 1000
                                                DataRegIst(2) = 1000
                                                DataRegIst(3) = 1000
                                                Dim namePolyobj As Object = Nothing
                                                Dim XDataPolylineBlock As Object = Nothing

                                                objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                                DataRegIstXd(0) = "KVL_proekt"
                                                DataRegIstXd(1) = objStap.Handle
                                                DataRegIstXd(2) = objStap2.Handle
                                                DataRegIstXd(3) = XDataPolylineBlock(3)
                                                objEnd.SetXData(DataRegIst, DataRegIstXd)
                                            Catch ex As Exception

                                            End Try

                                        Else
                                            Try
                                                Dim DataRegIst(7) As Short
                                                Dim DataRegIstXd(7) As Object
                                                DataRegIst(0) = 1001
                                                DataRegIst(1) = 1000
                                                DataRegIst(2) = 1000
                                                DataRegIst(3) = 1000
                                                DataRegIst(4) = 1000
                                                DataRegIst(5) = 1000
                                                DataRegIst(6) = 1000
                                                DataRegIst(7) = 1000
                                                Dim namePolyobj As Object = Nothing
                                                Dim XDataPolylineBlock As Object = Nothing

                                                objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                                DataRegIstXd(0) = "KVL_proekt"
                                                DataRegIstXd(1) = massiv(obj, 2) + ".1"
                                                DataRegIstXd(2) = XDataPolylineBlock(2)
                                                DataRegIstXd(3) = XDataPolylineBlock(3)
                                                DataRegIstXd(4) = XDataPolylineBlock(4)
                                                DataRegIstXd(5) = XDataPolylineBlock(5)
                                                DataRegIstXd(6) = objStap.Handle + "^" + objStap2.Handle
                                                DataRegIstXd(7) = XDataPolylineBlock(7)
                                                objEnd.SetXData(DataRegIst, DataRegIstXd)
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    End If
                                Next

                            Catch ex As Exception

                            End Try

                            Укрупненно = 1

                            ' When all points of a route coincide, the route gets a 60 by 60
                            ' window around that point. For example, a single point at (100,200)
                            ' gives corners (70,170) and (130,230).
                            If MaxX <> MinX Or MaxY <> MinY Then
                                pointA(0) = MinX
                                pointA(1) = MinY

                                pintB(0) = MaxX
                                pintB(1) = MaxY

                            Else
                                pointA(0) = MinX - 30
                                pointA(1) = MinY - 30

                                pintB(0) = pointA(0) + 60
                                pintB(1) = pointA(1) + 60
                            End If
                        End If

                    Next
                End If
            Catch ex As Exception

            End Try

            Try
                ' For pole routes, ArrayBlock and k1 are declared outside the route loop, so the
                ' poles of every route go into one chain. p1 is a forward row index that finds the
                ' next main-line pole in the original order.
                If NameliniiV <> "" Then
                    Dim ArrayBlock(5000, 2) As Object
                    Dim k1 As Integer = 0
                    Dim objarcel As Object = Nothing
                    Dim p1 As Integer = 0
                    Dim nameliniiMV() As String = NameliniiV.Split("^")
                    For reps = 0 To nameliniiMV.Length - 1

                        Dim Strids As Integer = 0
                        Dim message As String = ""
                        Dim PolyVis As Integer = 0
                        Dim one As String = ""
                        ' MASSIVPAM is called with the route name, and the rows read below come
                        ' from DataGridView10.
                        Call MASSIVPAM(nameliniiMV(reps))

                        Try


                            ' This duplicate check runs over the pole numbers in column 3 and uses
                            ' the same space-wrapped accumulation as the cable check. Declining
                            ' jumps to label, which clears the grid and moves on to the next
                            ' route.
                            For i = 0 To DataGridView10.RowCount - 2

                                If message.Contains(" " + DataGridView10(3, i).Value + " ") = False Then

                                    For j = i + 1 To DataGridView10.RowCount - 1
                                        If DataGridView10(3, i).Value = DataGridView10(3, j).Value Then
                                            message = message + " " + DataGridView10(3, i).Value + " "
                                            Exit For
                                        End If
                                    Next

                                End If
                            Next

                            If message <> "" Then
                                message = "На трассе: " & nameliniiMV(reps) & "-одинаковые опоры №:" & message

                                slayM = message & vbCr & "Продолжить???"

                                otvet = MsgBox(slayM, vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
                                If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then
                                    GoTo label
                                End If

                            End If
                        Catch ex As Exception

                        End Try

                        If DataGridView10.RowCount <> 0 Then
                            ' Rows are visited from last to first. Rows whose column 3 is "-//-"
                            ' are not processed.
                            For i = DataGridView10.RowCount - 1 To 0 Step -1
                                Form4.ProgressBar1.PerformStep()

                                Dim level As Integer = 0
                                If DataGridView10(3, i).Value <> "-//-" Then
                                    level = 1
                                End If
                                If level = 1 Then


                                    ' For main-line poles, column 11 is the insertion point,
                                    ' column 1 the dynamic property collection, column 17 the
                                    ' attribute collection and column 0 the block's handle.
                                    If DataGridView10(7, i).Value = "Магистральная линия" Then
                                        Dim insertP As Object = DataGridView10(11, i).Value
                                        Dim PolyObjStolb As Object = Nothing
                                        Dim PointFirst As Object = DataGridView10(1, i).Value
                                        Dim PolyObjText As Object = Nothing
                                        Dim PFString2 As Object = DataGridView10(17, i).Value
                                        Dim insert2 As Object = Nothing

                                        objarcel = Кабель_основная.Activdoc.HandleToObject(DataGridView10(0, i).Value)
                                        Dim min_X As Double = 0
                                        Dim min_Y As Double = 0
                                        Dim max_X As Double = 0
                                        Dim max_Y As Double = 0
                                        Dim n2 As Integer = 0
                                        ' Row 0, the last row visited, takes the Else branch
                                        ' further down instead of this one.
                                        If i <> 0 Then
                                            ' When the current pole's property 23 is one of the
                                            ' two branch types, only its label is rebuilt, from
                                            ' the last digit run of the pole at p1 minus one.
                                            ' Example: pole "12" gives "11-1". In the label,
                                            ' "{\L...}" underlines the number and "\P" starts a
                                            ' new line, which is followed by the DISTANCE column.
                                            If PointFirst(23).value = "3. Ответвление" Or PointFirst(23).value = "6. Ответвление (без выноски провода)" Then

                                                Dim Nomerstolb As String = DataGridView10(3, p1).Value
                                                ' The regex collects the digit runs of the pole
                                                ' number; for example, "5/2" gives {"5", "2"}. In
                                                ' CStr of a string minus 1, the run is converted to
                                                ' a number before the subtraction.
                                                Dim A1 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray
                                                PFString2(1).TextString = "{\L" + DataGridView10(2, i).Value + CStr(A1(A1.Length - 1) - 1) + "-1" + "}\P" + DataGridView10(DISTANCE, i).Value ' TEXT_STRING
                                            Else

                                                ' p1 moves forward to the next main-line row, whose
                                                ' number labels the current pole. p1 then steps past
                                                ' that row for the next search.
                                                Do While DataGridView10(7, p1).Value <> "Магистральная линия"
                                                    p1 = p1 + 1
                                                Loop
                                                PFString2(1).TextString = "{\L" + DataGridView10(2, p1).Value + CStr(DataGridView10(3, p1).Value) + "}\P" + DataGridView10(DISTANCE, i).Value ' TEXT_STRING
                                                p1 = p1 + 1
                                                ' The rows just before i that are not main-line
                                                ' poles are consumed here. Each one gets its label
                                                ' rebuilt from the next main pole at p1 and from its
                                                ' own digit runs. i is decremented inside the For
                                                ' loop, so the outer loop does not visit these rows
                                                ' again.
                                                Do While DataGridView10(7, i - 1).Value <> "Магистральная линия"
                                                    Form4.ProgressBar1.PerformStep()
                                                    If DataGridView10(6, i - 1).Value = "3. Ответвление" Or DataGridView10(6, i - 1).Value = "6. Ответвление (без выноски провода)" Then
                                                        insert2 = DataGridView10(17, i - 1).Value
                                                        Dim Nomerstolb As String = DataGridView10(3, i - 1).Value

                                                        Dim A1 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray

                                                        Do While DataGridView10(7, p1).Value <> "Магистральная линия"
                                                            p1 = p1 + 1
                                                        Loop
                                                        Dim Nomerstolb1 As String = DataGridView10(3, p1).Value

                                                        Dim A11 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb1, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray

                                                        ' Branch-type rows get the main pole number and
                                                        ' their own last digit run. For example, main pole
                                                        ' "7" and own number "5/2" give "7-2".
                                                        insert2(1).TextString = "{\L" + DataGridView10(2, i - 1).Value + Nomerstolb1 + "-" + A1(A1.Length - 1) + "}\P" + DataGridView10(DISTANCE, i - 1).Value ' TEXT_STRING
                                                    Else
                                                        insert2 = DataGridView10(17, i - 1).Value
                                                        Dim Nomerstolb As String = DataGridView10(3, i - 1).Value
                                                        Dim A1 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray

                                                        Do While DataGridView10(7, p1).Value <> "Магистральная линия"
                                                            p1 = p1 + 1
                                                        Loop
                                                        Dim Nomerstolb1 As String = DataGridView10(3, p1).Value

                                                        Dim A11 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb1, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray
                                                        ' Other rows get the main pole number, then their
                                                        ' own last two digit runs joined by a dot. For
                                                        ' example, main pole "7" and own number "5/2/1" give
                                                        ' "7-2.1". With a single run, the label is left
                                                        ' unchanged.
                                                        If A1.Length > 1 Then insert2(1).TextString = "{\L" + DataGridView10(2, i - 1).Value + Nomerstolb1 + "-" + A1(A1.Length - 2) + "." + A1(A1.Length - 1) + "}\P" + DataGridView10(DISTANCE, i - 1).Value ' TEXT_STRING
                                                    End If


                                                    i = i - 1
                                                Loop

                                                ' Row i-1 is now the next main-line pole in visiting
                                                ' order. Its insertion point, properties and
                                                ' attributes supply the values the current pole
                                                ' takes over.
                                                insert2 = DataGridView10(17, i - 1).Value
                                                PolyObjStolb = DataGridView10(11, i - 1).Value
                                                PolyObjText = DataGridView10(1, i - 1).Value
                                                ' Under NanoCAD, the block is moved onto the
                                                ' neighbour's insertion point, the properties are
                                                ' copied there, and the block is moved back.
                                                ' Property 11 is turned by π when the neighbour's
                                                ' property 24 equals 1.
                                                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                                    Dim PointInsert1 As Double = objarcel.Insertionpoint(0)
                                                    Dim PointInsert2 As Double = objarcel.Insertionpoint(1)
                                                    Dim PointStolbs(2) As Double
                                                    Dim PointWorkSTolb(2) As Double
                                                    PointStolbs = DataGridView10(11, i - 1).Value
                                                    PointWorkSTolb = objarcel.Insertionpoint
                                                    objarcel.Move(PointWorkSTolb, PointStolbs)

                                                    objarcel.Update()

                                                    PointFirst(5).value = PolyObjText(5).value
                                                    PointFirst(6).value = PolyObjText(6).value
                                                    PointFirst(24).value = PolyObjText(24).value
                                                    If PolyObjText(24).value = 1S Then
                                                        PointFirst(11).value = PolyObjText(11).value + Math.PI
                                                    Else
                                                        PointFirst(11).value = PolyObjText(11).value 'угол
                                                    End If
                                                    PointFirst(7).value = PolyObjText(7).value


                                                    PointFirst(9).value = PolyObjText(9).value
                                                    objarcel.Move(PointStolbs, PointWorkSTolb)
                                                    ' The neighbour's span extents are stored as offsets
                                                    ' from its own insertion point. They are turned into
                                                    ' absolute points and then re-expressed as offsets
                                                    ' from this pole. Example: a neighbour at X 100 with
                                                    ' property 5 = 10 gives max_X 110, so for this pole
                                                    ' at X 50, property 5 becomes 60.
                                                    max_X = PolyObjStolb(0) + PolyObjText(5).value
                                                    max_Y = PolyObjStolb(1) + PolyObjText(6).value
                                                    min_X = PolyObjStolb(0) + PolyObjText(3).value
                                                    min_Y = PolyObjStolb(1) + PolyObjText(4).value
                                                    PointFirst(0).value = PolyObjText(0).value
                                                    ' Property 1 takes the neighbour's value plus π,
                                                    ' which reverses the direction. Property 0 is copied
                                                    ' from the neighbour.
                                                    PointFirst(1).value = PolyObjText(1).value + Math.PI
                                                    PointFirst(5).value = max_X - insertP(0)
                                                    PointFirst(6).value = max_Y - insertP(1)
                                                    PointFirst(3).value = min_X - insertP(0)
                                                    PointFirst(4).value = min_Y - insertP(1)
                                                Else
                                                    max_X = PolyObjStolb(0) + PolyObjText(5).value
                                                    max_Y = PolyObjStolb(1) + PolyObjText(6).value
                                                    min_X = PolyObjStolb(0) + PolyObjText(3).value
                                                    min_Y = PolyObjStolb(1) + PolyObjText(4).value

                                                    PointFirst(0).value = PolyObjText(0).value
                                                    PointFirst(1).value = PolyObjText(1).value + Math.PI
                                                    PointFirst(24).value = 0S
                                                    PointFirst(5).value = max_X - insertP(0)
                                                    PointFirst(6).value = max_Y - insertP(1)
                                                    PointFirst(3).value = min_X - insertP(0)
                                                    PointFirst(4).value = min_Y - insertP(1)
                                                    PointFirst(11).value = PolyObjText(11).value
                                                    PointFirst(24).value = PolyObjText(24).value

                                                    PointFirst(7).value = PolyObjText(7).value
                                                    PointFirst(9).value = PolyObjText(9).value
                                                End If

                                                ' The pole is appended to the chain used by the
                                                ' linking pass below.
                                                ArrayBlock(k1, 0) = objarcel
                                                k1 = k1 + 1

                                                ' The pole type in property 23 is copied from the
                                                ' neighbour, with two exceptions. A branch-type
                                                ' neighbour gives "2. Только опора" at row 0 and "1.
                                                ' Основной" at row 1.
                                                If (PolyObjText(23).value = "3. Ответвление" Or PolyObjText(23).value = "6. Ответвление (без выноски провода)") And i = 0 Then
                                                    PointFirst(23).value = "2. Только опора"
                                                ElseIf (PolyObjText(23).value = "3. Ответвление" Or PolyObjText(23).value = "6. Ответвление (без выноски провода)") And i = 1 Then
                                                    PointFirst(23).value = "1. Основной"
                                                Else
                                                    PointFirst(23).value = PolyObjText(23).value
                                                End If

                                                Try
                                                    ' The visibility of attributes 1, 0 and 5 follows
                                                    ' the neighbour's attributes.
                                                    PFString2(1).invisible = insert2(1).invisible
                                                    PFString2(0).invisible = insert2(0).invisible
                                                    PFString2(5).invisible = insert2(5).invisible
                                                Catch ex As Exception

                                                End Try
                                            End If

                                            ' Attribute 14 holds '^'-separated records of
                                            ' '*'-separated fields. Field 5 of each record is
                                            ' re-measured from the other end as property 0 minus
                                            ' the old value, formatted with two decimals. Example:
                                            ' property 0 = 100 and field 5 = 30 give 70.00. An
                                            ' empty or "0" source writes "0".
                                            Try
                                                Dim Zapis As String = "0"
                                                ' insert2 is set only in the non-branch path above.
                                                ' When it is still Nothing, the read throws and the
                                                ' Catch leaves attribute 14 as it was. A record with
                                                ' fewer than six fields also throws, and the write
                                                ' is skipped.
                                                If insert2(14).TextString <> "" And insert2(14).TextString <> "0" Then
                                                    Dim arrayZ() As String = insert2(14).TextString.ToString.Split("^")
                                                    For zi = 0 To arrayZ.Length - 1
                                                        Dim arrayZ1() As String = arrayZ(zi).Split("*")
                                                        If arrayZ1(5) <> "0" And arrayZ1(5) <> "" Then
                                                            arrayZ1(5) = Format(CDbl(PointFirst(0).value) - CDbl(arrayZ1(5)), "0.00")
                                                        End If
                                                        Dim stroka As String = ""
                                                        For zj = 0 To arrayZ1.Length - 1
                                                            If stroka = "" Then
                                                                stroka = arrayZ1(zj)
                                                            Else
                                                                stroka = stroka & "*" & arrayZ1(zj)
                                                            End If
                                                        Next
                                                        If zi = 0 Then
                                                            Zapis = stroka
                                                        Else
                                                            Zapis = Zapis & "^" & stroka
                                                        End If
                                                    Next
                                                End If
                                                PFString2(14).TextString = Zapis
                                            Catch ex As Exception

                                            End Try

                                        Else
                                            If (DataGridView10(6, i).Value = "3. Ответвление" Or DataGridView10(6, i).Value = "6. Ответвление (без выноски провода)") And DataGridView10(7, i).Value <> "Магистральная линия" Then

                                            Else
                                                ' At row 0, branch and existing-line types set n2,
                                                ' so the block is deleted below.
                                                If DataGridView10(6, i).Value = "3. Ответвление" Or DataGridView10(6, i).Value = "6. Ответвление (без выноски провода)" Or DataGridView10(6, i).Value = "4. От существующей" Or DataGridView10(6, i).Value = "7. Существующая (без выноски провода)" Then
                                                    n2 = 1
                                                Else
                                                    ' Any other pole at row 0 is labelled from the next
                                                    ' main pole at p1. A "1. Основной" pole is set to
                                                    ' "2. Только опора", and the pole is appended to the
                                                    ' chain.
                                                    Do While DataGridView10(7, p1).Value <> "Магистральная линия"
                                                        p1 = p1 + 1
                                                    Loop
                                                    PFString2(1).TextString = "{\L" + DataGridView10(2, p1).Value + CStr(DataGridView10(3, p1).Value) + "}\P" + DataGridView10(DISTANCE, i).Value
                                                    If DataGridView10(6, i).Value = "1. Основной" Then
                                                        PointFirst(23).value = "2. Только опора"
                                                    End If
                                                    ArrayBlock(k1, 0) = objarcel
                                                    k1 = k1 + 1
                                                End If
                                            End If

                                        End If

                                        ' Every main-line pole widens the zoom bounds with its
                                        ' insertion point.
                                        If insertP(0) > MaxX Then
                                            MaxX = insertP(0)
                                        End If
                                        If insertP(0) < MinX Then
                                            MinX = insertP(0)
                                        End If
                                        If insertP(1) > MaxY Then
                                            MaxY = insertP(1)
                                        End If
                                        If insertP(1) < MinY Then
                                            MinY = insertP(1)
                                        End If

                                        ' When n2 = 1, the block is deleted from the drawing. It
                                        ' was not appended to ArrayBlock, so no link is written
                                        ' for it.
                                        If n2 = 1 Then
                                            Try
                                                objarcel.Delete()
                                            Catch ex As Exception

                                            End Try
                                        Else
                                            Try
                                                ' Under NanoCAD, attribute 5 shows the length from
                                                ' property 0 with one decimal and a dot as the
                                                ' separator. For example, 12,34 gives "L= 12.3 м".
                                                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                                    PFString2(5).TextString = "L= " + Format(CDbl(PointFirst(0).value), "0.0").Replace(",", ".") + " м"
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            objarcel.Update()
                                            ' Under AutoCAD and BricsCAD, fields are refreshed by
                                            ' sending UPDATEFIELD with a LISP (handent "...")
                                            ' expression, which picks the block by its handle. The
                                            ' two command strings differ only by the leading
                                            ' underscore.
                                            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                                Try
                                                    Dim ObjUpd As Object = objarcel
                                                    knoptext = "_UPDATEFIELD "
                                                    Dim handentStr As String = "(handent """ + ObjUpd.Handle + """" + ")"
                                                    knoptext = knoptext + handentStr + vbCr
                                                    Кабель_основная.Activdoc.SendCommand(knoptext + vbCr)
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                                                Try
                                                    Dim ObjUpd As Object = objarcel
                                                    knoptext = "UPDATEFIELD "
                                                    Dim handentStr As String = "(handent """ + ObjUpd.Handle + """" + ")"
                                                    knoptext = knoptext + handentStr + vbCr
                                                    Кабель_основная.Activdoc.SendCommand(knoptext + vbCr)
                                                Catch ex As Exception

                                                End Try
                                            End If
                                        End If
                                        PolyVis = 1

                                    Else
                                        Try
                                            ' Rows not on the main line are only relabelled.
                                            ' Nothing else about them changes, and they are not
                                            ' appended to the chain.
                                            If DataGridView10(6, i).Value = "3. Ответвление" Or DataGridView10(6, i).Value = "6. Ответвление (без выноски провода)" Then

                                                Dim PFString2Nomer As Object = DataGridView10(17, i).Value
                                                Dim Nomerstolb As String = DataGridView10(3, i).Value
                                                Dim A1 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray
                                                ' p1 moves forward past non-main and branch rows. A
                                                ' branch pole with exactly two digit runs gets the
                                                ' main pole's last digit run plus its own second
                                                ' run. For example, main "7" and own "5/2" give
                                                ' "7-2".
                                                While DataGridView10(7, p1).Value <> "Магистральная линия" Or DataGridView10(6, p1).Value = "3. Ответвление" Or DataGridView10(6, p1).Value = "6. Ответвление (без выноски провода)"
                                                    p1 = p1 + 1
                                                End While
                                                If A1.Length = 2 Then
                                                    Dim Nomerstolb1 As String = DataGridView10(3, p1).Value

                                                    Dim A11 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb1, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray
                                                    If A11.Length = 1 Then
                                                        PFString2Nomer(1).TextString = "{\L" + DataGridView10(2, i).Value + A11(0) + "-" + A1(1) + "}\P" + DataGridView10(DISTANCE, i).Value
                                                    Else
                                                        PFString2Nomer(1).TextString = "{\L" + DataGridView10(2, i).Value + A11(A11.Length - 1) + "-" + A1(1) + "}\P" + DataGridView10(DISTANCE, i).Value
                                                    End If

                                                End If
                                            Else
                                                Dim PFString2Nomer As Object = DataGridView10(17, i).Value
                                                Dim Nomerstolb As String = DataGridView10(3, i).Value

                                                Dim A1 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray
                                                ' Other non-main poles also skip existing-line rows.
                                                ' When they have more than one run, they get the
                                                ' full main number plus their own last two runs, for
                                                ' example "7-2.1".
                                                While DataGridView10(7, p1).Value <> "Магистральная линия" Or DataGridView10(6, p1).Value = "3. Ответвление" Or DataGridView10(6, p1).Value = "6. Ответвление (без выноски провода)" Or DataGridView10(6, p1).Value = "4. От существующей" Or DataGridView10(6, p1).Value = "7. Существующая (без выноски провода)"
                                                    p1 = p1 + 1
                                                End While
                                                Dim Nomerstolb1 As String = DataGridView10(3, p1).Value

                                                Dim A11 As String() = (From Mt As Match In System.Text.RegularExpressions.Regex.Matches(Nomerstolb1, "[0-9]+(\[0-9]+)?") Select Mt.Groups(0).Value).ToArray

                                                If A1.Length > 1 Then
                                                    PFString2Nomer(1).TextString = "{\L" + DataGridView10(2, i).Value + Nomerstolb1 + "-" + A1(A1.Length - 2) + "." + A1(A1.Length - 1) + "}\P" + DataGridView10(DISTANCE, i).Value
                                                End If

                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If


                            Next
                        End If

                        ' As in the cable case, a route with no main-line pole closes the progress
                        ' form and reports the route name.
                        If PolyVis = 0 Then
                            Try
                                Form4.Close()
                            Catch ex As Exception

                            End Try
                            MsgBox("НЕ обнаружена линия: " & nameliniiMV(reps), vbInformation + vbSystemModal, "Сообщение")
                        Else
                            ' The bar is set to its maximum and then stepped 101 more times.
                            Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                            For i = 0 To 100
                                Form4.ProgressBar1.PerformStep()
                            Next
                            Укрупненно = 1
                            If MaxX <> MinX Or MaxY <> MinY Then
                                pointA(0) = MinX
                                pointA(1) = MinY
                                pintB(0) = MaxX
                                pintB(1) = MaxY
                            Else
                                pointA(0) = MinX - 30
                                pointA(1) = MinY - 30
                                pintB(0) = pointA(0) + 60
                                pintB(1) = pointA(1) + 60
                            End If
                        End If
label:
                        ' The grid is emptied after each route. The GoTo from the duplicate check
                        ' also lands here.
                        DataGridView10.RowCount = 0

                    Next

                    Try
                        Dim objEnd As Object = Nothing
                        Dim objStap As Object = Nothing
                        Dim objStap2 As Object = Nothing

                        ' Pole linking pass: each block gets six items under "KVL_proekt": the
                        ' previous handle, the next handle, and items 3 to 5 from its existing
                        ' data. When that data cannot be read, the Catch writes the defaults "0",
                        ' "" and "0" for items 3 to 5.
                        For obj = 0 To k1 - 1
                            ' The first pole has no predecessor. The previous handle is an empty
                            ' string normally and "0" in the fallback.
                            If obj = 0 Then
                                objEnd = ArrayBlock(obj, 0)
                                objStap2 = ArrayBlock(obj + 1, 0)
                                Try
                                    Dim DataRegIst(5) As Short
                                    Dim DataRegIstXd(5) As Object
                                    DataRegIst(0) = 1001
                                    DataRegIst(1) = 1000
                                    DataRegIst(2) = 1000
                                    DataRegIst(3) = 1000
                                    DataRegIst(4) = 1000
                                    DataRegIst(5) = 1000
                                    Dim namePolyobj As Object = Nothing
                                    Dim XDataPolylineBlock As Object = Nothing

                                    objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                    DataRegIstXd(0) = "KVL_proekt"
                                    DataRegIstXd(1) = ""
                                    DataRegIstXd(2) = objStap2.Handle
                                    DataRegIstXd(3) = XDataPolylineBlock(3)
                                    DataRegIstXd(4) = XDataPolylineBlock(4)
                                    DataRegIstXd(5) = XDataPolylineBlock(5)

                                    objEnd.SetXData(DataRegIst, DataRegIstXd)
                                Catch ex As Exception
                                    Dim DataRegIst(5) As Short
                                    Dim DataRegIstXd(5) As Object
                                    DataRegIst(0) = 1001
                                    DataRegIst(1) = 1000
                                    DataRegIst(2) = 1000
                                    DataRegIst(3) = 1000
                                    DataRegIst(4) = 1000
                                    DataRegIst(5) = 1000
                                    DataRegIstXd(0) = "KVL_proekt"
                                    DataRegIstXd(1) = "0"
                                    DataRegIstXd(2) = objStap2.Handle
                                    DataRegIstXd(3) = "0"
                                    DataRegIstXd(4) = ""
                                    DataRegIstXd(5) = "0"
                                    objEnd.SetXData(DataRegIst, DataRegIstXd)
                                    objEnd.Update()

                                End Try


                                Continue For

                            End If

                            ' The last pole's next handle is "0" in both paths.
                            If obj = k1 - 1 Then
                                objEnd = ArrayBlock(obj, 0)
                                objStap = ArrayBlock(obj - 1, 0)
                                Try
                                    Dim DataRegIst(5) As Short
                                    Dim DataRegIstXd(5) As Object
                                    DataRegIst(0) = 1001
                                    DataRegIst(1) = 1000
                                    DataRegIst(2) = 1000
                                    DataRegIst(3) = 1000
                                    DataRegIst(4) = 1000
                                    DataRegIst(5) = 1000

                                    Dim namePolyobj As Object = Nothing
                                    Dim XDataPolylineBlock As Object = Nothing

                                    objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                    DataRegIstXd(0) = "KVL_proekt"
                                    DataRegIstXd(1) = objStap.Handle
                                    DataRegIstXd(2) = "0"
                                    DataRegIstXd(3) = XDataPolylineBlock(3)
                                    DataRegIstXd(4) = XDataPolylineBlock(4)
                                    DataRegIstXd(5) = XDataPolylineBlock(5)

                                    objEnd.SetXData(DataRegIst, DataRegIstXd)
                                Catch ex As Exception
                                    Dim DataRegIst(5) As Short
                                    Dim DataRegIstXd(5) As Object
                                    DataRegIst(0) = 1001
                                    DataRegIst(1) = 1000
                                    DataRegIst(2) = 1000
                                    DataRegIst(3) = 1000
                                    DataRegIst(4) = 1000
                                    DataRegIst(5) = 1000
                                    DataRegIstXd(0) = "KVL_proekt"
                                    DataRegIstXd(1) = objStap.Handle

                                    DataRegIstXd(2) = "0"
                                    DataRegIstXd(3) = "0"
                                    DataRegIstXd(4) = ""
                                    DataRegIstXd(5) = "0"
                                    objEnd.SetXData(DataRegIst, DataRegIstXd)
                                    objEnd.Update()

                                End Try

                            Else
                                ' Middle poles get both neighbour handles. The fallback writes the
                                ' same handles with default values for items 3 to 5.
                                objStap = ArrayBlock(obj - 1, 0)
                                objEnd = ArrayBlock(obj, 0)
                                objStap2 = ArrayBlock(obj + 1, 0)
                                Try


                                    Dim DataRegIst(5) As Short
                                    Dim DataRegIstXd(5) As Object
                                    DataRegIst(0) = 1001
                                    DataRegIst(1) = 1000
                                    DataRegIst(2) = 1000
                                    DataRegIst(3) = 1000
                                    DataRegIst(4) = 1000
                                    DataRegIst(5) = 1000
                                    Dim namePolyobj As Object = Nothing
                                    Dim XDataPolylineBlock As Object = Nothing

                                    objEnd.GetXData("KVL_proekt", namePolyobj, XDataPolylineBlock)
                                    DataRegIstXd(0) = "KVL_proekt"
                                    DataRegIstXd(1) = objStap.Handle
                                    DataRegIstXd(2) = objStap2.Handle
                                    DataRegIstXd(3) = XDataPolylineBlock(3)
                                    DataRegIstXd(4) = XDataPolylineBlock(4)
                                    DataRegIstXd(5) = XDataPolylineBlock(5)
                                    objEnd.SetXData(DataRegIst, DataRegIstXd)

                                Catch ex As Exception
                                    Dim DataRegIst(5) As Short
                                    Dim DataRegIstXd(5) As Object
                                    DataRegIst(0) = 1001
                                    DataRegIst(1) = 1000
                                    DataRegIst(2) = 1000
                                    DataRegIst(3) = 1000
                                    DataRegIst(4) = 1000
                                    DataRegIst(5) = 1000

                                    DataRegIstXd(0) = "KVL_proekt"
                                    DataRegIstXd(1) = objStap.Handle
                                    DataRegIstXd(2) = objStap2.Handle
                                    DataRegIstXd(3) = "0"
                                    DataRegIstXd(4) = ""
                                    DataRegIstXd(5) = "0"
                                    objEnd.SetXData(DataRegIst, DataRegIstXd)
                                    objEnd.Update()

                                End Try

                            End If

                        Next
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception

            End Try

            ' The zoom uses the corners of the last route processed. Those corners come from
            ' bounds that accumulated over all routes. Afterwards the progress bar is stepped 201
            ' times and the form is closed.
            If Укрупненно = 1 Then
                Try

                    Call Кабель_основная.Activdoc.Application.ZoomWindow(pointA, pintB)

                Catch ex As Exception

                End Try

                For i = 0 To 200
                    Form4.ProgressBar1.PerformStep()
                Next
                Try
                    Form4.Close()
                Catch ex As Exception

                End Try
                Try
                    ' Random.Next returns the lower bound when both bounds are equal, so the toast
                    ' gets a value of 2000 and a height of 100.
                    Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try

' Every path except the return after FunCAD ends here, where the progress form is closed. A Close
' that throws is ignored.
label2:
        Try
            Form4.Close()
        Catch ex As Exception

        End Try

    End Sub
End Class
