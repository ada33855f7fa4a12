' Places picket ("Пикет") and chainage ("Пикетаж") blocks along a cable route in the open AutoCAD
' drawing when a menu item is clicked. The handler first runs a chain of guard checks and opens
' the Пикет dialog, whose results come back through the shared fields MOZHNO, PICKET, PICKETAZH
' and PICKETL. For each line name in Namelinii, it fills or reuses the rows of DataGridView2,
' warns about repeated section numbers, and filters the rows by point range, coupling range or the
' ComboBox3 name. It then walks the rows in grid order, adding their lengths onto a running
' chainage that starts at NACH, and inserts blocks at row points or at points interpolated inside
' a row's segment. Any failure jumps to metka2, which restores the toolbar and hides the progress
' bar; on success the view zooms to the box around all points that were processed.
Imports System.Runtime.InteropServices
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports BaseFontName = iTextSharp.text.pdf.BaseFont
Imports System.Text.RegularExpressions
Imports System.Data.SqlServerCe
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        ' The DEMO flag blocks the whole command before any AutoCAD access, so a demo build never
        ' changes the drawing.
        If Первоначальная.DEMO <> 0 Then MsgBox("Оформление только для полной версии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "DEMO версия") : GoTo metka2
        ' The AutoCAD checks run only when progIDstr names AutoCAD. CreateObject attaches to the
        ' application, and failing to attach ends the command.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka2
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is running a command, and editing the drawing
                ' then would fail. An error while reading the state is ignored, so the command
                ' goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo metka2
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' While the Линии list is showing, the user has not yet confirmed a line, so the
            ' command stops until they press OK there.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka2
            End If
        Catch ex As Exception
        End Try
        Try
            ' The combo box shows a progress text while a file is loading, and that text is
            ' treated the same as having no line name.
            If ComboBox6.Text = "" Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии (только одна)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka2
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label is how the form marks that the active drawing differs from
            ' ActName. Placing blocks now would write into the wrong file.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka2
            End If
        Catch ex As Exception
        End Try
        ' Both the point mode and the coupling mode need at least one of the two range boxes
        ' filled. An empty box later stands for an open start or end.
        If RadioButton2.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo metka2
        End If
        If RadioButton3.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo metka2
        End If
        ' tip turns on range filtering, and tip1 and tip2 are the inclusive bounds compared with
        ' grid column 3. They keep the defaults 0 and 0, which means no filtering, unless a mode
        ' below sets them.
        Dim tip As Integer = 0, tip1 As Integer = 0, tip2 As Integer = 0
        Try
            If RadioButton2.Checked = True And linii = 0 Then
                tip = 1
                Dim STR1 As String = ""
                If TextBox49.Text = "" Then
                    tip1 = 0
                Else
                    STR1 = TextBox49.Text
                    ' The digit runs of the entry are packed into one number as first run times
                    ' 10000 plus second run. For example, "12.3" gives the runs 12 and 3, so tip1
                    ' is 120003, and "12" alone gives 120000.
                    Dim colel1() As String = (From M As Match In Regex.Matches(STR1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If colel1.Length = 1 Then tip1 = CType(colel1(0), Double) * 10000
                    If colel1.Length = 2 Then tip1 = CType(colel1(0), Double) * 10000 + CType(colel1(1), Double)
                End If
                If TextBox50.Text = "" Then
                    ' An empty end box becomes 100000000, a value above any packed number the
                    ' start box can normally produce, so the range stays open at the top.
                    tip2 = 100000000
                Else
                    STR1 = TextBox50.Text
                    Dim colel1() As String = (From M As Match In Regex.Matches(STR1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If colel1.Length = 1 Then tip2 = CType(colel1(0), Double) * 10000
                    If colel1.Length = 2 Then tip2 = CType(colel1(0), Double) * 10000 + CType(colel1(1), Double)
                End If
                ' A start bound above the end bound would select no rows, so it is rejected before
                ' any drawing work.
                If tip1 > tip2 Then MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka2
            End If
        Catch ex As Exception
        End Try
        Try
            ' The dialog's return value is ignored. Its outcome is read from the shared fields:
            ' MOZHNO "0" means cancel, PICKET and PICKETAZH choose which blocks to place, and
            ' PICKETL is the picket spacing.
            Dim PICKETEF As New Пикет
            If PICKETEF.ShowDialog = Windows.Forms.DialogResult.OK Then

            End If
            If MOZHNO = "0" Then GoTo metka2
            If PICKET = "0" And PICKETAZH = "0" Then
                MsgBox("Выберите расстановку пикета или пикетажа!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka2
            End If
            If PICKETL = "" Or PICKETL = "0" Then
                MsgBox("Выберите расстояние между пикетами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka2
            End If
        Catch ex As Exception
        End Try
        Dim ss1 As Object = Nothing
        ' In on-screen mode the user picks the cable objects directly, and the resulting selection
        ' set ss1 is passed to MASSIVVIBtab in place of reading the whole drawing.
        If RadioButton4.Checked = True Then
            FunActiv()
            Try
                MsgBox("Выберите кабельную линию в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try
            Dim adcoll As Object = Nothing
            Try
                Dim w1 As Object = ActivDoc.SelectionSets
                ' A leftover set named CableSel72 is deleted first because SelectionSets.Add
                ' raises an error when a set with that name already exists.
                For Each sst In w1
                    ss1 = sst
                    If sst.Name = "CableSel72" Then
                        ss1.Delete()
                        Exit For
                    End If
                Next
                Dim fd1(0) As Short
                Dim Code1(0) As Object
                ' The DXF group code 0 with "insert" lets the user select only block references.
                fd1(0) = 0 : Code1(0) = "insert"
                ss1 = ActivDoc.SelectionSets.Add("CableSel72")
                ss1.SelectOnScreen(fd1, Code1)
                If ss1.Count = 0 Then MsgBox("Вы не выбрали кабельную линю!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo metka2
            Catch ex As Exception
                GoTo metka2
            End Try
        End If
        ' nomerPiketa is the number of whole pickets before the start chainage, and skok is the next
        ' picket boundary after it. With NACH=250 and PICKETL=100, nomerPiketa=2 and skok=300. With
        ' NACH=200, skok is still 300, because the picket at the start itself is placed separately
        ' below.
        Dim NumPIC As Double = CType(NACH, Double)
        Dim nomerPiketa As Integer = Int(NumPIC / PICKETL)
        Dim skok As Double = PICKETL + nomerPiketa * PICKETL
        Dim NN As Integer = 0
        Dim NN1 As Integer = 0
        Dim textik As String = ""
        ' MIP/MAP and MIP1/MAP1 start at opposite extremes so that the first processed point sets
        ' both the minimum and the maximum in X and Y.
        Dim MinMaxP(2) As Double
        Dim MinMaxP1(2) As Double
        Dim MIP As Double = 1000000000
        Dim MAP As Double = -100000000
        Dim MIP1 As Double = 1000000000
        Dim MAP1 As Double = -100000000
        Try
            If Namelinii <> "" Then
                ' Namelinii can hold several line names joined by "^", and each name is processed
                ' in turn with its own chainage.
                Dim MasiV() As String = Namelinii.Split(CType("^", Char))
                For ik As Integer = 0 To MasiV.Length - 1
                    Dim str11 As String = ""
                    Dim str22 As String = ""
                    Dim idic1 As Integer = 0
                    ' The chainage, picket number and next picket boundary are reset for every
                    ' line, so each line starts counting from NACH.
                    NumPIC = CType(NACH, Double)
                    nomerPiketa = Int(NumPIC / PICKETL)
                    skok = PICKETL + nomerPiketa * PICKETL
                    Try
                        ' OKOF 0 means the grid must be loaded for this line name first. After
                        ' loading, OKOF is set to 1, and it is put back to 0 at metka3 when the
                        ' grid is cleared. If the table is already loaded, only the progress bar
                        ' is prepared and the toolbar items are hidden until metka2 shows them
                        ' again.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBtab(MasiV(ik), ss1)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVtab(MasiV(ik))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For i As Integer = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(i).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Looks for rows that share a column 3 value with a later row. Their
                        ' column 2 section numbers are gathered into str11, each padded with
                        ' spaces. The padding makes the Contains test match whole numbers, so " 1
                        ' " is not found inside " 12 ".
                        For ii As Integer = 0 To DataGridView2.RowCount - 2
                            If ComboBox3.SelectedIndex <= 0 Then
                                If str11.Contains(" " + DataGridView2.Item(2, ii).Value + " ") = False Then
                                    For vh As Integer = ii + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(3, ii).Value = DataGridView2.Item(3, vh).Value Then
                                            str11 = str11 + " " + DataGridView2.Item(2, ii).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' With a name selected in ComboBox3, a row takes part only if one
                                ' of its "^"-separated column 18 entries has that name before its
                                ' "*".
                                Dim SOSTARCOL As String() = DataGridView2.Item(18, ii).Value.ToString().Split("^")
                                For k As Integer = 0 To SOSTARCOL.Length - 1
                                    Dim MasIZ() As String = SOSTARCOL(k).Split("*")
                                    If MasIZ(0) = ComboBox3.Text Then
                                        If str11.Contains(" " + DataGridView2.Item(2, ii).Value + " ") = False Then
                                            For vh As Integer = ii + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, ii).Value = DataGridView2.Item(3, vh).Value Then
                                                    str11 = str11 + " " + DataGridView2.Item(2, ii).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If str11 <> "" Then
                            Dim combo As String = ""
                            Dim MBOX As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                            str11 = "На трассе: " + MasiV(ik) + "-одинаковые участки №:" + str11
                            combo = str11 + Chr(13) + "Продолжить???"
                            Dim otvet As MsgBoxResult = MsgBox(combo, MBOX + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                            ' Any answer other than Yes skips all drawing work for this line by
                            ' jumping to metka3, where the grid is still reset if needed.
                            If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then : GoTo metka3 : End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Coupling mode sets the range from the rows of the named couplings
                        ' instead of from typed numbers, and it starts with the open bounds 0 and
                        ' 100000000.
                        If RadioButton3.Checked = True Then
                            tip = 1
                            tip2 = 100000000
                            tip1 = 0
                            Dim sm123 As Double = 0
                            Dim sm1234 As Double = 0
                            ' An empty box counts as already found, so that bound keeps its open
                            ' default.
                            If TextBox49.Text = "" Then sm123 = 1
                            If TextBox50.Text = "" Then sm1234 = 1
                            For kol As Integer = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, kol).Value = "Муфта" Then
                                    Dim STR1 As String = ""
                                    Dim colel1() As String = (From M As Match In Regex.Matches(DataGridView2.Item(14, kol).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    ' The coupling label in column 14 is cut so that it starts at
                                    ' its first digit run. For example, a label such as "М12"
                                    ' becomes "12" and can then be compared with the typed text
                                    ' exactly.
                                    If colel1.Length <> 0 Then STR1 = DataGridView2.Item(14, kol).Value.ToString.Remove(0, DataGridView2.Item(14, kol).Value.ToString.IndexOf(colel1(0)))
                                    ' The matching coupling's column 3 value becomes the bound,
                                    ' and the scan stops once both ends are settled.
                                    If TextBox49.Text <> "" And STR1 = TextBox49.Text Then tip1 = CType(DataGridView2.Item(3, kol).Value, Integer) : sm123 = 1
                                    If TextBox50.Text <> "" And STR1 = TextBox50.Text Then tip2 = CType(DataGridView2.Item(3, kol).Value, Integer) : sm1234 = 1
                                    If sm123 = 1 And sm1234 = 1 Then Exit For
                                End If
                            Next
                            If sm123 = 0 Or sm1234 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo metka2
                            End If
                            If tip1 > tip2 Then MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka2
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView2.RowCount = 0 Then
                    Else
                        For ii As Integer = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim cel As Integer = 0
                            ' Range filtering also drops rows whose section number is "-//-".
                            ' Without range filtering, only the ComboBox3 name filter applies.
                            If tip = 1 Then
                                If DataGridView2.Item(2, ii).Value <> "-//-" Then
                                    If tip1 <= DataGridView2.Item(3, ii).Value And tip2 >= DataGridView2.Item(3, ii).Value Then
                                        ' An empty ComboBox3, or the first entry selected, means
                                        ' no name filtering at all.
                                        If ComboBox3.Items.Count = 0 Then
                                            cel = 1
                                        Else
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                cel = 1
                                            Else
                                                Dim SOSTARCOL As String() = DataGridView2.Item(18, ii).Value.ToString.Split(CType("^", Char))
                                                For k As Integer = 0 To SOSTARCOL.Length - 1
                                                    Dim MasIZ() As String = SOSTARCOL(k).Split(CType("*", Char))
                                                    If MasIZ(0) = ComboBox3.Text Then
                                                        cel = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If ComboBox3.Items.Count = 0 Then
                                    cel = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        cel = 1
                                    Else
                                        Dim SOSTARCOL As String() = DataGridView2.Item(18, ii).Value.ToString.Split(CType("^", Char))
                                        For k As Integer = 0 To SOSTARCOL.Length - 1
                                            Dim MasIZ() As String = SOSTARCOL(k).Split(CType("*", Char))
                                            If MasIZ(0) = ComboBox3.Text Then
                                                cel = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            If cel = 1 Then
                                Dim MassTALB As Object = Nothing
                                ' Column 12 holds the row's start point, X at index 0 and Y at
                                ' index 1. Only processed rows widen the zoom box.
                                MassTALB = DataGridView2.Item(12, ii).Value
                                If MassTALB(0) > MAP Then MAP = MassTALB(0)
                                If MassTALB(0) < MIP Then MIP = MassTALB(0)
                                If MassTALB(1) > MAP1 Then MAP1 = MassTALB(1)
                                If MassTALB(1) < MIP1 Then MIP1 = MassTALB(1)

                                ' Column 29 holds the row's dynamic block properties, which are
                                ' read later as the segment length and angle.
                                Dim MassPIP As Object = DataGridView2.Item(29, ii).Value
                                ' The chainage label marks the chainage at the row's start point,
                                ' because it is written before this row's length is added to
                                ' NumPIC.
                                If PICKETAZH = "1" Then
                                    Dim Vzyatko As Double = 0
                                    Dim VzyatkoDLYA As Double = 0
                                    Dim ElemBlock1 As Object = Nothing
                                    Dim newfiter1 As Integer = 0
                                    Try
                                        Dim MinMaxP2(2) As Double
                                        Dim MinMaxP20(2) As Double
                                        ' Like CableSel72, the set CableSel74 is deleted and then
                                        ' recreated, because Add would fail if the name were
                                        ' already taken.
                                        Dim ss31 As Object = ActivDoc.SelectionSets
                                        For Each sst In ss31
                                            Dim ss311 As Object = sst
                                            If sst.Name = "CableSel74" Then
                                                ss311.Delete()
                                                Exit For
                                            End If
                                        Next
                                        Dim fd1(1) As Short
                                        Dim Code1(1) As Object
                                        fd1(0) = 0 : Code1(0) = "insert"
                                        ' Group code 2 filters by block name. The backquote
                                        ' escapes the "*", so "`*U*" also lets anonymous dynamic
                                        ' block references through, and EffectiveName below then
                                        ' confirms the true block name.
                                        fd1(1) = 2 : Code1(1) = "Пикетаж,`*U*"
                                        Dim ss41 As Object = ActivDoc.SelectionSets.Add("CableSel74")
                                        ' The search window is a 3 by 3 square centred on the row
                                        ' point. An existing Пикетаж block there is reused instead
                                        ' of stacking a duplicate, and the last match found wins.
                                        MinMaxP(0) = MassTALB(0) - 1.5
                                        MinMaxP(1) = MassTALB(1) - 1.5
                                        MinMaxP(2) = 0
                                        MinMaxP1(0) = MassTALB(0) + 1.5
                                        MinMaxP1(1) = MassTALB(1) + 1.5
                                        MinMaxP1(2) = 0
                                        Try
                                            MinMaxP2(0) = MassTALB(0) - DISTANCE
                                            MinMaxP2(1) = MassTALB(1) - DISTANCE
                                            MinMaxP2(2) = 0
                                            MinMaxP20(0) = MassTALB(0) + DISTANCE
                                            MinMaxP20(1) = MassTALB(1) + DISTANCE
                                            MinMaxP20(2) = 0
                                            ' The view is zoomed to within DISTANCE of the point
                                            ' first, because a crossing selection (mode 1) only
                                            ' finds objects that are visible on screen.
                                            ActivDoc.Application.ZoomWindow(MinMaxP2, MinMaxP20)
                                        Catch ex As Exception
                                        End Try
                                        ss41.Select(1, MinMaxP, MinMaxP1, fd1, Code1)
                                        For Each элем1 In ss41
                                            If элем1.ObjectName = "AcDbBlockReference" Then
                                                If элем1.EffectiveName = "Пикетаж" Then
                                                    ElemBlock1 = элем1
                                                    newfiter1 = 1
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    If newfiter1 = 0 Then
                                        Try
                                            ' The block is tried three times: a direct insert,
                                            ' then an insert after calling InsertBlock1, then one
                                            ' more plain insert. Only after all three fail is the
                                            ' user told to insert the block by hand, and the whole
                                            ' command stops.
                                            ElemBlock1 = ActivDoc.ModelSpace.InsertBlock(MassTALB, "Пикетаж", 1, 1, 1, 0)
                                        Catch ex As Exception
                                            Try
                                                InsertBlock1()
                                                ElemBlock1 = ActivDoc.ModelSpace.InsertBlock(MassTALB, "Пикетаж", 1, 1, 1, 0)
                                            Catch
                                                Try
                                                    ElemBlock1 = ActivDoc.ModelSpace.InsertBlock(MassTALB, "Пикетаж", 1, 1, 1, 0)
                                                Catch
                                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo metka2
                                                End Try
                                            End Try
                                        End Try
                                    End If
                                    Try
                                        ElemBlock1.layer = "Кабель_Пикетаж"
                                        Dim atrib1 As Object = ElemBlock1.GetAttributes
                                        Dim propid1 As Object = ElemBlock1.GetDynamicBlockProperties
                                        ' The label is whole pickets plus the remainder in two
                                        ' digits. For example, NumPIC 370 with PICKETL 100 gives
                                        ' "3+70".
                                        Vzyatko = Int(NumPIC / PICKETL)
                                        VzyatkoDLYA = NumPIC - Vzyatko * PICKETL
                                        ' The remainder is rounded by the "00" format, and a
                                        ' rounded value equal to the spacing is carried into the
                                        ' next picket. For example, 199.7 gives 1 and 99.7, which
                                        ' formats as 100, so the label reads "2+00" instead of
                                        ' "1+100".
                                        If CType(Format(VzyatkoDLYA, "00"), Double) = PICKETL Then Vzyatko = Vzyatko + 1 : VzyatkoDLYA = 0
                                        ' If dynamic property 4 is 1, it is set to 0 while the
                                        ' text is written and then set back to 1, so the property
                                        ' ends as it was found.
                                        If propid1(4).value = CType(1, Int16) Then
                                            propid1(4).value = CType(0, Int16)
                                            atrib1(0).Textstring = TEKST & CType(Vzyatko, String) & "+" & Format(VzyatkoDLYA, "00")
                                            propid1(4).value = CType(1, Int16)
                                        Else
                                            atrib1(0).Textstring = TEKST & CType(Vzyatko, String) & "+" & Format(VzyatkoDLYA, "00")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                                Dim Rasstoyanie As Double = 0
                                Try
                                    If ComboBox3.Items.Count = 0 Then
                                        ' Column 9 takes precedence over column 8 as the section
                                        ' length. The text is read with either "." or "," as the
                                        ' decimal separator. If the conversion
                                        ' throws, this row adds nothing to NumPIC.
                                        If DataGridView2.Item(9, ii).Value <> "" And DataGridView2.Item(9, ii).Value <> Nothing Then
                                            Try
                                                Rasstoyanie = Double.Parse(DataGridView2.Item(9, ii).Value.ToString.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) : NumPIC = NumPIC + Rasstoyanie
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            NumPIC = NumPIC + CType(DataGridView2.Item(8, ii).Value, Double) : Rasstoyanie = DataGridView2.Item(8, ii).Value
                                        End If
                                    Else
                                        If ComboBox3.SelectedIndex <= 0 Then
                                            If DataGridView2.Item(9, ii).Value <> "" And DataGridView2.Item(9, ii).Value <> Nothing Then
                                                Try
                                                    Rasstoyanie = Double.Parse(DataGridView2.Item(9, ii).Value.ToString.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) : NumPIC = NumPIC + Rasstoyanie
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                NumPIC = NumPIC + CType(DataGridView2.Item(8, ii).Value, Double) : Rasstoyanie = DataGridView2.Item(8, ii).Value
                                            End If
                                        Else
                                            ' In name-filter mode, a length after "*" in the
                                            ' matching column 18 entry overrides the grid lengths.
                                            ' For example, the entry "Name*35" adds 35. An empty
                                            ' part after "*" falls back to columns 9 and 8.
                                            Dim SOSTARCOL As String() = DataGridView2.Item(18, ii).Value.ToString.Split(CType("^", Char))
                                            For k As Integer = 0 To SOSTARCOL.Length - 1
                                                Dim MasIZ() As String = SOSTARCOL(k).Split(CType("*", Char))
                                                If MasIZ(0) = ComboBox3.Text Then
                                                    If MasIZ(1) = "" Then
                                                        If DataGridView2.Item(9, ii).Value <> "" And DataGridView2.Item(9, ii).Value <> Nothing Then
                                                            Try
                                                                Rasstoyanie = Double.Parse(DataGridView2.Item(9, ii).Value.ToString.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) : NumPIC = NumPIC + Rasstoyanie
                                                            Catch ex As Exception
                                                            End Try
                                                        Else
                                                            NumPIC = NumPIC + CType(DataGridView2.Item(8, ii).Value, Double) : Rasstoyanie = DataGridView2.Item(8, ii).Value
                                                        End If
                                                    Else
                                                        NumPIC = NumPIC + MasIZ(1) : Rasstoyanie = MasIZ(1)
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                                If PICKET = "1" Then
                                    Dim MTOP(2) As Double
                                    Dim TOP As Double = 0
                                    MinMaxP(0) = MassTALB(0)
                                    MinMaxP(1) = MassTALB(1)
                                    MinMaxP(2) = 0
                                    ' The segment end is the start point plus the length along the
                                    ' angle. For couplings and cable rows these are property items
                                    ' 3 and 4, and for ГНБ rows they are items 4 and 5. TOP keeps
                                    ' the angle to rotate the picket blocks.
                                    If DataGridView2.Item(6, ii).Value = "Муфта" Or DataGridView2.Item(6, ii).Value = "Кабельная линия" Then
                                        MinMaxP1(0) = MinMaxP(0) + MassPIP(3).value * Math.Cos(CType(MassPIP(4).value, Double))
                                        MinMaxP1(1) = MinMaxP(1) + MassPIP(3).value * Math.Sin(CType(MassPIP(4).value, Double))
                                        MinMaxP1(2) = 0
                                        TOP = MassPIP(4).value
                                    End If
                                    If DataGridView2.Item(6, ii).Value = "ГНБ" Then
                                        MinMaxP1(0) = MinMaxP(0) + MassPIP(4).value * Math.Cos(CType(MassPIP(5).value, Double))
                                        MinMaxP1(1) = MinMaxP(1) + MassPIP(4).value * Math.Sin(CType(MassPIP(5).value, Double))
                                        MinMaxP1(2) = 0
                                        TOP = MassPIP(5).value
                                    End If
                                    Try
                                        ' A picket exactly at the start is placed once per line,
                                        ' on the first processed row, and only when NACH is a
                                        ' whole multiple of PICKETL. For example, NACH 200 with
                                        ' spacing 100 puts picket 2 at the first point.
                                        If idic1 = 0 And NACH = Int(NACH / PICKETL) * PICKETL Then
                                            Dim ElemBlock As Object = Nothing
                                            Try
                                                ElemBlock = ActivDoc.ModelSpace.InsertBlock(MinMaxP, "Пикет", 1, 1, 1, 0)
                                            Catch ex As Exception
                                                Try
                                                    InsertBlock1()
                                                    ElemBlock = ActivDoc.ModelSpace.InsertBlock(MinMaxP, "Пикет", 1, 1, 1, 0)
                                                Catch
                                                    Try
                                                        ElemBlock = ActivDoc.ModelSpace.InsertBlock(MinMaxP, "Пикет", 1, 1, 1, 0)
                                                    Catch
                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                        GoTo metka2
                                                    End Try
                                                End Try
                                            End Try
                                            Try
                                                ElemBlock.layer = "Кабель_Пикет"
                                                Dim atrib As Object = ElemBlock.GetAttributes
                                                Dim propid As Object = ElemBlock.GetDynamicBlockProperties
                                                atrib(0).Textstring = TEKST & CType(nomerPiketa, String)
                                                ' The rotation property is set to the segment angle
                                                ' minus a quarter turn.
                                                propid(1).value = TOP - Math.PI / 2
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' After this row's length is added, every picket boundary
                                    ' passed inside the row gets a block. The 0.000001 slack keeps
                                    ' a boundary that the summed lengths reach only approximately
                                    ' from being skipped.
                                    If NumPIC >= skok - 0.000001 Then
                                        Do While NumPIC >= skok - 0.000001
                                            Dim vim2 As Double = 0
                                            vim2 = NumPIC - skok
                                            ' vim2 is how far past the boundary the chainage ends,
                                            ' so the picket lies at the fraction (Rasstoyanie -
                                            ' vim2) / Rasstoyanie from the start point to the end
                                            ' point. For example, NACH 250, spacing 100 and a 120
                                            ' segment give NumPIC 370 and vim2 70, so picket 3
                                            ' sits at 50/120 of the segment and skok moves on to
                                            ' 400.
                                            MTOP(0) = (MinMaxP1(0) - MinMaxP(0)) * (Rasstoyanie - vim2) / Rasstoyanie + MinMaxP(0)
                                            MTOP(1) = (MinMaxP1(1) - MinMaxP(1)) * (Rasstoyanie - vim2) / Rasstoyanie + MinMaxP(1)
                                            MTOP(2) = 0
                                            nomerPiketa = nomerPiketa + 1
                                            Dim ElemBlock As Object = Nothing
                                            Try
                                                ElemBlock = ActivDoc.ModelSpace.InsertBlock(MTOP, "Пикет", 1, 1, 1, 0)
                                            Catch ex As Exception
                                                Try
                                                    InsertBlock1()
                                                    ElemBlock = ActivDoc.ModelSpace.InsertBlock(MTOP, "Пикет", 1, 1, 1, 0)
                                                Catch
                                                    Try
                                                        ElemBlock = ActivDoc.ModelSpace.InsertBlock(MTOP, "Пикет", 1, 1, 1, 0)
                                                    Catch
                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                        GoTo metka2
                                                    End Try
                                                End Try
                                            End Try
                                            Try
                                                ElemBlock.layer = "Кабель_Пикет"
                                                Dim atrib As Object = ElemBlock.GetAttributes
                                                Dim propid As Object = ElemBlock.GetDynamicBlockProperties
                                                atrib(0).Textstring = TEKST & CType(nomerPiketa, String)
                                                propid(1).value = TOP - Math.PI / 2
                                            Catch ex As Exception
                                            End Try
                                            skok = skok + PICKETL
                                        Loop
                                    End If
                                End If
                                ' Marking the line as processed disables the start-picket check
                                ' and, after the loop, separates a found line from one with no
                                ' matching rows.
                                idic1 = 1
                            End If
                        Next
                    End If
                    If idic1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + MasiV(ik), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        NN1 = 1
                        ' If all processed points are the same point, the zoom box would have zero
                        ' size, so a 60 by 60 window around that point is used instead.
                        If MAP <> MIP Or MAP1 <> MIP1 Then
                            MinMaxP(0) = MIP
                            MinMaxP(1) = MIP1
                            MinMaxP1(0) = MAP
                            MinMaxP1(1) = MAP1
                        Else
                            MinMaxP(0) = MIP - 30
                            MinMaxP(1) = MIP1 - 30
                            MinMaxP1(0) = MinMaxP(0) + 60
                            MinMaxP1(1) = MinMaxP(1) + 60
                        End If
                    End If
metka3:
                    ' The grid is cleared and OKOF is reset when the rows came from an on-screen
                    ' selection or when several lines share the run. The next line then reloads
                    ' its own rows and does not reuse the previous line's rows.
                    If RadioButton4.Checked = True Or MasiV.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
        Catch ex As Exception
        End Try
        ' NN1 is set only when at least one line had processed rows. The update, the final zoom
        ' and the success message are skipped otherwise.
        If NN1 = 1 Then
            Try
                AcadApp.Update
            Catch ex As Exception
            End Try
            Try
                ' MinMaxP and MinMaxP1 were reused above as selection corners and segment points,
                ' and here they hold the last line's zoom box.
                ActivDoc.Application.ZoomWindow(MinMaxP, MinMaxP1)
            Catch ex As Exception
            End Try
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        End If
metka2:
        ' Every exit, successful or aborted, passes through here, so the toolbar items hidden
        ' during processing become visible again.
        For i As Integer = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(i).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
End Class
