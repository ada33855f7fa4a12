' Turns the cable data loaded into DataGridView2 and DataGridView22 into cable journal drawings.
' The rows of each line name are grouped into the rez array, and rez then fills the first table of
' a DWG template, which is saved under a new name. The grids are filled by MASSIVtab or
' MASSIVVIBtab, and the OKOF flag decides whether that fill runs again for a name. Trench and pipe
' details come from Первоначальная_База.DataGridView8 and DataGridView6, keyed by marks stored in
' the shared MASSIVPAM string. The command goes on only after the Журнал dialog changes KABMOZHNO,
' and template №2 resolves reserve block handles in Activdoc, so that must still be the source
' drawing.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Builds the cable journal for the chosen line names. It checks the version, the CAD state and
    ''' the selection, asks for confirmation, runs the Журнал dialog and an optional on-screen pick.
    ''' Then, for each name, it gathers rows from DataGridView2 and DataGridView22 into rez, fills
    ''' the template table and saves it under a new name. Every early stop jumps to label 10, and
    ''' label 20 ends one line name.
    ''' </summary>
    Private Sub ToolStripMenuItem37_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem37.Click
        ' The demo build stops here, before any CAD application is touched.
        Dim DEMO As Boolean = Первоначальная.DEMO
        If DEMO Then
            MsgBox("Оформление только для полной версии!!!", vbCritical + vbSystemModal, "DEMO версия")
            GoTo 10
        End If
        ' The running-instance checks apply only to this ProgID.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no instance is running. Activdoc is fixed here, and
                ' the reserve block handles read later are resolved in this drawing.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                ' Without a running instance the command ends before any dialog, so the grids and
                ' MASSIVPAM are left as they were.
                GoTo 10
            End Try
            Try
                Dim kk As Boolean
                ' A non-quiescent AutoCAD is busy with a command, so the command stops. A failure
                ' of the check itself is ignored.
                kk = AcadApp.GetAcadState.IsQuiescent = False
                If kk Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 10
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' An open line list means a choice is still pending.
            If Линии.Visible Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + vbSystemModal, "Ошибка")
                ' The list form stays open after this exit, since nothing on this path hides it.
                GoTo 10
            End If
        Catch ex As Exception
        End Try
        Try
            ' And binds tighter than Or, so the check reads (empty name And linii = 0) Or
            ' placeholder text. An empty name is therefore accepted when linii is not 0.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 10
            End If
            ' Only the first entry of ComboBox3 lets the command go on. An empty list, with index
            ' -1, also stops here.
            If ComboBox3.SelectedIndex <> 0 Then
                MsgBox("Расчёт для всех линий/цепей!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 10
            End If
        Catch
        End Try
        Try
            ' A red status label means the active file is not the one loaded; ActName names the
            ' expected file.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", vbCritical + vbSystemModal, "Ошибка")
                GoTo 10
            End If
        Catch
        End Try
        ' Point mode needs both numbers, while coupling mode, checked next, needs at least one.
        If RadioButton2.Checked And (TextBox49.Text = "" Or TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo 10
        End If
        If RadioButton3.Checked And (TextBox49.Text = "" And TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo 10
        End If
        ' TVIDUSTAN turns on the key-range filter for DataGridView2 rows. PODKYID1 is the
        ' inclusive start key and PODKYID2 the exclusive end key, and both are compared with
        ' column 3 of each row.
        Dim TVIDUSTAN As Integer = 0
        Dim PODKYID1 As Integer = 0
        Dim PODKYID2 As Integer = 0
        ' Any exception while parsing the point numbers is swallowed. The command then goes on
        ' with TVIDUSTAN already 1 and whatever keys were set before the failure.
        Try
            ' When linii is not 0, this block is skipped, so point mode sets no range here and
            ' every row passes the key check later.
            If RadioButton2.Checked And linii = 0 Then
                TVIDUSTAN = 1
                Dim PODKY1 As String = ""
                If TextBox49.Text = "" Then
                    ' An empty start point keeps 0, so the range starts at the first row.
                    PODKYID1 = 0
                Else
                    PODKY1 = TextBox49.Text
                    ' For ordinary input, each run of digits gives one word. With no digits, or
                    ' with three or more numbers, neither branch below runs and the key stays 0.
                    Dim collect As IEnumerable(Of String) = From m As Match In Regex.Matches(PODKY1, "[0-9]+(\[0-9]+)?") Select m.Value
                    Dim words() As String = collect.ToArray
                    If words.Length = 1 Then
                        ' The point key is the first number × 10000 plus the second number.
                        ' Example: "12.3" gives 120003 and "12" gives 120000. The second number
                        ' must stay below 10000 to keep keys in order. A first number above 214748
                        ' overflows Integer, and the Try below then ends this block without the
                        ' order check.
                        PODKYID1 = words(0) * 10000
                    End If

                    If words.Length = 2 Then
                        ' Because words(0) * 10000 is already a number, the + adds words(1) as a
                        ' number instead of joining text. For example, "7 25" gives 70025.
                        PODKYID1 = words(0) * 10000 + words(1)
                    End If

                End If
                Dim PODKY2 As String = ""
                If TextBox50.Text = "" Then
                    ' An empty end point means no upper limit: 10000 × 10000 = 100000000 is above
                    ' every key whose first number is below 10000.
                    PODKYID2 = 10000 * 10000
                Else
                    ' The end text is parsed exactly like the start text. For example, "15" gives
                    ' 150000, and a row keyed 150000 or higher falls outside the range.
                    PODKY2 = TextBox50.Text
                    Dim collect As IEnumerable(Of String) = From m As Match In Regex.Matches(PODKY2, "[0-9]+(\[0-9]+)?") Select m.Value
                    Dim words() As String = collect.ToArray
                    If words.Length = 1 Then
                        PODKYID2 = words(0) * 10000
                    End If

                    If words.Length = 2 Then
                        PODKYID2 = words(0) * 10000 + words(1)
                    End If
                End If


                ' Only a start key above the end key is refused. Equal keys pass but select
                ' nothing, since the end is exclusive in the row filter.
                If PODKYID1 > PODKYID2 Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 10
                End If
            End If
        Catch ex As Exception
        End Try
        Dim msg As String = "Вы уверены, что хотите сформировать кабельный журнал???"
        ' The Yes/No/Cancel style kept in style is used again later, for the duplicate-section
        ' question of each line name.
        Dim style As MsgBoxStyle = vbYesNoCancel
        Dim Title As String = "Сообщение"
        Dim response As MsgBoxResult = MsgBox(msg, style + vbQuestion + TopMostMsg, Title)
        ' Only Yes goes on; No, Cancel and any other result end the command.
        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
            GoTo 10
        End If
        ' KABMOZHNO is reset before the Журнал dialog, and the command goes on only if the dialog
        ' changed it. The dialog result itself is not used.
        KABMOZHNO = "0"
        Try
            ' The dialog is disposed as soon as it closes. Its outcome reaches this method only
            ' through the shared KABMOZHNO.
            Using f22 As New Журнал
                If f22.ShowDialog = Windows.Forms.DialogResult.OK Then
                End If
            End Using
            If KABMOZHNO = "0" Then
                GoTo 10
            End If
        Catch
        End Try
        ' naborVybora stays Nothing except in mode 4. There it ends up holding the new on-screen
        ' selection set that MASSIVVIBtab receives for each line name.
        Dim naborVybora As Object = Nothing
        If RadioButton4.Checked Then
            FunActiv()
            Try
                MsgBox("Выберите кабельную линию в файле!", vbInformation + vbSystemModal, "Сообщение")
            Catch
            End Try
            Dim para As Object = Nothing
            Dim selectionSets As Object
            Try
                ' Everything in this block works on Activdoc, so the pick is made in that drawing.
                selectionSets = Activdoc.SelectionSets
                ' A leftover set named "Dorlalin" is deleted first, because SelectionSets.Add raises
                ' an error when the name already exists.
                For Each selectionSet As Object In selectionSets
                    naborVybora = selectionSet
                    If naborVybora.Name = "Dorlalin" Then
                        naborVybora.Delete()
                        Exit For
                    End If
                Next

                ' In this selection filter, DXF group -4 with "<OR" and "OR>" brackets the group 0
                ' entity types, so only block references, lightweight polylines and multilines can
                ' be picked. Types go in a Short array and values in an Object array, one pair per
                ' index.
                Dim para1(4) As Short
                Dim para2(4) As Object
                para1(0) = -4
                para2(0) = "<OR"
                para1(1) = 0
                para2(1) = "insert"
                para1(2) = 0
                para2(2) = "LWPOLYLINE"
                para1(3) = 0
                para2(3) = "MLINE"
                para1(4) = -4
                para2(4) = "OR>"
                ' Any leftover set with this name was just deleted, so Add does not collide with a
                ' set from an earlier run.
                naborVybora = Activdoc.SelectionSets.Add("Dorlalin")
                ' SelectOnScreen waits for the user to pick objects in the drawing and applies the
                ' type filter built above.
                naborVybora.SelectOnScreen(para1, para2)
                ' An empty pick ends the command, and any COM error in this block ends it through
                ' the Catch.
                If naborVybora.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", vbInformation + vbSystemModal, "Сообщение")
                    GoTo 10
                End If
            Catch
                GoTo 10
            End Try
        End If
        ' Panel1 stays hidden for the rest of the command, because no path in this method shows it
        ' again.
        Panel1.Visible = False
        Dim kabinfo As String = ""
        ' uspeshno starts at 0, so the final success message does not appear unless some line name
        ' reaches the save stage.
        Dim uspeshno As Integer = 0
        ' TEXTDL1TRUB holds the column 24 Tag of the group being built. An empty value means no
        ' group has been started yet.
        Dim TEXTDL1TRUB As String = ""
        ' MASTNP2TVIZM and MASKDAVIZM receive the lower-left and upper-right corners of the
        ' bounding box after each line name.
        Dim MASTNP2TVIZM(2) As Double
        Dim MASKDAVIZM(2) As Double
        ' These start values let the first included point set both the minimum and the maximum.
        ' The bounds are shared by all line names in the loop below.
        Dim minx1 As Double = 1000000000
        Dim maxx1 As Double = -100000000
        Dim miny1 As Double = 1000000000
        Dim maxy1 As Double = -100000000
        ' One journal row per index: 0 group tag, 1 trench mark from MASSIVPAM, 2 start label, 3
        ' end label, 4 cable list, 5 line name, 6 zero-length flag of the last row added, 7
        ' reserve block handles. Column 4 holds entries "name*length*reserve" joined by "^". The
        ' array has 1001 rows; a 1002nd group throws inside the outer Try and ends processing of
        ' all remaining line names.
        Dim rez(1000, 7) As Object
        ' VTREZ counts the used rows of rez. Both are reset for each line name, so each saved
        ' journal holds only the rows gathered for its own name.
        Dim VTREZ As Integer = 0
        ' This Try covers the whole per-name loop. An unhandled exception for any name skips all
        ' remaining names and goes straight to the final uspeshno check.
        Try
        ' Namelinii holds line names joined by "^", and they are processed one by one. An empty
        ' Namelinii does nothing and shows no message.
        If Namelinii <> "" Then
            Dim cKavichki As String() = Namelinii.Split(New Char() {"^"})
            For iolp = 0 To cKavichki.Length - 1
                VTREZ = 0
                Array.Clear(rez, 0, rez.Length)

                ' MARKaNAZRKAB collects the repeated section numbers found below, each wrapped in
                ' spaces.
                Dim MARKaNAZRKAB As String = ""
                Dim MARKaNAZROTKR As String = ""
                Dim SUMDlineGDE As Integer = 0
                ' NAYDENO stays 0 until a row of either grid passes the filters for this name. It
                ' decides whether the not-found message appears before saving.
                Dim NAYDENO As Integer = 0
                ' SUMDline starts at 0 for each name. It gives the length used for cables whose
                ' column 18 entry has no length of its own.
                Dim SUMDline As Double = 0
                Dim SUMDlinegzatrDDD As Double = 0
                Dim SUMDlinegzatrDDD1 As Double = 0
                Dim dlinaTruby As Double = 0
                Dim ZAPSUMMAGO As Double = 0
                Dim ZAPSUMMAGOTR As Double = 0
                Dim SUMMAPRIBAVKA As Double = 0
                Dim SUMMAPRIBAVKATR As Double = 0
                Dim TRUBMASSgo(10000, 20)
                Dim TRUBMASSgoLINE As Integer = 0
                ' Failures of the grid fill are swallowed here, so the name is still processed
                ' with whatever the grids hold at that point.
                Try
                    ' OKOF 0 means the grids still have to be filled for this line name; mode 4
                    ' fills them from the on-screen pick. OKOF is set to 1 even when the fill
                    ' throws.
                    If OKOF = 0 Then
                        If RadioButton4.Checked Then
                            Try
                                ' In mode 4 the fill receives the line name together with the
                                ' selection set made before the loop.
                                Call MASSIVVIBtab(cKavichki(iolp), naborVybora)
                            Catch
                            End Try

                        Else
                            Try

                                ' In the other modes the fill receives only the line name.
                                Call MASSIVtab(cKavichki(iolp))
                            Catch
                            End Try
                        End If
                        OKOF = 1
                    Else
                        ' With the grids already filled, only the progress bar is prepared, sized
                        ' to the rows of DataGridView2. The toolbar items stay hidden until label
                        ' 10.
                        ToolStripProgressBar1.Minimum = 0
                        ToolStripProgressBar1.Value = 0
                        ToolStripProgressBar1.Step = 1
                        For ifor = 0 To ToolStrip1.Items.Count - 1
                            ToolStrip1.Items(ifor).Visible = False
                        Next
                        ToolStripProgressBar1.Visible = True
                        ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                    End If
                Catch
                End Try

                Try
                    ' A section (column 2) is listed as a duplicate when a later row has the same
                    ' column 3 value. The outer loop stops one row short of the end, and the last
                    ' row is still compared as the later one.
                    For i = 0 To DataGridView2.RowCount - 2
                        ' An index of 0 or -1 compares every row. A higher index compares only
                        ' rows whose column 18 lists a cable with the ComboBox3 text.
                        If ComboBox3.SelectedIndex <= 0 Then
                            ' Section numbers are stored as " n " so that Contains matches whole
                            ' numbers only; " 1 " is not found inside " 11 ".
                            If MARKaNAZRKAB.Contains(" " + DataGridView2(2, i).Value + " ") = False Then
                                ' Together with the Contains check, each section number is listed
                                ' at most once, however many rows repeat its column 3 value.
                                For ii = i + 1 To DataGridView2.RowCount - 1
                                    If DataGridView2(3, i).Value = DataGridView2(3, ii).Value Then
                                        MARKaNAZRKAB = MARKaNAZRKAB + " " +
                                                       DataGridView2(2, i).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Else
                            ' Column 18 holds "name*length" entries joined by "^", and only the
                            ' name before "*" is compared with ComboBox3.
                            Dim mas25() As String = DataGridView2(18, i).Value.ToString.Split("^")
                            For iw = 0 To mas25.Length - 1
                                Dim mas25w() As String = mas25(iw).Split("*")
                                If mas25w(0) = ComboBox3.Text Then
                                    If MARKaNAZRKAB.Contains(" " + DataGridView2(2, i).Value + " ") = False Then
                                        For ii = i + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2(3, i).Value = DataGridView2(3, ii).Value Then
                                                MARKaNAZRKAB = MARKaNAZRKAB + " " +
                                                               DataGridView2(2, i).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' The first entry naming the ComboBox3 text settles the row,
                                    ' whether or not a duplicate was found.
                                    Exit For
                                End If
                            Next

                        End If
                    Next
                    If MARKaNAZRKAB <> "" Then
                        ' Each listed number keeps its surrounding spaces. For example, sections 3
                        ' and 7 appear after "№:" as " 3  7 ".
                        MARKaNAZRKAB = "На трассе: " + cKavichki(iolp) + "-одинаковые участки №:" + MARKaNAZRKAB
                        msg = MARKaNAZRKAB + vbCr + "Продолжить???"
                        Title = "Сообщение"
                        ' Answering Yes keeps the duplicates and goes on gathering rows for this
                        ' name.
                        response = MsgBox(msg, style + vbQuestion + TopMostMsg, Title)
                        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                            ' Declining skips this line name and goes on with the next one at
                            ' label 20.
                            GoTo 20
                        End If
                    End If
                Catch
                End Try
                ' Errors in the coupling search are swallowed, and the gathering then uses the
                ' keys set so far.
                Try
                    ' In coupling mode the keys come from the grid. The range starts as the full
                    ' range, and each bound is replaced with column 3 of the coupling row whose
                    ' number matches its text box. An empty text box counts as found and keeps its
                    ' default bound.
                    If RadioButton3.Checked Then
                        TVIDUSTAN = 1
                        PODKYID2 = 10000 * 10000
                        PODKYID1 = 0
                        ' PODKY1 and PODKY2 are found-flags for the start and end couplings. They
                        ' are held as Double, though only 0 and 1 are stored.
                        Dim PODKY1 As Double = 0
                        Dim PODKY2 As Double = 0
                        If TextBox49.Text = "" Then
                            PODKY1 = 1
                        End If

                        If TextBox50.Text = "" Then
                            PODKY2 = 1
                        End If

                        For i = 0 To DataGridView2.RowCount - 1
                            ' Only rows whose column 6 is "Муфта" are read as couplings.
                            If DataGridView2(6, i).Value = "Муфта" Then
                                Dim PODKY As String = ""
                                Dim collect1 As IEnumerable(Of String) = From m1 As Match In Regex.Matches(DataGridView2(14, i).Value, "[0-9]+(\[0-9]+)?") Select m1.Value
                                Dim words() As String = collect1.ToArray
                                If words.Length <> 0 Then
                                    ' The coupling number is column 14 from its first digit on, so
                                    ' "М 12" gives "12". A value without digits gives "" and
                                    ' matches no box.
                                    PODKY = DataGridView2(14, i).Value.ToString.Remove(0, DataGridView2(14, i).Value.ToString.IndexOf(words(0)))
                                End If
                                If TextBox49.Text <> "" And PODKY = TextBox49.Text Then
                                    ' The coupling row's own column 3 key becomes the bound. Since
                                    ' the start is inclusive and the end exclusive, the start
                                    ' coupling row is included and the end coupling row is not.
                                    PODKYID1 = DataGridView2(3, i).Value
                                    PODKY1 = 1
                                End If
                                If TextBox50.Text <> "" And PODKY = TextBox50.Text Then
                                    PODKYID2 = DataGridView2(3, i).Value
                                    PODKY2 = 1
                                End If
                                ' The scan stops once both flags are set. Until then, a later row
                                ' with the same number replaces the earlier key.
                                If PODKY1 = 1 And PODKY2 = 1 Then Exit For
                            End If
                        Next
                        ' A coupling that is not found ends the whole command, not only this line
                        ' name.
                        If PODKY1 = 0 Or PODKY2 = 0 Then
                            MsgBox("Такие муфты не найдены!!!", vbCritical + vbSystemModal, "Ошибка")
                            GoTo 10
                        End If
                        If PODKYID1 > PODKYID2 Then
                            MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка")
                            GoTo 10
                        End If
                    End If
                Catch ex As Exception
                End Try
                ' Without this reset, the first row could compare equal to the previous name's
                ' last tag. It would then skip opening a group and write to rez at index -1 while
                ' VTREZ is 0.
                TEXTDL1TRUB = ""
                ' An empty first grid goes straight to the DataGridView22 pass.
                If DataGridView2.RowCount = 0 Then GoTo 44
                For i = 0 To DataGridView2.RowCount - 1
                    ' PerformStep advances the bar once per row of each grid and never moves past
                    ' Maximum.
                    ToolStripProgressBar1.PerformStep()
                    ' DENLISHKO becomes 1 only when the row passes the range and circuit filters,
                    ' and only such rows are read further.
                    Dim DENLISHKO As Integer = 0
                    ' TVIDUSTAN is 1 in point mode with linii 0 and in coupling mode. In every
                    ' other case all rows skip the range check.
                    If TVIDUSTAN = 1 Then
                        If DataGridView2(2, i).Value <> "-//-" Then
                            ' In point or coupling mode, rows with column 2 "-//-" are skipped,
                            ' and column 3 must lie in [PODKYID1, PODKYID2). The end key is
                            ' exclusive, so the row whose key equals PODKYID2 is left out.
                            If PODKYID1 <= DataGridView2(3, i).Value And PODKYID2 > DataGridView2(3, i).Value Then
                                ' When ComboBox3 is empty, every row inside the key range is
                                ' accepted.
                                If ComboBox3.Items.Count = 0 Then
                                    DENLISHKO = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        DENLISHKO = 1
                                    Else
                                        Dim mas25() As String = DataGridView2(18, i).Value.ToString.Split("^")
                                        For iw = 0 To mas25.Length - 1
                                            Dim mas25w() As String = mas25(iw).Split("*")
                                            If mas25w(0) = ComboBox3.Text Then
                                                DENLISHKO = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Without a key range, only the ComboBox3 circuit filter applies.
                        If ComboBox3.Items.Count = 0 Then
                            DENLISHKO = 1
                        Else
                            If ComboBox3.SelectedIndex <= 0 Then
                                DENLISHKO = 1
                            Else
                                Dim mas25() As String = DataGridView2(18, i).Value.ToString.Split("^")
                                For iw = 0 To mas25.Length - 1
                                    Dim mas25w() As String = mas25(iw).Split("*")
                                    If mas25w(0) = ComboBox3.Text Then
                                        DENLISHKO = 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If

                    If DENLISHKO = 1 Then
                        Dim tochkaXY As Object = Nothing
                        ' Column 12 holds a point whose elements 0 and 1 are X and Y; they widen
                        ' the bounding box.
                        tochkaXY = DataGridView2(12, i).Value
                        ' Column 12 must hold an indexable point. A cell that does not throws, and
                        ' the outer Try then ends all remaining names.
                        If tochkaXY(0) > maxx1 Then maxx1 = tochkaXY(0)
                        If tochkaXY(0) < minx1 Then minx1 = tochkaXY(0)
                        If tochkaXY(1) > maxy1 Then maxy1 = tochkaXY(1)
                        If tochkaXY(1) < miny1 Then miny1 = tochkaXY(1)
                        ' In the branch below, SUMDline is reassigned, so from there it holds this
                        ' row's length only: column 9 when filled, otherwise column 8.
                        SUMDline = SUMDline + CDbl(DataGridView2(8, i).Value)
                        ' Rows are added to rez only when ComboBox3 has items and its index is 0
                        ' or -1. Otherwise the row only widens the box, adds to SUMDline and sets
                        ' NAYDENO.
                        If ComboBox3.Items.Count = 0 Then
                        Else
                            If ComboBox3.SelectedIndex <= 0 Then
                                ' A filled column 9 replaces the column 8 length for this row.
                                If DataGridView2(9, i).Value <> "" And DataGridView2(9, i).Value <> Nothing Then
                                    Try
                                        ' The dot is turned into a comma before the conversion to
                                        ' Double, which uses the current culture, so a comma
                                        ' decimal separator is expected.
                                        SUMDline = DataGridView2(9, i).Value.ToString.Replace(".", ",")
                                    Catch
                                        ' A column 9 value that does not convert to Double falls
                                        ' back to column 8.
                                        SUMDline = DataGridView2(8, i).Value
                                    End Try

                                Else
                                    SUMDline = DataGridView2(8, i).Value
                                End If
                                Try
                                    Dim uchas() As String = DataGridView2(24, i).Value.ToString.Split(";")
                                    Dim uchasD() As String = DataGridView2(25, i).Value.ToString.Split(";")

                                    For iiuch = 0 To uchas.Length
                                        If uchasD(iiuch) <> "" Then
                                            dlinaTruby = uchasD(iiuch)
                                        Else
                                            dlinaTruby = uchas(iiuch)
                                        End If
                                    Next
                                Catch
                                End Try
                                kabinfo = DataGridView2(18, i).Value
                                ' Rows are grouped by the Tag of column 24. A new journal row
                                ' starts on the first included row and whenever that Tag differs
                                ' from the previous included row's Tag. Rows with equal tags that
                                ' are not adjacent form separate groups. The start label is column
                                ' 2 of the first row in the group.
                                If TEXTDL1TRUB = "" Then
                                    ' The group key is the Tag of cell 24, not its value. An empty
                                    ' Tag leaves TEXTDL1TRUB empty, so the next included row opens
                                    ' yet another group.
                                    TEXTDL1TRUB = DataGridView2(24, i).Tag
                                    ' A new group starts with an empty cable list and no reserve
                                    ' handles, and its trench mark comes from MASSIVPAM below.
                                    VTREZ = VTREZ + 1
                                    rez(VTREZ - 1, 0) = TEXTDL1TRUB
                                    rez(VTREZ - 1, 2) = DataGridView2(2, i).Value
                                    rez(VTREZ - 1, 4) = ""
                                    rez(VTREZ - 1, 7) = ""
                                    Try
                                        If MASSIVPAM <> "" Then
                                            Dim mass() As String = MASSIVPAM.Split("#")
                                            For iip = 0 To mass.Length - 1
                                                Dim massv() As String = mass(iip).Split("^")
                                                If massv(0) = cKavichki(iolp) Then
                                                    Dim massp() As String = massv(1).Split("*")
                                                    ' MASSIVPAM holds records "name^fields" joined by
                                                    ' "#", and the fields split by "*" form groups of
                                                    ' six. Field 0 of a group is compared with the tag,
                                                    ' and field 1 is the trench mark. The bound is
                                                    ' fractional, so a trailing incomplete group is
                                                    ' skipped. Example: 13 fields give a bound of about
                                                    ' 1.17, and groups 0 and 1 are checked.
                                                    For iopovpav = 0 To massp.Length / 6 - 1
                                                        If massp(iopovpav * 6) = TEXTDL1TRUB Then
                                                            Dim marka1 As String = massp(iopovpav * 6 + 1)
                                                            If marka1 <> "" Then
                                                                rez(VTREZ - 1, 1) = marka1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            Next
                                        End If
                                    Catch
                                    End Try
                                Else
                                    ' Rows whose Tag equals the current group's Tag only extend
                                    ' that group: below, they move its end label and add to its
                                    ' cable list.
                                    If TEXTDL1TRUB <> DataGridView2(24, i).Tag Then
                                        TEXTDL1TRUB = DataGridView2(24, i).Tag
                                        VTREZ = VTREZ + 1
                                        rez(VTREZ - 1, 0) = TEXTDL1TRUB
                                        rez(VTREZ - 1, 2) = DataGridView2(2, i).Value
                                        ' When the previous group ended on a row with non-zero
                                        ' length, its end label moves to this row's column 2, so
                                        ' adjacent groups share the boundary section. Example:
                                        ' included rows with column 2 values 1, 2, 3 and tags A,
                                        ' A, B give A from 1 to 3 and B starting at 3.
                                        If rez(VTREZ - 2, 6) = "0" Then
                                            rez(VTREZ - 2, 3) = DataGridView2(2, i).Value
                                        End If
                                        rez(VTREZ - 1, 4) = ""
                                        rez(VTREZ - 1, 7) = ""
                                        Try
                                            If MASSIVPAM <> "" Then
                                                Dim mass() As String = MASSIVPAM.Split("#")
                                                For iip = 0 To mass.Length - 1
                                                    Dim massv() As String = mass(iip).Split("^")
                                                    If massv(0) = cKavichki(iolp) Then
                                                        Dim massp() As String = massv(1).Split("*")
                                                        For iopovpav = 0 To massp.Length / 6 - 1
                                                            If massp(iopovpav * 6) = TEXTDL1TRUB Then
                                                                Dim marka1 As String = massp(iopovpav * 6 + 1)
                                                                If marka1 <> "" Then
                                                                    rez(VTREZ - 1, 1) = marka1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                Next
                                            End If
                                        Catch
                                        End Try
                                    End If
                                End If
                                ' The end label follows the last row added, so after the loop it
                                ' holds the column 2 value of the group's last row.
                                rez(VTREZ - 1, 3) = DataGridView2(2, i).Value
                                ' The next group start reads this flag. "1" marks a zero-length
                                ' last row, and the previous end label is then left as it is.
                                If DataGridView2(8, i).Value = "0" Then
                                    rez(VTREZ - 1, 6) = "1"
                                Else
                                    rez(VTREZ - 1, 6) = "0"
                                End If
                                ' Column 5 repeats the line name on every group of this name.
                                rez(VTREZ - 1, 5) = cKavichki(iolp)
                                ' On the first row of a group there is one entry per cable in
                                ' column 18, whose entries are "name*length" joined by "^". An
                                ' empty length takes SUMDline, which here is the row's own length.
                                ' Example: column 18 "K1*^K2*12" with SUMDline 40 gives
                                ' "K1*40*^K2*12*", and the reserve field stays empty.
                                If rez(VTREZ - 1, 4) = "" Then
                                    Dim cabell As String = ""
                                    Dim mas23() As String = DataGridView2(18, i).Value.ToString.Split("^")
                                    For ii = 0 To mas23.Length - 1
                                        Dim mas23a() As String = mas23(ii).Split("*")
                                        ' An entry without "*" has no index 1 and throws. That
                                        ' exception reaches the outer Try and ends all remaining
                                        ' line names.
                                        If mas23a(1) = "" Then
                                            If cabell = "" Then
                                                ' Each entry is written as "name*length*", and its
                                                ' empty third field can be filled by the reserve
                                                ' step below.
                                                cabell = mas23a(0) + "*" + CStr(SUMDline) + "*"
                                            Else
                                                cabell = cabell + "^" + mas23a(0) + "*" + CStr(SUMDline) + "*"
                                            End If
                                        Else
                                            If cabell = "" Then
                                                cabell = mas23a(0) + "*" + mas23a(1) + "*"
                                            Else
                                                cabell = cabell + "^" + mas23a(0) + "*" + mas23a(1) + "*"
                                            End If
                                        End If
                                    Next
                                    rez(VTREZ - 1, 4) = cabell
                                Else

                                    ' Later rows of the group add their lengths to the entries
                                    ' with the same cable name and keep the reserve field. Only
                                    ' cables found both in the group and in this row stay in the
                                    ' list. Example: group "K1*40*^K2*12*" and row "K1*^K3*5" with
                                    ' SUMDline 30 give "K1*70*".
                                    Dim cabell As String = ""
                                    Dim mass() As String = rez(VTREZ - 1, 4).Split("^")
                                    Dim mas23() As String = DataGridView2(18, i).Value.ToString.Split("^")
                                    For ii = 0 To mass.Length - 1
                                        Dim masskabe() As String = mass(ii).Split("*")
                                        For iv = 0 To mas23.Length - 1
                                            Dim masskab() As String = mas23(iv).Split("*")
                                            ' Entries are matched by cable name, and the first row
                                            ' entry with that name is used.
                                            If masskabe(0) = masskab(0) Then
                                                If masskab(1) = "" Then
                                                    If cabell = "" Then
                                                        ' A row entry without a length adds SUMDline, the
                                                        ' row's own length, to the stored total and keeps
                                                        ' the reserve field.
                                                        cabell = masskab(0) + "*" + CStr(SUMDline + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                    Else
                                                        cabell = cabell + "^" + masskab(0) + "*" + CStr(SUMDline + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                    End If
                                                Else
                                                    If cabell = "" Then
                                                        ' A row entry with its own length adds that length
                                                        ' instead. For example, stored "K2*12*" and row
                                                        ' entry "K2*8" give "K2*20*".
                                                        cabell = masskab(0) + "*" + CStr(CDbl(masskab(1)) + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                    Else
                                                        cabell = cabell + "^" + masskab(0) + "*" + CStr(CDbl(masskab(1)) + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    rez(VTREZ - 1, 4) = cabell
                                End If
                                'ПРОВЕРКА ЗАПАСОВ
                                Try
                                    ' Column 26 lists the reserves of this row as ";"-separated
                                    ' items, and each item is "name*length" entries joined by "^".
                                    ' Column 27 holds the block handles. They are appended to rez
                                    ' column 7 with ";" for the pipe lookup in template №2.
                                    If DataGridView2(26, i).Value <> "" Then
                                        If rez(VTREZ - 1, 7) = "" Then
                                            rez(VTREZ - 1, 7) = DataGridView2(27, i).Value
                                        Else
                                            rez(VTREZ - 1, 7) = rez(VTREZ - 1, 7) + ";" + DataGridView2(27, i).Value
                                        End If

                                        Dim cabellZap As String = ""
                                        'ПРОВЕРКА ЕСТЬ ЛИ ЭТИ ЗАПАСЫ В ТРУБКЕ
                                        Dim mass() As String = rez(VTREZ - 1, 4).Split("^")

                                        ' Columns 24, 25 and 26 are read as parallel ";"-separated
                                        ' lists. For an entry that gives no length, item N of
                                        ' column 26 takes item N of column 25, or of column 24
                                        ' when that one is empty. A shorter column 24 or 25
                                        ' throws, and the Catch leaves this row's reserves out of
                                        ' the cable list.
                                        For ii = 0 To mass.Length - 1
                                            Dim masskabe() As String = mass(ii).Split("*")
                                            Dim masDline() As String = DataGridView2(24, i).Value.ToString.Split(";")
                                            Dim masDDD() As String = DataGridView2(25, i).Value.ToString.Split(";")
                                            Dim mazap() As String = DataGridView2(26, i).Value.ToString.Split(";")
                                            For izap = 0 To mazap.Length - 1
                                                Dim mazap1() As String = mazap(izap).ToString.Split("^")
                                                For izap1 = 0 To mazap1.Length - 1
                                                    Dim mazap0() As String = mazap1(izap1).ToString.Split("*")
                                                    ' Only the first entry of an item that carries this
                                                    ' cable's name counts, and its length is added to
                                                    ' the reserve field. Example: reserve field "5" and
                                                    ' entry "K1*3" give "8".
                                                    If masskabe(0) = mazap0(0) Then
                                                        If mazap0(1) <> "" Then
                                                            If masskabe(2) = "" Then
                                                                masskabe(2) = mazap0(1)
                                                            Else
                                                                masskabe(2) = CStr(CDbl(masskabe(2)) + CDbl(mazap0(1)))
                                                            End If
                                                        Else
                                                            If masDDD(izap) <> "" Then
                                                                If masskabe(2) = "" Then
                                                                    masskabe(2) = masDDD(izap)
                                                                Else
                                                                    masskabe(2) = CStr(CDbl(masskabe(2)) + CDbl(masDDD(izap)))
                                                                End If
                                                            Else
                                                                If masskabe(2) = "" Then
                                                                    masskabe(2) = masDline(izap)
                                                                Else
                                                                    masskabe(2) = CStr(CDbl(masskabe(2)) + CDbl(masDline(izap)))
                                                                End If
                                                            End If
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                            ' Every cable of the group is written back, with or
                                            ' without a reserve, so the list keeps its order and
                                            ' size.
                                            If ii = 0 Then
                                                cabellZap = masskabe(0) + "*" + masskabe(1) + "*" + masskabe(2)
                                            Else
                                                cabellZap = cabellZap + "^" + masskabe(0) + "*" + masskabe(1) + "*" + masskabe(2)
                                            End If
                                        Next
                                        rez(VTREZ - 1, 4) = cabellZap
                                    End If
                                Catch
                                End Try
                            End If

                        End If
                        ' NAYDENO marks that this name matched at least one row, even a row that
                        ' added nothing to rez.
                        NAYDENO = 1

                    End If
                Next
44:
                ' DataGridView22 rows are added only in modes 1 and 4, and without the point or
                ' coupling range. Their start and end labels come from the Tags of columns 2 and
                ' 3, and both points of columns 12 and 13 widen the bounding box.
                If DataGridView22.RowCount <> 0 And (RadioButton1.Checked = True Or RadioButton4.Checked = True) Then
                    For i = 0 To DataGridView22.RowCount - 1
                        ToolStripProgressBar1.PerformStep()

                        Dim DENLISHKO As Integer = 0
                        If ComboBox3.Items.Count = 0 Then
                            DENLISHKO = 1
                        Else
                            If ComboBox3.SelectedIndex <= 0 Then
                                DENLISHKO = 1
                            Else
                                Dim mas25() As String = DataGridView22(18, i).Value.ToString.Split("^")
                                For iw = 0 To mas25.Length - 1
                                    Dim mas25w() As String = mas25(iw).Split("*")
                                    If mas25w(0) = ComboBox3.Text Then
                                        DENLISHKO = 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        If DENLISHKO = 1 Then
                            ' Assigning the cell values replaces the local arrays, so columns 12
                            ' and 13 must hold arrays with at least two elements.
                            Dim MASTNP2TKK8(2) As Double
                            Dim MASTKK8(2) As Double
                            MASTNP2TKK8 = DataGridView22(12, i).Value
                            MASTKK8 = DataGridView22(13, i).Value
                            If MASTNP2TKK8(0) > maxx1 Then maxx1 = MASTNP2TKK8(0)
                            If MASTNP2TKK8(0) < minx1 Then minx1 = MASTNP2TKK8(0)
                            If MASTNP2TKK8(1) > maxy1 Then maxy1 = MASTNP2TKK8(1)
                            If MASTNP2TKK8(1) < miny1 Then miny1 = MASTNP2TKK8(1)
                            If MASTKK8(0) > maxx1 Then maxx1 = MASTKK8(0)
                            If MASTKK8(0) < minx1 Then minx1 = MASTKK8(0)
                            If MASTKK8(1) > maxy1 Then maxy1 = MASTKK8(1)
                            If MASTKK8(1) < miny1 Then miny1 = MASTKK8(1)
                            ' As in the first grid, this running total is overwritten below for
                            ' rows that reach rez.
                            SUMDline = SUMDline + CDbl(DataGridView22(8, i).Value)
                            If ComboBox3.Items.Count = 0 Then
                            Else
                                If ComboBox3.SelectedIndex <= 0 Then
                                    ' Unlike in the first grid, a column 9 value of "0" also falls
                                    ' back to column 8.
                                    If DataGridView22(9, i).Value <> "" And DataGridView22(9, i).Value <> Nothing And DataGridView22(9, i).Value <> "0" Then

                                        Try
                                            SUMDline = DataGridView22(9, i).Value.ToString.Replace(".", ",")
                                        Catch
                                            SUMDline = DataGridView22(8, i).Value
                                        End Try
                                    Else
                                        SUMDline = DataGridView22(8, i).Value
                                    End If
                                    Try
                                        Dim uchas() As String = DataGridView22(24, i).Value.ToString.Split(";")
                                        Dim uchasD() As String = DataGridView22(25, i).Value.ToString.Split(";")

                                        For iiuch = 0 To uchas.Length
                                            If uchasD(iiuch) <> "" Then
                                                dlinaTruby = uchasD(iiuch)
                                            Else
                                                dlinaTruby = uchas(iiuch)
                                            End If
                                        Next
                                    Catch
                                    End Try
                                    kabinfo = DataGridView22(18, i).Value
                                    ' TEXTDL1TRUB is not cleared between the two grids. The first
                                    ' row here therefore joins or follows the last DataGridView2
                                    ' group through the comparison below, and opens a group
                                    ' directly only when the tag is still empty.
                                    If TEXTDL1TRUB = "" Then
                                        TEXTDL1TRUB = DataGridView22(24, i).Tag
                                        VTREZ = VTREZ + 1
                                        rez(VTREZ - 1, 0) = TEXTDL1TRUB
                                        ' Here the start and end labels come from the Tags of
                                        ' columns 2 and 3, not from section numbers.
                                        rez(VTREZ - 1, 2) = DataGridView22(2, i).Tag
                                        rez(VTREZ - 1, 3) = DataGridView22(3, i).Tag
                                        rez(VTREZ - 1, 4) = ""
                                        rez(VTREZ - 1, 7) = ""
                                        Try
                                            If MASSIVPAM <> "" Then
                                                Dim mass() As String = MASSIVPAM.Split("#")
                                                For iip = 0 To mass.Length - 1
                                                    Dim massv() As String = mass(iip).Split("^")
                                                    If massv(0) = cKavichki(iolp) Then
                                                        Dim massp() As String = massv(1).Split("*")
                                                        For iopovpav = 0 To massp.Length / 6 - 1
                                                            If massp(iopovpav * 6) = TEXTDL1TRUB Then
                                                                Dim marka1 As String = massp(iopovpav * 6 + 1)
                                                                If marka1 <> "" Then
                                                                    rez(VTREZ - 1, 1) = marka1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                Next
                                            End If
                                        Catch
                                        End Try
                                    Else
                                        ' A new group starts when the column 24 Tag changes or
                                        ' when the start or end Tag changes. The Tags are
                                        ' compared one by one.
                                        If TEXTDL1TRUB <> DataGridView22(24, i).Tag Or rez(VTREZ - 1, 2) <> DataGridView22(2, i).Tag Or rez(VTREZ - 1, 3) <> DataGridView22(3, i).Tag Then
                                            TEXTDL1TRUB = DataGridView22(24, i).Tag
                                            VTREZ = VTREZ + 1
                                            rez(VTREZ - 1, 0) = TEXTDL1TRUB
                                            rez(VTREZ - 1, 2) = DataGridView22(2, i).Tag
                                            rez(VTREZ - 1, 3) = DataGridView22(3, i).Tag
                                            rez(VTREZ - 1, 4) = ""
                                            rez(VTREZ - 1, 7) = ""
                                            Try
                                                If MASSIVPAM <> "" Then
                                                    Dim mass() As String = MASSIVPAM.Split("#")
                                                    For iip = 0 To mass.Length - 1
                                                        Dim massv() As String = mass(iip).Split("^")
                                                        If massv(0) = cKavichki(iolp) Then
                                                            Dim massp() As String = massv(1).Split("*")
                                                            For iopovpav = 0 To massp.Length / 6 - 1
                                                                If massp(iopovpav * 6) = TEXTDL1TRUB Then
                                                                    Dim marka1 As String = massp(iopovpav * 6 + 1)
                                                                    If marka1 <> "" Then
                                                                        rez(VTREZ - 1, 1) = marka1
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                    Next
                                                End If
                                            Catch
                                            End Try
                                        End If
                                    End If
                                    If DataGridView22(8, i).Value = "0" Then
                                        rez(VTREZ - 1, 6) = "1"
                                    Else
                                        rez(VTREZ - 1, 6) = "0"
                                    End If
                                    rez(VTREZ - 1, 5) = cKavichki(iolp)
                                    ' The cable list is built and merged exactly as for
                                    ' DataGridView2 rows.
                                    If rez(VTREZ - 1, 4) = "" Then
                                        Dim cabell As String = ""
                                        Dim mas23() As String = DataGridView22(18, i).Value.ToString.Split("^")
                                        For ii = 0 To mas23.Length - 1
                                            Dim mas23a() As String = mas23(ii).Split("*")
                                            If mas23a(1) = "" Then
                                                If cabell = "" Then
                                                    cabell = mas23a(0) + "*" + CStr(SUMDline) + "*"
                                                Else
                                                    cabell = cabell + "^" + mas23a(0) + "*" + CStr(SUMDline) + "*"
                                                End If
                                            Else
                                                If cabell = "" Then
                                                    cabell = mas23a(0) + "*" + mas23a(1) + "*"
                                                Else
                                                    cabell = cabell + "^" + mas23a(0) + "*" + mas23a(1) + "*"
                                                End If
                                            End If
                                        Next
                                        rez(VTREZ - 1, 4) = cabell
                                    Else

                                        Dim cabell As String = ""
                                        Dim mass() As String = rez(VTREZ - 1, 4).Split("^")
                                        Dim mas23() As String = DataGridView22(18, i).Value.ToString.Split("^")
                                        For ii = 0 To mass.Length - 1
                                            Dim masskabe() As String = mass(ii).Split("*")
                                            For iv = 0 To mas23.Length - 1
                                                Dim masskab() As String = mas23(iv).Split("*")
                                                If masskabe(0) = masskab(0) Then
                                                    If masskab(1) = "" Then
                                                        If cabell = "" Then
                                                            cabell = masskab(0) + "*" + CStr(SUMDline + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                        Else
                                                            cabell = cabell + "^" + masskab(0) + "*" + CStr(SUMDline + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                        End If
                                                    Else
                                                        If cabell = "" Then
                                                            cabell = masskab(0) + "*" + CStr(CDbl(masskab(1)) + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                        Else
                                                            cabell = cabell + "^" + masskab(0) + "*" + CStr(CDbl(masskab(1)) + CDbl(masskabe(1))) + "*" + masskabe(2)
                                                        End If
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                        rez(VTREZ - 1, 4) = cabell
                                    End If
                                    'ПРОВЕРКА ЗАПАСОВ
                                    Try
                                        ' Reserves of DataGridView22 rows are merged the same way
                                        ' as in the first grid, using the same layout of columns
                                        ' 24 to 27.
                                        If DataGridView22(26, i).Value <> "" Then
                                            If rez(VTREZ - 1, 7) = "" Then
                                                rez(VTREZ - 1, 7) = DataGridView22(27, i).Value
                                            Else
                                                rez(VTREZ - 1, 7) = rez(VTREZ - 1, 7) + ";" + DataGridView22(27, i).Value
                                            End If

                                            Dim cabellZap As String = ""
                                            'ПРОВЕРКА ЕСТЬ ЛИ ЭТИ ЗАПАСЫ В ТРУБКЕ
                                            Dim mass() As String = rez(VTREZ - 1, 4).Split("^")

                                            For ii = 0 To mass.Length - 1
                                                Dim masskabe() As String = mass(ii).Split("*")
                                                Dim masDline() As String = DataGridView22(24, i).Value.ToString.Split(";")
                                                Dim masDDD() As String = DataGridView22(25, i).Value.ToString.Split(";")
                                                Dim mazap() As String = DataGridView22(26, i).Value.ToString.Split(";")
                                                For izap = 0 To mazap.Length - 1
                                                    Dim mazap1() As String = mazap(izap).ToString.Split("^")
                                                    For izap1 = 0 To mazap1.Length - 1
                                                        Dim mazap0() As String = mazap1(izap1).ToString.Split("*")
                                                        If masskabe(0) = mazap0(0) Then
                                                            If mazap0(1) <> "" Then
                                                                If masskabe(2) = "" Then
                                                                    masskabe(2) = mazap0(1)
                                                                Else
                                                                    masskabe(2) = CStr(CDbl(masskabe(2)) + CDbl(mazap0(1)))
                                                                End If
                                                            Else
                                                                If masDDD(izap) <> "" Then
                                                                    If masskabe(2) = "" Then
                                                                        masskabe(2) = masDDD(izap)
                                                                    Else
                                                                        masskabe(2) = CStr(CDbl(masskabe(2)) + CDbl(masDDD(izap)))
                                                                    End If
                                                                Else
                                                                    If masskabe(2) = "" Then
                                                                        masskabe(2) = masDline(izap)
                                                                    Else
                                                                        masskabe(2) = CStr(CDbl(masskabe(2)) + CDbl(masDline(izap)))
                                                                    End If
                                                                End If
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                                If ii = 0 Then
                                                    cabellZap = masskabe(0) + "*" + masskabe(1) + "*" + masskabe(2)
                                                Else
                                                    cabellZap = cabellZap + "^" + masskabe(0) + "*" + masskabe(1) + "*" + masskabe(2)
                                                End If
                                            Next
                                            rez(VTREZ - 1, 4) = cabellZap
                                        End If
                                    Catch
                                    End Try
                                End If
                            End If
                            NAYDENO = 1
                        End If
                    Next
                End If
                ' No row of either grid matched this line name, so it is reported and the loop
                ' goes on with the next name.
                If NAYDENO = 0 Then
                    MsgBox("НЕ обнаружена линия: " + cKavichki(iolp), vbInformation + vbSystemModal, "Сообщение")
                    ' The names after this one are still processed.
                    GoTo 20
                End If
                ' uspeshno decides the final success message after the loop, and a cancelled save
                ' dialog sets it back to 0.
                uspeshno = 1
                ' A box with extent in either direction is kept as it is. A single point becomes a
                ' 60 × 60 square around it, so (100, 200) gives (70, 170) to (130, 230).
                If Not maxx1 = minx1 Or Not maxy1 = miny1 Then
                    MASTNP2TVIZM(0) = minx1
                    MASTNP2TVIZM(1) = miny1
                    MASKDAVIZM(0) = maxx1
                    MASKDAVIZM(1) = maxy1
                Else
                    MASTNP2TVIZM(0) = minx1 - 30
                    MASTNP2TVIZM(1) = miny1 - 30
                    MASKDAVIZM(0) = MASTNP2TVIZM(0) + 60
                    MASKDAVIZM(1) = MASTNP2TVIZM(1) + 60
                End If
                ' In point mode, the last journal row ends at the typed end point text instead of
                ' a section number.
                If RadioButton2.Checked Then
                    ' If no group was added, VTREZ is 0 and this index is -1. The assignment then
                    ' throws, and the outer Try ends all remaining names.
                    rez(VTREZ - 1, 3) = TextBox50.Text
                End If
                If RadioButton3.Checked Then
                    ' In coupling mode, row 0 and the last row get the coupling numbers. Row 0 is
                    ' the first row of this line name.
                    rez(0, 2) = "муфта №" + TextBox49.Text
                    ' If VTREZ is 0, this index is -1. The assignment throws, and the outer Try
                    ' ends all remaining names.
                    rez(VTREZ - 1, 3) = "муфта №" + TextBox50.Text
                End If
                Try
                    ' When there are no groups, no save dialog appears, yet uspeshno stays 1 for
                    ' this name.
                    If VTREZ > 0 Then
                        Dim App As Object = Nothing
                        Dim acdoc As Object = Nothing

                        ' Every line name gets the same default file name, and the path chosen in
                        ' the dialog decides where each journal goes.
                        SaveFileDialog1.FileName = "Кабельный журнал"
                        SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' An existing file is never overwritten; the command ends instead.
                            If IO.File.Exists(SaveFileDialog1.FileName) Then
                                MsgBox("Файл с таким именем уже существует!!!", vbCritical + vbSystemModal, "Ошибка")
                                ' This exit skips the remaining line names and the final success
                                ' message, even when earlier names were already saved.
                                GoTo 10
                            Else
                                Try
                                    ' thread1 runs startForm1 while the CAD work goes on. It is
                                    ' aborted after the save and again at label 10.
                                    thread1 = New Thread(AddressOf startForm1)
                                    ' A failure to start the thread is ignored, and the journal is
                                    ' still built without it.
                                    thread1.Start()
                                Catch ex As Exception
                                End Try
                                If progIDstr = "AutoCAD.Application" Then
                                    Try
                                        ' Attach order: a running instance by the generic ProgID,
                                        ' then by the versioned ProgID, then a new instance. A new
                                        ' instance gets a fixed 5 s wait before any document is
                                        ' opened.
                                        App = CreateObject(progIDstr)
                                    Catch ex As Exception
                                        Try
                                            App = CreateObject("AutoCAD.Application.18.1")
                                        Catch
                                            Try
                                                Dim type1 As Type = CreateObject("AutoCAD.Application").GetType
                                                App = Activator.CreateInstance(type1, True)
                                                ' When a template opens below, acdoc is replaced by
                                                ' that document.
                                                acdoc = App.ActiveDocument
                                                Thread.Sleep(5000)
                                            Catch
                                                MsgBox("Не получется запустить AutoCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo 10
                                            End Try
                                        End Try
                                    End Try
                                End If
                                ' This ProgID has no versioned fallback and no wait after starting
                                ' a new instance.
                                If progIDstr = "NanoCAD.Application" Then
                                    Try
                                        App = CreateObject(progIDstr)
                                    Catch ex As Exception
                                        Try
                                            Dim type1 As Type = CreateObject("NanoCAD.Application").GetType
                                            App = Activator.CreateInstance(type1, True)
                                        Catch
                                            MsgBox("Не получется запустить NanoCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                            GoTo 10
                                        End Try
                                    End Try
                                End If
                                ' For this ProgID the application is made visible here only when a
                                ' new instance was started. It is made visible again once the
                                ' template opens.
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    Try
                                        App = CreateObject(progIDstr)
                                    Catch ex As Exception
                                        Try
                                            Dim type1 As Type = CreateObject("BricscadApp.AcadApplication").GetType
                                            App = Activator.CreateInstance(type1, True)
                                            acdoc = App.ActiveDocument
                                            Thread.Sleep(5000)
                                            App.Visible = True
                                        Catch
                                            MsgBox("Не получется запустить BricsCAD!!!!!!", vbCritical + vbSystemModal, "Ошибка")
                                            GoTo 10
                                        End Try
                                    End Try
                                End If
                                ' VIDKAB 0 fills template №1, and VIDKAB 1 fills template №2,
                                ' which has pipe columns. Any other value opens no template.
                                If VIDKAB = 0 Then

                                    Try
                                        If IO.File.Exists(put1 + "Кабельный журнал №1.dwg") Then
                                            ' The template is looked up in put1 first, then in the
                                            ' "Файлы" folder under the program. It is opened
                                            ' read-only and written only through SaveAs under the
                                            ' chosen name.
                                            acdoc = App.Documents.Open(put1 + "Кабельный журнал №1.dwg", True)
                                            App.Visible = True
                                        Else
                                            If IO.File.Exists(Application.StartupPath + "\Файлы\" + "Кабельный журнал №1.dwg") Then
                                                acdoc = App.Documents.Open(Application.StartupPath + "\Файлы\" + "Кабельный журнал №1.dwg", True)
                                                App.Visible = True
                                            Else
                                                ' If neither location has the template, the command
                                                ' ends for all remaining names.
                                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo 10
                                            End If
                                        End If

                                    Catch ex As Exception
                                        MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + vbSystemModal, "Ошибка")
                                        GoTo 10
                                    End Try
                                    Try
                                        Dim acspss1 As Object = Nothing
                                        Dim tablspc As Object = Nothing
                                        ' Only model space of the opened template is searched, so
                                        ' tables on layouts are not considered.
                                        acspss1 = acdoc.ModelSpace
                                        Dim chet8 As Object
                                        ' Only the first table in model space is filled, and Exit
                                        ' For after it stops the search.
                                        For chet8 = 0 To acspss1.Count - 1
                                            Dim acspssi As Object
                                            acspssi = acspss1.Item(chet8)
                                            If acspssi.ObjectName = "AcDbTable" Then
                                                tablspc = acspss1.Item(chet8)
                                                Try
                                                    ' Regeneration is suppressed while the cells change
                                                    ' and restored afterwards. A host without this
                                                    ' property throws, and that is ignored.
                                                    tablspc.RegenerateTableSuppressed = True

                                                Catch ex As Exception
                                                End Try
                                                ' Data starts at table row 3. Whenever index il + 3
                                                ' would be past the end, a row of height 9 is
                                                ' inserted before the last row, so the last row
                                                ' stays last and also takes data. Example: 5 rows
                                                ' and 4 journal rows give two inserts, 7 rows, and
                                                ' data in rows 3 to 6.
                                                For il = 0 To VTREZ - 1
                                                    If il + 3 >= tablspc.Rows Then
                                                        ' InsertRows takes the row index, the row height and
                                                        ' the row count. Each call therefore adds one row of
                                                        ' height 9 before the current last row.
                                                        tablspc.InsertRows(tablspc.Rows - 1, 9, 1)
                                                    End If
                                                Next
                                                For il = 0 To VTREZ - 1
                                                    ' Template №1 columns: 0 cable names one per line, 1
                                                    ' start, 2 end, 3 and 4 trench text, 5 count and
                                                    ' length per cable.
                                                    tablspc.SetText(il + 3, 1, rez(il, 2))
                                                    tablspc.SetText(il + 3, 2, rez(il, 3))
                                                    ' Each cable entry of the group is
                                                    ' "name*length*reserve", and its fields drive
                                                    ' columns 0 and 5.
                                                    Dim kabeli = rez(il, 4).ToString.Split("^")
                                                    ' KABZAP and KABZAPTR are read once per table row.
                                                    ' They are the percentage margins for the ordinary
                                                    ' part and the reserve part of a length.
                                                    Dim KABZAP0 As Double = KABZAP
                                                    Dim KABZAP1 As Double = KABZAPTR
                                                    Dim KABZAP_TEXT As String = ""
                                                    Dim KABZAP_TEXT1 As String = ""

                                                    For io1 = 0 To kabeli.Length - 1
                                                        Dim polyaKabelya() As String = kabeli(io1).Split("*")
                                                        If io1 = 0 Then
                                                            KABZAP_TEXT = polyaKabelya(0)
                                                        Else
                                                            KABZAP_TEXT = KABZAP_TEXT + vbCrLf + polyaKabelya(0)
                                                        End If
                                                    Next

                                                    ' Cable names of the group, one per text line, in
                                                    ' the order of rez column 4.
                                                    tablspc.SetText(il + 3, 0, KABZAP_TEXT)
                                                    ' Zapas1 and Zapas2 are looked up per table row, so
                                                    ' each group uses its own trench mark.
                                                    Dim Zapas1 As Integer = 0
                                                    Dim Zapas2 As String = ""
                                                    Try
                                                        ' The base row is the first "Открытая траншея" row
                                                        ' of DataGridView8 whose column 1 equals the group's
                                                        ' trench mark in rez column 1. When no row matches,
                                                        ' Zapas1 stays 0 and Zapas2 stays empty.
                                                        For ipo = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView8(2, ipo).Value = "Открытая траншея" And Первоначальная_База.DataGridView8(1, ipo).Value = rez(il, 1) Then
                                                                Try
                                                                    Dim sostavTransh As String = ""
                                                                    ' Records in column 3 are separated by "#". After
                                                                    ' stripping, they are joined back with "^" into one
                                                                    ' list of parts.
                                                                    Dim zapisiTransh() As String = Первоначальная_База.DataGridView8(3, ipo).Value.ToString.Split("#")
                                                                    For i5 = 0 To zapisiTransh.Length - 1
                                                                        For i144 = 1 To 6
                                                                            ' Column 3 holds "#"-separated records. Each pass
                                                                            ' removes text up to and including the next "^", so
                                                                            ' six passes drop six leading fields. Example:
                                                                            ' "a^b^c^d^e^f^X*1*..." becomes "X*1*...". A record
                                                                            ' with fewer than six "^" keeps the text after its
                                                                            ' last "^".
                                                                            zapisiTransh(i5) = zapisiTransh(i5).Remove(0, zapisiTransh(i5).IndexOf("^") + 1)
                                                                        Next
                                                                        If i5 = 0 Then
                                                                            sostavTransh = zapisiTransh(i5)
                                                                        Else
                                                                            sostavTransh = sostavTransh + "^" + zapisiTransh(i5)
                                                                        End If
                                                                    Next
                                                                    ' Each "^" part is split on "*" and needs at least
                                                                    ' nine fields. A shorter part throws, and the Catch
                                                                    ' keeps whatever was found before it.
                                                                    If sostavTransh <> "" Then
                                                                        Dim elementyTransh() As String = sostavTransh.Split("^")
                                                                        For i7 = 0 To elementyTransh.Length - 1
                                                                            Dim polyaTransh() As String = elementyTransh(i7).Split("*")
                                                                            ' The last part with field 8 "Кабель" and field 1
                                                                            ' "1" wins. Its field 0 is the trench text and field
                                                                            ' 3 the cable count Zapas1. A field 3 that is not a
                                                                            ' whole number throws and leaves the values found
                                                                            ' before it.
                                                                            If polyaTransh(8) = "Кабель" And polyaTransh(1) = "1" Then
                                                                                Zapas2 = polyaTransh(0)
                                                                                Zapas1 = polyaTransh(3)
                                                                            End If

                                                                        Next
                                                                    End If
                                                                Catch
                                                                End Try
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch
                                                    End Try
                                                    ' The trench text is split at spaces. The first word
                                                    ' goes to column 3 and the second to column 4, and
                                                    ' further words are not written. An empty text
                                                    ' writes an empty cell.
                                                    Dim mas55() As String = Zapas2.Split(" ")
                                                    ' Splitting an empty text still returns one element,
                                                    ' so column 3 is always written.
                                                    tablspc.SetText(il + 3, 3, mas55(0))
                                                    If mas55.Length > 1 Then
                                                        tablspc.SetText(il + 3, 4, mas55(1))
                                                    End If
                                                    ' The trench cable count Zapas1 is spread evenly
                                                    ' over the group's cables, and the column is written
                                                    ' only when the division is whole. Example: 4 over 2
                                                    ' cables writes "2x..." on each line, while 4 over 3
                                                    ' cables leaves column 5 empty. A Zapas1 of 0 passes
                                                    ' and writes "0x...".
                                                    If CInt(Zapas1 / kabeli.Length) = Zapas1 / kabeli.Length Then
                                                        For io3 = 0 To kabeli.Length - 1
                                                            Dim polyaKabelya() As String = kabeli(io3).Split("*")
                                                            ' A reserve of "" or "0" means the whole length
                                                            ' takes the ordinary KABZAP margin.
                                                            If polyaKabelya(2) = "" Or polyaKabelya(2) = "0" Then
                                                                If io3 = 0 Then
                                                                    ' KABZAP is a percentage added to the cable length.
                                                                    ' Example: length 100 with KABZAP 2 gives 102.00.
                                                                    KABZAP_TEXT1 = Zapas1 / kabeli.Length & "x" & Format(CDbl(polyaKabelya(1)) * (1 + KABZAP0 / 100), "0.00")
                                                                Else
                                                                    KABZAP_TEXT1 = KABZAP_TEXT1 & vbCrLf & Zapas1 / kabeli.Length & "x" & Format(CDbl(polyaKabelya(1)) * (1 + KABZAP0 / 100), "0.00")
                                                                End If
                                                            Else
                                                                If io3 = 0 Then
                                                                    ' With a reserve part r, the remaining length gets
                                                                    ' the KABZAP margin and r gets the KABZAPTR margin.
                                                                    ' Example: length 100, r 20, KABZAP 2, KABZAPTR 5
                                                                    ' give 80 × 1.02 + 20 × 1.05 = 102.60.
                                                                    KABZAP_TEXT1 = Zapas1 / kabeli.Length & "x" & Format((CDbl(polyaKabelya(1)) - CDbl(polyaKabelya(2))) * (1 + KABZAP0 / 100) + CDbl(polyaKabelya(2)) * (1 + KABZAP1 / 100), "0.00")
                                                                Else
                                                                    KABZAP_TEXT1 = KABZAP_TEXT1 & vbCrLf & Zapas1 / kabeli.Length & "x" & Format((CDbl(polyaKabelya(1)) - CDbl(polyaKabelya(2))) * (1 + KABZAP0 / 100) + CDbl(polyaKabelya(2)) * (1 + KABZAP1 / 100), "0.00")
                                                                End If
                                                            End If

                                                        Next
                                                        ' Column 5 lists one "countxlength" line per cable,
                                                        ' in the same order as the names in column 0.
                                                        tablspc.SetText(il + 3, 5, KABZAP_TEXT1)
                                                    End If

                                                Next
                                                ' Regeneration is switched back on and the table is
                                                ' rebuilt once, after all cells are set.
                                                Try
                                                    tablspc.RegenerateTableSuppressed = False
                                                    tablspc.RecomputeTableBlock(True)
                                                Catch ex As Exception
                                                End Try
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Template №2 is filled like №1, but with rows of height 13, the
                                ' trench in columns 7 and 8, lengths in column 9, and pipe data in
                                ' columns 3 to 5.
                                If VIDKAB = 1 Then
                                    ' Template №2 is looked up in the same order and opened
                                    ' read-only, like template №1.
                                    Try
                                        If IO.File.Exists(put1 + "Кабельный журнал №2.dwg") Then
                                            acdoc = App.Documents.Open(put1 + "Кабельный журнал №2.dwg", True)
                                            App.Visible = True
                                        Else
                                            If IO.File.Exists(Application.StartupPath + "\Файлы\" + "Кабельный журнал №2.dwg") Then
                                                acdoc = App.Documents.Open(Application.StartupPath + "\Файлы\" + "Кабельный журнал №2.dwg", True)
                                                App.Visible = True
                                            Else
                                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                                                GoTo 10
                                            End If
                                        End If

                                    Catch ex As Exception
                                        MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + vbSystemModal, "Ошибка")
                                        GoTo 10
                                    End Try
                                    Try
                                        Dim acspss1 As Object = Nothing
                                        Dim tablspc As Object = Nothing
                                        acspss1 = acdoc.ModelSpace
                                        Dim chet8 As Object
                                        For chet8 = 0 To acspss1.Count - 1
                                            Dim acspssi As Object
                                            acspssi = acspss1.Item(chet8)
                                            If acspssi.ObjectName = "AcDbTable" Then
                                                tablspc = acspss1.Item(chet8)
                                                Try
                                                    tablspc.RegenerateTableSuppressed = True

                                                Catch ex As Exception
                                                End Try
                                                For il = 0 To VTREZ - 1
                                                    If il + 3 >= tablspc.Rows Then
                                                        ' Rows inserted here are 13 high, compared with 9 in
                                                        ' template №1.
                                                        tablspc.InsertRows(tablspc.Rows - 1, 13, 1)
                                                    End If
                                                Next
                                                For il = 0 To VTREZ - 1
                                                    tablspc.SetText(il + 3, 1, rez(il, 2))
                                                    tablspc.SetText(il + 3, 2, rez(il, 3))
                                                    Dim kabeli = rez(il, 4).ToString.Split("^")
                                                    Dim KABZAP0 As Double = KABZAP
                                                    Dim KABZAP1 As Double = KABZAPTR
                                                    Dim KABZAP_TEXT As String = ""
                                                    Dim KABZAP_TEXT1 As String = ""

                                                    For io1 = 0 To kabeli.Length - 1
                                                        Dim polyaKabelya() As String = kabeli(io1).Split("*")
                                                        If io1 = 0 Then
                                                            KABZAP_TEXT = polyaKabelya(0)
                                                        Else
                                                            KABZAP_TEXT = KABZAP_TEXT + vbCrLf + polyaKabelya(0)
                                                        End If
                                                    Next

                                                    tablspc.SetText(il + 3, 0, KABZAP_TEXT)
                                                    Dim Zapas1 As Integer = 0
                                                    Dim Zapas2 As String = ""
                                                    Try
                                                        For ipo = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView8(2, ipo).Value = "Открытая траншея" And Первоначальная_База.DataGridView8(1, ipo).Value = rez(il, 1) Then
                                                                Try
                                                                    Dim sostavTransh As String = ""
                                                                    Dim zapisiTransh() As String = Первоначальная_База.DataGridView8(3, ipo).Value.ToString.Split("#")
                                                                    For i5 = 0 To zapisiTransh.Length - 1
                                                                        For i144 = 1 To 6
                                                                            zapisiTransh(i5) = zapisiTransh(i5).Remove(0, zapisiTransh(i5).IndexOf("^") + 1)
                                                                        Next
                                                                        If i5 = 0 Then
                                                                            sostavTransh = zapisiTransh(i5)
                                                                        Else
                                                                            sostavTransh = sostavTransh + "^" + zapisiTransh(i5)
                                                                        End If
                                                                    Next
                                                                    If sostavTransh <> "" Then
                                                                        Dim elementyTransh() As String = sostavTransh.Split("^")
                                                                        For i7 = 0 To elementyTransh.Length - 1
                                                                            Dim polyaTransh() As String = elementyTransh(i7).Split("*")
                                                                            If polyaTransh(8) = "Кабель" And polyaTransh(1) = "1" Then
                                                                                Zapas2 = polyaTransh(0)
                                                                                Zapas1 = polyaTransh(3)
                                                                            End If

                                                                        Next
                                                                    End If
                                                                Catch
                                                                End Try
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch
                                                    End Try
                                                    Dim mas55() As String = Zapas2.Split(" ")
                                                    ' Here the trench text goes to columns 7 and 8
                                                    ' instead of 3 and 4.
                                                    tablspc.SetText(il + 3, 7, mas55(0))
                                                    If mas55.Length > 1 Then
                                                        tablspc.SetText(il + 3, 8, mas55(1))
                                                    End If
                                                    ' As in template №1, column 9 is written only when
                                                    ' the trench count divides evenly among the cables.
                                                    If CInt(Zapas1 / kabeli.Length) = Zapas1 / kabeli.Length Then
                                                        For io3 = 0 To kabeli.Length - 1
                                                            Dim polyaKabelya() As String = kabeli(io3).Split("*")
                                                            If polyaKabelya(2) = "" Or polyaKabelya(2) = "0" Then
                                                                If io3 = 0 Then
                                                                    KABZAP_TEXT1 = Zapas1 / kabeli.Length & "x" & Format(CDbl(polyaKabelya(1)) * (1 + KABZAP0 / 100), "0.00")
                                                                Else
                                                                    KABZAP_TEXT1 = KABZAP_TEXT1 & vbCrLf & Zapas1 / kabeli.Length & "x" & Format(CDbl(polyaKabelya(1)) * (1 + KABZAP0 / 100), "0.00")
                                                                End If
                                                            Else
                                                                If io3 = 0 Then
                                                                    KABZAP_TEXT1 = Zapas1 / kabeli.Length & "x" & Format((CDbl(polyaKabelya(1)) - CDbl(polyaKabelya(2))) * (1 + KABZAP0 / 100) + CDbl(polyaKabelya(2)) * (1 + KABZAP1 / 100), "0.00")
                                                                Else
                                                                    KABZAP_TEXT1 = KABZAP_TEXT1 & vbCrLf & Zapas1 / kabeli.Length & "x" & Format((CDbl(polyaKabelya(1)) - CDbl(polyaKabelya(2))) * (1 + KABZAP0 / 100) + CDbl(polyaKabelya(2)) * (1 + KABZAP1 / 100), "0.00")
                                                                End If
                                                            End If

                                                        Next
                                                        tablspc.SetText(il + 3, 9, KABZAP_TEXT1)
                                                    End If
                                                    'ТРУБЫ ЗАПАСОВ
                                                    Dim MASTRUB(2000, 3) As String
                                                    ' MASTRUB collects the pipe entries for this table
                                                    ' row: 0 cable name, 1 pipe name, 2 pipe length, 3
                                                    ' diameter. MASTRUBLINE counts them, and there is
                                                    ' room for 2001.
                                                    Dim MASTRUBLINE As Integer = 0
                                                    Try
                                                        ' Reserve blocks are looked up by handle in
                                                        ' Activdoc, the drawing that was active when the
                                                        ' command started, not in the opened template.
                                                        ' Attribute index 6 holds the reserve number before
                                                        ' "#" and, after it, a "cable*length" list joined by
                                                        ' "^".
                                                        If rez(il, 7) <> "" Then
                                                            ' Handles are resolved in turn. A handle that no
                                                            ' longer resolves throws, and the Catch skips the
                                                            ' remaining handles of this table row. The pipe
                                                            ' columns are then built from the entries found so
                                                            ' far.
                                                            Dim HANDL() As String = rez(il, 7).ToString.Split(";")
                                                            For ihn = 0 To HANDL.Length - 1
                                                                Dim BLOKZAP As Object = Activdoc.HandleToObject(HANDL(ihn))
                                                                Dim ATRIB As Object = BLOKZAP.GetAttributes
                                                                Dim DINSV As Object = BLOKZAP.GetDynamicBlockProperties
                                                                ' The part before "#" is the reserve number that is
                                                                ' matched against field 0 of the MASSIVPAM groups.
                                                                Dim NOMZAP As String = ATRIB(6).TextString
                                                                Try
                                                                    ' Without "#", the whole attribute text is used as
                                                                    ' the reserve number.
                                                                    If NOMZAP.Contains("#") Then
                                                                        NOMZAP = NOMZAP.Substring(0, NOMZAP.IndexOf("#"))
                                                                    End If
                                                                Catch
                                                                End Try
                                                                ' Dynamic property 5 gives the reserve kind. The
                                                                ' three "line" values take the mark from field 2 of
                                                                ' the MASSIVPAM group and search for a
                                                                ' "Коммуникация" base row.
                                                                If DINSV(5).value = "1) На 1 ЛИНИЮ" Or DINSV(5).value = "2) На 2 ЛИНИИ" Or DINSV(5).value = "3) На 3 ЛИНИИ" Then
                                                                    If MASSIVPAM <> "" Then
                                                                        Dim mass() As String = MASSIVPAM.Split("#")
                                                                        For iip = 0 To mass.Length - 1
                                                                            Dim massv() As String = mass(iip).Split("^")
                                                                            ' MASSIVPAM is keyed by line name, and the block's
                                                                            ' layer is used as that name here.
                                                                            If massv(0) = BLOKZAP.Layer Then
                                                                                Dim massp() As String = massv(1).Split("*")
                                                                                Dim KOLTR As Integer = 0
                                                                                ' The groups of six fields are scanned for the
                                                                                ' reserve number. Field 2 of the first matching
                                                                                ' group is the crossing mark.
                                                                                For iopovpav = 0 To massp.Length / 6 - 1
                                                                                    If massp(iopovpav * 6) = NOMZAP Then
                                                                                        Dim marka2 As String = massp(iopovpav * 6 + 2)
                                                                                        If marka2 <> "" Then
                                                                                            For ipk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                                                                ' The first "Коммуникация" base row with that mark
                                                                                                ' is used, and the search ends after it even if it
                                                                                                ' gives no pipe.
                                                                                                If Первоначальная_База.DataGridView8(2, ipk).Value = "Коммуникация" And Первоначальная_База.DataGridView8(1, ipk).Value = marka2 Then
                                                                                                    Dim sostavPeresech As String = ""
                                                                                                    Try
                                                                                                        Dim zapisiPeresech() As String = Первоначальная_База.DataGridView8(3, ipk).Value.ToString.Split("#")
                                                                                                        For i6 = 0 To zapisiPeresech.Length - 1
                                                                                                            For i145 = 1 To 6
                                                                                                                ' The same six-field stripping used for the trench
                                                                                                                ' records turns each record here into its "^" parts.
                                                                                                                zapisiPeresech(i6) = zapisiPeresech(i6).Remove(0, zapisiPeresech(i6).IndexOf("^") + 1)
                                                                                                            Next
                                                                                                            If i6 = 0 Then
                                                                                                                sostavPeresech = zapisiPeresech(i6)
                                                                                                            Else
                                                                                                                sostavPeresech = sostavPeresech + "^" + zapisiPeresech(i6)
                                                                                                            End If
                                                                                                        Next
                                                                                                    Catch
                                                                                                        ' A failure while stripping clears the part list, so
                                                                                                        ' this base row adds no pipes.
                                                                                                        sostavPeresech = ""
                                                                                                    End Try
                                                                                                    If sostavPeresech <> "" Then
                                                                                                        Dim elementyPeresech() As String = sostavPeresech.Split("^")
                                                                                                        For i8 = 0 To elementyPeresech.Length - 1
                                                                                                            Dim polyaPeresech() As String = elementyPeresech(i8).Split("*")
                                                                                                            ' Only parts whose field 8 is "Труба" name pipes. A
                                                                                                            ' part with fewer than nine fields throws and ends
                                                                                                            ' the pipe search for this table row.
                                                                                                            If polyaPeresech(8) = "Труба" Then
                                                                                                                ' For marks starting with "110_" or "220_", a pipe
                                                                                                                ' record is used only when Zapas1 does not exceed
                                                                                                                ' its field 3. A non-numeric field 3 throws, and
                                                                                                                ' that record is skipped. Other marks use every pipe
                                                                                                                ' record.
                                                                                                                If marka2.StartsWith("110_") Or marka2.StartsWith("220_") Then
                                                                                                                    Try
                                                                                                                        ' Zapas1 here is the trench cable count found above
                                                                                                                        ' for this same table row.
                                                                                                                        If Zapas1 <= CDbl(polyaPeresech(3)) Then
                                                                                                                            For itr = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                                                                                                                ' A pipe record matches the first DataGridView6 row
                                                                                                                                ' whose column 1 and column 9, joined by one space,
                                                                                                                                ' equal field 0. That row is used only if its column
                                                                                                                                ' 3 is "Труба".
                                                                                                                                If polyaPeresech(0) = Первоначальная_База.DataGridView6(1, itr).Value + " " + Первоначальная_База.DataGridView6(9, itr).Value Then
                                                                                                                                    ' A DataGridView6 row with a matching name but a
                                                                                                                                    ' kind other than "Труба" ends the search without a
                                                                                                                                    ' pipe.
                                                                                                                                    If Первоначальная_База.DataGridView6(3, itr).Value = "Труба" Then
                                                                                                                                        ' Column 7 may hold two values joined by "^", and
                                                                                                                                        ' then only the first is used. Any other count keeps
                                                                                                                                        ' the text whole.
                                                                                                                                        Dim DIAMTR As String = Первоначальная_База.DataGridView6(7, itr).Value
                                                                                                                                        Dim DIAMTR1() As String = DIAMTR.Split("^")
                                                                                                                                        If DIAMTR1.Length = 2 Then
                                                                                                                                            DIAMTR = DIAMTR1(0)
                                                                                                                                        End If
                                                                                                                                        ' NOMZAP is now replaced by the part after "#".
                                                                                                                                        ' Without "#", IndexOf gives -1 and the whole
                                                                                                                                        ' attribute text is kept.
                                                                                                                                        NOMZAP = ATRIB(6).TextString
                                                                                                                                        ' ATRIB(6) is read again for every pipe part, so
                                                                                                                                        ' each part gets the same cable list, and every
                                                                                                                                        ' matching pipe part adds one entry per listed
                                                                                                                                        ' cable.
                                                                                                                                        NOMZAP = NOMZAP.Remove(0, NOMZAP.IndexOf("#") + 1)
                                                                                                                                        If NOMZAP.Replace("*", "") <> "" Then
                                                                                                                                            Dim TRUB() As String = NOMZAP.Split("^")
                                                                                                                                            For itrub = 0 To TRUB.Length - 1
                                                                                                                                                Dim TRUB1() As String = TRUB(itrub).Split("*")
                                                                                                                                                ' Only pairs with exactly two "*"-fields become
                                                                                                                                                ' entries, and anything else in the list is passed
                                                                                                                                                ' over.
                                                                                                                                                If TRUB1.Length = 2 Then
                                                                                                                                                    MASTRUB(MASTRUBLINE, 0) = TRUB1(0)
                                                                                                                                                    MASTRUB(MASTRUBLINE, 1) = Первоначальная_База.DataGridView6(1, itr).Value
                                                                                                                                                    ' The length comes from the pair's own length, else
                                                                                                                                                    ' the text of attribute 0, else dynamic property 0
                                                                                                                                                    ' formatted with two decimals and a comma.
                                                                                                                                                    If TRUB1(1) <> "" Then
                                                                                                                                                        MASTRUB(MASTRUBLINE, 2) = TRUB1(1)
                                                                                                                                                    Else
                                                                                                                                                        If ATRIB(0).TextString = "" Then
                                                                                                                                                            ' The "0.00" format uses the current culture, and
                                                                                                                                                            ' the dot replacement makes the result use a comma
                                                                                                                                                            ' either way. For example, 2.5 becomes "2,50".
                                                                                                                                                            MASTRUB(MASTRUBLINE, 2) = Format(DINSV(0).value, "0.00").Replace(".", ",")
                                                                                                                                                        Else
                                                                                                                                                            MASTRUB(MASTRUBLINE, 2) = ATRIB(0).TextString
                                                                                                                                                        End If
                                                                                                                                                    End If
                                                                                                                                                    MASTRUB(MASTRUBLINE, 3) = DIAMTR
                                                                                                                                                    MASTRUBLINE = MASTRUBLINE + 1
                                                                                                                                                End If
                                                                                                                                            Next
                                                                                                                                        End If
                                                                                                                                    End If
                                                                                                                                    Exit For
                                                                                                                                End If
                                                                                                                            Next
                                                                                                                        End If
                                                                                                                    Catch
                                                                                                                    End Try
                                                                                                                Else
                                                                                                                    ' Other marks skip the count check and use every
                                                                                                                    ' matching pipe part.
                                                                                                                    For itr = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                                                                                                        If polyaPeresech(0) = Первоначальная_База.DataGridView6(1, itr).Value + " " + Первоначальная_База.DataGridView6(9, itr).Value Then
                                                                                                                            If Первоначальная_База.DataGridView6(3, itr).Value = "Труба" Then
                                                                                                                                Dim DIAMTR As String = Первоначальная_База.DataGridView6(7, itr).Value
                                                                                                                                Dim DIAMTR1() As String = DIAMTR.Split("^")
                                                                                                                                If DIAMTR1.Length = 2 Then
                                                                                                                                    DIAMTR = DIAMTR1(0)
                                                                                                                                End If
                                                                                                                                NOMZAP = ATRIB(6).TextString
                                                                                                                                NOMZAP = NOMZAP.Remove(0, NOMZAP.IndexOf("#") + 1)
                                                                                                                                If NOMZAP.Replace("*", "") <> "" Then
                                                                                                                                    Dim TRUB() As String = NOMZAP.Split("^")
                                                                                                                                    For itrub = 0 To TRUB.Length - 1
                                                                                                                                        Dim TRUB1() As String = TRUB(itrub).Split("*")
                                                                                                                                        If TRUB1.Length = 2 Then
                                                                                                                                            MASTRUB(MASTRUBLINE, 0) = TRUB1(0)
                                                                                                                                            MASTRUB(MASTRUBLINE, 1) = Первоначальная_База.DataGridView6(1, itr).Value
                                                                                                                                            If TRUB1(1) <> "" Then
                                                                                                                                                MASTRUB(MASTRUBLINE, 2) = TRUB1(1)
                                                                                                                                            Else
                                                                                                                                                If ATRIB(0).TextString = "" Then
                                                                                                                                                    MASTRUB(MASTRUBLINE, 2) = Format(DINSV(0).value, "0.00").Replace(".", ",")
                                                                                                                                                Else
                                                                                                                                                    MASTRUB(MASTRUBLINE, 2) = ATRIB(0).TextString
                                                                                                                                                End If
                                                                                                                                            End If
                                                                                                                                            MASTRUB(MASTRUBLINE, 3) = DIAMTR
                                                                                                                                            MASTRUBLINE = MASTRUBLINE + 1
                                                                                                                                        End If
                                                                                                                                    Next
                                                                                                                                End If
                                                                                                                            End If
                                                                                                                            Exit For
                                                                                                                        End If
                                                                                                                    Next
                                                                                                                End If
                                                                                                            End If
                                                                                                        Next
                                                                                                    End If
                                                                                                    ' Only the first base row with this mark is used.
                                                                                                    Exit For
                                                                                                End If
                                                                                            Next
                                                                                        End If
                                                                                        ' Only the first group with this reserve number is
                                                                                        ' used.
                                                                                        Exit For
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If
                                                                ' This is the same search as above for the three
                                                                ' "under road" kinds, using field 4 of the MASSIVPAM
                                                                ' group and a "Дорога" base row.
                                                                If DINSV(5).value = "6) Под дорогой 1 Линия" Or DINSV(5).value = "7) Под дорогой 2 Линии" Or DINSV(5).value = "8) Под дорогой 3 Линии" Then
                                                                    If MASSIVPAM <> "" Then
                                                                        Dim mass() As String = MASSIVPAM.Split("#")
                                                                        For iip = 0 To mass.Length - 1
                                                                            Dim massv() As String = mass(iip).Split("^")
                                                                            If massv(0) = BLOKZAP.Layer Then
                                                                                Dim massp() As String = massv(1).Split("*")
                                                                                Dim KOLTR As Integer = 0
                                                                                For iopovpav = 0 To massp.Length / 6 - 1
                                                                                    If massp(iopovpav * 6) = NOMZAP Then
                                                                                        ' For the road kinds the mark comes from field 4 of
                                                                                        ' the group.
                                                                                        Dim marka4 As String = massp(iopovpav * 6 + 4)
                                                                                        If marka4 <> "" Then
                                                                                            For ipk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                                                                ' Here the base row must be of kind "Дорога" and
                                                                                                ' carry that mark.
                                                                                                If Первоначальная_База.DataGridView8(2, ipk).Value = "Дорога" And Первоначальная_База.DataGridView8(1, ipk).Value = marka4 Then
                                                                                                    Dim sostavPeresech As String = ""
                                                                                                    Try
                                                                                                        Dim zapisiPeresech() As String = Первоначальная_База.DataGridView8(3, ipk).Value.ToString.Split("#")
                                                                                                        For i6 = 0 To zapisiPeresech.Length - 1
                                                                                                            For i145 = 1 To 6
                                                                                                                zapisiPeresech(i6) = zapisiPeresech(i6).Remove(0, zapisiPeresech(i6).IndexOf("^") + 1)
                                                                                                            Next
                                                                                                            If i6 = 0 Then
                                                                                                                sostavPeresech = zapisiPeresech(i6)
                                                                                                            Else
                                                                                                                sostavPeresech = sostavPeresech + "^" + zapisiPeresech(i6)
                                                                                                            End If
                                                                                                        Next
                                                                                                    Catch
                                                                                                        sostavPeresech = ""
                                                                                                    End Try
                                                                                                    If sostavPeresech <> "" Then
                                                                                                        Dim elementyPeresech() As String = sostavPeresech.Split("^")
                                                                                                        For i8 = 0 To elementyPeresech.Length - 1
                                                                                                            Dim polyaPeresech() As String = elementyPeresech(i8).Split("*")
                                                                                                            If polyaPeresech(8) = "Труба" Then
                                                                                                                ' The same "110_" and "220_" count rule applies to
                                                                                                                ' road marks.
                                                                                                                If marka4.StartsWith("110_") Or marka4.StartsWith("220_") Then
                                                                                                                    Try
                                                                                                                        If Zapas1 <= CDbl(polyaPeresech(3)) Then
                                                                                                                            For itr = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                                                                                                                If polyaPeresech(0) = Первоначальная_База.DataGridView6(1, itr).Value + " " + Первоначальная_База.DataGridView6(9, itr).Value Then
                                                                                                                                    If Первоначальная_База.DataGridView6(3, itr).Value = "Труба" Then
                                                                                                                                        Dim DIAMTR As String = Первоначальная_База.DataGridView6(7, itr).Value
                                                                                                                                        Dim DIAMTR1() As String = DIAMTR.Split("^")
                                                                                                                                        If DIAMTR1.Length = 2 Then
                                                                                                                                            DIAMTR = DIAMTR1(0)
                                                                                                                                        End If
                                                                                                                                        NOMZAP = ATRIB(6).TextString
                                                                                                                                        NOMZAP = NOMZAP.Remove(0, NOMZAP.IndexOf("#") + 1)
                                                                                                                                        If NOMZAP.Replace("*", "") <> "" Then
                                                                                                                                            Dim TRUB() As String = NOMZAP.Split("^")
                                                                                                                                            For itrub = 0 To TRUB.Length - 1
                                                                                                                                                Dim TRUB1() As String = TRUB(itrub).Split("*")
                                                                                                                                                If TRUB1.Length = 2 Then
                                                                                                                                                    MASTRUB(MASTRUBLINE, 0) = TRUB1(0)
                                                                                                                                                    MASTRUB(MASTRUBLINE, 1) = Первоначальная_База.DataGridView6(1, itr).Value
                                                                                                                                                    If TRUB1(1) <> "" Then
                                                                                                                                                        MASTRUB(MASTRUBLINE, 2) = TRUB1(1)
                                                                                                                                                    Else
                                                                                                                                                        If ATRIB(0).TextString = "" Then
                                                                                                                                                            MASTRUB(MASTRUBLINE, 2) = Format(DINSV(0).value, "0.00").Replace(".", ",")
                                                                                                                                                        Else
                                                                                                                                                            MASTRUB(MASTRUBLINE, 2) = ATRIB(0).TextString
                                                                                                                                                        End If
                                                                                                                                                    End If
                                                                                                                                                    MASTRUB(MASTRUBLINE, 3) = DIAMTR
                                                                                                                                                    MASTRUBLINE = MASTRUBLINE + 1
                                                                                                                                                End If
                                                                                                                                            Next
                                                                                                                                        End If
                                                                                                                                    End If
                                                                                                                                    Exit For
                                                                                                                                End If
                                                                                                                            Next
                                                                                                                        End If
                                                                                                                    Catch
                                                                                                                    End Try
                                                                                                                Else
                                                                                                                    For itr = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                                                                                                        If polyaPeresech(0) = Первоначальная_База.DataGridView6(1, itr).Value + " " + Первоначальная_База.DataGridView6(9, itr).Value Then
                                                                                                                            If Первоначальная_База.DataGridView6(3, itr).Value = "Труба" Then
                                                                                                                                Dim DIAMTR As String = Первоначальная_База.DataGridView6(7, itr).Value
                                                                                                                                Dim DIAMTR1() As String = DIAMTR.Split("^")
                                                                                                                                If DIAMTR1.Length = 2 Then
                                                                                                                                    DIAMTR = DIAMTR1(0)
                                                                                                                                End If
                                                                                                                                NOMZAP = ATRIB(6).TextString
                                                                                                                                NOMZAP = NOMZAP.Remove(0, NOMZAP.IndexOf("#") + 1)
                                                                                                                                If NOMZAP.Replace("*", "") <> "" Then
                                                                                                                                    Dim TRUB() As String = NOMZAP.Split("^")
                                                                                                                                    For itrub = 0 To TRUB.Length - 1
                                                                                                                                        Dim TRUB1() As String = TRUB(itrub).Split("*")
                                                                                                                                        If TRUB1.Length = 2 Then
                                                                                                                                            MASTRUB(MASTRUBLINE, 0) = TRUB1(0)
                                                                                                                                            MASTRUB(MASTRUBLINE, 1) = Первоначальная_База.DataGridView6(1, itr).Value
                                                                                                                                            If TRUB1(1) <> "" Then
                                                                                                                                                MASTRUB(MASTRUBLINE, 2) = TRUB1(1)
                                                                                                                                            Else
                                                                                                                                                If ATRIB(0).TextString = "" Then
                                                                                                                                                    MASTRUB(MASTRUBLINE, 2) = Format(DINSV(0).value, "0.00").Replace(".", ",")
                                                                                                                                                Else
                                                                                                                                                    MASTRUB(MASTRUBLINE, 2) = ATRIB(0).TextString
                                                                                                                                                End If
                                                                                                                                            End If
                                                                                                                                            MASTRUB(MASTRUBLINE, 3) = DIAMTR
                                                                                                                                            MASTRUBLINE = MASTRUBLINE + 1
                                                                                                                                        End If
                                                                                                                                    Next
                                                                                                                                End If
                                                                                                                            End If
                                                                                                                            Exit For
                                                                                                                        End If
                                                                                                                    Next
                                                                                                                End If
                                                                                                            End If
                                                                                                        Next
                                                                                                    End If
                                                                                                    Exit For
                                                                                                End If
                                                                                            Next
                                                                                        End If
                                                                                        Exit For
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If
                                                            Next
                                                        End If
                                                    Catch
                                                    End Try
                                                    Try
                                                        Dim TRUBTEXT As String = ""
                                                        Dim TRUBDLINA As String = ""
                                                        Dim TRUBDIAM As String = ""
                                                        ' Pipe lines are built per cable, in cable order.
                                                        ' The first unclaimed MASTRUB entry with the same
                                                        ' cable name sets pipe, length and diameter. Later
                                                        ' entries with that cable and the same pipe add
                                                        ' their length. A claimed entry has its pipe name
                                                        ' cleared, so a second cable with the same name
                                                        ' takes the next entries. A cable with no entry
                                                        ' gets empty pipe lines.
                                                        For io4 = 0 To kabeli.Length - 1
                                                            Dim polyaKabelya() As String = kabeli(io4).Split("*")
                                                            Dim TRUBT As String = ""
                                                            Dim TRUBD As String = ""
                                                            Dim TRUBDM As String = ""
                                                            For itr2 = 0 To MASTRUBLINE - 1
                                                                ' Entries whose pipe name has already been cleared
                                                                ' are passed over, which is how claimed entries are
                                                                ' skipped.
                                                                If MASTRUB(itr2, 1) <> "" And polyaKabelya(0) = MASTRUB(itr2, 0) Then
                                                                    If TRUBT = "" Then
                                                                        TRUBT = MASTRUB(itr2, 1)
                                                                        TRUBD = MASTRUB(itr2, 2)
                                                                        TRUBDM = MASTRUB(itr2, 3)
                                                                        MASTRUB(itr2, 1) = ""
                                                                    Else
                                                                        ' Entries of the same cable with a different pipe
                                                                        ' stay unclaimed and can only go to a later cable
                                                                        ' with the same name.
                                                                        If TRUBT = MASTRUB(itr2, 1) Then
                                                                            ' Both lengths must convert to Double. A non-numeric
                                                                            ' length throws, and the Catch then leaves all three
                                                                            ' pipe columns of this row unwritten.
                                                                            TRUBD = CStr(CDbl(MASTRUB(itr2, 2)) + CDbl(TRUBD))
                                                                            MASTRUB(itr2, 1) = ""
                                                                        End If
                                                                    End If
                                                                End If
                                                            Next
                                                            ' The pipe length takes only the KABZAPTR margin,
                                                            ' and the count is printed without the whole-number
                                                            ' check used for column 9. Example: Zapas1 4, two
                                                            ' cables, pipe length 10 and KABZAPTR 5 give
                                                            ' "2x10.50", written with the culture's decimal
                                                            ' separator.
                                                            If TRUBD <> "" Then TRUBD = Zapas1 / kabeli.Length & "x" & Format(CDbl(TRUBD) * (1 + KABZAP1 / 100), "0.00")
                                                            If io4 = 0 Then
                                                                TRUBTEXT = TRUBT
                                                                TRUBDLINA = TRUBD
                                                                TRUBDIAM = TRUBDM
                                                            Else
                                                                ' Each cable adds one line to all three texts, empty
                                                                ' when it has no pipe, so the lines stay aligned
                                                                ' with column 0.
                                                                TRUBTEXT = TRUBTEXT & vbCrLf & TRUBT
                                                                TRUBDLINA = TRUBDLINA & vbCrLf & TRUBD
                                                                TRUBDIAM = TRUBDIAM & vbCrLf & TRUBDM
                                                            End If
                                                        Next
                                                        ' Columns 3 to 5 get pipe name, diameter and length,
                                                        ' one text line per cable in the order of rez column
                                                        ' 4.
                                                        tablspc.SetText(il + 3, 3, TRUBTEXT)
                                                        tablspc.SetText(il + 3, 4, TRUBDIAM)
                                                        tablspc.SetText(il + 3, 5, TRUBDLINA)
                                                    Catch
                                                    End Try
                                                Next

                                                Try
                                                    tablspc.RegenerateTableSuppressed = False
                                                    tablspc.RecomputeTableBlock(True)
                                                Catch ex As Exception
                                                End Try
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                Try
                                    ' The title block is filled here, and its errors do not stop
                                    ' the save.
                                    SHTAMPZapoln(acdoc, 0)
                                Catch ex As Exception
                                End Try

                                ' SaveAs writes the filled template under the chosen name. A
                                ' failure is reported and ends the command at label 10, where
                                ' the thread is aborted.
                                Try
                                    acdoc.SaveAs(SaveFileDialog1.FileName)
                                Catch ex As Exception
                                    MsgBox("Программа не может СОХРАНИТЬ журнал!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo 10
                                End Try
                                Try
                                    ' The thread is aborted as soon as the journal is saved,
                                    ' before the next line name is processed.
                                    thread1.Abort()
                                Catch ex As Exception
                                End Try
                            End If
                        Else
                            ' Cancelling skips only this name's file, and later names still get
                            ' their own save dialog.
                            uspeshno = 0
                        End If

                    End If
                Catch ex As Exception
                End Try
20:
                ' In mode 4, or with several line names, the grid is cleared and OKOF reset so the
                ' next name fills it again. Both statements after Then belong to the single-line
                ' If. Otherwise the grid and OKOF 1 stay, and the next run skips the fill.
                If RadioButton4.Checked Or cKavichki.Length > 1 Then DataGridView2.RowCount = 0 : OKOF = 0
                Dim i3r As Integer
                ' PerformStep stops at Maximum, so the loop and the assignment only show a full
                ' bar.
                For i3r = 0 To 200
                    ToolStripProgressBar1.PerformStep()
                Next
                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            Next iolp
        End If
        Catch
        End Try
        ' uspeshno reflects the last name that reached the save stage, because each found name
        ' sets it to 1 and only a cancelled dialog clears it.
        If uspeshno = 1 Then

            Dim i3r As Integer
            For i3r = 0 To 200
                ToolStripProgressBar1.PerformStep()
            Next
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            ' The message appears once for all names, after the loop.
            MsgBox("Кабельный журнал СФОРМИРОВАН и открыт!!!", vbInformation + vbSystemModal, "Сообщение")
        End If
10:
        ' This is the common exit for every path: the toolbar items come back and the progress bar
        ' is hidden and reset.
        For ifor = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(ifor).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        Try
            ' thread1 may never have been created or may already have ended, and any exception
            ' from Abort is ignored.
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub

    'КАБЕЛЬНЫЙ ЖУРНАЛ
End Class
