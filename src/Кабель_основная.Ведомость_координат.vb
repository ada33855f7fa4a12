' Builds a Word coordinate statement for one or more cable lines. After a chain of guard checks it
' loads each line's points into DataGridView2. It then picks rows by point range, by coupling
' range or by an on-screen block selection, plus an optional name filter. Point numbers and two
' coordinates from those rows go into the first table of a Word template. Line names come from
' Namelinii split on "^"; each name's grid is filled by MASSIVtab or MASSIVVIBtab, scanned into
' the perevse array and, in some modes, cleared with OKOF reset so the next name reloads. Every
' route, early or normal, ends at the konec label, which stops the helper thread and restores the
' toolbar.
Imports AxAcroPDFLib
Imports System.Data.SqlServerCe
Imports System.IO
Imports Newtonsoft.Json
Imports System.Management
Imports System.Math
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Each failed check shows a message and jumps to konec instead of returning, so the toolbar
    ''' and progress bar are restored in one place.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        ' A nonzero DEMO flag blocks the whole command.
        If Первоначальная.DEMO <> 0 Then
            MsgBox("Оформление только для полной версии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "DEMO версия")
            GoTo konec
        End If
        ' Only for the AutoCAD program ID are the application object and its active document
        ' obtained here, and a failure ends the command. Exceptions from the busy check itself are
        ' ignored, so an unanswerable state query lets the command continue.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo konec
            End Try
            Try
                If AcadApp.GetAcadState().IsQuiescent() = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo konec
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            ' An open line list means the choice has not been confirmed yet; any exception raised
            ' by this check is ignored and the command goes on.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo konec
            End If
        Catch ex As Exception
        End Try
        Try
            ' In VB, And binds tighter than Or, so this reads as (empty name and linii = 0) or the
            ' text shown while a file is still being processed.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo konec
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label blocks the command until the file named by ActName is active
            ' again or the data is refreshed.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo konec
            End If
        Catch ex As Exception
        End Try
        ' Point-range and coupling-range modes need at least one bound. With both boxes empty,
        ' only a message is shown and control falls through to konec.
        If RadioButton2.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        Else
            If RadioButton3.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
                MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            Else
                Dim messaged As String = "Вы уверены, что хотите получить Ведомость координат КЛ в Word???"
                Dim styled As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim titled As String = "Сообщение"
                Dim responsed As MsgBoxResult
                responsed = MsgBox(messaged, styled + MsgBoxStyle.Question + TopMostMsg, titled)
                ' Only an explicit Yes continues.
                If responsed = MsgBoxResult.No Or responsed = MsgBoxResult.Cancel Or responsed = MsgBoxResult.Abort Or responsed = MsgBoxResult.Ignore Then
                    GoTo konec
                End If

                ' ras3 = 1 switches row selection to the range nomerotsm to nomerdoTT, compared
                ' directly with column 3 of DataGridView2.
                Dim ras3 As Integer = 0
                Dim nomerotsm As Integer = 0
                Dim nomerdoTT As Integer = 0

                Try
                    ' Point-range bounds are parsed only here and only when linii is 0. Parse or
                    ' conversion errors, including products beyond the Integer range, are
                    ' swallowed and leave the bounds as they were.
                    If RadioButton2.Checked = True And linii = 0 Then
                        ras3 = 1
                        Dim stroka1 As String = ""
                        If TextBox49.Text = "" Then
                            nomerotsm = 0
                        Else
                            stroka1 = TextBox49.Text
                            ' Each regex match starts with a run of digits, so text such as "12.3"
                            ' yields the two pieces "12" and "3".
                            Dim qq() As String = (From M As Match In Regex.Matches(stroka1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                            ' The first piece is scaled by 10000 and the second is added, e.g.
                            ' "12" gives 120000 and "12.3" gives 120003. Three or more pieces
                            ' match neither line, and the bound stays at 0.
                            If qq.Length = 1 Then nomerotsm = CDbl(qq(0)) * 10000
                            If qq.Length = 2 Then nomerotsm = CDbl(qq(0)) * 10000 + CDbl(qq(1))
                        End If
                        If TextBox50.Text = "" Then
                            ' An empty upper bound becomes 100000000, which leaves the range open
                            ' at the top.
                            nomerdoTT = 100000000
                        Else
                            stroka1 = TextBox50.Text
                            Dim qq() As String = (From M As Match In Regex.Matches(stroka1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                            If qq.Length = 1 Then nomerdoTT = CDbl(qq(0)) * 10000
                            If qq.Length = 2 Then nomerdoTT = CDbl(qq(0)) * 10000 + CDbl(qq(1))
                        End If
                        ' A reversed range aborts the command before any data is loaded.
                        If nomerotsm > nomerdoTT Then
                            MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo konec
                        End If

                    End If
                Catch ex As Exception
                End Try
                Dim nomss As Object = Nothing

                ' On-screen mode: the user picks block references into the selection set
                ' "Dorlalin", which is later handed to MASSIVVIBtab for each line name.
                If RadioButton4.Checked = True Then
                    FunActiv() 'Проверка активности AutoCAD, чертежа и линии
                    Try
                        MsgBox("Выберите кабельную линию в файле!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Catch
                    End Try
                    Dim block1 As Object = Nothing
                    Try
                        Dim SS As Object = Activdoc.SelectionSets

                        ' SelectionSets.Add fails if the name already exists, so a leftover
                        ' "Dorlalin" set has to be deleted first.
                        For Each nomss In SS
                            If nomss.Name = "Dorlalin" Then
                                nomss.Delete()
                                Exit For
                            End If
                        Next
                        Dim filterType(0) As Short
                        Dim filterData(0) As Object

                        ' Group code 0 filters by entity type, and "insert" limits the pick to
                        ' block references.
                        filterType(0) = 0
                        filterData(0) = "insert"
                        nomss = Activdoc.SelectionSets.Add("Dorlalin")
                        nomss.SelectOnScreen(filterType, filterData)
                        ' An empty pick, or any failure while building the set, ends the command.
                        If nomss.Count = 0 Then
                            MsgBox("Вы не выбрали кабельную линю!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                            GoTo konec
                        End If

                    Catch
                        GoTo konec
                    End Try
                End If
                Dim flag1 As Integer = 0
                Dim put2 As String = ""
                Dim linia1(2) As Double
                Dim linia2(2) As Double
                ' perevse holds the output rows. Column 1 takes a point number or a line's
                ' ordinal, and columns 2 and 3 take the line name or the formatted coordinates.
                ' Column 0 is never set, and columns 4 to 8 only ever get empty strings. demi is
                ' the next free row; passing row 10000 throws into the outer Try, which stops
                ' collecting.
                Dim perevse(10000, 8) As Object
                Dim demi As Integer = 0
                Try
                    ' An empty Namelinii adds no rows, so flag1 stays 0 and no Word file is made.
                    If Namelinii <> "" Then
                        Dim qq() As String = Namelinii.Split("^")
                        For t As Integer = 0 To qq.Length - 1
                            Dim peresech As String = ""
                            Dim oprekol As String = ""
                            Dim uslov2 As Integer = 0
                            Try
                                ' OKOF = 0 means the grid still has to be loaded for this name.
                                ' When it is already 1, the grid loaded earlier (by a previous
                                ' click) is reused. Load errors are ignored, leaving whatever the
                                ' grid then holds.
                                If OKOF = 0 Then
                                    If RadioButton4.Checked = True Then
                                        Try
                                            MASSIVVIBtab(qq(t), nomss)
                                        Catch ex As Exception

                                        End Try

                                    Else
                                        Try
                                            MASSIVtab(qq(t)) 'либо только чуть подправить ряд 80 в Global
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    OKOF = 1
                                Else
                                    ' The progress bar is prepared only on this branch. The
                                    ' toolbar items are hidden and the maximum is set to the row
                                    ' count, so each PerformStep below advances one row.
                                    ToolStripProgressBar1.Minimum = 0
                                    ToolStripProgressBar1.Value = 0
                                    ToolStripProgressBar1.Step = 1
                                    For gg = 0 To ToolStrip1.Items.Count - 1
                                        ToolStrip1.Items.Item(gg).Visible = False
                                    Next
                                    ToolStripProgressBar1.Visible = True
                                    ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' Duplicate-segment check: a row whose column 3 value appears
                                ' again in a later row has its column 2 number collected into
                                ' peresech. The last row serves only as a comparison target.
                                For i As Integer = 0 To DataGridView2.RowCount - 2
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        ' Numbers are stored wrapped in spaces, so Contains
                                        ' matches whole numbers only and each number is listed
                                        ' once; e.g. " 5 " does not match inside " 15 ".
                                        If peresech.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                            For ii As Integer = i + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, ii).Value Then
                                                    peresech = peresech + " " + DataGridView2.Item(2, i).Value + " "
                                                    Exit For
                                                End If
                                            Next ii
                                        End If
                                    Else
                                        ' With a name chosen in ComboBox3, only rows whose column
                                        ' 18 holds a "^"-separated record whose first "*"-field
                                        ' equals that name are checked. The later rows they are
                                        ' compared with are not filtered.
                                        Dim zapisiImen() As String = DataGridView2.Item(18, i).Value.ToString.Split("^")
                                        For y As Integer = 0 To zapisiImen.Length - 1
                                            Dim polyaZapisi() As String = zapisiImen(y).Split("*")
                                            If polyaZapisi(0) = ComboBox3.Text Then
                                                If peresech.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                                    For ii As Integer = i + 1 To DataGridView2.RowCount - 1
                                                        If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, ii).Value Then
                                                            peresech = peresech + " " + DataGridView2.Item(2, i).Value + " "
                                                            Exit For
                                                        End If
                                                    Next ii
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                                If peresech <> "" Then
                                    peresech = "На трассе: " & qq(t) & "-одинаковые участки №:" & peresech
                                    messaged = peresech & vbCr & "Продолжить???"
                                    titled = "Сообщение"
                                    responsed = MsgBox(messaged, styled + MsgBoxStyle.Question + TopMostMsg, titled)
                                    ' Declining the duplicate warning skips collection for this
                                    ' line only; at skipzap1 the grid is still cleared as for any
                                    ' other line.
                                    If responsed = MsgBoxResult.No Or responsed = MsgBoxResult.Cancel Or responsed = MsgBoxResult.Abort Or responsed = MsgBoxResult.Ignore Then
                                        GoTo skipzap1
                                    End If
                                End If

                            Catch ex As Exception

                            End Try
                            Try
                                ' Coupling mode turns the names typed in TextBox49/50 into the
                                ' column 3 values of the matching coupling rows. It runs for every
                                ' line because each line's grid is loaded separately. An empty box
                                ' counts as already found and keeps the open default bound.
                                If RadioButton3.Checked = True Then
                                    ras3 = 1
                                    nomerdoTT = 100000000
                                    nomerotsm = 0
                                    Dim math1 As Double = 0
                                    Dim math2 As Double = 0
                                    If TextBox49.Text = "" Then
                                        math1 = 1
                                    End If
                                    If TextBox50.Text = "" Then
                                        math2 = 1
                                    End If
                                    For nnn As Integer = 0 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(6, nnn).Value = "Муфта" Then
                                            Dim stroka1 As String = ""
                                            Dim ss() As String = (From M As Match In Regex.Matches(Convert.ToString(DataGridView2.Item(14, nnn).Value), "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                            ' The coupling label in column 14 is cut to start at
                                            ' its first digit run, e.g. "М-12" becomes "12", and
                                            ' must then equal the typed text exactly. A label
                                            ' without digits becomes an empty string and never
                                            ' matches.
                                            If ss.Length <> 0 Then stroka1 = DataGridView2.Item(14, nnn).Value.ToString.Remove(0, DataGridView2.Item(14, nnn).Value.ToString.IndexOf((ss(0))))
                                            If TextBox49.Text <> "" And stroka1 = TextBox49.Text Then
                                                nomerotsm = DataGridView2.Item(3, nnn).Value
                                                math1 = 1
                                            End If
                                            If TextBox50.Text <> "" And stroka1 = TextBox50.Text Then
                                                nomerdoTT = DataGridView2.Item(3, nnn).Value
                                                math2 = 1
                                            End If
                                            If math1 = 1 And math2 = 1 Then Exit For
                                        End If
                                    Next
                                    ' If either named coupling is missing from this line, the
                                    ' whole command stops, including lines not yet processed.
                                    If math1 = 0 Or math2 = 0 Then
                                        MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo konec
                                    End If
                                    If nomerotsm > nomerdoTT Then
                                        MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo konec
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                            If DataGridView2.RowCount <> 0 Then
                                For r As Integer = 0 To DataGridView2.RowCount - 1
                                    ToolStripProgressBar1.PerformStep()
                                    Dim uslov1 As Integer = 0

                                    ' In range mode, rows marked "-//-" in column 2 are skipped,
                                    ' and column 3 must lie within the bounds. Outside range mode,
                                    ' each row is tested only against the ComboBox3 name filter.
                                    If ras3 = 1 Then
                                        If DataGridView2.Item(2, r).Value <> "-//-" Then
                                            If nomerotsm <= DataGridView2.Item(3, r).Value And nomerdoTT >= DataGridView2.Item(3, r).Value Then
                                                ' The name filter passes when ComboBox3 has no
                                                ' items, or when nothing or its first item is
                                                ' selected. Otherwise column 18 must hold a record
                                                ' named as ComboBox3.Text.
                                                If ComboBox3.Items.Count = 0 Then
                                                    uslov1 = 1
                                                Else
                                                    If ComboBox3.SelectedIndex <= 0 Then
                                                        uslov1 = 1
                                                    Else
                                                        Dim zapisiImen() As String = DataGridView2.Item(18, r).Value.ToString.Split("^")
                                                        For y As Integer = 0 To zapisiImen.Length - 1
                                                            Dim polyaZapisi() As String = zapisiImen(y).Split("*")
                                                            If polyaZapisi(0) = ComboBox3.Text Then
                                                                uslov1 = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        If ComboBox3.Items.Count = 0 Then
                                            uslov1 = 1
                                        Else
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                uslov1 = 1
                                            Else
                                                Dim zapisiImen() As String = DataGridView2.Item(18, r).Value.ToString.Split("^")
                                                For y As Integer = 0 To zapisiImen.Length - 1
                                                    Dim polyaZapisi() As String = zapisiImen(y).Split("*")
                                                    If polyaZapisi(0) = ComboBox3.Text Then
                                                        uslov1 = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If

                                    If uslov1 = 1 Then
                                        ' The first selected row of a line is preceded by a header
                                        ' row with the line's ordinal and name, e.g. "2." and the
                                        ' second name; uslov2 then marks the line as found.
                                        If uslov2 = 0 Then
                                            perevse(demi, 1) = CType(t + 1, String) + "."
                                            perevse(demi, 2) = qq(t)
                                            perevse(demi, 3) = ""
                                            perevse(demi, 4) = ""
                                            perevse(demi, 5) = ""
                                            perevse(demi, 6) = ""
                                            perevse(demi, 7) = ""
                                            perevse(demi, 8) = ""
                                            demi = demi + 1
                                        End If
                                        ' Column 12 holds an indexable coordinate pair. Element 1
                                        ' goes into the second column and element 0 into the
                                        ' third, each with four decimals, so 12.5 is written as
                                        ' 12.5000.
                                        Dim tochkaXY = DataGridView2.Item(12, r).Value
                                        perevse(demi, 1) = DataGridView2.Item(2, r).Value
                                        perevse(demi, 2) = Format(tochkaXY(1), "0.0000")
                                        perevse(demi, 3) = Format(tochkaXY(0), "0.0000")
                                        demi = demi + 1
                                        uslov2 = 1

                                    End If

                                Next

                            End If
                            ' A line with no selected rows is reported and adds nothing; any line
                            ' that is found sets flag1, which enables the Word step.
                            If uslov2 = 0 Then
                                MsgBox("НЕ обнаружена линия: " & qq(t), MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                            Else
                                flag1 = 1
                            End If 'proverka nalichiia linii
skipzap1:
                            ' With several lines, or in on-screen mode, the grid is emptied and
                            ' OKOF reset, so the next name or the next run loads its own data. A
                            ' single line in the other modes keeps its grid loaded for reuse.
                            If RadioButton4.Checked = True Or qq.Length > 1 Then
                                DataGridView2.RowCount = 0
                                OKOF = 0
                            End If
                            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        Next
                    End If
                Catch ex As Exception

                End Try
                ' flag1 = 1 already implies demi > 0, because a line is marked found only after
                ' rows are added.
                If flag1 = 1 Then

                    Try
                        If demi > 0 And flag1 = 1 Then
                            Dim wApp1 As New Object
                            Dim wBook1 As New Object
                            Dim Bookmark1 As New Object
                            Dim oFailsl1 As Integer = 0
                            Try
                                ' The template is looked for first under put1 and then in the
                                ' program's Файлы folder; if neither exists, the command stops.
                                If System.IO.File.Exists(put1 & "Ведомость координат.docx") = True Then
                                    Try
                                        ' A running Word instance is reused when one is available.
                                        ' oFailsl1 = 1 records that Word was started here, so it
                                        ' can be quit if the save dialog is cancelled.
                                        wApp1 = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        wApp1 = CreateObject("Word.Application") 'Запускаем Word. Строка приведена на случай, если открыт не будет
                                        oFailsl1 = 1
                                    End Try
                                    wBook1 = wApp1.Documents.Open(put1 & "Ведомость координат.docx") 'открытие файла шаблона

                                Else
                                    If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость координат.docx") = True Then
                                        Try
                                            wApp1 = GetObject(, "Word.Application")
                                        Catch ex As Exception
                                            wApp1 = CreateObject("Word.Application") 'Запускаем Word. Строка приведена на случай, если открыт не будет
                                            oFailsl1 = 1
                                        End Try
                                        wBook1 = wApp1.Documents.Open(Application.StartupPath + "\Файлы\Ведомость координат.docx")  'открытие файла шаблона
                                    Else
                                        MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo konec
                                    End If
                                End If
                            Catch
                                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo konec
                            End Try

                            ' Word stays hidden while the table is filled and is shown only after
                            ' saving.
                            wApp1.visible = False
                            SaveFileDialog1.FileName = "Ведомость координат"
                            SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                                Try
                                    ' startForm1 runs on its own thread during filling and is
                                    ' aborted after saving or at konec; errors when starting it
                                    ' are ignored.
                                    thread1 = New Threading.Thread(AddressOf startForm1)
                                    thread1.Start()
                                Catch ex As Exception
                                End Try
                                ' Row 1 of the template's first table is the header. Data starts
                                ' at row 2, and a row is appended whenever the template's rows run
                                ' out, so the table ends with at least demi + 1 rows.
                                Dim strokaTabl As Integer = 2
                                Bookmark1 = wBook1.Tables(1)
                                Bookmark1.Cell(1, 1).Range.Text = "№ точки"
                                Dim shetsm As Integer = 0
                                Dim shettochek As Integer = 0
                                For i As Integer = 0 To demi - 1
                                    If strokaTabl > Bookmark1.Rows.Count Then Bookmark1.Rows.Add
                                    Bookmark1.Cell(strokaTabl, 1).Range.Text = perevse(i, 1)
                                    Bookmark1.Cell(strokaTabl, 2).Range.Text = perevse(i, 2)
                                    Bookmark1.Cell(strokaTabl, 3).Range.Text = perevse(i, 3)
                                    strokaTabl = strokaTabl + 1
                                Next i
                                Try
                                    ' SHTAMPZapoln gets the document and 1; its failures are
                                    ' ignored, so the filled table is still saved.
                                    SHTAMPZapoln(wBook1, 1)
                                Catch ex As Exception
                                End Try

                                ' SaveAs writes under the chosen name, so the template file is not
                                ' overwritten unless that same path is picked.
                                wBook1.SaveAs(SaveFileDialog1.FileName)

                                wBook1.Activate()
                                wApp1.Visible = True
                                Try
                                    thread1.Abort()
                                Catch ex As Exception
                                End Try
                                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                            Else
                                ' On cancel, the still unfilled template is closed, and Word is
                                ' quit only if this command started it.
                                wBook1.Close()
                                wApp1.Visible = True
                                If oFailsl1 = 1 Then wApp1.Quit()
                            End If

                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
' Every route ends here. The helper thread is aborted with any exception ignored, the toolbar
' items hidden during progress are shown again, and the progress bar is hidden and reset to 0.
konec:
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try
        For gg = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items.Item(gg).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
