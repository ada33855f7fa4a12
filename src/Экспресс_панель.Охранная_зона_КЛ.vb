' Builds a protection-zone outline around one or more cable routes in the active drawing when the
' menu item is clicked. The handler checks the chosen line and can narrow the grid rows to a
' numeric or coupling-name range. It then waits on the Зона dialog, which must change the shared
' KABMOZHNO flag for the build to continue. For each route named in Namelinii it gathers drawing
' pieces into the DOV table, chains them end to end into one lightweight polyline, offsets that
' path by RAZMEROZ onto the zone layer and deletes the leftovers. Afterwards it removes empty
' groups, zooms to the anchors of the processed rows and reports the outcome.
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every exit except the early return after FunCAD goes through label AAA, which closes the
    ''' progress form Form4. The locals ot, nomerot and doo drive the range filter in the row loop.
    ''' nomerot is an inclusive lower bound and doo an exclusive upper bound, both compared with
    ''' grid column 3.
    ''' </summary>
    Private Sub ToolStripMenuItem24_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem24.Click
        ' An empty Namelinii means no line has been picked, so the handler stops before touching
        ' the drawing.
        If Namelinii = "" Then
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            GoTo AAA
        End If

        ' The document name is captured before FunCAD, so a switch of the active document during
        ' that call can be detected just below.
        Dim DOCNAME As String = Кабель_основная.Activdoc.Name
        Dim scheme As Integer = 0
        Call Кабель_основная.FunCAD(scheme, Кабель_основная.AcadApp, Кабель_основная.Activdoc)

        ' If scheme is 1 after FunCAD, the handler returns at once without reaching AAA, so Form4
        ' is not closed on this path.
        If scheme = 1 Then
            Exit Sub
        End If
        ' When the active document changed, the earlier choice is dropped. The split button text
        ' is reset, the line and section lists are cleared and both line names are emptied. The
        ' fixed text has 15 characters, so the length test picks the 700×30 size.
        If Кабель_основная.Activdoc.Name <> DOCNAME Then
            ToolStripSplitButton2.Text = "Выберите линию!"
            Try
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
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            GoTo AAA
        End If
        ' ot, nomerot and doo live for the whole handler. Mode 1 sets them once here, while mode 2
        ' further down rewrites them for every route.
        Dim ot As Integer = 0
        Dim nomerot As Integer = 0
        Dim doo As Integer = 0
        Try
            ' Mode 1 (index 1) reads the range from the two text boxes. Each run of digits becomes
            ' one element: a single number n gives n·10000, and two numbers a and b give
            ' a·10000+b. Any other count leaves the bound at its default. Example: '12+350' gives
            ' 12·10000+350 = 120350. An empty start means 0 and an empty end means 100000000, so
            ' an open side admits every row.
            If ToolStripComboBox6.SelectedIndex = 1 Then
                'ot do
                ot = 1
                Dim strText1 As String = ""

                If ToolStripTextBox2.Text = "" Then
                    nomerot = 0
                Else
                    strText1 = ToolStripTextBox2.Text
                    Dim res = From M As Match In Regex.Matches(strText1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                    Dim parseme = res.ToArray()
                    If parseme.Length = 1 Then
                        ' The Double result is stored in an Integer. A value beyond Integer range
                        ' throws into the Catch below, which also skips the order check.
                        nomerot = CDbl(parseme(0)) * 10000
                    End If
                    If parseme.Length = 2 Then
                        nomerot = CDbl(parseme(0)) * 10000 + CDbl(parseme(1))
                    End If
                End If

                If ToolStripTextBox3.Text = "" Then
                    ' 100000000 works as no upper limit because a row passes only while its column
                    ' 3 value is below doo.
                    doo = 100000000
                Else
                    strText1 = ToolStripTextBox3.Text
                    Dim res = From M As Match In Regex.Matches(strText1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                    Dim parseme = res.ToArray()
                    If parseme.Length = 1 Then
                        doo = CDbl(parseme(0)) * 10000
                    End If
                    If parseme.Length = 2 Then
                        doo = CDbl(parseme(0)) * 10000 + CDbl(parseme(1))
                    End If
                End If

                ' A start bound larger than the end bound is rejected before any drawing work
                ' starts.
                If nomerot > doo Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo AAA

                End If
            End If
        Catch ex As Exception
        End Try

        Кабель_основная.KABMOZHNO = "0"
        ' KABMOZHNO is set to '0' first, so only a change made while the Зона dialog is open lets
        ' the build continue. The dialog's own result is not used.
        Try
            Dim com As New Зона
            If com.ShowDialog() = DialogResult.OK Then
            End If
            If Кабель_основная.KABMOZHNO = "0" Then
                GoTo AAA
            End If
        Catch ex As Exception

        End Try
        ' These prompt variables are reused by the duplicate-section question inside the route
        ' loop, and button gives it Yes, No and Cancel choices.
        Dim messageBoxText As String = "Вы уверены, что хотите ПОСТРОИТЬ охранную зону КЛ???"
        Dim caption As String = "Сообщение"
        Dim button As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim result As MsgBoxResult
        Кабель_основная.FunActiv()
        ' massel becomes 1 once any route was collected, and it gates the final zoom and message.
        ' error_text and error_text1 record offset failures, and the mating error needs both of
        ' them set.
        Dim massel As Integer = 0
        Dim A = ""
        Dim border(2) As Double, border1(2) As Double
        Dim outPoint#, outPointmax#, outPointy#, outPointymax#
        ' The minimum and maximum extents start at opposite extremes, so the first anchor point
        ' sets all four. They accumulate over every route and drive the final zoom.
        outPoint = 1000000000 : outPointmax = -100000000 : outPointy = 1000000000 : outPointymax = -100000000
        Dim error_text As Integer = 0
        Dim error_text1 As Integer = 0

        Try

            ' Namelinii may hold several route names joined by '^'. Each route is processed on its
            ' own, and most failures inside one route are swallowed by the inner Try blocks.
            Dim LinName1() = Namelinii.Split(CChar("^")) 'полное название линии!!!

            For i As Integer = 0 To LinName1.Length - 1

                ' Per-route state. massel2 chooses the outline style (0 gives a closed ring, 1 an
                ' open path). schet counts buffer entries, and string_select collects duplicate
                ' section numbers. SPISOKline becomes 1 once the first included row has been
                ' collected.
                Dim poluchKL As Object = Nothing
                Dim massel2 As Integer = 0, schet As Integer = 0
                Dim string_select As String = "", string_select_udlin As String = ""
                Dim SPISOKline As Integer = 0

                Try
                    ' MASSIVtab is called with the route name, and any error it raises is ignored.
                    ' The loops below then read whatever DataGridView2 holds.
                    Call MASSIVtab(LinName1(i), 0)
                Catch
                End Try


                Try
                    ' Looks for rows that share their column 3 value with a later row and lists
                    ' their column 2 section numbers. Each number is wrapped in spaces so Contains
                    ' matches whole numbers: ' 5 ' is not found inside ' 15 '. Without a section
                    ' filter every row is tested; with one, only rows whose column 18 names the
                    ' chosen section are tested.
                    For iuy As Integer = 0 To DataGridView2.RowCount - 2
                        If ToolStripComboBox4.SelectedIndex <= 0 Then
                            If string_select.Contains(" " + DataGridView2.Item(2, iuy).Value + " ") = False Then

                                ' The inner scan starts at the next row, so a pair of equal values
                                ' is reported once, from its earlier row.
                                For ij As Integer = iuy + 1 To DataGridView2.RowCount - 1
                                    If DataGridView2.Item(3, iuy).Value = DataGridView2.Item(3, ij).Value Then

                                        string_select = string_select + " " + DataGridView2.Item(2, iuy).Value + " "

                                        Exit For
                                    End If
                                Next

                            End If
                        Else

                            ' Column 18 holds entries separated by '^', each starting with a
                            ' section name followed by '*'. The row belongs to the selected
                            ' section when any entry's name equals ToolStripComboBox4.Text.
                            Dim NameliniiSTR() = DataGridView2.Item(18, iuy).Value.ToString.Split(CChar("^"))

                            For iuy_Row As Integer = 0 To NameliniiSTR.Length - 1

                                Dim NameliniiSTR1() = NameliniiSTR(iuy_Row).Split(CChar("*"))

                                If NameliniiSTR1(0) = ToolStripComboBox4.Text Then

                                    If string_select.Contains(" " + DataGridView2.Item(2, iuy).Value + " ") = False Then

                                        For ij As Integer = iuy + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2.Item(3, iuy).Value = DataGridView2.Item(3, ij).Value Then

                                                string_select = string_select + " " + DataGridView2.Item(2, iuy).Value + " "

                                                Exit For
                                            End If
                                        Next

                                    End If
                                    Exit For
                                End If

                            Next
                        End If
                    Next

                    ' When duplicates were found the user decides for this route. Any answer other
                    ' than Yes skips the route with Continue For, and nothing is drawn for it.
                    If string_select <> "" Then
                        string_select = "На трассе: " & LinName1(i) & "-одинаковые участки №:" & string_select
                        messageBoxText = string_select & Chr(13) & "Продолжить???"
                        caption = "Сообщение"
                        result = MsgBox(messageBoxText, button + MsgBoxStyle.Exclamation + TopMostMsg, caption)
                        If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then
                            Continue For
                        End If
                    End If

                Catch
                End Try


                Try
                    ' Mode 2 (index 2) takes the range from coupling names instead of numbers.
                    ' Each 'Муфта' row's column 14 name is cut to start at its first digit run
                    ' (e.g. 'М-12' becomes '12') and compared with the text boxes. A match takes
                    ' that row's column 3 value as the bound. An empty box is marked as found up
                    ' front and keeps the default 0 or 100000000. The scan stops once both bounds
                    ' are found.
                    If ToolStripComboBox6.SelectedIndex = 2 Then
                        'ot do
                        ot = 1
                        ' nomerot1 and doo1 are found flags, 1 once the matching bound has been
                        ' taken from the grid.
                        Dim doo1, nomerot1 As Double
                        doo = 100000000 : nomerot = 0 : doo1 = 0 : nomerot1 = 0
                        If ToolStripTextBox2.Text = "" Then
                            nomerot1 = 1
                        End If
                        If ToolStripTextBox3.Text = "" Then
                            doo1 = 1
                        End If
                        For ij As Integer = 0 To DataGridView2.RowCount - 1
                            If DataGridView2.Item(6, ij).Value = "Муфта" Then
                                Dim vremname As String = ""
                                Dim ress = From M As Match In Regex.Matches(DataGridView2.Item(14, ij).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                Dim parsemename = ress.ToArray()
                                If parsemename.Length <> 0 Then
                                    vremname = DataGridView2.Item(14, ij).Value.ToString.Remove(0, DataGridView2.Item(14, ij).Value.ToString.IndexOf(parsemename(0)))
                                End If

                                ' With an empty start box, a coupling whose name has no digits
                                ' also matches, because vremname then stays empty and equals the
                                ' box text.
                                If vremname = ToolStripTextBox2.Text Then
                                    nomerot = CInt(DataGridView2.Item(3, ij).Value)
                                    nomerot1 = 1
                                End If
                                If vremname = ToolStripTextBox3.Text Then
                                    doo = CInt(DataGridView2.Item(3, ij).Value)
                                    doo1 = 1
                                End If

                                If nomerot1 = 1 And doo1 = 1 Then Exit For

                            End If
                        Next
                        ' A bound that was not found aborts the whole command through AAA, not
                        ' just this route.
                        If nomerot1 = 0 Or doo1 = 0 Then

                            MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo AAA

                        Else
                            If nomerot > doo Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo AAA

                            End If

                        End If
                    End If
                Catch

                End Try
                ' DOV holds the pieces for one route, up to 10001 rows. Column 0 is the entity,
                ' and column 1 is '1' while the piece awaits chaining and '' once used. Column 2
                ' is the source handle, and column 3 carries '1' on the most recent piece pushed
                ' with the mark. row is the last filled index, so -1 means empty.
                Dim DOV(,) As Object
                Dim row As Integer = -1
                ReDim DOV(10000, 3)

                Try

                    ' Adds the zone layer that the offsets are moved to later. A failure here is
                    ' ignored.
                    poluchKL = Кабель_основная.Activdoc.Layers.Add("Кабель_Охранная зона")

                Catch ex As Exception

                End Try

                If DataGridView2.RowCount <> 0 Then
                ' Each grid row advances Form4's progress bar by one step and is then tested for
                ' inclusion through oldKL.
                For j As Integer = 0 To DataGridView2.RowCount - 1
                    Form4.ProgressBar1.PerformStep()
                    Dim oldKL As Integer = 0
                    ' In range mode a row must not hold '-//-' in column 2, and its column 3 value
                    ' must satisfy nomerot <= value < doo. With bounds 120000 and 130000, a row at
                    ' 125350 passes and one at 130000 does not. The row must then also pass the
                    ' section filter.
                    If ot = 1 Then

                        If DataGridView2.Item(2, j).Value <> "-//-" Then

                            If nomerot <= DataGridView2.Item(3, j).Value And doo > DataGridView2.Item(3, j).Value Then

                                If ToolStripComboBox4.Items.Count = 0 Then 'список участков
                                    oldKL = 1
                                Else
                                    If ToolStripComboBox4.SelectedIndex <= 0 Then
                                        oldKL = 1
                                    Else
                                        Dim NameliniiSTR() = DataGridView2.Item(18, j).Value.ToString.Split(CChar("^"))
                                        For ism As Integer = 0 To NameliniiSTR.Length - 1
                                            Dim NameliniiSTR1() = NameliniiSTR(ism).Split(CChar("*"))
                                            If NameliniiSTR1(0) = ToolStripComboBox4.Text Then
                                                oldKL = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    Else


                        ' Outside range mode only the section filter applies. With no section
                        ' list, or with the first entry or nothing selected, every row passes.
                        If ToolStripComboBox4.Items.Count = 0 Then 'список участков
                            oldKL = 1
                        Else
                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                oldKL = 1
                            Else
                                Dim NameliniiSTR() = DataGridView2.Item(18, j).Value.ToString.Split(CChar("^"))
                                For ism As Integer = 0 To NameliniiSTR.Length - 1
                                    Dim NameliniiSTR1() = NameliniiSTR(ism).Split(CChar("*"))
                                    If NameliniiSTR1(0) = ToolStripComboBox4.Text Then
                                        oldKL = 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                    If oldKL = 1 Then
                        ' Point-like and block rows are handled in this branch. Cable polylines go
                        ' to the Else branch, and multiline rows match neither branch, so they are
                        ' not collected.
                        If (DataGridView2.Item(6, j).Value <> "Кабельная полилиния" And DataGridView2.Item(6, j).Value <> "Кабельная мультилиния") Then
                            Dim tochkaPrivyazki As Object = Nothing
                            ' Column 12 is read as a point array with X at index 0 and Y at index
                            ' 1. It widens the extents used for the final zoom.
                            tochkaPrivyazki = DataGridView2.Item(12, j).Value
                            If tochkaPrivyazki(0) > outPointmax Then outPointmax = tochkaPrivyazki(0)
                            If tochkaPrivyazki(0) < outPoint Then outPoint = tochkaPrivyazki(0)

                            If tochkaPrivyazki(1) > outPointymax Then outPointymax = tochkaPrivyazki(1)
                            If tochkaPrivyazki(1) < outPointy Then outPointy = tochkaPrivyazki(1)

                            ' Only the very first grid row can switch the route to the open-path
                            ' outline. It does so when it is a cable line whose column 29 item 8
                            ' reads '1) 1 Линия'.
                            If j = 0 And DataGridView2.Item(6, j).Value = "Кабельная линия" Then

                                Dim Laynach As Object = DataGridView2.Item(29, j).Value
                                If Laynach(8).value = "1) 1 Линия" Then
                                    massel2 = 1
                                End If
                            End If

                            Dim oldKLmufta As Integer = 0
                            Dim shpg As Object = DataGridView2.Item(28, j).Value
                            If ToolStripComboBox4.Items.Count = 0 Then 'список участков
                                oldKLmufta = 1
                            Else
                                If ToolStripComboBox4.SelectedIndex <= 0 Then
                                    oldKLmufta = 1
                                Else
                                    Dim NameliniiSTR() = DataGridView2.Item(18, j).Value.ToString.Split(CChar("^"))
                                    For ism As Integer = 0 To NameliniiSTR.Length - 1
                                        Dim NameliniiSTR1() = NameliniiSTR(ism).Split(CChar("*"))
                                        If NameliniiSTR1(0) = ToolStripComboBox4.Text Then
                                            oldKLmufta = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                            If oldKLmufta = 1 Then
                                Try
                                    ' Neighbouring geometry is gathered only from the second
                                    ' collected row onward, because SPISOKline is set to 1 at the
                                    ' end of the first. A leftover selection set with the same
                                    ' name is deleted first, so the Add below starts from a fresh
                                    ' set.
                                    If SPISOKline = 1 Then
                                        Dim Sel As Object = Кабель_основная.Activdoc.SelectionSets
                                        For Each Sele In Sel
                                            If Sele.Name = "Sokol736" Then
                                                Sele.Delete()
                                                Exit For
                                            End If
                                        Next

                                        Dim sCoor1(DISTANCE - 1) As Short, vData1(DISTANCE - 1) As Object
                                        Dim sCoor(DISTANCE - 1) As Short, vData(DISTANCE - 1) As Object
                                        ' The DXF filter keeps arcs, lines and lightweight
                                        ' polylines (group 0) that lie on the route's layer or on
                                        ' 'Кабель_ВОЛС' (group 8). The -4 entries open and close
                                        ' each OR group, and items 6 and 7 name the same layer.
                                        sCoor(0) = -4 : vData(0) = "<OR"
                                        sCoor(1) = 0 : vData(1) = "Arc"
                                        sCoor(2) = 0 : vData(2) = "LINE"
                                        sCoor(3) = 0 : vData(3) = "LWPOLYLINE"
                                        sCoor(4) = -4 : vData(4) = "OR>"

                                        sCoor(5) = -4 : vData(5) = "<OR"
                                        sCoor(6) = 8 : vData(6) = LinName1(i)
                                        sCoor(7) = 8 : vData(7) = LinName1(i)
                                        sCoor(8) = 8 : vData(8) = "Кабель_ВОЛС"
                                        sCoor(9) = -4 : vData(9) = "OR>"

                                        Dim ActiveSelection As Object = Кабель_основная.Activdoc.SelectionSets.Add("Sokol736")

                                        Dim BotLeft#() = New Double(2) {}, TopRight#() = New Double(2) {}

                                        ' The search box is a square of half-side DISTANCE around
                                        ' this row's anchor point. The view is zoomed onto that
                                        ' box before the selection runs, and mode 1 takes objects
                                        ' that cross the box.
                                        BotLeft(0) = tochkaPrivyazki(0) - DISTANCE : BotLeft(1) = tochkaPrivyazki(1) - DISTANCE
                                        BotLeft(2) = 0 : TopRight(0) = tochkaPrivyazki(0) + DISTANCE
                                        TopRight(1) = tochkaPrivyazki(1) + DISTANCE : TopRight(2) = 0

                                        Call Кабель_основная.Activdoc.Application.ZoomWindow(BotLeft, TopRight)
                                        ActiveSelection.Select(1, BotLeft, TopRight, sCoor, vData)


                                        For Each acadObj In ActiveSelection

                                            Try

                                                ' Colour 255 is the mark this routine gives every
                                                ' collected piece, so objects that are already
                                                ' copies are not taken a second time.
                                                If acadObj.color <> "255" Then
                                                    Dim oldik = 0
                                                    ' Arcs shorter than 0.2 are left out of the chain.
                                                    If acadObj.ObjectName = "AcDbArc" Then
                                                        If acadObj.ArcLength < 0.2 Then
                                                            oldik = 1
                                                        End If
                                                    End If

                                                    If oldik = 0 Then

                                                        Dim oldKL1 As Integer = 0
                                                        ' A source handle already recorded in DOV column 2
                                                        ' means this object was collected earlier for the
                                                        ' same route.
                                                        For i5 As Integer = 0 To row
                                                            If DOV(i5, 2) <> Nothing Then
                                                                If DOV(i5, 2) = acadObj.Handle Then
                                                                    oldKL1 = 1
                                                                    Exit For
                                                                End If
                                                            End If
                                                        Next
                                                        ' Reading item 5 of the 'KVL_proekt' XData succeeds
                                                        ' only on objects that carry at least six XData
                                                        ' items, and those objects are skipped. For other
                                                        ' objects the read throws, the error is swallowed
                                                        ' and oldKL1 stays 0.
                                                        Try
                                                            Dim XData1 As Object = Nothing
                                                            Dim XDataType As Object = Nothing
                                                            acadObj.GetXData("KVL_proekt", XDataType, XData1)
                                                            Dim intCounter As Object

                                                            intCounter = XData1(5)
                                                            oldKL1 = 1
                                                        Catch ex As Exception

                                                        End Try

                                                        ' Only a copy is collected. It is coloured 255 and
                                                        ' tagged with the source handle, and the original
                                                        ' stays in the drawing.
                                                        If oldKL1 = 0 Then
                                                            Dim AcadLine As Object = Nothing
                                                            AcadLine = acadObj.Copy

                                                            AcadLine.color = "255"

                                                            row = row + 1
                                                            DOV(row, 0) = AcadLine
                                                            DOV(row, 1) = "1"
                                                            DOV(row, 2) = acadObj.Handle

                                                        End If
                                                    End If
                                                End If

                                            Catch ex As Exception

                                            End Try

                                        Next
                                    End If
                                Catch ex As Exception

                                End Try
                                ' A cable line row refers to its drawing object by the handle in
                                ' column 0. That object is exploded, its parts on 'Кабель_КЛ' are
                                ' collected, and parts on other layers are deleted right away.
                                If DataGridView2.Item(6, j).Value = "Кабельная линия" Then


                                    Dim objj As Object = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, j).Value)

                                    Dim objj1, objj2 As Object
                                    objj2 = objj.Explode()

                                    For k As Object = 0 To objj2.length - 1 'цикл по составляющим выбранной полилинии
                                        ' Attribute definitions are deleted when they are hidden
                                        ' or lie off 'Кабель_КЛ'. Visible ones on that layer are
                                        ' neither deleted nor collected.
                                        If objj2(k).ObjectName = "AcDbAttributeDefinition" Then
                                            If objj2(k).Invisible = True Or objj2(k).visible = False Or objj2(k).Layer <> "Кабель_КЛ" Then
                                                objj2(k).delete()
                                            End If
                                        Else
                                            Try
                                                Dim oldAtriboot As Integer = 0
                                                If objj2(k).Layer <> "Кабель_КЛ" Then
                                                    objj2(k).delete()
                                                Else
                                                    objj2(k).color = "255"
                                                    row = row + 1
                                                    DOV(row, 0) = objj2(k)
                                                    DOV(row, 1) = "1"
                                                    DOV(row, 2) = objj.Handle
                                                    ' Each piece pushed this way clears the column 3
                                                    ' mark on the previous row and sets it on itself.
                                                    ' The chaining step lets a gap jump land on a marked
                                                    ' piece even when it comes from the object it just
                                                    ' left.
                                                    If row >= 1 Then
                                                        DOV(row - 1, 3) = ""
                                                        DOV(row, 3) = "1"
                                                    End If

                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    Next k

                                End If
                                ' A 'ГНБ' row is handled according to the layout name in column 29
                                ' item 13. Single-bore layouts become a new two-vertex polyline
                                ' from the column 12 point to the column 13 point. The curved
                                ' layout searches nearby polylines on 'Defpoints', and every other
                                ' layout explodes the object.
                                If DataGridView2.Item(6, j).Value = "ГНБ" Then


                                    Dim laynah = DataGridView2.Item(29, j).Value

                                    Dim massveGNB() As Double


                                    Dim layGNB As String = laynah(13).value
                                    If layGNB = "1) ГНБ 1 прокол" Or layGNB = "4) ГШБ 1 прокол" Then
                                        ReDim massveGNB(50000)
                                        Dim AcadLine As Object = Nothing
                                        schet = 0
                                        Dim BB1(0 To 2) As Double, BB2(0 To 2) As Double

                                        BB1 = DataGridView2.Item(12, j).Value
                                        BB2 = DataGridView2.Item(13, j).Value

                                        massveGNB(0) = BB1(0)
                                        massveGNB(1) = BB1(1)
                                        massveGNB(2) = BB2(0)
                                        massveGNB(3) = BB2(1)
                                        schet = 4
                                        ' Copying into arraytest and trimming it to schet entries
                                        ' passes exactly the four X,Y values. Passing the whole
                                        ' 50001-element buffer would add zero vertices.
                                        Dim arraytest() As Double = massveGNB
                                        ReDim Preserve arraytest(schet - 1)
                                        Dim acadPoly As Object = Кабель_основная.Activdoc.ModelSpace.AddLightweightPolyline(arraytest)

                                        AcadLine = acadPoly

                                        AcadLine.color = "255"

                                        Try
                                            row = row + 1
                                            DOV(row, 0) = AcadLine
                                            DOV(row, 1) = "1"

                                        Catch ex As Exception
                                        End Try

                                    ElseIf layGNB <> "7) Кривое ГНБ" Then

                                        Dim objj As Object = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, j).Value)

                                        Dim objj1, objj2 As Object
                                        objj2 = objj.Explode()
                                        ' massel1 records whether the first 'Кабель_ГНБ' polyline
                                        ' has been passed. From that polyline only segment 0 is
                                        ' kept, and after its segment 3 every later polyline keeps
                                        ' segment 2. All other segments, the exploded polylines
                                        ' themselves and parts on other layers are deleted.
                                        Dim massel1 As Integer = 0
                                        For k As Object = 0 To objj2.length - 1
                                            If objj2(k).Layer <> "Кабель_ГНБ" Then
                                                objj2(k).delete()
                                            Else
                                                If objj2(k).ObjectName = "AcDbPolyline" Then
                                                    Dim objj12 As Object = objj2(k).Explode()
                                                    If layGNB = "1) ГНБ 1 прокол" Or layGNB = "4) ГШБ 1 прокол" Then
                                                        For k2 As Object = 0 To objj12.length - 1
                                                            If k2 = 0 Or k2 = 2 Then
                                                                objj12(k2).color = "255"
                                                                row = row + 1
                                                                DOV(row, 0) = objj12(k2)
                                                                DOV(row, 1) = "1"
                                                                DOV(row, 2) = objj.Handle
                                                                If row >= 1 Then
                                                                    DOV(row - 1, 3) = ""
                                                                    DOV(row, 3) = "1"
                                                                End If
                                                            Else
                                                                objj12(k2).Delete()
                                                            End If
                                                        Next
                                                    Else
                                                        For k2 As Object = 0 To objj12.length - 1
                                                            If massel1 = 0 And k2 = 0 Then
                                                                objj12(k2).color = "255"
                                                                row = row + 1
                                                                DOV(row, 0) = objj12(k2)
                                                                DOV(row, 1) = "1"
                                                                DOV(row, 2) = objj.Handle
                                                                If row >= 1 Then
                                                                    DOV(row - 1, 3) = ""
                                                                    DOV(row, 3) = "1"
                                                                End If
                                                            ElseIf massel1 = 1 And k2 = 2 Then
                                                                objj12(k2).color = "255"
                                                                row = row + 1
                                                                DOV(row, 0) = objj12(k2)
                                                                DOV(row, 1) = "1"
                                                                DOV(row, 2) = objj.Handle
                                                                If row >= 1 Then
                                                                    DOV(row - 1, 3) = ""
                                                                    DOV(row, 3) = "1"
                                                                End If
                                                            Else
                                                                objj12(k2).Delete()
                                                            End If
                                                            If k2 = 3 Then massel1 = 1
                                                        Next
                                                    End If
                                                    objj2(k).Delete()
                                                Else
                                                    objj2(k).Delete()
                                                End If
                                            End If
                                        Next k
                                    Else

                                        ' Curved layout: lightweight polylines on 'Defpoints' that
                                        ' cross the DISTANCE box around the anchor are copied.
                                        ' With one or two found all are taken, with three the
                                        ' first enumerated is skipped, and any other count adds
                                        ' nothing. Each copy is tagged with its own handle.
                                        Dim Sel As Object = Кабель_основная.Activdoc.SelectionSets
                                        For Each Sele In Sel
                                            If Sele.Name = "Sokol746" Then
                                                Sele.Delete()
                                                Exit For
                                            End If
                                        Next

                                        Dim sCoor1(1) As Short, vData1(1) As Object
                                        sCoor1(0) = 0 : vData1(0) = "LWPOLYLINE"
                                        sCoor1(1) = 8 : vData1(1) = "Defpoints"

                                        Dim ActiveSelection As Object = Кабель_основная.Activdoc.SelectionSets.Add("Sokol746")

                                        Dim BotLeft(2) As Double, TopRight(2) As Double

                                        BotLeft(0) = tochkaPrivyazki(0) - DISTANCE : BotLeft(1) = tochkaPrivyazki(1) - DISTANCE
                                        BotLeft(2) = 0 : TopRight(0) = tochkaPrivyazki(0) + DISTANCE
                                        TopRight(1) = tochkaPrivyazki(1) + DISTANCE : TopRight(2) = 0

                                        Call Кабель_основная.Activdoc.Application.ZoomWindow(BotLeft, TopRight)
                                        ActiveSelection.Select(1, BotLeft, TopRight, sCoor1, vData1)
                                        'выбираем объекты на экране, находящиеся в заданных границах

                                        If ActiveSelection.Count = 1 Then
                                            For Each acadObj In ActiveSelection

                                                Dim AcadLine As Object = acadObj.Copy

                                                AcadLine.color = "255"

                                                row = row + 1
                                                DOV(row, 0) = AcadLine
                                                DOV(row, 1) = "1"
                                                DOV(row, 2) = AcadLine.Handle
                                                If row >= 1 Then
                                                    DOV(row - 1, 3) = ""
                                                    DOV(row, 3) = "1"
                                                End If
                                            Next
                                        End If

                                        If ActiveSelection.Count = 2 Then
                                            For Each acadObj In ActiveSelection

                                                Dim AcadLine As Object = acadObj.Copy

                                                AcadLine.color = "255"

                                                row = row + 1
                                                DOV(row, 0) = AcadLine
                                                DOV(row, 1) = "1"
                                                DOV(row, 2) = AcadLine.Handle
                                                If row >= 1 Then
                                                    DOV(row - 1, 3) = ""
                                                    DOV(row, 3) = "1"
                                                End If
                                            Next
                                        End If
                                        If ActiveSelection.Count = 3 Then
                                            Dim schetSel As Integer = 0
                                            For Each acadObj In ActiveSelection

                                                If schetSel = 0 Then
                                                    schetSel = 1
                                                Else
                                                    Dim AcadLine As Object = acadObj.Copy

                                                    AcadLine.color = "255"

                                                    row = row + 1
                                                    DOV(row, 0) = AcadLine
                                                    DOV(row, 1) = "1"
                                                    DOV(row, 2) = AcadLine.Handle
                                                    If row >= 1 Then
                                                        DOV(row - 1, 3) = ""
                                                        DOV(row, 3) = "1"
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If

                                End If
                                ' A coupling row keeps its exploded 'Кабель_КЛ' parts, and
                                ' segments 0 and 2 from each exploded 'Кабель_Муфта' polyline.
                                ' Everything else is deleted. These pieces get an empty source
                                ' handle, so the chaining step may jump to them from any position.
                                If DataGridView2.Item(6, j).Value = "Муфта" Then
                                    Try
                                        Dim objj As Object = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, j).Value)

                                        Dim objj2 As Object
                                        objj2 = objj.Explode()
                                        For k As Object = 0 To objj2.length - 1
                                            If objj2(k).Layer <> "Кабель_Муфта" And objj2(k).Layer <> "Кабель_КЛ" Then
                                                objj2(k).Delete()
                                            Else
                                                If objj2(k).Layer = "Кабель_КЛ" Then
                                                    objj2(k).color = "255"
                                                    row = row + 1
                                                    DOV(row, 0) = objj2(k)
                                                    DOV(row, 1) = "1"
                                                    DOV(row, 2) = ""
                                                    If row >= 1 Then
                                                        DOV(row - 1, 3) = ""
                                                        DOV(row, 3) = "1"
                                                    End If
                                                End If
                                                If objj2(k).Layer = "Кабель_Муфта" Then
                                                    If objj2(k).ObjectName = "AcDbPolyline" Then
                                                        Dim objj12 As Object = objj2(k).Explode()
                                                        For k2 As Object = 0 To objj12.length - 1
                                                            If k2 = 0 Or k2 = 2 Then
                                                                objj12(k2).color = "255"
                                                                row = row + 1
                                                                DOV(row, 0) = objj12(k2)
                                                                DOV(row, 1) = "1"
                                                                DOV(row, 2) = ""
                                                                If row >= 1 Then
                                                                    DOV(row - 1, 3) = ""
                                                                    DOV(row, 3) = "1"
                                                                End If
                                                            Else
                                                                objj12(k2).Delete()
                                                            End If
                                                        Next
                                                        objj2(k).Delete()
                                                    Else
                                                        objj2(k).Delete()
                                                    End If
                                                End If
                                            End If
                                        Next k
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Once the first row is collected, every later included row also
                                ' searches its surroundings for loose route geometry.
                                SPISOKline = 1
                            End If

                        Else
                        ' A cable polyline row forces the open-path outline. It widens the extents
                        ' with its column 12 and 13 points, read as start and end, and adds a
                        ' marked copy of the object.
                        If DataGridView2.Item(6, j).Value = "Кабельная полилиния" Then
                            massel2 = 1
                            Dim BB1(0 To 2) As Double, BB2(0 To 2) As Double
                            BB1 = DataGridView2.Item(12, j).Value
                            BB2 = DataGridView2.Item(13, j).Value

                            Dim objj As Object = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, j).Value)
                            If BB1(0) > outPointmax Then outPointmax = BB1(0)
                            If BB1(0) < outPoint Then outPoint = BB1(0)

                            If BB1(1) > outPointymax Then outPointymax = BB1(1)
                            If BB1(1) < outPointy Then outPointy = BB1(1)
                            If BB2(0) > outPointmax Then outPointmax = BB2(0)
                            If BB2(0) < outPoint Then outPoint = BB2(0)

                            If BB2(1) > outPointymax Then outPointymax = BB2(1)
                            If BB2(1) < outPointy Then outPointy = BB2(1)

                            Dim AcadLine As Object = objj.Copy

                            AcadLine.color = "255"
                            Try
                                row = row + 1
                                DOV(row, 0) = AcadLine
                                DOV(row, 1) = "1"
                            Catch ex As Exception

                            End Try


                            SPISOKline = 1


                        End If
                        End If
                    End If
                Next
                End If


                Dim oldHandle As Object = 0
                ' No row was collected for this route. Form4 is closed and the user is told the
                ' line was not found, while the remaining routes still run.
                If SPISOKline = 0 Then
                    Try
                        Form4.Close()
                    Catch ex As Exception

                    End Try
                    MsgBox("НЕ обнаружена линия: " & LinName1(i), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    ' Chaining: the first DOV piece seeds ppPolyLine, then pending pieces are
                    ' appended one at a time from the current end Coord1. vData10 mirrors the
                    ' vertex list as flat X,Y pairs (up to 25000 vertices), and schet is the
                    ' number of values in use.
                    massel = 1

                    Try
                        Dim vData10(50000) As Double
                        Dim ppPolyLine As Object = Nothing
                        schet = 0
                        Dim BB1(0 To 2) As Double, BB2(0 To 2) As Double, Coord1(2) As Double
                        Dim RowCoord1 As Object

                        For iy As Integer = 0 To row

                            ' Seed step. A line becomes a new two-vertex polyline. A polyline is
                            ' copied onto layer '0' with colour 256 (ByLayer), and its vertices
                            ' are loaded into the buffer. Either way, the source piece is deleted
                            ' and marked used.
                            If iy = 0 Then
                                RowCoord1 = DOV(iy, 0)
                                If RowCoord1.ObjectName = "AcDbLine" Then

                                    BB1 = RowCoord1.StartPoint
                                    BB2 = RowCoord1.EndPoint

                                    vData10(0) = BB1(0)
                                    vData10(1) = BB1(1)
                                    vData10(2) = BB2(0)
                                    vData10(3) = BB2(1)
                                    schet = 4
                                    Coord1 = BB2
                                    Dim masveC() As Double = vData10
                                    ReDim Preserve masveC(schet - 1)
                                    Dim acadPoly10 As Object = Кабель_основная.Activdoc.ModelSpace.AddLightweightPolyline(masveC)

                                    ppPolyLine = acadPoly10

                                    RowCoord1.Delete()

                                    DOV(iy, 1) = ""

                                    oldHandle = DOV(iy, 2)
                                ElseIf RowCoord1.ObjectName = "AcDbPolyline" Then
                                    Dim CoordX(2) As Double
                                    ' Coordinates holds X,Y pairs, so half its length is the
                                    ' vertex count. For example, 8 values give vertices 0 to 3,
                                    ' and Coord1 takes vertex 3.
                                    For ix As Object = 0 To RowCoord1.Coordinates.Length / 2 - 1
                                        CoordX = RowCoord1.Coordinate(ix)
                                        vData10(schet) = CoordX(0)
                                        vData10(schet + 1) = CoordX(1)
                                        schet = schet + 2
                                    Next

                                    Coord1 = RowCoord1.Coordinate(RowCoord1.Coordinates.Length / 2 - 1)
                                    ppPolyLine = RowCoord1.Copy
                                    ppPolyLine.Layer = "0"
                                    ppPolyLine.color = "256"
                                    RowCoord1.Delete()

                                    DOV(iy, 1) = ""

                                    oldHandle = DOV(iy, 2)
                                End If
                            Else
' Each pass starts here, and jumping back to TTN reruns the initializers, so schet1, ix3 and
' newDOV reset. schet1 marks a direct connection and ix3 that any pending piece exists. newDOV
' with ot_point keeps the nearest allowed endpoint for a gap.
TTN:
                                Dim schet1 As Integer = 0, ix3 As Integer = 0
                                Dim newDOV As Double = 100000
                                Dim ot_point(2) As Double

                                For iy1 As Integer = 0 To row
                                    If DOV(iy1, 1) <> "" Then

                                        ix3 = 1
                                        RowCoord1 = DOV(iy1, 0)
                                        If RowCoord1.ObjectName = "AcDbLine" Then
                                            Dim boli1(2) As Double
                                            Dim boli2(2) As Double
                                            boli1 = RowCoord1.StartPoint
                                            boli2 = RowCoord1.EndPoint

                                            ' A line that touches the chain end within 0.001 on
                                            ' both axes is appended by its far end, in either
                                            ' orientation, and then deleted. The polyline is
                                            ' rebuilt from the buffer trimmed to schet values.
                                            If Math.Abs(boli1(0) - Coord1(0)) < 0.001 And Math.Abs(boli1(1) - Coord1(1)) < 0.001 Then

                                                vData10(schet) = boli2(0)
                                                vData10(schet + 1) = boli2(1)
                                                schet = schet + 2

                                                Dim masveC() As Double = vData10
                                                ReDim Preserve masveC(schet - 1)
                                                ppPolyLine.Coordinates = masveC
                                                RowCoord1.Delete()
                                                DOV(iy1, 1) = ""
                                                oldHandle = DOV(iy1, 2)
                                                Coord1 = boli2
                                                schet1 = 1
                                                Exit For

                                            ElseIf Math.Abs(boli2(0) - Coord1(0)) < 0.001 And Math.Abs(boli2(1) - Coord1(1)) < 0.001 Then

                                                vData10(schet) = boli1(0)
                                                vData10(schet + 1) = boli1(1)
                                                schet = schet + 2

                                                Dim masveC() As Double = vData10
                                                ReDim Preserve masveC(schet - 1)
                                                ppPolyLine.Coordinates = masveC
                                                RowCoord1.Delete()
                                                DOV(iy1, 1) = ""
                                                oldHandle = DOV(iy1, 2)
                                                Coord1 = boli1
                                                schet1 = 1
                                                Exit For
                                            ElseIf Math.Sqrt((boli2(0) - Coord1(0)) * (boli2(0) - Coord1(0)) + (boli2(1) - Coord1(1)) * (boli2(1) - Coord1(1))) < newDOV _
                            And (oldHandle <> DOV(iy1, 2) Or DOV(iy1, 3) = "1" Or DOV(iy1, 2) = "") Then
                                                ' Gap candidates: an endpoint nearer than the best
                                                ' so far qualifies if it comes from a source other
                                                ' than the last joined piece, carries the column 3
                                                ' mark, or has an empty handle. Example: chain end
                                                ' (0,0) and endpoints (3,4) and (6,8) give distances
                                                ' 5 and 10, so (3,4) wins.
                                                newDOV = Math.Sqrt((boli2(0) - Coord1(0)) * (boli2(0) - Coord1(0)) + (boli2(1) - Coord1(1)) * (boli2(1) - Coord1(1)))
                                                ot_point = boli2
                                            End If

                                            If Math.Sqrt((boli1(0) - Coord1(0)) * (boli1(0) - Coord1(0)) + (boli1(1) - Coord1(1)) * (boli1(1) - Coord1(1))) < newDOV _
                            And (oldHandle <> DOV(iy1, 2) Or DOV(iy1, 3) = "1" Or DOV(iy1, 2) = "") Then
                                                newDOV = Math.Sqrt((boli1(0) - Coord1(0)) * (boli1(0) - Coord1(0)) + (boli1(1) - Coord1(1)) * (boli1(1) - Coord1(1)))
                                                ot_point = boli1
                                            End If

                                        ElseIf RowCoord1.ObjectName = "AcDbArc" Then
                                            Dim boli1(2) As Double
                                            Dim boli2(2) As Double
                                            boli1 = RowCoord1.StartPoint
                                            boli2 = RowCoord1.EndPoint
                                            ' Arcs are matched by their nearer end, within 0.1.
                                            ' The near end is written to the polyline and the far
                                            ' end only to the buffer. The arc is then merged by
                                            ' the JOIN command, addressed through (handent ...)
                                            ' expressions, and Coord1 moves to the far end.
                                            Dim RasstoyanieA As Double = Math.Sqrt((boli1(0) - Coord1(0)) * (boli1(0) - Coord1(0)) + (boli1(1) - Coord1(1)) * (boli1(1) - Coord1(1)))
                                            Dim RasstoyanieA1 As Double = Math.Sqrt((boli2(0) - Coord1(0)) * (boli2(0) - Coord1(0)) + (boli2(1) - Coord1(1)) * (boli2(1) - Coord1(1)))

                                            If RasstoyanieA < RasstoyanieA1 Then
                                                If RasstoyanieA < 0.1 Then
                                                    Try
                                                        vData10(schet) = boli1(0)
                                                        vData10(schet + 1) = boli1(1)
                                                        schet = schet + 2

                                                        Dim masveC() As Double = vData10
                                                        ReDim Preserve masveC(schet - 1)
                                                        ppPolyLine.Coordinates = masveC
                                                    Catch ex As Exception

                                                    End Try

                                                    vData10(schet) = boli2(0)
                                                    vData10(schet + 1) = boli2(1)
                                                    schet = schet + 2

                                                    ' Each (handent "h") expression gives JOIN one
                                                    ' entity from its handle string. The trailing
                                                    ' carriage returns complete the object prompt.
                                                    Dim komandaJoin As String = "(handent " & Chr(34) & ppPolyLine.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & RowCoord1.Handle & Chr(34) & ")" & vbCr
                                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & vbCr & komandaJoin & vbCr)
                                                    ppPolyLine.Update()
                                                    DOV(iy1, 1) = ""
                                                    oldHandle = DOV(iy1, 2)
                                                    Coord1 = boli2
                                                    schet1 = 1
                                                    Exit For
                                                End If
                                            Else
                                                If RasstoyanieA1 < 0.1 Then
                                                    Try
                                                        vData10(schet) = boli2(0)
                                                        vData10(schet + 1) = boli2(1)
                                                        schet = schet + 2

                                                        Dim masveC() As Double = vData10
                                                        ReDim Preserve masveC(schet - 1)
                                                        ppPolyLine.Coordinates = masveC
                                                    Catch ex As Exception

                                                    End Try

                                                    vData10(schet) = boli1(0)
                                                    vData10(schet + 1) = boli1(1)
                                                    schet = schet + 2

                                                    Dim komandaJoin As String = "(handent " & Chr(34) & ppPolyLine.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & RowCoord1.Handle & Chr(34) & ")" & vbCr
                                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & vbCr & komandaJoin & vbCr)
                                                    ppPolyLine.Update()
                                                    DOV(iy1, 1) = ""
                                                    oldHandle = DOV(iy1, 2)
                                                    Coord1 = boli1
                                                    schet1 = 1
                                                    Exit For
                                                End If

                                                ' Only arcs whose end is the nearer one reach this
                                                ' test. An arc whose start is nearer but farther
                                                ' than 0.1 away is not offered as a gap candidate.
                                                If Math.Sqrt((boli2(0) - Coord1(0)) * (boli2(0) - Coord1(0)) + (boli2(1) - Coord1(1)) * (boli2(1) - Coord1(1))) < newDOV _
                            And (oldHandle <> DOV(iy1, 2) Or DOV(iy1, 3) = "1" Or DOV(iy1, 2) = "") Then
                                                    newDOV = Math.Sqrt((boli2(0) - Coord1(0)) * (boli2(0) - Coord1(0)) + (boli2(1) - Coord1(1)) * (boli2(1) - Coord1(1)))
                                                    ot_point = boli2
                                                End If

                                                If Math.Sqrt((boli1(0) - Coord1(0)) * (boli1(0) - Coord1(0)) + (boli1(1) - Coord1(1)) * (boli1(1) - Coord1(1))) < newDOV _
             And (oldHandle <> DOV(iy1, 2) Or DOV(iy1, 3) = "1" Or DOV(iy1, 2) = "") Then
                                                    newDOV = Math.Sqrt((boli1(0) - Coord1(0)) * (boli1(0) - Coord1(0)) + (boli1(1) - Coord1(1)) * (boli1(1) - Coord1(1)))
                                                    ot_point = boli1
                                                End If

                                            End If

                                        ElseIf RowCoord1.ObjectName = "AcDbPolyline" Then
                                            ' Polylines are matched within 0.01. If the piece
                                            ' touches at its start, vertices 1 onward go to the
                                            ' buffer. If it touches at its end, vertices are added
                                            ' in reverse from the second-last down to 0, so Coord1
                                            ' ends at the far vertex. The piece itself is merged
                                            ' by JOIN.
                                            Dim boli1(2) As Double
                                            Dim boli2(2) As Double
                                            boli1 = RowCoord1.Coordinate(0)
                                            boli2 = RowCoord1.Coordinate(RowCoord1.Coordinates.Length / 2 - 1)
                                            If Math.Abs(boli1(0) - Coord1(0)) < 0.01 And Math.Abs(boli1(1) - Coord1(1)) < 0.01 Then

                                                Try
                                                    vData10(schet) = boli1(0)
                                                    vData10(schet + 1) = boli1(1)
                                                    schet = schet + 2

                                                    Dim masveC() As Double = vData10
                                                    ReDim Preserve masveC(schet - 1)
                                                    ppPolyLine.Coordinates = masveC
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    For iy2 As Object = 1 To RowCoord1.Coordinates.Length / 2 - 1
                                                        boli2 = RowCoord1.Coordinate(iy2)
                                                        vData10(schet) = boli2(0)
                                                        vData10(schet + 1) = boli2(1)
                                                        schet = schet + 2
                                                    Next
                                                Catch ex As Exception

                                                End Try

                                                Dim komandaJoin As String = "(handent " & Chr(34) & ppPolyLine.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & RowCoord1.Handle & Chr(34) & ")" & vbCr
                                                Кабель_основная.Activdoc.SendCommand("_JOIN" & vbCr & komandaJoin & vbCr)
                                                ppPolyLine.Update()
                                                DOV(iy1, 1) = ""
                                                oldHandle = DOV(iy1, 2)
                                                Coord1 = boli2
                                                schet1 = 1
                                                Exit For

                                            ElseIf Math.Abs(boli2(0) - Coord1(0)) < 0.01 And Math.Abs(boli2(1) - Coord1(1)) < 0.01 Then

                                                Try
                                                    vData10(schet) = boli2(0)
                                                    vData10(schet + 1) = boli2(1)
                                                    schet = schet + 2

                                                    Dim masveC() As Double = vData10
                                                    ReDim Preserve masveC(schet - 1)
                                                    ppPolyLine.Coordinates = masveC
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    For iy2 As Object = RowCoord1.Coordinates.Length / 2 - 2 To 0 Step -1
                                                        boli1 = RowCoord1.Coordinate(iy2)
                                                        vData10(schet) = boli1(0)
                                                        vData10(schet + 1) = boli1(1)
                                                        schet = schet + 2
                                                    Next
                                                Catch ex As Exception

                                                End Try


                                                Dim komandaJoin As String = "(handent " & Chr(34) & ppPolyLine.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & RowCoord1.Handle & Chr(34) & ")" & vbCr
                                                Кабель_основная.Activdoc.SendCommand("_JOIN" & vbCr & komandaJoin & vbCr)
                                                ppPolyLine.Update()
                                                DOV(iy1, 1) = ""
                                                oldHandle = DOV(iy1, 2)
                                                Coord1 = boli1
                                                schet1 = 1
                                                Exit For
                                            Else
                                                If Math.Sqrt((boli2(0) - Coord1(0)) * (boli2(0) - Coord1(0)) + (boli2(1) - Coord1(1)) * (boli2(1) - Coord1(1))) < newDOV _
                            And (oldHandle <> DOV(iy1, 2) Or DOV(iy1, 3) = "1" Or DOV(iy1, 2) = "") Then
                                                    newDOV = Math.Sqrt((boli2(0) - Coord1(0)) * (boli2(0) - Coord1(0)) + (boli2(1) - Coord1(1)) * (boli2(1) - Coord1(1)))
                                                    ot_point = boli2
                                                End If

                                                If Math.Sqrt((boli1(0) - Coord1(0)) * (boli1(0) - Coord1(0)) + (boli1(1) - Coord1(1)) * (boli1(1) - Coord1(1))) < newDOV _
                            And (oldHandle <> DOV(iy1, 2) Or DOV(iy1, 3) = "1" Or DOV(iy1, 2) = "") Then
                                                    newDOV = Math.Sqrt((boli1(0) - Coord1(0)) * (boli1(0) - Coord1(0)) + (boli1(1) - Coord1(1)) * (boli1(1) - Coord1(1)))
                                                    ot_point = boli1
                                                End If

                                            End If

                                        End If

                                    End If
                                Next

                                ' A pass that found pending pieces but none touching bridges a
                                ' gap. It adds the nearest allowed endpoint as a straight-segment
                                ' vertex and restarts, so the next pass joins that piece exactly.
                                ' A connected pass also restarts. When nothing is pending or no
                                ' endpoint qualified, Exit For leaves the outer loop. That loop
                                ' only supplies the seed at iy 0 and the entry into TTN.
                                If ix3 = 1 And schet1 = 0 And newDOV < 100000 Then

                                    vData10(schet) = ot_point(0)
                                    vData10(schet + 1) = ot_point(1)
                                    schet = schet + 2

                                    Dim masveC() As Double = vData10
                                    ReDim Preserve masveC(schet - 1)
                                    ppPolyLine.Coordinates = masveC
                                    Coord1 = ot_point
                                    GoTo TTN
                                ElseIf schet1 = 1 Then
                                    GoTo TTN
                                Else
                                    Exit For
                                End If

                            End If
                        Next

                        ' RAZMEROZ gives the offset distance on each side of the centre path.
                        Dim razmeroz As Double = Кабель_основная.RAZMEROZ

                        ' Closed-ring style: ppPolyLine is closed and offset by -razmeroz and
                        ' +razmeroz, giving two rings on the zone layer with the band between
                        ' them. For example, razmeroz 2 places rings 2 units to each side. Each
                        ' failed offset sets its own error flag, and the centre path is deleted
                        ' only after the second offset succeeds.
                        If massel2 = 0 Then

                            ppPolyLine.Closed = True
                            Dim otstup As Object
                            Try
                                otstup = ppPolyLine.Offset(-razmeroz)
                                otstup(0).Layer = "Кабель_Охранная зона"
                            Catch ex As Exception
                                error_text = 1
                            End Try

                            Try
                                otstup = ppPolyLine.Offset(razmeroz)
                                ppPolyLine.Delete()
                                otstup(0).Layer = "Кабель_Охранная зона"
                            Catch ex As Exception
                                error_text1 = 1
                            End Try

                        Else
                            ' An open path (any cable polyline, or a first row with the
                            ' single-line layout) gets one outline. The offsets on both sides, otstupMinus
                            ' and otstupPlus, are joined into a closed ring. Offset keeps the source
                            ' direction, so both run from the start end to the far end. Appending
                            ' otstupPlus's last vertex to otstupMinus caps the far end, JOIN adds otstupPlus, and Closed =
                            ' True caps the start end. Example: a path A to B gives
                            ' A'→B'→B''→A''→A'.
                            Try
                                Dim otstupMinus = Nothing
                                Dim otstupPlus = Nothing
                                Try
                                    otstupMinus = ppPolyLine.Offset(-razmeroz)
                                    otstupMinus(0).Layer = "Кабель_Охранная зона"
                                Catch ex As Exception

                                End Try
                                Try
                                    otstupPlus = ppPolyLine.Offset(razmeroz)
                                    otstupPlus(0).Layer = "Кабель_Охранная зона"
                                Catch ex As Exception

                                End Try

                                ' If either offset failed, otstupMinus(0) or otstupPlus(0) throws
                                ' in this block. Both error flags are then set, which later
                                ' produces the mating error message.
                                Try
                                    Dim CoordN(2) As Double
                                    Dim Coord10(2) As Double
                                    ' Holds up to 5000 vertices of otstupMinus, including the cap vertex.
                                    Dim vData11(10000) As Double
                                    Dim schetN As Integer = 0

                                    For i6 As Object = 0 To otstupMinus(0).Coordinates.Length / 2 - 1
                                        CoordN = otstupMinus(0).Coordinate(i6)
                                        vData11(schetN) = CoordN(0)
                                        vData11(schetN + 1) = CoordN(1)
                                        schetN = schetN + 2
                                    Next

                                    Coord10 = otstupPlus(0).Coordinate(otstupPlus(0).Coordinates.Length / 2 - 1)
                                    vData11(schetN) = Coord10(0)
                                    vData11(schetN + 1) = Coord10(1)
                                    schetN = schetN + 2
                                    ' Trimming to schetN values makes the assignment carry exactly
                                    ' the copied vertices plus the cap vertex. For example, 3
                                    ' vertices give schetN = 8.
                                    ReDim Preserve vData11(schetN - 1)
                                    otstupMinus(0).Coordinates = vData11
                                    ' JOIN merges otstupPlus onto otstupMinus so the zone becomes one closed
                                    ' polyline. The centre path ppPolyLine is deleted afterwards.
                                    Dim komandaJoin As String = "(handent " & Chr(34) & otstupMinus(0).Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & otstupPlus(0).Handle & Chr(34) & ")" & vbCr
                                    Кабель_основная.Activdoc.SendCommand("_JOIN" & vbCr & komandaJoin & vbCr)
                                    otstupMinus(0).Update()
                                    otstupMinus(0).Closed = True
                                    otstupMinus(0).Layer = "Кабель_Охранная зона"
                                Catch ex As Exception
                                    error_text = 1
                                    error_text1 = 1
                                End Try

                                ' The centre path is deleted here even when the ring assembly
                                ' above failed.
                                ppPolyLine.Delete()
                            Catch ex As Exception

                            End Try

                        End If
                    Catch ex As Exception

                    End Try

                    Try


                        ' Pieces still marked '1' were never chained, so they are removed. Used
                        ' pieces were already deleted or merged by JOIN.
                        For i6 As Integer = 0 To row
                            If DOV(i6, 1) = "1" Then
                                Dim acadObj As Object = DOV(i6, 0)
                                acadObj.Delete()
                            End If
                        Next
                    Catch ex As Exception

                    End Try


                    ' A route whose anchors all sit at one point would give a zero-size view, so a
                    ' 60-unit square is centred on that point. Anchor (100,200) gives corners
                    ' (70,170) and (130,230). The extents are cumulative, so the last collected
                    ' route sets borders that cover every anchor seen so far.
                    If outPointmax = outPoint And outPointymax = outPointy Then
                        border(0) = outPoint - 30 : border(1) = outPointy - 30
                        border1(0) = border(0) + 60 : border1(1) = border(1) + 60
                    Else
                        border(0) = outPoint : border(1) = outPointy
                        border1(0) = outPointmax : border1(1) = outPointymax
                    End If


                End If

            Next

        Catch ex As Exception

        End Try

        Try

            ' Empty groups in the drawing are deleted. A deletion shifts the indices of later
            ' groups, so the scan restarts from index 0 after each one and ends when i5 reaches
            ' Groups.Count.
            Dim i5 As Integer = 0

TTN2:
            i5 = 0
            While i5 <> Кабель_основная.Activdoc.Groups.Count

                With Кабель_основная.Activdoc.Groups.Item(i5)
                    If .Count = 0 Then
                        With Кабель_основная.Activdoc.Groups.Item(i5)
                            .Delete()
                            GoTo TTN2
                        End With
                    End If
                End With
                i5 += 1
            End While

        Catch ex As Exception

        End Try

        ' The finishing steps run only when at least one route was collected.
        If massel = 1 Then

            ' AcadApp.Update is called only when progIDstr is 'AutoCAD.Application'.
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then

                Try

                    Кабель_основная.AcadApp.Update() 'обновление панели инструментов


                Catch ex As Exception

                End Try
            End If
            Try
                Кабель_основная.Activdoc.Application.ZoomWindow(border, border1)
            Catch ex As Exception

            End Try
            ' Steps the progress bar 201 more times (ff counts 1 to 201) before the form is
            ' closed.
            Dim ff As Integer = 0
            Do
                Form4.ProgressBar1.PerformStep()
                ff += 1
            Loop While ff <= 200

            Try
                Form4.Close()
            Catch ex As Exception

            End Try
            ' The mating error appears only when both error flags are set. Otherwise the success
            ' toast is shown.
            If error_text = 1 And error_text1 = 1 Then
                MsgBox("Проверьте сопряжение линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Else
                Try

                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception

                End Try
            End If

        End If

' Common exit: Form4 is closed and any failure from that call is ignored.
AAA:


        Try
            Form4.Close()
        Catch ex As Exception

        End Try

    End Sub


End Class
