' Handles a menu command that sums cable route lengths for one or more named lines and places an
' AutoCAD multileader with the totals at a point the user picks. A chain of guard checks runs
' first: the AutoCAD connection and idle state, the line choice, the active file, and the range
' fields. Then the handler asks for confirmation, a pick point and, in selection mode, an
' on-screen selection. For each '^'-separated name in Namelinii it calls MASSIVtab or MASSIVVIBtab
' when OKOF is 0, then walks DataGridView2 and, in whole-line or selection mode, DataGridView22,
' filtering rows by a point or coupling range and by the item chosen in ComboBox3. The line totals
' are appended into one text, written into a leader on its own layer, and the view zooms to it;
' early exits jump to metka7, which the normal path also reaches.
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads state kept elsewhere in the form: progIDstr, AcadApp and Activdoc for the drawing,
    ''' linii and Namelinii for the chosen lines, OKOF for whether the row tables are already built,
    ''' and the radio buttons for the mode (RadioButton1 whole line, RadioButton2 point range,
    ''' RadioButton3 coupling range, RadioButton4 on-screen selection). Most steps sit in their own
    ''' Try block with an empty Catch, so a step that throws is skipped silently and the handler
    ''' carries on with whatever totals it already has.
    ''' </summary>
    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click 'выноска длины трассы

        ' The connection and idle checks run only for this progID; for any other value Activdoc is
        ' used as it already stands.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' Any failure in these three calls shows the error and leaves through metka7
                ' without touching the drawing.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo metka7
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is running a command or waiting for input, so
                ' the handler stops instead of adding its own prompts; if the state query itself
                ' throws, the empty Catch lets the command go on.
                If AcadApp.GetAcadState.IsQuiescent = False Then 'проверяем, не занят ли AutoCAD
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo metka7
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' The Линии list must be closed with OK before this command runs; while it is visible
            ' the handler stops.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo metka7
            End If
        Catch ex As Exception
        End Try

        ' linii equal to 1 is refused here; 0 and other values pass on to the checks below.
        If linii = 1 Then
            MsgBox("Только для одной линии!!!", vbSystemModal + vbCritical, "Ошибка")
            GoTo metka7
        End If

        Try
            ' And binds tighter than Or, so this reads (ComboBox6 empty and linii = 0) or
            ' ComboBox6 showing the busy text; an empty ComboBox6 is accepted when linii is not 0.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo metka7
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label is treated as a changed active file; the message names ActName as
            ' the drawing to switch back to.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr &
                       "или обновите файл", vbSystemModal + vbCritical, "Ошибка")
                GoTo metka7
            End If
        Catch ex As Exception
        End Try
        ' Point-range mode needs both bounds, while coupling-range mode (next check) needs only
        ' one, an empty coupling field meaning that side is open.
        If RadioButton2.Checked = True And (TextBox49.Text = "" Or TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", vbSystemModal + vbCritical, "Ошибка")
            GoTo metka7
        End If
        If RadioButton3.Checked = True And (TextBox49.Text = "" And TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", vbSystemModal + vbCritical, "Ошибка")
            GoTo metka7
        End If
        ' vse = 1 switches on the range filter in the pressure-table loop; dlinaO and dlinaDO are
        ' the inclusive lower and exclusive upper keys compared with column 3 of DataGridView2.
        Dim vse As Integer = 0
        Dim dlinaO As Integer = 0
        Dim dlinaDO As Integer = 0
        Try
            ' Point bounds are parsed only when linii is 0; otherwise vse stays 0 here and point
            ' mode counts rows without a range filter.
            If RadioButton2.Checked = True And linii = 0 Then
                vse = 1
                Dim pattern0 As String = ""
                If TextBox49.Text = "" Then
                    dlinaO = 0
                Else
                    pattern0 = TextBox49.Text
                    ' Each run of digits in the text becomes one match, so a point number such as
                    ' 12.3 yields 12 and 3, and 12 yields just 12.
                    Dim matchL0() As String = (From M As Match In Regex.Matches(pattern0, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    ' One number N gives key N*10000, two numbers N and M give N*10000+M: 12 gives
                    ' 120000, 12.3 gives 120003. Three or more numbers, or none, leave the key at
                    ' 0. The Double result is narrowed to Integer on assignment.
                    If matchL0.Length = 1 Then
                        dlinaO = (CDbl(matchL0(0))) * 10000
                    End If
                    If matchL0.Length = 2 Then
                        ' matchL0(1) is a String added to a Double, so it is converted to a number
                        ' at run time before the sum.
                        dlinaO = ((CDbl(matchL0(0))) * 10000 + matchL0(1))
                    End If
                End If
                If TextBox50.Text = "" Then
                    ' An empty end field means no upper limit; 100000000 lies above every key of
                    ' the N*10000+M form with N and M below 10000, whose largest is 99999999.
                    dlinaDO = 100000000 'последняя точка
                Else
                    pattern0 = TextBox50.Text
                    Dim matchL0() As String = (From M As Match In Regex.Matches(pattern0, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If matchL0.Length = 1 Then
                        dlinaDO = (CDbl(matchL0(0))) * 10000
                    End If
                    If matchL0.Length = 2 Then
                        dlinaDO = ((CDbl(matchL0(0))) * 10000 + matchL0(1))
                    End If
                End If
                ' A start key above the end key is rejected; equal keys pass, but with the
                ' half-open test in the row loop they select no rows.
                If dlinaO > dlinaDO Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo metka7
                End If
            End If
        Catch ex As Exception
        End Try
        Dim LL0 As String = "Вы уверены, что хотите поставить выноску для трассы???"
        Dim LL1 As MsgBoxStyle = vbYesNoCancel
        Dim LL2 As String = "Сообщение"
        ' Only Yes goes on; No, Cancel and the other listed results leave through metka7.
        Dim SREPLcom As MsgBoxResult = MsgBox(LL0, LL1 + vbQuestion + TopMostMsg, LL2)
        If SREPLcom = MsgBoxResult.No Or SREPLcom = MsgBoxResult.Cancel Or SREPLcom = MsgBoxResult.Abort Or SREPLcom = MsgBoxResult.Ignore Then
            GoTo metka7
        End If

        FunActiv()
        Dim MYPOINTZ(2) As Double
        Try
            ' GetPoint returns the picked point as a three-element array; Z is forced to 0 so the
            ' leader lies in the XY plane. Cancelling the prompt makes GetPoint throw, which ends
            ' the command here.
            MYPOINTZ = Activdoc.Utility.GetPoint(, "Укажите точку вставки выноски!")
            MYPOINTZ(2) = 0
        Catch
            GoTo metka7
        End Try

        ' OKZ ends up holding the selection set passed to MASSIVVIBtab; outside selection mode it
        ' stays Nothing.
        Dim OKZ As Object 'выделка объектов
        OKZ = Nothing
        If RadioButton4.Checked Then
            FunActiv()
            Try
                MsgBox("Выберите кабельную линию в файле!", vbInformation + vbSystemModal, "Сообщение")
            Catch
            End Try
            Try
                Dim nabory = Activdoc.SelectionSets
                ' A selection set named Sokol72 left from an earlier run is deleted first, because
                ' SelectionSets.Add fails when the name is already taken.
                For Each OKZ In nabory
                    If OKZ.Name = "Sokol72" Then
                        OKZ.Delete()
                        Exit For
                    End If
                Next
                Dim ftype1(4) As Short
                Dim fdata1(4) As Object
                ' DXF filter: group code -4 with <OR and OR> brackets the conditions, and each
                ' group code 0 entry matches an entity type, so only block references, lightweight
                ' polylines and multilines can be picked.
                ftype1(0) = -4 : fdata1(0) = "<OR" 'запускаем выделение в AutoCAD объектов по критериям
                ftype1(1) = 0 : fdata1(1) = "insert"
                ftype1(2) = 0 : fdata1(2) = "LWPOLYLINE"
                ftype1(3) = 0 : fdata1(3) = "MLINE"
                ftype1(4) = -4 : fdata1(4) = "OR>"
                OKZ = Activdoc.SelectionSets.Add("Sokol72")
                OKZ.SelectOnScreen(ftype1, fdata1)
                ' An empty pick stops the command before any table is built.
                If OKZ.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", vbInformation + vbSystemModal, "Сообщение")
                    GoTo metka7
                End If
            Catch
                GoTo metka7
            End Try
        End If

        Panel1.Visible = False
        Dim SMS1 As String = ""
        Dim FLS As Integer = 0
        Dim point11(2) As Double
        Dim point22(2) As Double
        ' Each counted row's coordinates widen these bounds; with start values 1000000000 and
        ' -100000000, the first row's X and Y replace both the minimum and the maximum for
        ' coordinates between those values.
        Dim X1col As Double = 1000000000
        Dim X21col As Double = -100000000
        Dim Y1col As Double = 1000000000
        Dim Y21col As Double = -100000000
        Try
            ' Namelinii holds line names separated by '^'; each name is summed separately and gets
            ' its own block in the leader text. An empty Namelinii skips the loop, FLS stays 0 and
            ' RichTextBox2 is cleared below.
            If Namelinii <> "" Then 'цикл по линиям
                Dim arrLinii As String() = Namelinii.Split(CChar("^")) 'массив линий
                For u As Integer = 0 To arrLinii.Length - 1
                    ' Per-line totals, reset for each name: obsh1 plan length, ustanovl1 installed
                    ' length, ZP1 closed-crossing length from ГНБ rows, NAP1 pipe-crossing length,
                    ' MUF11, MUF13 and st1L1 coupling counts, and FLS1 whether any row was
                    ' counted.
                    Dim odinakovyeUch As String = ""
                    Dim FLS1 As Integer = 0
                    Dim obsh1 As Double = 0
                    Dim ustanovl1 As Double = 0
                    Dim ZP1 As Double = 0
                    Dim NAP1 As Double = 0
                    Dim GNB1 As Double = 0
                    Dim MUF11 As Double = 0
                    Dim MUF13 As Double = 0
                    Dim st1L1 As Double = 0
                    Try
                        ' OKOF = 0 means the tables still have to be built for this name;
                        ' MASSIVVIBtab also gets the on-screen selection, MASSIVtab only the name.
                        ' OKOF is then set to 1 so a later run can reuse the tables; metka1 resets
                        ' it when each name must be rebuilt.
                        If OKOF = 0 Then
                            If RadioButton4.Checked Then
                                Try
                                    MASSIVVIBtab(arrLinii(u), OKZ)
                                Catch
                                End Try
                            Else
                                Try
                                    MASSIVtab(arrLinii(u)) 'форм массив для выделенной линии
                                Catch
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ' When the tables are reused, the tool strip items are hidden and the
                            ' progress bar is sized to the pressure-table row count; PerformStep
                            ' stops at Maximum, so steps taken for DataGridView22 rows do not push
                            ' it past the end.
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For i As Integer = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(i).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch
                    End Try
                    'здеся проверка одинаковых расстояний
                    'если одинаковые по тракту, то выводим сообщение о том, что такие угчастки на линии есть и предупреждаем, что НЕ будут
                    'учтены - пользователь сам выбирает или исправляется или прекращает выполнение команды
                    Try
                        ' Looks for rows that share a column 3 key with a later row and collects
                        ' their column 2 numbers; the last row is not a starting row because it
                        ' has no later row. With an item chosen in ComboBox3 only rows carrying
                        ' that item in column 18 start a check, though the later row is compared
                        ' without that filter.
                        For i As Integer = 0 To DataGridView2.RowCount - 2
                            If ComboBox3.SelectedIndex <= 0 Then
                                ' odinakovyeUch holds row numbers padded with spaces, so that Contains
                                ' matches whole numbers only: " 1 " does not match inside " 12 ".
                                ' A row is flagged once, however many later rows share its column
                                ' 3 key.
                                If odinakovyeUch.Contains(" " + DataGridView2.Rows(i).Cells(2).Value + " ") = False Then
                                    For j As Integer = i + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Rows(i).Cells(3).Value = DataGridView2.Rows(j).Cells(3).Value Then
                                            odinakovyeUch = odinakovyeUch + " " + DataGridView2.Rows(i).Cells(2).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' Column 18 holds '^'-separated entries of the form
                                ' name*length*kind; only the first entry whose name equals
                                ' ComboBox3.Text is considered.
                                Dim arr89 As String() = DataGridView2.Rows(i).Cells(18).Value.ToString.Split(CChar("^")) 'массив доборов
                                For l As Integer = 0 To arr89.Length - 1
                                    Dim arr89s As String() = arr89(l).Split(CChar("*"))
                                    If arr89s(0) = ComboBox3.Text Then
                                        If odinakovyeUch.Contains(" " + DataGridView2.Rows(i).Cells(2).Value + " ") = False Then
                                            For j As Integer = i + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Rows(i).Cells(3).Value = DataGridView2.Rows(j).Cells(3).Value Then
                                                    odinakovyeUch = odinakovyeUch + " " + DataGridView2.Rows(i).Cells(2).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        ' If duplicates were found the user decides: Yes goes on to the totals,
                        ' any other answer jumps to metka1, which skips this line's totals and
                        ' leader text but still runs the per-line reset.
                        If odinakovyeUch <> "" Then
                            odinakovyeUch = "На трассе: " & arrLinii(u) & "-одинаковые участки №:" & odinakovyeUch
                            LL0 = odinakovyeUch & vbCr & "Продолжить???"
                            LL2 = "Сообщение"
                            SREPLcom = MsgBox(LL0, LL1 + vbQuestion + TopMostMsg, LL2)
                            If SREPLcom = MsgBoxResult.No Or SREPLcom = MsgBoxResult.Cancel Or SREPLcom = MsgBoxResult.Abort Or SREPLcom = MsgBoxResult.Ignore Then
                                GoTo metka1
                            End If
                        End If
                    Catch
                    End Try
                    Try
                        ' Coupling-range mode turns the two coupling numbers into column 3 keys of
                        ' the matching coupling rows. Bounds start open at 0 and 100000000, and
                        ' nuf and nuf2 start at 1 for an empty field, so a missing bound counts as
                        ' already found.
                        If RadioButton3.Checked Then
                            vse = 1
                            dlinaDO = 100000000
                            dlinaO = 0
                            Dim nuf As Double = 0
                            Dim nuf2 As Double = 0
                            If TextBox49.Text = "" Then nuf = 1
                            If TextBox50.Text = "" Then nuf2 = 1
                            For i As Integer = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Rows(i).Cells(6).Value = "Муфта" Then
                                    Dim cod1 As String = ""
                                    ' The coupling code is column 14 cut from the first digit run
                                    ' onward: a value such as М-12 becomes 12, and a value with no
                                    ' digits leaves cod1 empty, so it never matches a filled
                                    ' field.
                                    Dim matchL01() As String = (From M As Match In Regex.Matches(DataGridView2.Rows(i).Cells(14).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    If matchL01.Length <> 0 Then
                                        cod1 = DataGridView2.Rows(i).Cells(14).Value.ToString.Remove(0,
                                                        DataGridView2.Rows(i).Cells(14).Value.ToString.IndexOf(matchL01(0)))
                                    End If
                                    If TextBox49.Text <> "" And cod1 = TextBox49.Text Then
                                        ' The coupling row's column 3 key becomes the bound
                                        ' directly, so the half-open test below includes rows from
                                        ' the start coupling and stops before the end coupling.
                                        dlinaO = CInt(DataGridView2.Rows(i).Cells(3).Value)
                                        nuf = 1
                                    End If
                                    If TextBox50.Text <> "" And cod1 = TextBox50.Text Then
                                        dlinaDO = CInt(DataGridView2.Rows(i).Cells(3).Value)
                                        nuf2 = 1
                                    End If
                                    ' Scanning stops once both bounds are resolved, so couplings
                                    ' after that row are not examined.
                                    If nuf = 1 And nuf2 = 1 Then Exit For
                                End If
                            Next
                            ' A coupling number that matched no row aborts the whole command
                            ' through metka7, not just this line.
                            If nuf = 0 Or nuf2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", vbSystemModal + vbCritical, "Ошибка")
                                GoTo metka7
                            End If
                            ' Same order check as for point numbers, now on the keys read from
                            ' column 3.
                            If dlinaO > dlinaDO Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbSystemModal + vbCritical, "Ошибка")
                                GoTo metka7
                            End If
                        End If
                    Catch
                    End Try
                    ' Pressure-table rows give a coordinate array in column 12, a kind in column 6
                    ' (ГНБ, Муфта), plan length in column 8 and an optional installed length in
                    ' column 9.
                    If DataGridView2.RowCount <> 0 Then 'давление
                        'цикл по таблице
                        For O As Integer = 0 To DataGridView2.RowCount - 1
                            ' The bar advances for every row, counted or not.
                            ToolStripProgressBar1.PerformStep()

                            Dim ChL23 As Integer = 0
                            ' With a range active, rows marked -//- in column 2 are skipped and a
                            ' row counts when dlinaO <= column 3 < dlinaDO; bounds 120000 and
                            ' 150000 take keys 120000 through 149999. The ComboBox3 filter then
                            ' applies as in the unranged branch.
                            If vse = 1 Then
                                If DataGridView2.Rows(O).Cells(2).Value <> "-//-" Then
                                    If dlinaO <= DataGridView2.Rows(O).Cells(3).Value And dlinaDO > DataGridView2.Rows(O).Cells(3).Value Then
                                        ' No items in ComboBox3, or index 0 or none selected,
                                        ' means no item filter; otherwise the row must carry an
                                        ' entry named ComboBox3.Text in column 18.
                                        If ComboBox3.Items.Count = 0 Then
                                            ChL23 = 1
                                        Else
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                ChL23 = 1
                                            Else
                                                Dim arr89 As String() = DataGridView2.Rows(O).Cells(18).Value.ToString.Split(CChar("^")) 'массив доборов
                                                For l As Integer = 0 To arr89.Length - 1
                                                    Dim arr89s As String() = arr89(l).Split(CChar("*"))
                                                    If arr89s(0) = ComboBox3.Text Then
                                                        ChL23 = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If ComboBox3.Items.Count = 0 Then
                                    ChL23 = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        ChL23 = 1
                                    Else
                                        Dim arr89 As String() = DataGridView2.Rows(O).Cells(18).Value.ToString.Split(CChar("^")) 'массив доборов
                                        For l As Integer = 0 To arr89.Length - 1
                                            Dim arr89s As String() = arr89(l).Split(CChar("*"))
                                            If arr89s(0) = ComboBox3.Text Then
                                                ChL23 = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            If ChL23 = 1 Then
                                Dim md19 As Object = Nothing
                                md19 = DataGridView2.Rows(O).Cells(12).Value
                                ' Column 12 is read as an indexable X/Y array, widening the
                                ' running min/max bounds.
                                If md19(0) > X21col Then X21col = md19(0)
                                If md19(0) < X1col Then X1col = md19(0)
                                If md19(1) > Y21col Then Y21col = md19(1)
                                If md19(1) < Y1col Then Y1col = md19(1)

                                ' Plan length always comes from column 8, whatever the item
                                ' filter.
                                obsh1 = obsh1 + CDbl(DataGridView2.Rows(O).Cells(8).Value)
                                If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then GNB1 = GNB1 + 1
                                If ComboBox3.Items.Count = 0 Then
                                    If DataGridView2.Rows(O).Cells(6).Value = "Муфта" Then MUF11 = MUF11 + 1
                                    ' Installed length prefers column 9 and falls back to the
                                    ' column 8 plan length; the dot is swapped for a comma before
                                    ' CDbl, which parses with the current culture, so 12.5 is
                                    ' passed as 12,5. A value CDbl rejects adds nothing for this
                                    ' row.
                                    If DataGridView2.Rows(O).Cells(9).Value <> "" And DataGridView2.Rows(O).Cells(9).Value <> Nothing Then
                                        Try
                                            ustanovl1 = ustanovl1 + CDbl(DataGridView2.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                            ' ГНБ rows add the same installed length to ZP1.
                                            If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then ZP1 = ZP1 +
                                                CDbl(DataGridView2.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                        Catch
                                        End Try
                                    Else
                                        ustanovl1 = ustanovl1 + CDbl(DataGridView2.Rows(O).Cells(8).Value)
                                        If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then ZP1 = ZP1 + CDbl(DataGridView2.Rows(O).Cells(8).Value)
                                    End If
                                    Try
                                        ' Columns 24 and 25 are ';'-separated lists read by
                                        ' position; at each position a non-empty column 25 value
                                        ' replaces the column 24 one. For 5;7 and ;8 the sum adds
                                        ' 5 and 8, giving 13.
                                        Dim arr As String() = DataGridView2.Rows(O).Cells(24).Value.ToString.Split(CChar(";")) 'массив по длине
                                        Dim arr1 As String() = DataGridView2.Rows(O).Cells(25).Value.ToString.Split(CChar(";")) 'массив по длине
                                        For m As Integer = 0 To arr.Length
                                            If arr1(m) <> "" Then
                                                NAP1 = NAP1 + CDbl(arr1(m))
                                            Else
                                                NAP1 = NAP1 + CDbl(arr(m))
                                            End If
                                        Next
                                    Catch
                                    End Try
                                Else
                                    ' With items in ComboBox3 but none chosen, the totals follow
                                    ' the same rules as the empty-list branch above.
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        If DataGridView2.Rows(O).Cells(6).Value = "Муфта" Then MUF11 = MUF11 + 1
                                        If DataGridView2.Rows(O).Cells(9).Value <> "" And DataGridView2.Rows(O).Cells(9).Value <> Nothing Then
                                            Try
                                                ustanovl1 = ustanovl1 + CDbl(DataGridView2.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                                If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then ZP1 = ZP1 +
                                                    CDbl(DataGridView2.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                            Catch
                                            End Try
                                        Else
                                            ustanovl1 = ustanovl1 + CDbl(DataGridView2.Rows(O).Cells(8).Value)
                                            If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then ZP1 = ZP1 + CDbl(DataGridView2.Rows(O).Cells(8).Value)
                                        End If
                                        Try
                                            Dim arr As String() = DataGridView2.Rows(O).Cells(24).Value.ToString.Split(CChar(";")) 'массив по длине
                                            Dim arr1 As String() = DataGridView2.Rows(O).Cells(25).Value.ToString.Split(CChar(";")) 'массив по длине
                                            For m As Integer = 0 To arr.Length
                                                If arr1(m) <> "" Then
                                                    NAP1 = NAP1 + CDbl(arr1(m))
                                                Else
                                                    NAP1 = NAP1 + CDbl(arr(m))
                                                End If
                                            Next
                                        Catch
                                        End Try
                                    Else
                                        ' With an item chosen, only the first column 18 entry of
                                        ' that name counts: its length part, when filled, replaces
                                        ' the column 9 or column 8 installed length, so an entry
                                        ' X*40 adds 40.
                                        Dim arr89 As String() = DataGridView2.Rows(O).Cells(18).Value.ToString.Split(CChar("^")) 'массив доборов
                                        For l As Integer = 0 To arr89.Length - 1
                                            Dim arr89s As String() = arr89(l).Split(CChar("*"))
                                            If arr89s(0) = ComboBox3.Text Then
                                                If arr89s(1) = "" Then
                                                    If DataGridView2.Rows(O).Cells(9).Value <> "" And DataGridView2.Rows(O).Cells(9).Value <> Nothing Then
                                                        Try
                                                            ustanovl1 = ustanovl1 + CDbl(DataGridView2.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                                            If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then ZP1 = ZP1 +
                                                                CDbl(DataGridView2.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                                        Catch
                                                        End Try
                                                    Else
                                                        ustanovl1 = ustanovl1 + CDbl(DataGridView2.Rows(O).Cells(8).Value)
                                                        If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then ZP1 = ZP1 + CDbl(DataGridView2.Rows(O).Cells(8).Value)
                                                    End If
                                                Else
                                                    ustanovl1 = ustanovl1 + CDbl(arr89s(1))
                                                    If DataGridView2.Rows(O).Cells(6).Value = "ГНБ" Then ZP1 = ZP1 + CDbl(arr89s(1))
                                                End If
                                                ' Coupling rows are counted only through the entry's
                                                ' third part: Соед. adds to MUF13, Тран. to st1L1,
                                                ' both to MUF11; any other or missing kind counts
                                                ' nothing.
                                                If DataGridView2.Rows(O).Cells(6).Value = "Муфта" Then
                                                    If arr89s.Length = 3 Then
                                                        If arr89s(2) = "Соед." Then
                                                            MUF13 = MUF13 + 1
                                                            MUF11 = MUF11 + 1
                                                        End If
                                                        If arr89s(2) = "Тран." Then
                                                            st1L1 = st1L1 + 1
                                                            MUF11 = MUF11 + 1
                                                        End If
                                                    End If
                                                End If
                                                Try
                                                    Dim arr As String() = DataGridView2.Rows(O).Cells(24).Value.ToString.Split(CChar(";")) 'массив по длине
                                                    Dim arr1 As String() = DataGridView2.Rows(O).Cells(25).Value.ToString.Split(CChar(";")) 'массив по длине
                                                    ' Column 26 is a ';' list aligned with columns 24
                                                    ' and 25, each position holding '^'-separated
                                                    ' name*length entries; for the chosen name its
                                                    ' length is used, else the column 25 or column 24
                                                    ' value at that position. A position without an
                                                    ' entry of that name adds nothing to NAP1.
                                                    Dim arr33 As String() = DataGridView2.Rows(O).Cells(26).Value.ToString.Split(CChar(";")) 'массив доборов
                                                    For i33 As Integer = 0 To arr33.Length - 1
                                                        Dim arr34 As String() = arr33(i33).ToString.Split(CChar("^"))
                                                        For L34 As Integer = 0 To arr34.Length - 1
                                                            Dim arr35 As String() = arr34(L34).ToString.Split(CChar("*"))
                                                            If arr35(0) = ComboBox3.Text Then
                                                                If arr35(1) <> "" Then
                                                                    NAP1 = NAP1 + CDbl(arr35(1))
                                                                Else
                                                                    If arr1(i33) <> "" Then
                                                                        NAP1 = NAP1 + CDbl(arr1(i33))
                                                                    Else
                                                                        NAP1 = NAP1 + CDbl(arr(i33))
                                                                    End If
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                Catch
                                                End Try
                                                ' Leaving after the first matching entry keeps a
                                                ' name listed twice in column 18 from being counted
                                                ' twice.
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' FLS1 records that this line contributed at least one row.
                                FLS1 = 1
                            End If
                        Next
                    End If
                    ' The gravity table is read only in whole-line and selection modes; the two
                    ' range modes leave it out. Its rows carry a start point in column 12 and an
                    ' end point in column 13, and both widen the bounds.
                    If DataGridView22.RowCount <> 0 And (RadioButton1.Checked Or RadioButton4.Checked) Then 'самотек
                        For O As Integer = 0 To DataGridView22.RowCount - 1
                            ToolStripProgressBar1.PerformStep()

                            Dim ChL23 As Integer = 0
                            If ComboBox3.Items.Count = 0 Then
                                ChL23 = 1
                            Else
                                If ComboBox3.SelectedIndex <= 0 Then
                                    ChL23 = 1
                                Else
                                    Dim arr89 As String() = DataGridView22.Rows(O).Cells(18).Value.ToString.Split(CChar("^")) 'массив доборов
                                    For l As Integer = 0 To arr89.Length - 1
                                        Dim arr89s As String() = arr89(l).Split(CChar("*"))
                                        If arr89s(0) = ComboBox3.Text Then
                                            ChL23 = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                            If ChL23 = 1 Then

                                Dim mm1(2) As Double
                                Dim mm2(2) As Double
                                mm1 = DataGridView22.Rows(O).Cells(12).Value
                                mm2 = DataGridView22.Rows(O).Cells(13).Value
                                If mm1(0) > X21col Then X21col = mm1(0)
                                If mm1(0) < X1col Then X1col = mm1(0)
                                If mm1(1) > Y21col Then Y21col = mm1(1)
                                If mm1(1) < Y1col Then Y1col = mm1(1)
                                If mm2(0) > X21col Then X21col = mm2(0)
                                If mm2(0) < X1col Then X1col = mm2(0)
                                If mm2(1) > Y21col Then Y21col = mm2(1)
                                If mm2(1) < Y1col Then Y1col = mm2(1)

                                ' Same length rules as the pressure table, without ГНБ lengths or
                                ' coupling counts.
                                obsh1 = obsh1 + CDbl(DataGridView22.Rows(O).Cells(8).Value)
                                If ComboBox3.Items.Count = 0 Then
                                    If DataGridView22.Rows(O).Cells(9).Value <> "" And DataGridView22.Rows(O).Cells(9).Value <> Nothing Then
                                        Try
                                            ustanovl1 = ustanovl1 + CDbl(DataGridView22.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                        Catch
                                        End Try
                                    Else
                                        ustanovl1 = ustanovl1 + CDbl(DataGridView22.Rows(O).Cells(8).Value)
                                    End If
                                    Try
                                        Dim arr As String() = DataGridView22.Rows(O).Cells(24).Value.ToString.Split(CChar(";")) 'массив по длине
                                        Dim arr1 As String() = DataGridView22.Rows(O).Cells(25).Value.ToString.Split(CChar(";")) 'массив по длине
                                        For m As Integer = 0 To arr.Length
                                            If arr1(m) <> "" Then
                                                NAP1 = NAP1 + CDbl(arr1(m))
                                            Else
                                                NAP1 = NAP1 + CDbl(arr(m))
                                            End If
                                        Next
                                    Catch
                                    End Try
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        If DataGridView22.Rows(O).Cells(9).Value <> "" And DataGridView22.Rows(O).Cells(9).Value <> Nothing Then
                                            Try
                                                ustanovl1 = ustanovl1 + CDbl(DataGridView22.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                            Catch
                                            End Try
                                        Else
                                            ustanovl1 = ustanovl1 + CDbl(DataGridView22.Rows(O).Cells(8).Value)
                                        End If
                                        Try
                                            Dim arr As String() = DataGridView22.Rows(O).Cells(24).Value.ToString.Split(CChar(";")) 'массив по длине
                                            Dim arr1 As String() = DataGridView22.Rows(O).Cells(25).Value.ToString.Split(CChar(";")) 'массив по длине
                                            For m As Integer = 0 To arr.Length
                                                If arr1(m) <> "" Then
                                                    NAP1 = NAP1 + CDbl(arr1(m))
                                                Else
                                                    NAP1 = NAP1 + CDbl(arr(m))
                                                End If
                                            Next
                                        Catch
                                        End Try
                                    Else
                                        Dim arr89 As String() = DataGridView22.Rows(O).Cells(18).Value.ToString.Split(CChar("^")) 'массив доборов
                                        For l As Integer = 0 To arr89.Length - 1
                                            Dim arr89s As String() = arr89(l).Split(CChar("*"))
                                            If arr89s(0) = ComboBox3.Text Then
                                                If arr89s(1) = "" Then
                                                    If DataGridView22.Rows(O).Cells(9).Value <> "" And DataGridView22.Rows(O).Cells(9).Value <> Nothing Then
                                                        Try
                                                            ustanovl1 = ustanovl1 + CDbl(DataGridView22.Rows(O).Cells(9).Value.ToString.Replace(".", ","))
                                                        Catch
                                                        End Try
                                                    Else
                                                        ustanovl1 = ustanovl1 + CDbl(DataGridView22.Rows(O).Cells(8).Value)
                                                    End If
                                                Else
                                                    ustanovl1 = ustanovl1 + CDbl(arr89s(1))
                                                End If
                                                Try
                                                    Dim arr As String() = DataGridView22.Rows(O).Cells(24).Value.ToString.Split(CChar(";")) 'массив по длине
                                                    Dim arr1 As String() = DataGridView22.Rows(O).Cells(25).Value.ToString.Split(CChar(";")) 'массив по длине
                                                    Dim arr33 As String() = DataGridView22.Rows(O).Cells(26).Value.ToString.Split(CChar(";")) 'массив доборов
                                                    For i33 As Integer = 0 To arr33.Length - 1
                                                        Dim arr34 As String() = arr33(i33).ToString.Split(CChar("^"))
                                                        For L34 As Integer = 0 To arr34.Length - 1
                                                            Dim arr35 As String() = arr34(L34).ToString.Split(CChar("*"))
                                                            If arr35(0) = ComboBox3.Text Then
                                                                If arr35(1) <> "" Then
                                                                    NAP1 = NAP1 + CDbl(arr35(1))
                                                                Else
                                                                    If arr1(i33) <> "" Then
                                                                        NAP1 = NAP1 + CDbl(arr1(i33))
                                                                    Else
                                                                        NAP1 = NAP1 + CDbl(arr(i33))
                                                                    End If
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                Catch
                                                End Try
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                FLS1 = 1
                            End If
                        Next
                    End If
                    ' A name with no counted rows in either table gets a notice and adds nothing
                    ' to the leader text.
                    If FLS1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " & arrLinii(u), vbInformation + vbSystemModal, "Сообщение")
                    Else
                        FLS = 1
                        ' SMS1 collects every counted line's block; the first block starts without
                        ' a line break, later ones after vbCrLf. The suffix names the mode and,
                        ' for ranges, the two typed numbers.
                        If SMS1 = "" Then
                            Dim BZ As String = ""
                            If RadioButton1.Checked Then BZ = " (вся линия)"
                            If RadioButton2.Checked Then BZ = " (т. №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton3.Checked Then BZ = " (муфта №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton4.Checked Then BZ = " (выбранный участок)"
                            SMS1 = arrLinii(u) & BZ
                        Else
                            Dim BZ As String = ""
                            If RadioButton1.Checked Then BZ = " (вся линия)"
                            If RadioButton2.Checked Then BZ = " (т. №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton3.Checked Then BZ = " (муфта №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton4.Checked Then BZ = " (выбранный участок)"
                            SMS1 = SMS1 & vbCrLf & arrLinii(u) & BZ
                        End If
                        ' Formatting with 0.0 rounds to one decimal: 123.456 becomes 123.5.
                        SMS1 = SMS1 & vbCrLf & "Общая (установ.) длина: " & Format(ustanovl1, "0.0") & " м"
                        SMS1 = SMS1 & vbCrLf & "Длина трассы по плану: " & Format(obsh1, "0.0") & " м"
                        ' The breakdown heading appears only when ZP1 or NAP1 is nonzero, and each
                        ' sub-line only for its own nonzero value.
                        If ZP1 <> 0 Or NAP1 <> 0 Then
                            SMS1 = SMS1 & vbCrLf & "в т.ч.:"
                            If ZP1 <> 0 Then SMS1 = SMS1 & vbCrLf & "Длина закрытых переходов: " & Format(ZP1, "0.0") & " м"
                            If NAP1 <> 0 Then SMS1 = SMS1 & vbCrLf & "Длина трубных переходов: " & Format(NAP1, "0.0") & " м"
                        End If
                        Dim cel4h As Object
                        Try
                            ' The layer is added each time a line is counted; a failure is
                            ' ignored, and the leader's layer assignment below is then tried on
                            ' its own.
                            cel4h = Activdoc.Layers.Add("Кабель_Выноска трассы") 'слой
                        Catch
                        End Try
                        Try
                            Dim vynoska As Object = Nothing
                            ' Leader vertices as a flat array of two 3D points: the arrow at the
                            ' picked point and the second vertex 10 units right and 20 up, so a
                            ' pick at (100,200) gives (110,220).
                            Dim DD(5) As Double
                            DD(0) = MYPOINTZ(0)
                            DD(1) = MYPOINTZ(1)
                            DD(2) = 0
                            DD(3) = MYPOINTZ(0) + 10
                            DD(4) = MYPOINTZ(1) + 20
                            DD(5) = 0
                            ' The leader gets the whole SMS1 so far, so with several names each
                            ' counted line adds a new leader at the same spot whose text also
                            ' holds the earlier lines' blocks.
                            vynoska = Activdoc.ModelSpace.AddMLeader(DD, 0)
                            vynoska.Layer = "Кабель_Выноска трассы"
                            vynoska.TextString = SMS1
                            AcadApp.Update()
                        Catch
                        End Try
                        Try
                            ' Zoom window 40 by 60 units centred on the picked point: a pick at
                            ' (100,200) shows (80,170) to (120,230).
                            point11(0) = MYPOINTZ(0) - 20.0
                            point11(1) = MYPOINTZ(1) - 30.0
                            point22(0) = MYPOINTZ(0) + 20
                            point22(1) = MYPOINTZ(1) + 30
                            Activdoc.Application.ZoomWindow(point11, point22) 'показываем выноску
                        Catch
                        End Try
                    End If
' Reached by the loop's normal flow and by declining the duplicate prompt.
metka1:
                    ' In selection mode or with several names, DataGridView2 is emptied and OKOF
                    ' reset so the next name rebuilds its table; with one name in the other modes
                    ' the table and OKOF = 1 stay for the next run.
                    If RadioButton4.Checked Or arrLinii.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ' The bar is filled after each name, whether or not it was counted.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
        Catch
        End Try
        ' FLS is 1 when at least one line produced leader text.
        If FLS = 1 Then
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            Try
                ' Random.Next returns the lower bound when both bounds are equal, so the toast
                ' always gets 2000 as its first argument and a height of 100.
                Dim Zast As ToastForm = (New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)})
                Zast.Show()
            Catch
            End Try
        Else
            ' Nothing was counted for any name, so RichTextBox2 is emptied.
            RichTextBox2.Text = ""
        End If
' Shared exit for early aborts and the normal end: shows the tool strip items again, then hides
' and zeroes the progress bar.
metka7:
        For i As Integer = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(i).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
End Class
