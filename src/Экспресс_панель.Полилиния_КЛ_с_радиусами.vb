' Builds, in the active CAD drawing, one lightweight polyline for each connected run of each
' chosen cable route. It takes the route's cable pieces, couplings, drilling sections, bends and
' nearby lines, arcs and polylines into account. The handler first checks that the drawing has not
' changed, reads an optional section range (typed numbers or coupling labels) and asks for
' confirmation. For each "^"-separated name in Namelinii it reads the rows of DataGridView2, warns
' about repeated section numbers, and gathers temporary copies or exploded pieces coloured 255
' into the Massiv1 table. It then chains these end to end into polylines on layer
' "Кабель_полилиния" by rewriting coordinates and sending _JOIN, and deletes whatever was not
' chained. Afterwards empty groups are removed, the view is zoomed to the bounding box of all
' built routes, and Form4's progress bar is filled and closed.
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' Control moves with GoTo. The label web closes Form4 and ends; web21x skips to the next route
    ''' name; web22 restarts the empty-group sweep; lo opens a new chain; web1 repeats the endpoint
    ''' scan; web11 skips one selected item. Visual Basic allows a GoTo out of a Try block to these
    ''' labels, so an abort raised deep inside a Try still reaches web.
    ''' </summary>
    Private Sub ToolStripMenuItem106_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem106.Click
        If Namelinii = "" Then
            ' With no route selected only the message is shown; control still falls through to
            ' web, which closes Form4.
            MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
        Else
            ' The active drawing's name is taken before FunCAD and compared after it; a different
            ' name means the combo-box contents and Namelinii were read from another drawing.
            Dim name As String = Кабель_основная.Activdoc.Name
            Dim FindDocindikat = 0
            Кабель_основная.FunCAD(FindDocindikat, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            ' When FindDocindikat is 1 after FunCAD the handler returns at once; this is the only
            ' exit that does not pass through web, so Form4 is not closed on this path.
            If FindDocindikat = 1 Then
                Exit Sub
            End If
            ' The drawing has changed, so the route list and selection are reset, the user is
            ' asked to pick a line again in the current drawing, and the command is abandoned.
            If Кабель_основная.Activdoc.Name <> name Then
                ToolStripSplitButton2.Text = "Выберите линию!"
                Try
                    ' The caption set just above has 15 characters, so this test picks the
                    ' 700-pixel width; the 800 width applies only to captions longer than 21
                    ' characters.
                    If ToolStripSplitButton2.Text.Length > 21 Then
                        Me.Size = New Size(800, 30)
                    Else
                        Me.Size = New Size(700, 30)
                    End If
                Catch
                End Try
                ' The three route-related combo boxes are emptied and both route-name variables
                ' blanked, so nothing read from the previous drawing can be used by a later run.
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                ToolStripComboBox4.Items.Clear()
                Namelinii = ""
                NameliniiV = ""
                MsgBox("Выберите линию из списка!!!", vbInformation + vbSystemModal, "Сообщение")
                GoTo web
            End If
            ' indwordcont switches the range filter on (value 1) for the row loop; indwordcont1 is
            ' the inclusive lower bound and indwordcont2 the exclusive upper bound, both compared
            ' with column 3 of DataGridView2.
            Dim indwordcont1 = 0
            Dim indwordcont2 = 0
            Dim indwordcont = 0
            Try
                ' Mode 1 of ToolStripComboBox6 reads the bounds as numbers typed by the user. It
                ' is evaluated once for all routes, unlike mode 2 below, which is evaluated again
                ' for each route. Any exception here is swallowed and leaves the bounds as far as
                ' they got.
                If ToolStripComboBox6.SelectedIndex = 1 Then
                    indwordcont = 1
                    Dim s123 As String = ""
                    ' An empty start box means the range starts at 0.
                    If ToolStripTextBox2.Text = "" Then
                        indwordcont1 = 0
                    Else
                        s123 = ToolStripTextBox2.Text
                        ' сопоставлям шаблону
                        ' получаем коллекцию найденных подстановок
                        Dim maches = Regex.Matches(s123, "[0-9]+(\[0-9]+)?")
                        ' вытаскиваем значения
                        Dim res = (From M As Match In maches Select M.Groups(0).Value).ToArray()
                        ' Each run of digits in the text is a separate match, so "3+250" gives "3"
                        ' and "250". One number n gives n × 10000; two give first × 10000 +
                        ' second, so "3+250" becomes 30250 and "7" becomes 70000. Three or more
                        ' numbers, or none, match neither case and leave indwordcont1 at 0.
                        If res.Length = 1 Then
                            indwordcont1 = CDbl(res(0)) * 10000
                        End If
                        If res.Length = 2 Then
                            indwordcont1 = CDbl(res(0)) * 10000 + CDbl(res(1))
                        End If
                    End If
                    ' An empty end box sets the upper bound to 100000000, so every row from the
                    ' lower bound upward is taken.
                    If ToolStripTextBox3.Text = "" Then
                        indwordcont2 = 100000000
                    Else
                        s123 = ToolStripTextBox3.Text
                        ' сопоставлям шаблону
                        ' получаем коллекцию найденных подстановок
                        Dim maches = Regex.Matches(s123, "[0-9]+(\[0-9]+)?")
                        ' вытаскиваем значения
                        Dim res = (From M As Match In maches Select M.Groups(0).Value).ToArray()
                        ' Same encoding as the start box: "4+10" gives 40010. Text with no digits
                        ' or with more than two numbers leaves indwordcont2 at 0, and the check
                        ' below then rejects any positive lower bound.
                        If res.Length = 1 Then
                            indwordcont2 = CDbl(res(0)) * 10000
                        End If
                        If res.Length = 2 Then
                            indwordcont2 = CDbl(res(0)) * 10000 + CDbl(res(1))
                        End If
                    End If
                    ' Equal bounds pass this check but then select no rows, because the upper
                    ' bound is exclusive.
                    If indwordcont1 > indwordcont2 Then
                        MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo web
                    End If
                End If
            Catch ex As Exception
            End Try
            Dim stroka As String
            stroka = "Вы уверены, что хотите ПОСТРОИТЬ полилинию для КЛ с учётом всех цепей и радиусов???"
            Dim style = MsgBoxStyle.YesNoCancel
            Dim title = "Сообщение"
            ' This is the main confirmation; only Yes continues, and No, Cancel and the other
            ' listed results all jump to web.
            Dim response = MsgBox(stroka, style + MsgBoxStyle.Question + TopMostMsg, title)
            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                GoTo web
            End If
            Кабель_основная.FunActiv()
            Dim poisklin = 0
            Dim poisknmad As String = ""
            Dim ArrayDlina(2) As Double
            Dim ArrayDlina1(2) As Double
            ' The four sdvig values accumulate the bounding box of the points met on every route:
            ' sdvigx and sdvigy hold the maximum x and y, sdvigx1 and sdvigy1 the minimum. They
            ' start far outside ordinary coordinates so that the first point replaces them, and
            ' they are not reset between routes.
            Dim sdvigy As Double = -100000000
            Dim sdvigy1 As Double = 1000000000
            Dim sdvigx As Double = -100000000
            Dim sdvigx1 As Double = 1000000000
            Dim parcount As Integer = 0
            Dim indstartza As Integer = 0
            ' This Try wraps the whole route loop: an exception not caught by an inner Try ends
            ' all remaining routes, after which the group cleanup and final zoom still run if any
            ' route was built.
            Try
                ' Namelinii holds one or more route names separated by "^", and each is handled
                ' independently, so "A^B" builds A first and then B. A trailing "^" yields an
                ' empty name, which is processed like any other.
                Dim splitStrings4() As String = Namelinii.Split("^")
                Dim counti4 As Integer = splitStrings4.Length - 1
                For i123 = 0 To counti4
                    Dim Sdvigname = Nothing
                    Dim Sdvig1line = 0
                    Dim Sdvig2line = 0
                    ' Stroka7 collects repeated section numbers for this route's warning;
                    ' poisknmad3 becomes 1 once any row of this route has produced geometry.
                    Dim Stroka7 = ""
                    Dim Stroka8 = ""
                    Dim poisknmad3 As Integer = 0
                    Try
                        ' MASSIVtab is called with the route name before DataGridView2 is read
                        ' below; if it throws, the grid is read as it stands.
                        MASSIVtab(splitStrings4(i123), 0)
                    Catch ex As Exception
                    End Try

                    Try
                        ' A row whose column 3 value also appears in a later row adds its column 2
                        ' value to Stroka7, wrapped in spaces so Contains matches whole entries
                        ' and each number is listed once. The outer scan stops at the
                        ' second-to-last row because the last row has no later row. Only the
                        ' earlier row must pass the ToolStripComboBox4 filter; the later row is
                        ' compared regardless.
                        For rr = 0 To DataGridView2.RowCount - 2
                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                If Stroka7.Contains(" " + DataGridView2.Item(2, rr).Value + " ") = False Then
                                    For rr1 = rr + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(3, rr).Value = DataGridView2.Item(3, rr1).Value Then
                                            Stroka7 = Stroka7 + " " + DataGridView2.Item(2, rr).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' Column 18 holds entries separated by "^", each with fields
                                ' separated by "*". A row belongs to the chosen ToolStripComboBox4
                                ' item when the first field of any entry equals the box text, so
                                ' "X*2^Y*5" matches the items X and Y.
                                Dim splitStrings6() As String = DataGridView2.Item(18, rr).Value.ToString.Split("^")
                                Dim counti6 As Integer = splitStrings6.Length - 1
                                For ik = 0 To counti6
                                    Dim splitStrings7() As String = splitStrings6(ik).Split("*")
                                    If splitStrings7(0) = ToolStripComboBox4.Text Then
                                        If Stroka7.Contains(" " + DataGridView2.Item(2, rr).Value + " ") = False Then
                                            For rr1 = rr + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, rr).Value = DataGridView2.Item(3, rr1).Value Then
                                                    Stroka7 = Stroka7 + " " + DataGridView2.Item(2, rr).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' The search stops at the first matching entry, so each
                                        ' row is checked only once.
                                        Exit For
                                    End If
                                Next
                            End If

                        Next
                        ' The user sees the repeated numbers and may stop; declining skips only
                        ' this route through web21x, and the other routes still run.
                        If Stroka7 <> "" Then
                            Stroka7 = "На трассе: " + splitStrings4(i123) + "-одинаковые участки №:" + Stroka7
                            stroka = Stroka7 + vbCr + "Продолжить???"
                            title = "Сообщение"
                            ' stroka, title and response are reused from the first confirmation
                            ' with the same Yes/No/Cancel style.
                            response = MsgBox(stroka, style + MsgBoxStyle.Question + TopMostMsg, title)
                            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                                GoTo web21x
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Mode 2 takes the bounds from couplings: the start and end boxes hold
                        ' coupling labels, and the bounds become the column 3 values of the
                        ' matching "Муфта" rows. Defaults are 0 and 100000000, and an empty box
                        ' counts as already found so that end stays open.
                        If ToolStripComboBox6.SelectedIndex = 2 Then
                            indwordcont = 1
                            indwordcont2 = 100000000
                            indwordcont1 = 0
                            ' nachaloNaideno and konecNaiden record whether the start and end
                            ' couplings were found; 1 means found or not needed.
                            Dim nachaloNaideno As Double = 0
                            Dim konecNaiden As Double = 0
                            If ToolStripTextBox2.Text = "" Then
                                nachaloNaideno = 1
                            End If
                            If ToolStripTextBox3.Text = "" Then
                                konecNaiden = 1
                            End If
                            For ioi = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, ioi).Value = "Муфта" Then
                                    Dim metkaMufty = ""
                                    ' сопоставлям шаблону
                                    ' получаем коллекцию найденных подстановок
                                    Dim maches = Regex.Matches(DataGridView2.Item(14, ioi).Value, "[0-9]+(\[0-9]+)?")
                                    ' вытаскиваем значения
                                    Dim res = (From M As Match In maches Select M.Groups(0).Value).ToArray()
                                    If res.Length <> 0 Then
                                        ' metkaMufty is the label from its first run of digits onward;
                                        ' for example "Муфта 12а" gives "12а". A label with no
                                        ' digits leaves metkaMufty as "", which equals an empty text
                                        ' box.
                                        metkaMufty = DataGridView2.Item(14, ioi).Value.ToString.Remove(0, DataGridView2.Item(14, ioi).Value.ToString.IndexOf(res(0)))
                                    End If
                                    ' A matching label sets the lower bound from that row's column
                                    ' 3, so a coupling in a row whose column 3 is 30250 gives
                                    ' indwordcont1 = 30250. When several couplings carry the same
                                    ' label, the last one seen before both ends are found wins.
                                    If metkaMufty = ToolStripTextBox2.Text Then
                                        indwordcont1 = CInt(DataGridView2.Item(3, ioi).Value)
                                        nachaloNaideno = 1
                                    End If
                                    If metkaMufty = ToolStripTextBox3.Text Then
                                        ' The end bound uses the matching coupling's column 3
                                        ' value; because the upper bound is exclusive, the row of
                                        ' the end coupling itself is not taken.
                                        indwordcont2 = CInt(DataGridView2.Item(3, ioi).Value)
                                        konecNaiden = 1
                                    End If
                                    ' The scan stops as soon as both ends are known.
                                    If nachaloNaideno = 1 And konecNaiden = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next
                            ' An unknown label aborts the whole command through web, not only this
                            ' route.
                            If nachaloNaideno = 0 Or konecNaiden = 0 Then
                                MsgBox("Такие муфты не найдены!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo web
                            End If
                            ' The same order check as in mode 1, applied to the two couplings'
                            ' column 3 values, with the same abort.
                            If indwordcont1 > indwordcont2 Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo web
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' Massiv1 is this route's table of temporary entities, one row per entity.
                    ' Column 0 holds the entity; column 1 is "1" while it is unused and "" once
                    ' chained; column 2 holds a source tag (original handle, "Кабель", "Муфта", ""
                    ' or the copy's own handle); column 3 holds a sequence number or the "1"
                    ' marker. kolshtr is the last filled row, -1 while empty, and the table holds
                    ' at most 10001 entries.
                    Dim Massiv1(10000, 3)
                    Dim kolshtr As Integer = -1
                    If DataGridView2.RowCount <> 0 Then
                        For ik = 0 To DataGridView2.RowCount - 1
                            ' The progress bar on Form4 advances once per grid row for each route.
                            Form4.ProgressBar1.PerformStep()
                            Dim Indexdobav As Integer = 0
                            If indwordcont = 1 Then
                                ' With a range active, rows whose column 2 is "-//-" are left out.
                                ' With bounds 30250 and 100000000, a row whose column 3 is 30250
                                ' is taken and one with 30249 is not.
                                If DataGridView2.Item(2, ik).Value <> "-//-" Then
                                    If indwordcont1 <= DataGridView2.Item(3, ik).Value And indwordcont2 > DataGridView2.Item(3, ik).Value Then
                                        ' The ToolStripComboBox4 filter passes every row when the
                                        ' box has no items or when its first item or nothing is
                                        ' selected; otherwise the row's column 18 must name the
                                        ' selected item.
                                        If ToolStripComboBox4.Items.Count = 0 Then
                                            Indexdobav = 1
                                        Else
                                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                Indexdobav = 1
                                            Else
                                                Dim splitStrings6() As String = DataGridView2.Item(18, ik).Value.ToString.Split("^")
                                                Dim counti6 As Integer = splitStrings6.Length - 1
                                                For ik1 = 0 To counti6
                                                    Dim splitStrings7() As String = splitStrings6(ik1).Split("*")
                                                    If splitStrings7(0) = ToolStripComboBox4.Text Then
                                                        Indexdobav = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If ToolStripComboBox4.Items.Count = 0 Then
                                    Indexdobav = 1
                                Else
                                    If ToolStripComboBox4.SelectedIndex <= 0 Then
                                        Indexdobav = 1
                                    Else
                                        Dim splitStrings6() As String = DataGridView2.Item(18, ik).Value.ToString.Split("^")
                                        Dim counti6 As Integer = splitStrings6.Length - 1
                                        For ik1 = 0 To counti6
                                            Dim splitStrings7() As String = splitStrings6(ik1).Split("*")
                                            If splitStrings7(0) = ToolStripComboBox4.Text Then
                                                Indexdobav = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            If Indexdobav = 1 Then
                                ' Point rows, meaning every type except the two cable-polyline
                                ' kinds, extend the bounding box with their column 12 point and
                                ' may contribute geometry; polyline rows go to the Else branch.
                                If DataGridView2.Item(6, ik).Value <> "Кабельная полилиния" And DataGridView2.Item(6, ik).Value <> "Кабельная мультилиния" Then
                                    Dim massiv = DataGridView2.Item(12, ik).Value
                                    ' Column 12 holds the row's point as an array indexed 0 for x
                                    ' and 1 for y.
                                    If massiv(0) > sdvigx Then
                                        sdvigx = massiv(0)
                                    End If
                                    If massiv(0) < sdvigx1 Then
                                        sdvigx1 = massiv(0)
                                    End If
                                    If massiv(1) > sdvigy Then
                                        sdvigy = massiv(1)
                                    End If
                                    If massiv(1) < sdvigy1 Then
                                        sdvigy1 = massiv(1)
                                    End If
                                    If ik = 0 And DataGridView2.Item(6, ik).Value = "Кабельная линия" Then
                                        Dim parametryLinii = DataGridView2.Item(29, ik).Value
                                        If parametryLinii(8).value = "1) 1 Линия" Then
                                            Sdvig1line = 1
                                        End If
                                    End If
                                    Dim ososmass = DataGridView2.Item(28, ik).Value
                                    Dim poisknmad2 = 0
                                    If ToolStripComboBox4.Items.Count = 0 Then
                                        poisknmad2 = 1
                                    Else
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then
                                            poisknmad2 = 1
                                        Else
                                            Dim splitStrings6() As String = DataGridView2.Item(18, ik).Value.ToString.Split("^")
                                            Dim counti6 As Integer = splitStrings6.Length - 1
                                            For ik1 = 0 To counti6
                                                Dim splitStrings7() As String = splitStrings6(ik1).Split("*")
                                                If splitStrings7(0) = ToolStripComboBox4.Text Then
                                                    poisknmad2 = 1
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                    If poisknmad2 = 1 Then
                                        Try
                                            ' Nearby drawing geometry is collected only from the
                                            ' second contributing row onward, because poisknmad3
                                            ' is still 0 while the first row is handled and is set
                                            ' to 1 at the end of that row's work.
                                            If poisknmad3 = 1 Then
                                                Dim selectionSet As Object
                                                selectionSet = Кабель_основная.Activdoc.SelectionSets
                                                Dim patnumberin
                                                For Each item In selectionSet
                                                    ' SelectionSets.Add fails when a set with that name
                                                    ' already exists, so any leftover set with this name
                                                    ' is deleted first.
                                                    If item.Name = "Brirolio736" Then
                                                        item.Delete()
                                                        Exit For
                                                    End If
                                                Next
                                                ' The filter arrays are sized by DISTANCE but only
                                                ' indices 0 to 9 are filled, so DISTANCE must be at
                                                ' least 10 for these assignments to succeed.
                                                Dim FilterType1(DISTANCE - 1) As Int16
                                                Dim FilterValue1(DISTANCE - 1) As Object
                                                Dim FilterType(DISTANCE - 1) As Int16
                                                Dim FilterValue(DISTANCE - 1) As Object
                                                ' In the DXF filter, code -4 opens and closes OR
                                                ' groups, code 0 is the entity type and code 8 the
                                                ' layer. The two OR groups are combined with AND, so
                                                ' the set receives arcs, lines or lightweight
                                                ' polylines lying on the route's own layer or on
                                                ' layer "Кабель_ВОЛС".
                                                FilterType1(0) = -4
                                                FilterValue1(0) = "<OR"
                                                FilterType1(1) = 0
                                                FilterValue1(1) = "Arc"
                                                FilterType1(2) = 0
                                                FilterValue1(2) = "LINE"
                                                FilterType1(3) = 0
                                                FilterValue1(3) = "LWPOLYLINE"
                                                FilterType1(4) = -4
                                                FilterValue1(4) = "OR>"
                                                FilterType1(5) = -4
                                                FilterValue1(5) = "<OR"
                                                FilterType1(6) = 8
                                                FilterValue1(6) = splitStrings4(i123)
                                                FilterType1(7) = 8
                                                FilterValue1(7) = splitStrings4(i123)
                                                FilterType1(8) = 8
                                                FilterValue1(8) = "Кабель_ВОЛС"
                                                FilterType1(9) = -4
                                                FilterValue1(9) = "OR>"
                                                ' The named set is recreated for every row, so each
                                                ' window starts from an empty selection.
                                                patnumberin = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio736")
                                                Dim point111(2) As Double
                                                Dim point112(2) As Double

                                                ' The window is a square of half-side DISTANCE
                                                ' centred on the row's column 12 point; with the
                                                ' point at (500, 300) it runs from (500 − DISTANCE,
                                                ' 300 − DISTANCE) to (500 + DISTANCE, 300 +
                                                ' DISTANCE).
                                                point111(0) = massiv(0) - DISTANCE
                                                point111(1) = massiv(1) - DISTANCE
                                                point111(2) = 0

                                                point112(0) = massiv(0) + DISTANCE
                                                point112(1) = massiv(1) + DISTANCE
                                                point112(2) = 0
                                                Кабель_основная.Activdoc.Application.ZoomWindow(point111, point112)

                                                ' Mode 1 is a crossing selection, so objects only
                                                ' partly inside the window are taken too. The view
                                                ' was zoomed to the same window just before, because
                                                ' on-screen window selection finds only what is
                                                ' visible.
                                                patnumberin.Select(1, point111, point112, FilterType1, FilterValue1)
                                                For Each item1 In patnumberin
                                                    Try
                                                        ' Colour 255 marks the copies this command makes, so
                                                        ' skipping it keeps them from being collected a
                                                        ' second time by an overlapping window.
                                                        If item1.color <> "255" Then
                                                            Dim indexl1 = 0
                                                            If item1.ObjectName = "AcDbArc" Then
                                                                ' Arcs shorter than 0.2 drawing units are not
                                                                ' collected; 0.2 is also the tolerance used later
                                                                ' when matching line and polyline ends.
                                                                If item1.ArcLength < 0.2 Then
                                                                    indexl1 = 1
                                                                End If
                                                            End If
                                                            If indexl1 = 0 Then
                                                                Dim ind1 = 0
                                                                ' Column 2 stores the original's handle, so an
                                                                ' entity reached from two overlapping windows is
                                                                ' copied only once.
                                                                For j = 0 To kolshtr
                                                                    If Massiv1(j, 2) <> Nothing Then
                                                                        If Massiv1(j, 2) = item1.Handle Then
                                                                            ind1 = 1
                                                                            Exit For
                                                                        End If
                                                                    End If
                                                                Next
                                                                Try

                                                                    Dim xdataZnacheniya = Nothing
                                                                    Dim xdataTipy = Nothing
                                                                    ' An entity that has KVL_proekt XData with at least
                                                                    ' six items is treated as already handled and is not
                                                                    ' copied. Without that XData, reading xdataZnacheniya(5)
                                                                    ' throws and ind1 keeps its value.
                                                                    item1.GetXData("KVL_proekt", xdataTipy, xdataZnacheniya)
                                                                    Dim sotrnomer = xdataZnacheniya(5)
                                                                    ind1 = 1
                                                                Catch ex As Exception
                                                                End Try
                                                                If ind1 = 0 Then
                                                                    ' The copy, not the original, goes into the table;
                                                                    ' every later step deletes or joins only copies, so
                                                                    ' the drawing's originals stay in place.
                                                                    Dim object111 = item1.Copy
                                                                    object111.color = "255"
                                                                    kolshtr = kolshtr + 1
                                                                    Massiv1(kolshtr, 0) = object111
                                                                    Massiv1(kolshtr, 1) = "1"
                                                                    Massiv1(kolshtr, 2) = item1.Handle

                                                                End If
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                Next


                                            End If
                                        Catch ex As Exception
                                        End Try
                                        If DataGridView2.Item(6, ik).Value = "Кабельная линия" Then
                                            ' Column 0 holds the handle of the cable-line block.
                                            ' Exploding it returns new entities while the block
                                            ' stays in the drawing, and every piece that is not
                                            ' kept is deleted at once so no stray fragments
                                            ' remain.
                                            Dim objectt = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, ik).Value)
                                            Dim razbit = objectt.Explode()
                                            Dim kl1 As Integer = 1
                                            For jj = 0 To razbit.length - 1
                                                If razbit(jj).ObjectName = "AcDbAttributeDefinition" Then
                                                    ' Attribute definitions produced by the explode are
                                                    ' deleted and never become entries.
                                                    razbit(jj).Delete
                                                Else
                                                    Try

                                                        ' Only pieces on layer "Кабель_КЛ" become chain
                                                        ' entries, tagged "Кабель" and numbered 1, 2, 3… in
                                                        ' explode order; that number later lets a coupling
                                                        ' piece with the same number follow it in the chain.
                                                        If razbit(jj).Layer <> "Кабель_КЛ" Then
                                                            razbit(jj).Delete
                                                        Else
                                                            razbit(jj).color = "255"
                                                            kolshtr = kolshtr + 1
                                                            Massiv1(kolshtr, 0) = razbit(jj)
                                                            Massiv1(kolshtr, 1) = "1"
                                                            Massiv1(kolshtr, 2) = "Кабель"
                                                            Massiv1(kolshtr, 3) = kl1
                                                            kl1 = kl1 + 1
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            Next
                                        End If
                                        If DataGridView2.Item(6, ik).Value = "ГНБ" Then
                                            Dim parametryGNB = DataGridView2.Item(29, ik).Value
                                            Dim povtgnb As String = parametryGNB(13).value
                                            ' Single-pass drilling is drawn as a new two-vertex
                                            ' polyline from the column 12 point to the column 13
                                            ' point.
                                            If povtgnb = "1) ГНБ 1 прокол" Or povtgnb = "4) ГШБ 1 прокол" Then
                                                Dim array11(50000) As Double
                                                Dim object11 = Nothing
                                                Dim kl112 As Integer = 0
                                                Dim pointgnb1(2) As Double
                                                Dim pointgnb2(2) As Double
                                                pointgnb1 = DataGridView2.Item(12, ik).Value
                                                ' pointgnb1 and pointgnb2 take the arrays stored in
                                                ' columns 12 and 13, and only their x and y are
                                                ' used.
                                                pointgnb2 = DataGridView2.Item(13, ik).Value
                                                array11(0) = pointgnb1(0)
                                                array11(1) = pointgnb1(1)
                                                array11(2) = pointgnb2(0)
                                                array11(3) = pointgnb2(1)
                                                kl112 = 4
                                                ' koord first refers to array11 itself. ReDim
                                                ' Preserve then gives koord a new array trimmed to
                                                ' kl112 elements, so the polyline receives exactly
                                                ' its x,y pairs while array11 keeps its full length.
                                                ' Every coordinate write below uses the same
                                                ' pattern.
                                                Dim koord As Double() = array11
                                                ReDim Preserve koord(kl112 - 1)
                                                ' AddLightweightPolyline takes a flat list x1, y1,
                                                ' x2, y2, so four numbers give one segment.
                                                object11 = Кабель_основная.Activdoc.ModelSpace.AddLightweightPolyline(koord)
                                                object11.color = "255"
                                                Try
                                                    ' This entry gets no column 2 tag and no column 3
                                                    ' number.
                                                    kolshtr = kolshtr + 1
                                                    Massiv1(kolshtr, 0) = object11
                                                    Massiv1(kolshtr, 1) = "1"
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                ' For curved drilling the block is exploded, and
                                                ' each polyline on layer "Кабель_ГНБ" is exploded
                                                ' again into its segments, of which one per polyline
                                                ' is kept.
                                                If povtgnb = "700) Кривое ГНБ" Then
                                                    Dim object112 = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, ik).Value)
                                                    Dim chastiGNB = object112.Explode()
                                                    Dim pervayaObrabotana = 0
                                                    For jj = 0 To chastiGNB.length - 1
                                                        If chastiGNB(jj).Layer <> "Кабель_ГНБ" Then
                                                            chastiGNB(jj).Delete
                                                        Else
                                                            If chastiGNB(jj).ObjectName = "AcDbPolyline" Then
                                                                Dim kl1 = chastiGNB(jj).Explode()
                                                                If povtgnb = "700) Кривое ГНБ" Then
                                                                    For kl = 0 To kl1.length - 1
                                                                        ' The first polyline keeps its segment 0. Once
                                                                        ' segment 3 has been seen, pervayaObrabotana becomes
                                                                        ' 1 and each later polyline keeps its segment 2. A
                                                                        ' first polyline with fewer than four segments
                                                                        ' leaves the flag at 0, so the next polyline again
                                                                        ' keeps segment 0.
                                                                        If pervayaObrabotana = 0 And kl = 0 Then
                                                                            kl1(kl).color = "255"
                                                                            kolshtr = kolshtr + 1
                                                                            Massiv1(kolshtr, 0) = kl1(kl)
                                                                            Massiv1(kolshtr, 1) = "1"
                                                                            Massiv1(kolshtr, 2) = ""
                                                                            ' The column 3 marker "1" moves to the newest
                                                                            ' drilling piece: the entry before it has its column
                                                                            ' 3 cleared, whatever that entry came from, so only
                                                                            ' the latest entry carries the marker.
                                                                            If kolshtr >= 1 Then
                                                                                Massiv1(kolshtr - 1, 3) = ""
                                                                                Massiv1(kolshtr, 3) = "1"
                                                                            End If
                                                                        ElseIf pervayaObrabotana = 1 And kl = 2 Then
                                                                            kl1(kl).color = "255"
                                                                            kolshtr = kolshtr + 1
                                                                            Massiv1(kolshtr, 0) = kl1(kl)
                                                                            Massiv1(kolshtr, 1) = "1"
                                                                            Massiv1(kolshtr, 2) = ""
                                                                            If kolshtr >= 1 Then
                                                                                Massiv1(kolshtr - 1, 3) = ""
                                                                                Massiv1(kolshtr, 3) = "1"
                                                                            End If
                                                                        Else
                                                                            kl1(kl).Delete
                                                                        End If

                                                                        If kl = 3 Then
                                                                            pervayaObrabotana = 1
                                                                        End If
                                                                    Next

                                                                    ' The exploded polyline itself is deleted once its
                                                                    ' kept segment is in the table.
                                                                    chastiGNB(jj).Delete
                                                                Else
                                                                    chastiGNB(jj).Delete
                                                                End If
                                                            Else
                                                                chastiGNB(jj).Delete
                                                            End If
                                                        End If
                                                    Next

                                                Else
                                                    ' For the other drilling kinds the path is looked up
                                                    ' as lightweight polylines on layer "Defpoints"
                                                    ' inside the same square window around the row
                                                    ' point.
                                                    Try
                                                        Dim patnumberin
                                                        For Each item In Кабель_основная.Activdoc.SelectionSets
                                                            If item.Name = "Brirolio746" Then
                                                                item.Delete()
                                                                Exit For
                                                            End If
                                                        Next
                                                        Dim FilterType1(1) As Int16
                                                        Dim FilterValue1(1) As Object

                                                        FilterType1(0) = 0
                                                        FilterValue1(0) = "LWPOLYLINE"
                                                        FilterType1(1) = 8
                                                        FilterValue1(1) = "Defpoints"
                                                        patnumberin = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio746")
                                                        Dim point111(2) As Double
                                                        Dim point112(2) As Double
                                                        point111(0) = massiv(0) - DISTANCE
                                                        point111(1) = massiv(1) - DISTANCE
                                                        point111(2) = 0
                                                        point112(0) = massiv(0) + DISTANCE
                                                        point112(1) = massiv(1) + DISTANCE
                                                        point112(2) = 0
                                                        Кабель_основная.Activdoc.Application.ZoomWindow(point111, point112)
                                                        patnumberin.Select(1, point111, point112, FilterType1, FilterValue1)

                                                        ' One or two polylines found are all copied. With
                                                        ' three, the first in the set's order is skipped and
                                                        ' the other two are copied. With none or more than
                                                        ' three, this row adds nothing.
                                                        If patnumberin.Count = 1 Then
                                                            For Each item In patnumberin

                                                                Dim object111 = item.Copy
                                                                object111.color = "255"
                                                                kolshtr = kolshtr + 1
                                                                Massiv1(kolshtr, 0) = object111
                                                                Massiv1(kolshtr, 1) = "1"
                                                                ' Column 2 here gets the copy's own handle, which
                                                                ' differs from every other tag in the table.
                                                                Massiv1(kolshtr, 2) = object111.Handle

                                                                If kolshtr >= 1 Then
                                                                    Massiv1(kolshtr - 1, 3) = ""
                                                                    Massiv1(kolshtr, 3) = "1"
                                                                End If
                                                            Next
                                                        End If
                                                        If patnumberin.Count = 2 Then
                                                            For Each item In patnumberin

                                                                Dim object111 = item.Copy
                                                                object111.color = "255"
                                                                kolshtr = kolshtr + 1
                                                                Massiv1(kolshtr, 0) = object111
                                                                Massiv1(kolshtr, 1) = "1"
                                                                Massiv1(kolshtr, 2) = object111.Handle

                                                                If kolshtr >= 1 Then
                                                                    Massiv1(kolshtr - 1, 3) = ""
                                                                    Massiv1(kolshtr, 3) = "1"
                                                                End If
                                                            Next
                                                        End If
                                                        If patnumberin.Count = 3 Then
                                                            Dim pervyPropushchen = 0
                                                            For Each item In patnumberin
                                                                If pervyPropushchen = 0 Then
                                                                    pervyPropushchen = 1
                                                                    ' A GoTo to the label on Next moves straight to the
                                                                    ' following item, which skips the first one.
                                                                    GoTo web11
                                                                End If
                                                                Dim object111 = item.Copy
                                                                object111.color = "255"
                                                                kolshtr = kolshtr + 1
                                                                Massiv1(kolshtr, 0) = object111
                                                                Massiv1(kolshtr, 1) = "1"
                                                                Massiv1(kolshtr, 2) = object111.Handle

                                                                If kolshtr >= 1 Then
                                                                    Massiv1(kolshtr - 1, 3) = ""
                                                                    Massiv1(kolshtr, 3) = "1"
                                                                End If
web11:                                                  Next

                                                        End If

                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            End If
                                        End If
                                        ' From a coupling block only pieces on layer "Кабель_КЛ"
                                        ' are kept, tagged "Муфта" and numbered 1, 2, 3… in
                                        ' explode order; pieces on "Кабель_Муфта" and on any other
                                        ' layer are deleted.
                                        If DataGridView2.Item(6, ik).Value = "Муфта" Then
                                            Try
                                                Dim object112 = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, ik).Value)
                                                Dim dg = object112.Explode()
                                                Dim kl1 As Integer = 1
                                                For jj = 0 To dg.length - 1
                                                    'если линия не из кл то сносим
                                                    If dg(jj).Layer <> "Кабель_Муфта" And dg(jj).Layer <> "Кабель_КЛ" Then
                                                        dg(jj).Delete
                                                    Else
                                                        If dg(jj).Layer = "Кабель_КЛ" Then
                                                            dg(jj).color = "255"
                                                            kolshtr = kolshtr + 1
                                                            Massiv1(kolshtr, 0) = dg(jj)
                                                            Massiv1(kolshtr, 1) = "1"
                                                            Massiv1(kolshtr, 2) = "Муфта"
                                                            Massiv1(kolshtr, 3) = kl1
                                                            kl1 = kl1 + 1
                                                        Else
                                                            dg(jj).Delete
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        poisknmad3 = 1
                                    End If
                                Else
                                    ' A cable-polyline row adds both endpoints from columns 12 and
                                    ' 13 to the bounding box and a full copy of its polyline to
                                    ' the table; multiline rows add nothing.
                                    If DataGridView2.Item(6, ik).Value = "Кабельная полилиния" Then
                                        Sdvig1line = 1
                                        Dim OObjecty(2) As Double
                                        Dim OObjecty1(2) As Double
                                        OObjecty = DataGridView2.Item(12, ik).Value
                                        OObjecty1 = DataGridView2.Item(13, ik).Value
                                        Dim objectt = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, ik).Value)
                                        If OObjecty(0) > sdvigx Then
                                            sdvigx = OObjecty(0)
                                        End If
                                        If OObjecty(0) < sdvigx1 Then
                                            sdvigx1 = OObjecty(0)
                                        End If
                                        If OObjecty(1) > sdvigy Then
                                            sdvigy = OObjecty(1)
                                        End If
                                        If OObjecty(1) < sdvigy1 Then
                                            sdvigy1 = OObjecty(1)
                                        End If
                                        If OObjecty1(0) > sdvigx Then
                                            sdvigx = OObjecty1(0)
                                        End If
                                        If OObjecty1(0) < sdvigx1 Then
                                            sdvigx1 = OObjecty1(0)
                                        End If
                                        If OObjecty1(1) > sdvigy Then
                                            sdvigy = OObjecty1(1)
                                        End If
                                        If OObjecty1(1) < sdvigy1 Then
                                            sdvigy1 = OObjecty1(1)
                                        End If
                                        ' The copy gets no tag, and the cable polyline in the
                                        ' drawing stays as it was.
                                        Dim object111 = objectt.Copy
                                        object111.color = "255"
                                        Try
                                            kolshtr = kolshtr + 1
                                            Massiv1(kolshtr, 0) = object111
                                            Massiv1(kolshtr, 1) = "1"
                                        Catch ex As Exception
                                        End Try


                                        poisknmad3 = 1
                                    End If
                                End If
                            End If
                        Next

                    End If

                    Dim prnf As Object = 0
                    ' When no row of this route produced geometry, Form4 is closed and the user is
                    ' told the route was not found; the loop then goes on with the next name.
                    If poisknmad3 = 0 Then
                        Try
                            Form4.Close()
                        Catch
                        End Try
                        MsgBox("НЕ обнаружена линия: " + splitStrings4(i123), vbInformation + vbSystemModal, "Сообщение")
                    Else
                        poisklin = 1

                        Try
                            Dim selectionSet12 As Object
                            ' This call ensures the target layer exists, and an error from Add is
                            ' ignored.
                            selectionSet12 = Кабель_основная.Activdoc.Layers.Add("Кабель_полилиния")
                        Catch ex As Exception
                        End Try
                        Try
                            ' array11 holds the vertices of the chain being built as x,y pairs,
                            ' and kl112 counts the numbers used. point11 is the chain's free end
                            ' and object11 the polyline being extended. prnf holds the tag of the
                            ' last attached entry, parenpoint its sequence number, and paren is 1
                            ' while a chain is open.
                            Dim array11(50000) As Double
                            Dim object11 = Nothing
                            Dim kl112 As Integer = 0
                            Dim pointgnb1(2) As Double
                            Dim pointgnb2(2) As Double
                            Dim point11(2) As Double
                            Dim paren = 0
                            Dim parenpoint = 0
' The first unused entry opens a new polyline. Repeated scans then attach any unused entry whose
' end touches the free end, until nothing attaches and the next chain starts from the top of the
' table.
lo:                         Dim ind11 = 0
                            For j = 0 To kolshtr
                                If Massiv1(j, 1) <> "" Then
                                    If paren = 0 Then
                                        Dim Object1 = Massiv1(j, 0)
                                        ' A line opens the chain as a new two-vertex polyline and
                                        ' is deleted. The For loop then goes on to the next unused
                                        ' entry, which takes the Else branch and starts the scan.
                                        If Object1.ObjectName = "AcDbLine" Then
                                            ' The line's end point becomes the free end, so the
                                            ' chain grows from that end.
                                            pointgnb1 = Object1.StartPoint
                                            pointgnb2 = Object1.EndPoint
                                            array11(0) = pointgnb1(0)
                                            array11(1) = pointgnb1(1)
                                            array11(2) = pointgnb2(0)
                                            array11(3) = pointgnb2(1)
                                            kl112 = 4
                                            point11 = pointgnb2

                                            Dim koord As Double() = array11
                                            ReDim Preserve koord(kl112 - 1)
                                            object11 = Кабель_основная.Activdoc.ModelSpace.AddLightweightPolyline(koord)
                                            Object1.Delete
                                            Massiv1(j, 1) = ""
                                            prnf = Massiv1(j, 2)
                                            paren = 1
                                            Try
                                                parenpoint = Massiv1(j, 3)
                                            Catch
                                            End Try

                                        ElseIf Object1.ObjectName = "AcDbPolyline" Then
                                            Try
                                                Dim object112 = Object1
                                                Dim pointpoly1(2) As Double
                                                kl112 = 0
                                                ' Coordinates is a flat x,y list, so Length / 2 is
                                                ' the vertex count: a polyline with 5 vertices has
                                                ' 10 numbers and vertex indices 0 to 4.
                                                For ia = 0 To (object112.Coordinates.Length / 2) - 1
                                                    pointpoly1 = object112.Coordinate(ia)
                                                    array11(kl112) = pointpoly1(0)
                                                    array11(kl112 + 1) = pointpoly1(1)
                                                    kl112 = kl112 + 2
                                                Next
                                                ' The last vertex becomes the free end.
                                                point11 = object112.Coordinate((object112.Coordinates.Length / 2) - 1)
                                                object11 = object112.Copy
                                                object11.Layer = "0"
                                                object11.color = "256"
                                                object112.Delete
                                                Massiv1(j, 1) = ""
                                                prnf = Massiv1(j, 2)
                                                paren = 1
                                            Catch ex As Exception
                                            End Try

                                        End If
                                    Else
web1:                                   Dim prisoedineno = 0
                                        Dim sdform As Integer = 0
                                        ' zoom holds the smallest end distance seen so far in this
                                        ' scan, starting at 100000.
                                        Dim zoom As Double = 100000
                                        Dim zamp(2) As Double
                                        ' ind11 is where each scan starts; it is 0 for a new chain
                                        ' and moves just past a coupling piece once one is
                                        ' attached.
                                        For j123 = ind11 To kolshtr
                                            If Massiv1(j123, 1) <> "" Then
                                                sdform = 1
                                                ' A coupling piece is attached only when its
                                                ' sequence number equals parenpoint, the number of
                                                ' the last attached cable piece, and no endpoint
                                                ' check is made. After cable piece 2, the coupling
                                                ' piece numbered 2 is added next; parenpoint keeps
                                                ' its value afterwards.
                                                If Massiv1(j123, 2) = "Муфта" Then
                                                    Try
                                                        If Massiv1(j123, 3) = parenpoint Then
                                                            Dim objecty123 = Massiv1(j123, 0)
                                                            If objecty123.ObjectName = "AcDbLine" Then
                                                                Dim pointgnb11(2) As Double
                                                                Dim pointgnb121(2) As Double
                                                                pointgnb11 = objecty123.StartPoint
                                                                pointgnb121 = objecty123.EndPoint
                                                                array11(kl112) = pointgnb121(0)
                                                                array11(kl112 + 1) = pointgnb121(1)
                                                                kl112 = kl112 + 2
                                                                Dim koord As Double() = array11
                                                                ReDim Preserve koord(kl112 - 1)
                                                                object11.Coordinates = koord
                                                                objecty123.Delete
                                                                Massiv1(j123, 1) = ""
                                                                prnf = Massiv1(j123, 2)
                                                                ' The coupling line's end point becomes the free
                                                                ' end, and ind11 moves past this entry, so the
                                                                ' following scans start after it.
                                                                point11 = pointgnb121
                                                                prisoedineno = 1
                                                                ind11 = j123 + 1
                                                                Exit For
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                Else
                                                    Dim objecty123 = Massiv1(j123, 0)

                                                    'поиск среди кабельных линий
                                                    If objecty123.ObjectName = "AcDbLine" Then
                                                        Dim pointgnb11(2) As Double
                                                        Dim pointgnb121(2) As Double
                                                        pointgnb11 = objecty123.StartPoint
                                                        pointgnb121 = objecty123.EndPoint

                                                        ' The match is a box test with each axis within 0.2:
                                                        ' with the free end at (10, 10), a line starting at
                                                        ' (10.15, 9.9) is attached and its end point
                                                        ' appended.
                                                        If Math.Abs(pointgnb11(0) - point11(0)) < 0.2 And Math.Abs(pointgnb11(1) - point11(1)) < 0.2 Then
                                                            array11(kl112) = pointgnb121(0)
                                                            array11(kl112 + 1) = pointgnb121(1)
                                                            kl112 = kl112 + 2
                                                            Dim koord As Double() = array11
                                                            ReDim Preserve koord(kl112 - 1)
                                                            object11.Coordinates = koord
                                                            objecty123.Delete
                                                            Massiv1(j123, 1) = ""
                                                            prnf = Massiv1(j123, 2)
                                                            point11 = pointgnb121
                                                            prisoedineno = 1
                                                            Try
                                                                ' parenpoint takes this line's sequence number, so a
                                                                ' coupling piece with the same number can follow it.
                                                                parenpoint = Massiv1(j123, 3)
                                                            Catch
                                                            End Try
                                                            Exit For
                                                        Else
                                                            ' A line that touches the free end with its end
                                                            ' point is attached reversed: its start point is
                                                            ' appended and becomes the new free end.
                                                            If Math.Abs(pointgnb121(0) - point11(0)) < 0.2 And Math.Abs(pointgnb121(1) - point11(1)) < 0.2 Then
                                                                array11(kl112) = pointgnb11(0)
                                                                array11(kl112 + 1) = pointgnb11(1)
                                                                kl112 = kl112 + 2
                                                                Dim koord As Double() = array11
                                                                ReDim Preserve koord(kl112 - 1)
                                                                object11.Coordinates = koord
                                                                objecty123.Delete
                                                                Massiv1(j123, 1) = ""
                                                                prnf = Massiv1(j123, 2)
                                                                point11 = pointgnb11
                                                                prisoedineno = 1
                                                                Try
                                                                    parenpoint = Massiv1(j123, 3)
                                                                Catch
                                                                End Try
                                                                Exit For
                                                            Else
                                                                ' For a line that does not touch, each end closer
                                                                ' than zoom becomes the candidate zamp, provided the
                                                                ' line's tag differs from prnf, or it carries the
                                                                ' "1" marker, or its tag is empty.
                                                                If Math.Sqrt(((pointgnb121(0) - point11(0)) * (pointgnb121(0) - point11(0)) + (pointgnb121(1) - point11(1)) * (pointgnb121(1) - point11(1)))) < zoom And (prnf <> Massiv1(j123, 2) Or Massiv1(j123, 3) = "1" Or Massiv1(j123, 2) = "") Then
                                                                    zoom = Math.Sqrt(((pointgnb121(0) - point11(0)) * (pointgnb121(0) - point11(0)) + (pointgnb121(1) - point11(1)) * (pointgnb121(1) - point11(1))))
                                                                    zamp = pointgnb121
                                                                End If
                                                                If Math.Sqrt(((pointgnb11(0) - point11(0)) * (pointgnb11(0) - point11(0)) + (pointgnb11(1) - point11(1)) * (pointgnb11(1) - point11(1)))) < zoom And (prnf <> Massiv1(j123, 2) Or Massiv1(j123, 3) = "1" Or Massiv1(j123, 2) = "") Then
                                                                    zoom = Math.Sqrt(((pointgnb11(0) - point11(0)) * (pointgnb11(0) - point11(0)) + (pointgnb11(1) - point11(1)) * (pointgnb11(1) - point11(1))))
                                                                    zamp = pointgnb11
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                    'поиск среди кабельных дуг
                                                    If objecty123.ObjectName = "AcDbArc" Then
                                                        Dim pointgnb11(2) As Double
                                                        Dim pointgnb121(2) As Double
                                                        pointgnb11 = objecty123.StartPoint
                                                        pointgnb121 = objecty123.EndPoint
                                                        ' Arcs use straight Euclidean distances from the
                                                        ' free end to each arc end with a tighter 0.1 limit,
                                                        ' and only the nearer end is tested.
                                                        Dim dlina1 = Math.Sqrt(((pointgnb11(0) - point11(0)) * (pointgnb11(0) - point11(0)) + (pointgnb11(1) - point11(1)) * (pointgnb11(1) - point11(1))))
                                                        Dim dlina2 = Math.Sqrt(((pointgnb121(0) - point11(0)) * (pointgnb121(0) - point11(0)) + (pointgnb121(1) - point11(1)) * (pointgnb121(1) - point11(1))))

                                                        If dlina1 < dlina2 Then
                                                            If dlina1 < 0.1 Then

                                                                Try
                                                                    ' The touching end is written into the polyline, and
                                                                    ' the far end is then added to array11 only. The arc
                                                                    ' itself is merged by JOIN, and keeping its far end
                                                                    ' in array11 means the next Coordinates write from
                                                                    ' array11 carries it.
                                                                    array11(kl112) = pointgnb11(0)
                                                                    array11(kl112 + 1) = pointgnb11(1)
                                                                    kl112 = kl112 + 2
                                                                    Dim koord As Double() = array11
                                                                    ReDim Preserve koord(kl112 - 1)
                                                                    object11.Coordinates = koord
                                                                Catch ex As Exception
                                                                End Try
                                                                array11(kl112) = pointgnb121(0)
                                                                array11(kl112 + 1) = pointgnb121(1)
                                                                kl112 = kl112 + 2
                                                                ' The command string runs _JOIN and answers its
                                                                ' object prompts with (handent "…") expressions that
                                                                ' select the chain polyline and the arc by handle;
                                                                ' the trailing returns end the selection and the
                                                                ' command.
                                                                Dim komandaJoin As String = "(handent " & Chr(34) & object11.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & objecty123.Handle & Chr(34) & ")" & vbCr
                                                                Кабель_основная.Activdoc.SendCommand("_JOIN" + vbCr + komandaJoin + vbCr)
                                                                object11.Update()
                                                                ' JOIN consumes the arc, so it is not deleted here
                                                                ' and its entry is only marked as used.
                                                                Massiv1(j123, 1) = ""
                                                                prnf = Massiv1(j123, 2)
                                                                ' The arc's far end becomes the new free end.
                                                                point11 = pointgnb121
                                                                prisoedineno = 1
                                                                Exit For
                                                            End If
                                                        Else
                                                            ' When the arc's end point is the nearer one, the
                                                            ' same steps run mirrored: the end point is written
                                                            ' first and the start point becomes the free end.
                                                            If dlina2 < 0.1 Then
                                                                Try
                                                                    array11(kl112) = pointgnb121(0)
                                                                    array11(kl112 + 1) = pointgnb121(1)
                                                                    kl112 = kl112 + 2
                                                                    Dim koord As Double() = array11
                                                                    ReDim Preserve koord(kl112 - 1)
                                                                    object11.Coordinates = koord
                                                                Catch ex As Exception
                                                                End Try
                                                                array11(kl112) = pointgnb11(0)
                                                                array11(kl112 + 1) = pointgnb11(1)
                                                                kl112 = kl112 + 2
                                                                Dim komandaJoin As String = "(handent " & Chr(34) & object11.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & objecty123.Handle & Chr(34) & ")" & vbCr
                                                                Кабель_основная.Activdoc.SendCommand("_JOIN" + vbCr + komandaJoin + vbCr)
                                                                object11.Update()
                                                                Massiv1(j123, 1) = ""
                                                                prnf = Massiv1(j123, 2)
                                                                point11 = pointgnb11
                                                                prisoedineno = 1
                                                                Exit For
                                                            Else
                                                                If Math.Sqrt(((pointgnb121(0) - point11(0)) * (pointgnb121(0) - point11(0)) + (pointgnb121(1) - point11(1)) * (pointgnb121(1) - point11(1)))) < zoom And (prnf <> Massiv1(j123, 2) Or Massiv1(j123, 3) = "1" Or Massiv1(j123, 2) = "") Then
                                                                    zoom = Math.Sqrt(((pointgnb121(0) - point11(0)) * (pointgnb121(0) - point11(0)) + (pointgnb121(1) - point11(1)) * (pointgnb121(1) - point11(1))))
                                                                    zamp = pointgnb121
                                                                End If
                                                                If Math.Sqrt(((pointgnb11(0) - point11(0)) * (pointgnb11(0) - point11(0)) + (pointgnb11(1) - point11(1)) * (pointgnb11(1) - point11(1)))) < zoom And (prnf <> Massiv1(j123, 2) Or Massiv1(j123, 3) = "1" Or Massiv1(j123, 2) = "") Then
                                                                    zoom = Math.Sqrt(((pointgnb11(0) - point11(0)) * (pointgnb11(0) - point11(0)) + (pointgnb11(1) - point11(1)) * (pointgnb11(1) - point11(1))))
                                                                    zamp = pointgnb11
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                    'поиск среди кабельных полилиний
                                                    If objecty123.ObjectName = "AcDbPolyline" Then
                                                        Dim pointpoly11(2) As Double
                                                        Dim pointpoly12(2) As Double
                                                        pointpoly11 = objecty123.Coordinate(0)
                                                        pointpoly12 = objecty123.Coordinate((objecty123.Coordinates.Length / 2) - 1)

                                                        ' When a polyline's first vertex touches the free
                                                        ' end, that vertex is written to the chain, the rest
                                                        ' are added to array11 in order, and JOIN merges the
                                                        ' two.
                                                        If Math.Abs(pointpoly11(0) - point11(0)) < 0.2 And Math.Abs(pointpoly11(1) - point11(1)) < 0.2 Then
                                                            Dim obznengp As String
                                                            Try
                                                                array11(kl112) = pointpoly11(0)
                                                                array11(kl112 + 1) = pointpoly11(1)
                                                                kl112 = kl112 + 2
                                                                Dim koord As Double() = array11
                                                                ReDim Preserve koord(kl112 - 1)
                                                                object11.Coordinates = koord
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                ' Vertex 0 was already written, so the loop adds
                                                                ' vertices 1 to the last; afterwards pointpoly12
                                                                ' holds the last vertex, which becomes the free end.
                                                                For ik1 = 1 To (objecty123.Coordinates.Length / 2) - 1
                                                                    pointpoly12 = objecty123.Coordinate(ik1)
                                                                    array11(kl112) = pointpoly12(0)
                                                                    array11(kl112 + 1) = pointpoly12(1)
                                                                    kl112 = kl112 + 2
                                                                Next
                                                            Catch ex As Exception
                                                            End Try
                                                            obznengp = "(handent " & Chr(34) & object11.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & objecty123.Handle & Chr(34) & ")" & vbCr

                                                            Кабель_основная.Activdoc.SendCommand("_JOIN" + vbCr + obznengp + vbCr)
                                                            object11.Update()
                                                            Massiv1(j123, 1) = ""
                                                            prnf = Massiv1(j123, 2)
                                                            point11 = pointpoly12
                                                            prisoedineno = 1
                                                            Exit For
                                                        Else
                                                            ' A polyline that touches with its last vertex is
                                                            ' taken in reverse: after that vertex, the others
                                                            ' are added from the next-to-last down to the first,
                                                            ' and the first becomes the free end.
                                                            If Math.Abs(pointpoly12(0) - point11(0)) < 0.2 And Math.Abs(pointpoly12(1) - point11(1)) < 0.2 Then
                                                                Dim obznengp As String
                                                                Try
                                                                    array11(kl112) = pointpoly12(0)
                                                                    array11(kl112 + 1) = pointpoly12(1)
                                                                    kl112 = kl112 + 2
                                                                    Dim koord As Double() = array11
                                                                    ReDim Preserve koord(kl112 - 1)
                                                                    object11.Coordinates = koord
                                                                Catch ex As Exception
                                                                End Try
                                                                Try
                                                                    ' After this loop pointpoly11 holds vertex 0.
                                                                    For ik1 = (objecty123.Coordinates.Length / 2) - 2 To 0 Step -1
                                                                        pointpoly11 = objecty123.Coordinate(ik1)
                                                                        array11(kl112) = pointpoly11(0)
                                                                        array11(kl112 + 1) = pointpoly11(1)
                                                                        kl112 = kl112 + 2
                                                                    Next
                                                                Catch ex As Exception
                                                                End Try
                                                                obznengp = "(handent " & Chr(34) & object11.Handle & Chr(34) & ")" & vbCr & "(handent " & Chr(34) & objecty123.Handle & Chr(34) & ")" & vbCr

                                                                Кабель_основная.Activdoc.SendCommand("_JOIN" + vbCr + obznengp + vbCr)
                                                                object11.Update()
                                                                Massiv1(j123, 1) = ""
                                                                prnf = Massiv1(j123, 2)
                                                                point11 = pointpoly11
                                                                prisoedineno = 1
                                                                Exit For
                                                            Else
                                                                If Math.Sqrt(((pointpoly12(0) - point11(0)) * (pointpoly12(0) - point11(0)) + (pointpoly12(1) - point11(1)) * (pointpoly12(1) - point11(1)))) < zoom And (prnf <> Massiv1(j123, 2) Or Massiv1(j123, 3) = "1" Or Massiv1(j123, 2) = "") Then
                                                                    zoom = Math.Sqrt(((pointpoly12(0) - point11(0)) * (pointpoly12(0) - point11(0)) + (pointpoly12(1) - point11(1)) * (pointpoly12(1) - point11(1))))
                                                                    zamp = pointpoly12
                                                                End If
                                                                If Math.Sqrt(((pointpoly11(0) - point11(0)) * (pointpoly11(0) - point11(0)) + (pointpoly11(1) - point11(1)) * (pointpoly11(1) - point11(1)))) < zoom And (prnf <> Massiv1(j123, 2) Or Massiv1(j123, 3) = "1" Or Massiv1(j123, 2) = "") Then
                                                                    zoom = Math.Sqrt(((pointpoly11(0) - point11(0)) * (pointpoly11(0) - point11(0)) + (pointpoly11(1) - point11(1)) * (pointpoly11(1) - point11(1))))
                                                                    zamp = pointpoly11
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            ' When the last index passes with nothing attached,
                                            ' the chain is closed onto layer "Кабель_полилиния".
                                            ' If any unused entry remained, paren is cleared and
                                            ' GoTo lo starts a new chain from the first unused
                                            ' entry.
                                            If j123 = kolshtr And prisoedineno = 0 Then
                                                object11.Layer = "Кабель_полилиния"
                                                If sdform = 1 Then
                                                    paren = 0
                                                    GoTo lo
                                                End If
                                            End If
                                        Next
                                        If sdform = 1 And prisoedineno = 0 Then
                                            array11(kl112) = zamp(0)
                                            array11(kl112 + 1) = zamp(1)
                                            kl112 = kl112 + 2
                                            Dim koord As Double() = array11
                                            ReDim Preserve koord(kl112 - 1)
                                            object11.Coordinates = koord
                                            point11 = zamp
                                            GoTo web1
                                        Else
                                            ' After an attachment the scan runs again from ind11,
                                            ' since the new free end may touch entries already
                                            ' passed.
                                            If prisoedineno = 1 Then
                                                GoTo web1
                                            End If
                                        End If
                                        ' This point is reached only when no unused entry remains,
                                        ' which ends all chaining for this route.
                                        Exit For
                                    End If
                                End If


                            Next
                            ' A chain started from the last unused entry never reaches the scan.
                            If paren = 1 Then object11.Layer = "Кабель_полилиния"

                        Catch ex As Exception
                        End Try
                        Try
                            ' Entries still marked "1" were never chained, and their temporary
                            ' entities are deleted so that only the finished polylines remain.
                            For j = 0 To kolshtr
                                If Massiv1(j, 1) = "1" Then
                                    Dim Object1 = Massiv1(j, 0)
                                    Object1.Delete
                                End If
                            Next

                        Catch ex As Exception
                        End Try
                        ' A single point gives a zero-size box, so a 60 × 60 window is centred on
                        ' it: a point at (100, 200) gives (70, 170) to (130, 230). ArrayDlina is
                        ' rewritten for each route, but the sdvig values accumulate, so the box
                        ' covers every route built so far.
                        If sdvigx = sdvigx1 And sdvigy = sdvigy1 Then
                            ArrayDlina(0) = sdvigx1 - 30
                            ArrayDlina(1) = sdvigy1 - 30
                            ArrayDlina1(0) = ArrayDlina(0) + 60
                            ArrayDlina1(1) = ArrayDlina(1) + 60
                        Else
                            ' Otherwise the box runs from the smallest to the largest x and y
                            ' seen.
                            ArrayDlina(0) = sdvigx1
                            ArrayDlina(1) = sdvigy1
                            ArrayDlina1(0) = sdvigx
                            ArrayDlina1(1) = sdvigy
                        End If
                    End If

' web21x sits on the Next, so a jump to it moves on to the next route name.
web21x:         Next

            Catch ex As Exception
            End Try
            Try
                Dim bnmp1 As Integer = 0
web22:          bnmp1 = 0

                ' Empty groups are deleted. After each deletion the sweep restarts at index 0
                ' because the remaining groups shift down, and it ends when a full pass finds
                ' none.
                Do While Not bnmp1 = Кабель_основная.Activdoc.Groups.Count
                    If Кабель_основная.Activdoc.Groups.Item(bnmp1).Count = 0 Then
                        Кабель_основная.Activdoc.Groups.Item(bnmp1).Delete()
                        GoTo web22
                    End If
                    bnmp1 = bnmp1 + 1
                Loop
            Catch ex As Exception
            End Try
            ' The refresh, zoom, progress fill and success toast happen only if at least one route
            ' was built.
            If poisklin = 1 Then
                ' The application-level Update is called only when the host's program ID is
                ' AutoCAD.Application.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        Кабель_основная.AcadApp.Update()
                    Catch ex As Exception
                    End Try
                End If
                ' The view is zoomed to the accumulated bounding box of all built routes.
                Try
                    Кабель_основная.Activdoc.Application.ZoomWindow(ArrayDlina, ArrayDlina1)
                Catch ex As Exception

                End Try

                Dim mk1 As Integer = 0
                ' Another 201 steps push the progress bar to its end before Form4 is closed.
                Do
                    Form4.ProgressBar1.PerformStep()
                    mk1 = mk1 + 1
                Loop Until mk1 > 200
                Try
                    Form4.Close()
                Catch
                End Try
                If parcount = 1 And indstartza = 1 Then
                    MsgBox("Проверьте сопряжение линии!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo web
                Else
                    Try
                        ' rng.Next with equal bounds returns that bound, so the toast always
                        ' receives 2000 and a height of 100.
                        Dim ts As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        ts.Show()
                    Catch
                    End Try
                End If
            End If
        End If
' Every path except the FindDocindikat return ends here, so Form4 is closed even after an abort,
' and a failing Close is ignored.
web:    Try
            Form4.Close()
        Catch
        End Try
    End Sub
End Class
