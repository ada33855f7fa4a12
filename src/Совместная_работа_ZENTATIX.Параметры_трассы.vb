' Computes summary figures for the routes checked in two lists and prints them into two rich text
' boxes: cable-line totals go to RichTextBox2 and overhead-line support totals go to
' RichTextBox20. The click handler first checks the AutoCAD connection when progIDstr names
' AutoCAD. It then checks that something is selected, that the active drawing can be activated and
' that point numbers are entered in range mode, and asks for confirmation; each failed check shows
' a message and jumps to label 1. For each checked item it fills DataGridView2 or DataGridView10
' through MASSIVtab or MASSIVPAM0, guarded by the OKOF and OKOF0 flags that live on the form
' between clicks. It then sums column values of the rows that fall inside the optional
' point-number range. The early exits and normal completion both end at label 1, which hides and
' resets the progress bar.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lines part runs only when kol1 is at least 1 and the supports part only when kol2 is at
    ''' least 1, so one or both result boxes are refreshed per click.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The AutoCAD checks run only for this ProgID; for any other progIDstr value the handler
        ' goes straight to the selection checks.
        If progIDstr = "AutoCAD.Application" Then
            'Присоединямся к открытому экземпляру AutoCAD
            Try
                ' If CreateObject fails for the ProgID, the Catch reports that AutoCAD is not
                ' running and the run is aborted through label 1.
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try
            Try
                ' IsQuiescent False means AutoCAD is busy, so the run is refused; an exception
                ' from the state query itself is ignored and the run continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception

            End Try
        End If
        '
        'проверка на к-во выбранных линий
        Dim kol1 As Integer = 0
        Dim kol2 As Integer = 0
        Try
            ' kol1 and kol2 count checked items. Later they decide whether each section runs, and
            ' whether the loaded grid is cleared after each item, which happens only when more
            ' than one item is checked.
            For y = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(y) = True Then kol1 += 1
            Next
            For y = 0 To CheckedListBox2.Items.Count - 1
                If CheckedListBox2.GetItemChecked(y) = True Then kol2 += 1
            Next
            ' The run is refused only when both lists have nothing checked; one checked item in
            ' either list is enough.
            If kol1 = 0 And kol2 = 0 Then
                MsgBox("Не выбраны линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try
        '
        'активируем открытый документ
        Try
            ' Activdoc must still be open: a failed activation is taken to mean the file was
            ' closed, so the run aborts with a message naming it by ActName.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " + ActName + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 1
        End Try
        '
        'проверка на ввод номеров точек (если включена кнопка НОМЕРА точек)
        If RadioButton2.Checked = True And (TextBox49.Text = "" Or TextBox50.Text = "") Then
            ' RadioButton2 selects point-range mode for lines and needs both TextBox49 and
            ' TextBox50; RadioButton20 does the same for supports with TextBox7 and TextBox8.
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 1
        End If
        '
        If RadioButton20.Checked = True And (TextBox7.Text = "" Or TextBox8.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 1
        End If
        'запрос на подтверждение
        Dim Text As String = "Вы уверены, что хотите ОПРЕДЕЛИТЬ параметры трассы ZENTATIX???"
        Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim Title As String = "Сообщение"
        Dim Response As MsgBoxResult
        ' TopMostMsg is added to the style so the question stays on top; Yes continues, while No
        ' and Cancel jump to label 1.
        Response = MsgBox(Text, Style + MsgBoxStyle.Question + TopMostMsg, Title)
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort _
            Or Response = MsgBoxResult.Ignore Then GoTo 1
        '
        RichTextBox2.Text = ""
        ' Both boxes are cleared before either section runs, so a section that does not run leaves
        ' its box empty.
        RichTextBox20.Text = ""
        'ТРАССА ZENTATIX (ЛИНИИ протянутые)_________________________________________________________________
        If kol1 >= 1 Then

            'параметры выполнения команды №1
            '1) выделение по номерам точек
            Dim NPnum1 As Integer = 0 'номер первой точки
            Dim NPnum2 As Integer = 0 'номер последней точки
            Dim vv2 As Integer = 0 'количество выбранных точек
            ' In point-range mode each bound is encoded as first number × 10000 plus second
            ' number, for comparison with the integer key in column 3 of DataGridView2. Parsing
            ' errors are swallowed by the empty Catch, which leaves a bound at its prior value.
            Try
                'определяем, необходимо ли будет выделять в контуре областей
                If RadioButton2.Checked = True Then
                    vv2 = 1
                    Dim msg2 As String = ""
                    'определяем номера точек
                    If TextBox49.Text = "" Then
                        ' An empty start bound means counting from the lowest key.
                        NPnum1 = 0
                    Else
                        Dim x As New Regex("[0-9]+(\[0-9]+)?")
                        msg2 = TextBox49.Text
                        ' Each element is the text of one regex match, a run of digits from the
                        ' entered text; separators such as dots or dashes are dropped.
                        Dim matches As String() = x.Matches(msg2) _
                                 .Cast(Of [Object])() _
                                 .Select(Function(m) DirectCast(m, Match)) _
                                 .Select(Function(M As Match) M.Groups(0).Value) _
                                 .ToArray()

                        If matches.Length = 1 Then
                            ' Example: '12' gives 120000 and '12.5' gives 12 × 10000 + 5 = 120005.
                            ' With no matches, or three or more, NPnum1 stays 0.
                            NPnum1 = CInt(CDbl(matches(0)) * 10000)
                        End If
                        If matches.Length = 2 Then
                            NPnum1 = CInt(CDbl(matches(0)) * 10000 + CDbl(matches(1)))
                        End If
                    End If
                    If TextBox50.Text = "" Then
                        ' An empty end bound becomes 100000000, which is above any key built from
                        ' numbers below 10000 (9999 × 10000 + 9999 = 99999999).
                        NPnum2 = 100000000
                    Else
                        Dim x As New Regex("[0-9]+(\[0-9]+)?")
                        msg2 = TextBox50.Text
                        Dim matches As String() = x.Matches(msg2) _
                                 .Cast(Of [Object])() _
                                 .Select(Function(m) DirectCast(m, Match)) _
                                 .Select(Function(M As Match) M.Groups(0).Value) _
                                 .ToArray()

                        If matches.Length = 1 Then
                            ' Same encoding for the end bound. A result beyond the Integer range
                            ' makes CInt throw; the empty Catch below swallows it and NPnum2 keeps
                            ' the 0 it was declared with, so no row with a non-negative key passes
                            ' the filter.
                            NPnum2 = CInt(CDbl(matches(0)) * 10000)
                        End If
                        If matches.Length = 2 Then
                            NPnum2 = CInt(CDbl(matches(0)) * 10000 + CDbl(matches(1)))
                        End If
                    End If
                    ' A start key above the end key aborts the whole run.
                    If NPnum1 > NPnum2 Then
                        MsgBox("Номер 1-ой точки д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 1
                    End If
                End If
            Catch ex As Exception

            End Try
            '
            Dim otvet As String = "" ' сюда формируется окончательный РЕЗУЛЬТАТ когда проверяем все обекты на ЛИНИЯХ протянутых_________________
            ' po1 becomes 1 once any checked line has counted rows; if it stays 0, RichTextBox2 is
            ' left empty.
            Dim po1 As Integer = 0 ' была ли найдена хотя бы одна линия
            '
            Try
                ' An exception not caught inside this loop goes to the outer Catch, which shows
                ' its message and jumps to label 1, so RichTextBox2 is not filled.
                For y = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(y) = True Then
                        'объявление доп.переменных_____________________
                        Dim x As String = ""
                        Dim msg As String = ""
                        Dim po As Integer = 0
                        Dim obsh_ukl_SUMM1 As Integer = 0
                        '
                        Dim obsh_SUMM2 As Double = 0                'сумма длин по плану
                        Dim obsh_SUMM3 As Double = 0                'сумма установ. длин
                        Dim obsh_SUMM4 As Double = 0                'сумма длин закрытых переходов (ГНБ)
                        Dim SUMMPLANgnb As Double = 0               'сумма длин трубных переходов
                        Dim N2 As Double = 0                        'количество муфт трансп.
                        Dim N1 As Double = 0                        'количество муфт соедин.
                        Dim Nzv As Double = 0                       'количество закрытых переходов
                        Dim Nmuft As Double = 0                     'количество муфт
                        '
                        Dim ARRAYgns0(10000, 20) 'массив для примечания с оттяжками
                        Dim kolvo As Integer = 0
                        '
                        Try
                            ' OKOF 0 means the grid does not yet hold rows for this item, so
                            ' MASSIVtab is called with the item text and the flag is set. When
                            ' OKOF is already 1, the rows already in DataGridView2 are reused and
                            ' only the progress bar is reset, sized to the row count.
                            If OKOF = 0 Then
                                Try
                                    MASSIVtab(CheckedListBox1.Items(y))
                                Catch ex As Exception
                                End Try
                                OKOF = 1
                            Else
                                'обновление прогрессбара
                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Value = 0
                                ToolStripProgressBar1.Step = 1
                                ToolStripProgressBar1.Visible = True
                                ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                            End If
                        Catch ex As Exception
                        End Try
                        '
                        If DataGridView2.RowCount <> 0 Then
                            ' A row counts when SUMMskob is 1. That is always the case in
                            ' whole-line mode; in range mode column 2 must not be '-//-' and the
                            ' column 3 key must lie from NPnum1 up to but excluding NPnum2.
                            For i = 0 To DataGridView2.RowCount - 1
                                'обновление прогрессбара
                                ToolStripProgressBar1.PerformStep()
                                '
                                Dim SUMMskob As Integer = 0
                                If vv2 = 1 Then
                                    If DataGridView2.Item(2, i).Value <> "-//-" Then
                                        ' Example: with bounds 120000 and 130000, a key of 120005
                                        ' counts and a key of 130000 does not.
                                        If NPnum1 <= DataGridView2.Item(3, i).Value And NPnum2 > DataGridView2.Item(3, i).Value Then
                                            SUMMskob = 1
                                        End If
                                    End If
                                Else
                                    SUMMskob = 1
                                End If
                                If SUMMskob = 1 Then
                                    'сумма общей ПРОЕКТНОЙ длины
                                    obsh_SUMM2 += CDbl(DataGridView2.Item(8, i).Value)
                                    ' Column 6 holds the element type: 'ГНБ' rows count as closed
                                    ' crossings and also feed obsh_SUMM4, and 'Муфта' rows count
                                    ' as couplings.
                                    If DataGridView2.Item(6, i).Value = "ГНБ" Then
                                        Nzv = Nzv + 1
                                    End If
                                    If DataGridView2.Item(6, i).Value = "Муфта" Then
                                        Nmuft = Nmuft + 1
                                    End If
                                    'сумма общей УСТАНОВ. длины
                                    If DataGridView2.Item(9, i).Value <> "" And DataGridView2.Item(9, i).Value <> vbNullString Then
                                        ' A filled column 9 (installed length) takes priority over
                                        ' column 8 (plan length). The dot is turned into a comma
                                        ' before the implicit String-to-Double conversion, which
                                        ' follows the current culture; if the conversion fails,
                                        ' the row adds nothing to either sum.
                                        Try
                                            obsh_SUMM3 += DataGridView2.Item(9, i).Value.ToString.Replace(".", ",")
                                            If DataGridView2.Item(6, i).Value = "ГНБ" Then
                                                obsh_SUMM4 = obsh_SUMM4 + DataGridView2.Item(9, i).Value.ToString.Replace(".", ",")
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        ' When there is no installed length, the plan length from
                                        ' column 8 is added to both the installed sum and, for
                                        ' 'ГНБ' rows, the crossing sum.
                                        obsh_SUMM3 += CDbl(DataGridView2.Item(8, i).Value)
                                        If DataGridView2.Item(6, i).Value = "ГНБ" Then
                                            obsh_SUMM4 = obsh_SUMM4 + CDbl(DataGridView2.Item(8, i).Value)
                                        End If
                                    End If
                                    '
                                    'формируем ТОЛЬКО оттяжки в ГНБ 
                                    Try
                                        ' Columns 24 and 25 are parallel lists split on ';'. At
                                        ' each position the column 25 value is taken if present,
                                        ' else the column 24 value. Example: '10;20;30' with
                                        ' '12;;' adds 12 + 20 + 30 = 62.
                                        Dim x0 As String() = DataGridView2.Item(24, i).Value.ToString.Split(";")
                                        Dim y0 As String() = DataGridView2.Item(25, i).Value.ToString.Split(";")
                                        '
                                        For y1 = 0 To x0.Length - 1
                                            ' An empty element taken from column 24, for example
                                            ' from an empty cell, throws on conversion; the Catch
                                            ' then drops the rest of that row's list but keeps
                                            ' what was already added.
                                            If y1 < y0.Length AndAlso y0(y1) <> "" Then
                                                SUMMPLANgnb += y0(y1)
                                            Else
                                                SUMMPLANgnb += x0(y1)
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    '
                                    po = 1
                                End If
                                '
                            Next
                        End If
                        ' DataGridView22 rows are used only in whole-line mode and with no range
                        ' filter. Unlike DataGridView2 rows, they count no crossings or couplings
                        ' and do not feed obsh_SUMM4.
                        If DataGridView22.RowCount <> 0 And RadioButton1.Checked = True Then
                            For i = 0 To DataGridView22.RowCount - 1
                                'обновление прогрессбара
                                ToolStripProgressBar1.PerformStep()
                                '
                                Dim SUMMskob As Integer = 1
                                ' Any exception from HandleToObject reaches the outer Catch and
                                ' aborts the whole run.
                                If SUMMskob = 1 Then
                                    '
                                    Dim ObjX As Object = Activdoc.HandleToObject(DataGridView22.Item(0, i).Value)
                                    '
                                    'сумма общей ПРОЕКТНОЙ длины
                                    obsh_SUMM2 = obsh_SUMM2 + CDbl(DataGridView22.Item(8, i).Value)
                                    'сумма общей УСТАНОВ. длины
                                    If DataGridView22.Item(9, i).Value <> "" And DataGridView22.Item(9, i).Value <> vbNullString Then
                                        Try
                                            obsh_SUMM3 += DataGridView22.Item(9, i).Value.ToString.Replace(".", ",")
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        obsh_SUMM3 += CDbl(DataGridView22.Item(8, i).Value)
                                    End If
                                    '
                                    'формируем ТОЛЬКО оттяжки в ГНБ 
                                    Try
                                        Dim x0 As String() = DataGridView22.Item(24, i).Value.ToString.Split(";")
                                        Dim y0 As String() = DataGridView22.Item(25, i).Value.ToString.Split(";")
                                        '
                                        For y1 = 0 To x0.Length - 1
                                            If y1 < y0.Length AndAlso y0(y1) <> "" Then
                                                SUMMPLANgnb += y0(y1)
                                            Else
                                                SUMMPLANgnb += x0(y1)
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    '
                                    po = 1
                                End If
                            Next
                        End If
                        '
                        If po = 0 Then
                            ' A checked line with no counted rows is reported and skipped through
                            ' label 10, so otvet gets no entry for it.
                            MsgBox("НЕ обнаружена линия: " + CheckedListBox1.Items(y), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            GoTo 10
                        End If
                        'общий вывод информации по объекту всей трассы в целом_________________________________________
                        po1 = 1 ' была ли найдена хотя бы одна линия
                        ' The first found line starts otvet and later ones follow after a blank
                        ' line. The suffix shows the mode: the whole line, or the point range
                        ' exactly as typed.
                        If otvet = "" Then
                            'формируем тип вывода
                            Dim tip_viv As String = ""
                            If RadioButton1.Checked = True Then tip_viv = " (вся линия)"
                            If RadioButton2.Checked = True Then tip_viv = " (т. №" + TextBox49.Text + " - " + TextBox50.Text + ")"
                            otvet = CheckedListBox1.Items(y) + tip_viv
                        Else
                            'формируем тип вывода
                            Dim tip_viv As String = ""
                            If RadioButton1.Checked = True Then tip_viv = " (вся линия)"
                            If RadioButton2.Checked = True Then tip_viv = " (т. №" + TextBox49.Text + " - " + TextBox50.Text + ")"
                            otvet += vbCr + vbCr + CheckedListBox1.Items(y) + tip_viv
                        End If
                        ' Lengths are formatted with one decimal; the breakdown lines are printed
                        ' only for nonzero values.
                        otvet += vbCr & "Общая (установ.) длина: " & Format(obsh_SUMM3, "0.0") & " м"
                        otvet += vbCr & "Длина трассы по плану: " & Format(obsh_SUMM2, "0.0") & " м"
                        If obsh_SUMM4 <> 0 Or SUMMPLANgnb <> 0 Then
                            otvet += vbCr & "в т.ч.:"
                            If obsh_SUMM4 <> 0 Then otvet += vbCr & "Длина закрытых переходов: " & Format(obsh_SUMM4, "0.0") & " м"
                            If SUMMPLANgnb <> 0 Then otvet += vbCr & "Длина трубных переходов: " & Format(SUMMPLANgnb, "0.0") & " м"
                        End If
                        If Nzv <> 0 Then otvet += vbCr & "N закрытых переходов: " & CStr(Nzv) & " шт."
                        ' If N1 or N2 is nonzero, the coupling total is their sum followed by a
                        ' breakdown; otherwise the Nmuft count taken from column 6 is printed.
                        If N1 <> 0 Or N2 <> 0 Then
                            otvet += vbCr & "N (общее) муфт: " & CStr(N1 + N2) & " шт."
                            otvet += vbCr & "в т.ч.:"
                            If N1 <> 0 Then otvet += vbCr & "- соединительных: " & CStr(N1) & " шт."
                            If N2 <> 0 Then otvet += vbCr & "- транспозиционных: " & CStr(N2) & " шт."
                        Else
                            If Nmuft <> 0 Then otvet += vbCr & "N (общее) муфт: " & CStr(Nmuft) & " шт."
                        End If
                    End If
                    '
10:                 If kol1 > 1 Then
                        ' With more than one checked line, the grid is cleared and OKOF is reset
                        ' so that MASSIVtab loads the next item afresh. With a single checked line
                        ' the rows stay loaded and OKOF stays 1, so the next click reuses them.
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    'обновление прогрессбара
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    '
                Next
            Catch ex As Exception
                ' The error text is shown and the run jumps to label 1 without writing
                ' RichTextBox2.
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try
            'выводим окончательный результирующий вывод информации первой таблицы
            If po1 = 1 Then
                'обновление прогрессбара
                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                RichTextBox2.Text = otvet
            Else
                RichTextBox2.Text = ""
            End If
            '
        End If
        'ОПОРЫ ZENTATIX
        If kol2 >= 1 Then
            '
            ''параметры выполнения команды №1
            Dim NPnum1 As Integer = 0 'номер первой точки
            Dim NPnum2 As Integer = 0 'номер последней точки
            Dim vv2 As Integer = 0 'количество выбранных точек
            ' Unlike in the lines section, these totals are declared outside the item loop, so all
            ' checked support items are summed into one report.
            Dim DlLinii As Double = 0
            ' massivNIN tallies supports by the text of the DISTANCE column. Column 0 holds each
            ' distinct value, column 1 its count as text, and ii1 is the number of rows in use;
            ' there is room for 101 values.
            Dim massivNIN(100, 1) As String
            Dim ii1 As Integer = 0
            Dim KolOtpov As Integer = 0
            Dim SumOtpov As Double = 0
            Dim KolOpor As Integer = 0
            Dim KolOporNew As Integer = 0 'новая опора
            Dim KolOporNo As Integer = 0 'существующая опора
            Dim KolOporStary As Integer = 0 'демонтируемая опора
            Dim KolOporZamen As Integer = 0 'заменённая опора
            Try

                'определяем, необходимо ли будет выделять в контуре областей
                If RadioButton20.Checked = True Then
                    vv2 = 1
                    Dim msg2 As String = ""
                    'определяем номера точек
                    If TextBox7.Text = "" Then
                        ' An empty start means from the lowest key; an empty end becomes
                        ' 100000000, as for lines.
                        NPnum1 = 0
                    Else
                        Dim x As New Regex("[0-9]+(\[0-9]+)?")
                        msg2 = TextBox7.Text
                        Dim matches As String() = x.Matches(msg2) _
                                 .Cast(Of [Object])() _
                                 .Select(Function(m) DirectCast(m, Match)) _
                                 .Select(Function(M As Match) M.Groups(0).Value) _
                                 .ToArray()

                        ' Here the key compared with column 38 of DataGridView10 is the first
                        ' number × 100000, plus the second × 1000 and the third when three numbers
                        ' are given. Example: '3.2.7' gives 302007, while '3.2' gives 300002
                        ' because with two numbers the second is added without the × 1000 factor.
                        If matches.Length = 1 Then
                            NPnum1 = CInt(CDbl(matches(0)) * 100000)
                        End If
                        If matches.Length = 2 Then
                            NPnum1 = CInt(CDbl(matches(0)) * 100000 + CDbl(matches(1)))
                        End If
                        If matches.Length = 3 Then
                            NPnum1 = CInt(CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)))
                        End If
                    End If
                    If TextBox8.Text = "" Then
                        NPnum2 = 100000000
                    Else
                        Dim x As New Regex("[0-9]+(\[0-9]+)?")
                        msg2 = TextBox8.Text
                        Dim matches As String() = x.Matches(msg2) _
                                 .Cast(Of [Object])() _
                                 .Select(Function(m) DirectCast(m, Match)) _
                                 .Select(Function(M As Match) M.Groups(0).Value) _
                                 .ToArray()

                        If matches.Length = 1 Then
                            NPnum2 = CInt(CDbl(matches(0)) * 100000)
                        End If
                        If matches.Length = 2 Then
                            NPnum2 = CInt(CDbl(matches(0)) * 100000 + CDbl(matches(1)))
                        End If
                        If matches.Length = 3 Then
                            NPnum2 = CInt(CDbl(matches(0)) * 100000 + CDbl(matches(1)) * 1000 + CDbl(matches(2)))
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
            '
            Dim po1 As Integer = 0
            '
            Try
                ' An exception not caught inside this loop reaches the outer Catch at the end,
                ' which shows it and aborts through label 1.
                For y = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(y) = True Then
                        'объявление доп.переменных_____________________
                        Dim po As Integer = 0
                        Dim NOMkadastr As String = ""
                        Dim po2 As Integer = 0
                        Dim NomTryb As String = ""
                        '
                        Try
                            'обновление прогрессбара
                            If OKOF0 = 0 Then
                                ' OKOF0 does for DataGridView10 what OKOF does for lines:
                                ' MASSIVPAM0 is called only when the flag is 0, otherwise the
                                ' loaded rows are reused and the progress bar is resized. If
                                ' MASSIVPAM0 throws, the Catch swallows it and OKOF0 stays 0.
                                MASSIVPAM0(CheckedListBox2.Items(y))
                                OKOF0 = 1
                            Else
                                'обновление прогрессбара
                                ToolStripProgressBar1.Visible = True
                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                                ToolStripProgressBar1.Value = 1
                                ToolStripProgressBar1.Step = 1
                            End If
                        Catch ex As Exception
                        End Try
                        '
                        If DataGridView10.RowCount <> 0 Then
                            For i = 0 To DataGridView10.RowCount - 1
                                'обновление прогрессбара
                                ToolStripProgressBar1.PerformStep()
                                '
                                Dim SUMMskob As Integer = 0
                                If vv2 = 1 Then
                                    If DataGridView10.Item(3, i).Value <> "-//-" Then
                                        ' Here both ends of the range are included, and rows with
                                        ' '-//-' in column 3 are skipped.
                                        If NPnum1 <= DataGridView10.Item(38, i).Value And NPnum2 >= DataGridView10.Item(38, i).Value Then
                                            SUMMskob = 1
                                        End If
                                    End If
                                Else
                                    SUMMskob = 1
                                End If
                                If SUMMskob = 1 Then
                                    '
                                    Dim TextX As Object = Nothing
                                    TextX = DataGridView10.Item(11, i).Value
                                    Dim PointX As Object = Nothing
                                    ' PointX and BlockX are cell values used late-bound: the value
                                    ' of PointX element 0 is the length added for the row, and
                                    ' BlockX element 19 carries the support status text.
                                    PointX = DataGridView10.Item(1, i).Value
                                    Dim BlockX As Object = Nothing
                                    BlockX = DataGridView10.Item(17, i).Value
                                    '
                                    If DataGridView10.Item(6, i).Value <> "2. Только опора" And DataGridView10.Item(6, i).Value <> "8. Дополнительно" And DataGridView10.Item(7, i).Value = "Магистральная линия" Then
                                        If vv2 = 1 Then
                                            If NPnum2 <> DataGridView10.Item(38, i).Value Then
                                                DlLinii += PointX(0).value
                                            End If
                                        Else
                                            DlLinii += PointX(0).value
                                        End If
                                    End If
                                    ' Every counted row that is not one of the two branch types
                                    ' counts as a support and is tallied by its DISTANCE text.
                                    If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                        KolOpor = KolOpor + 1
                                        Dim KolKab As String = ""
                                        '
                                        KolKab = CStr(DataGridView10.Item(DISTANCE, i).Value)
                                        ' Linear search over the ii1 rows in use: a match
                                        ' increments its count. Reaching j = ii1 appends the value
                                        ' with count 1, and setting j to the new ii1 ends the loop
                                        ' because the For limit was fixed when the loop started.
                                        ' Example: values A, B, A give rows (A, 2) and (B, 1).
                                        For j = 0 To ii1
                                            If j < ii1 AndAlso massivNIN(j, 0) = KolKab Then
                                                massivNIN(j, 1) = CInt(massivNIN(j, 1)) + 1
                                                Exit For
                                            End If
                                            If j = ii1 Then
                                                ' A 102nd distinct value indexes past the array
                                                ' bounds; the exception goes to the outer Catch and
                                                ' aborts the run.
                                                massivNIN(j, 0) = KolKab
                                                massivNIN(j, 1) = "1"
                                                ii1 = ii1 + 1
                                                j = ii1
                                            End If
                                        Next
                                        '
                                        Try
                                            ' Status text '0' or empty counts as new, '1' as
                                            ' existing, '2' as dismantled and '3' as replaced; a
                                            ' failure reading element 19 is ignored by the Catch.
                                            If BlockX(19).TextString = "0" Or BlockX(19).TextString = "" Then KolOporNew = KolOporNew + 1
                                            If BlockX(19).TextString = "1" Then KolOporNo = KolOporNo + 1
                                            If BlockX(19).TextString = "2" Then KolOporStary = KolOporStary + 1
                                            If BlockX(19).TextString = "3" Then KolOporZamen = KolOporZamen + 1
                                        Catch ex As Exception
                                        End Try
                                        '
                                    End If
                                    '
                                    If DataGridView10.Item(7, i).Value = "Ответвительная линия" Then
                                        ' Branch-line rows other than '2. Только опора' add to the
                                        ' branch length, while only the two branch types on a
                                        ' branch line add to the branch count.
                                        If DataGridView10.Item(6, i).Value <> "2. Только опора" Then SumOtpov = SumOtpov + PointX(0).value
                                    End If
                                    If DataGridView10.Item(6, i).Value = "3. Ответвление" Or DataGridView10.Item(6, i).Value = "6. Ответвление (без выноски провода)" Then
                                        If DataGridView10.Item(7, i).Value = "Ответвительная линия" Then
                                            KolOtpov = KolOtpov + 1
                                        End If
                                    End If
                                    po = 1
                                End If
                            Next
                        End If
                        '
                        If po = 0 Then
                            MsgBox("НЕ обнаружена линия: " + CheckedListBox2.Items(y), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            GoTo 102
                        Else
                            po1 = 1
                        End If
102:                    If kol2 > 1 Then
                            ' Same reset rule as for lines: the grid is cleared and OKOF0 reset
                            ' only when more than one support item is checked.
                            DataGridView10.RowCount = 0
                            OKOF0 = 0
                        End If
                        'обновление прогрессбара
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    End If
                    '
                    '
                Next
                ' The report is written once after all items. ii1 is nonzero exactly when at least
                ' one support was tallied, and that gates both the support counts and the list per
                ' DISTANCE value.
                If po1 = 1 Then
                    RichTextBox20.Text = "Длина участка трассы ВЛ в плане - " & Format(DlLinii, "0.0") & " м" & vbCr
                    If ii1 <> 0 Then
                        RichTextBox20.Text += "Общее количество опор - " & CStr(KolOpor) & " шт." & vbCr
                        If KolOporNew <> 0 Then RichTextBox20.Text += "в т.ч. новых - " & CStr(KolOporNew) & " шт." & vbCr
                        If KolOporNo <> 0 Then RichTextBox20.Text += "в т.ч. существующих - " & CStr(KolOporNo) & " шт." & vbCr
                        If KolOporStary <> 0 Then RichTextBox20.Text += "в т.ч. демонтируемых - " & CStr(KolOporStary) & " шт." & vbCr
                        If KolOporZamen <> 0 Then RichTextBox20.Text += "в т.ч. заменённых - " & CStr(KolOporZamen) & " шт." & vbCr
                        '
                        For j = 0 To ii1 - 1
                            RichTextBox20.Text += massivNIN(j, 0) + " - " + massivNIN(j, 1) + " шт." & vbCr
                        Next
                        '
                    End If
                    ' The branch length is printed only together with a nonzero branch count.
                    If KolOtpov <> 0 Then
                        RichTextBox20.Text += "Количество ответвлений - " & CStr(KolOtpov) & " шт." & vbCr
                        If SumOtpov <> 0 Then RichTextBox20.Text += "Длина ответвлений - " & Format(SumOtpov, "0.0") & " м" & vbCr
                    End If
                    'обновление прогрессбара
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Else
                    RichTextBox20.Text = ""
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try
        End If
        '
        'ВЫВОДИМ СООБЩЕНИЕ ОБ УСПЕШНОМ ВЫПОЛНЕНИИ
        Try
            ' Random.Next with equal bounds returns that bound, so the toast is created with 2000
            ' and given a height of 100; any failure to show it is ignored.
            Dim frm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
            frm.Height = rng.Next(100, 100)
            frm.Show()
        Catch ex As Exception
        End Try
1:      ToolStripProgressBar1.Visible = False
        ' Label 1 is reached by every early exit and by normal completion, so the progress bar is
        ' hidden and reset after each click.
        ToolStripProgressBar1.Value = 0
        '
    End Sub


    '
End Class
