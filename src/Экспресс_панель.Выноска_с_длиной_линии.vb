' Builds a multileader in the active drawing that summarises one selected line: plan and installed
' length, crossing and pipe lengths, joint counts for a cable line, or plan length and support
' count for an overhead line. The handler first checks the selection and reads an optional range,
' given either as point numbers or as joint labels. It then asks for confirmation and an insertion
' point. For each cable name it calls MASSIVtab and walks DataGridView2; for an overhead name it
' calls MASSIVPAM and walks DataGridView10, adding totals into local variables. These totals are
' formatted into one multiline string, which is placed on its own layer before the view is zoomed
' to the pick point, and refusals, cancellations and errors all jump to the label Met, which
' closes Form4.
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Menu handler for the route leader. Namelinii holds the selected cable line names and
    ''' NameliniiV the overhead ones, both joined with '^'. ToolStripComboBox6 picks the scope: 0 is
    ''' the whole line, 1 is a range of point numbers and 2 is a range between two joints.
    ''' ToolStripTextBox2 and ToolStripTextBox3 give the two range ends. ToolStripComboBox4 can
    ''' narrow the rows to one entry listed in column 18.
    ''' </summary>
    Private Sub ToolStripMenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem39.Click
        'номер и длина трассы 

        If Namelinii = "" And NameliniiV = "" Then
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
            GoTo Met
        End If
        ' One leader summarises only one kind of line, so a cable selection together with an
        ' overhead selection is refused.
        If Namelinii <> "" And NameliniiV <> "" Then
            MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Met
        End If

        ' A linii value above 1 is treated as a selection of several lines and refused in the same
        ' way.
        If linii > 1 Then
            MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Met
        End If

        ' NameliniiV is split on '^' further down, so a '^' in it means several overhead lines.
        ' Refusing it here leaves the support loop with a single name.
        If NameliniiV.Contains("^") Then
            MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Met
        End If

        '--------------------------------
        Dim pr As String
        ' The active document's name is kept so that, once FunCAD has run, a switch to another
        ' drawing can be detected and the old selection thrown away.
        pr = Кабель_основная.Activdoc.Name
        'Проверяем: выбрали раздел или нет 
        Dim otv5 As Integer = 0
        Кабель_основная.FunCAD(otv5, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
        ' When otv5 comes back from FunCAD as 1, the handler returns straight away. This path does
        ' not go through Met.
        If otv5 = 1 Then
            Exit Sub
        End If
        'ПРОВЕРКА
        If Кабель_основная.Activdoc.Name <> pr Then
            ' The selection belonged to another drawing. The toolbar is reset: button text, the
            ' three combo lists and both name lists are cleared, and the user is asked to pick
            ' again.
            ToolStripSplitButton2.Text = "Выберите линию!"
            Try
                ' The text set just above is 15 characters long, so this branch yields the 700×30
                ' size. The 800-wide form is reserved for labels over 21 characters.
                If ToolStripSplitButton2.Text.Length > 21 Then
                    Me.Size = New Size(800, 30)
                Else
                    Me.Size = New Size(700, 30)
                End If
            Catch
            End Try
            ToolStripComboBox1.Items.Clear()
            ToolStripComboBox2.Items.Clear()
            ToolStripComboBox4.Items.Clear()
            Namelinii = ""
            NameliniiV = ""
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
            GoTo Met
        End If

        ' When poDiapazonu is 1, both row loops keep only rows whose key lies between granicaNach
        ' and granicaKon; when it is 0, every row qualifies. The bounds are Integers and are
        ' compared with key column 3 for cables and key column 38 for supports.
        Dim poDiapazonu As Integer = 0
        Dim granicaNach As Integer = 0
        Dim granicaKon As Integer = 0
        Dim otvet As String
        Dim inser As MsgBoxStyle
        Dim zag0 As String
        Dim rez As MsgBoxResult
        Try
            ' Point mode turns the two text boxes into numeric bounds once, before any line is
            ' read.
            If ToolStripComboBox6.SelectedIndex = 1 Then 'если по точкам
                poDiapazonu = 1
                Dim s As String = ""
                Dim matches As MatchCollection

                'первая точка
                If ToolStripTextBox2.Text = "" Then
                    granicaNach = 0
                Else
                    s = ToolStripTextBox2.Text
                    ' The regex matches are used as runs of digits. One run n gives n*10000; two
                    ' runs a and b give a*10000+b. For example '3+150' yields the runs 3 and 150,
                    ' so the bound is 30150. Three or more runs leave the bound unchanged.
                    matches = Regex.Matches(s, "[0-9]+(\[0-9]+)?")
                    Dim x As String() = (From match As Match In matches Select match.Groups(0).Value).ToArray
                    If x.Length = 1 Then granicaNach = CDbl(x(0)) * 10000
                    ' granicaNach is an Integer, so a first run above 214748 overflows. The empty Catch
                    ' below swallows that and skips the remaining range setup.
                    If x.Length = 2 Then granicaNach = (CDbl(x(0)) * 10000) + CDbl(x(1))
                End If

                'вторая точка
                If ToolStripTextBox3.Text = "" Then
                    ' A blank end point makes the upper bound 100000000, leaving that side open.
                    ' Text with three or more digit runs leaves granicaKon at its initial 0.
                    granicaKon = 100000000
                Else
                    s = ToolStripTextBox3.Text
                    matches = Regex.Matches(s, "[0-9]+(\[0-9]+)?")
                    Dim x As String() = (From match As Match In matches Select match.Groups(0).Value).ToArray
                    If x.Length = 1 Then granicaKon = CDbl(x(0)) * 10000
                    If x.Length = 2 Then granicaKon = (CDbl(x(0)) * 10000) + CDbl(x(1))
                End If

                ' A reversed range stops the command before the confirmation prompt; the GoTo
                ' leaves the Try block and goes straight to Met.
                If granicaNach > granicaKon Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Met
                End If

            End If


        Catch ex As Exception

        End Try

        ' The confirmation uses Yes/No/Cancel. Any answer other than Yes ends at Met, and closing
        ' the box counts as Cancel.
        otvet = "Вы уверены, что хотите ПОСТАВИТЬ выноску для трассы???"
        inser = MsgBoxStyle.YesNoCancel
        zag0 = "Сообщение"
        rez = MsgBox(otvet, inser + MsgBoxStyle.Question + TopMostMsg, zag0)
        If rez = MsgBoxResult.No Or rez = MsgBoxResult.Cancel _
            Or rez = MsgBoxResult.Abort Or rez = MsgBoxResult.Ignore Then
            GoTo Met
        End If

        Кабель_основная.FunActiv()

        '-----------------
        Dim tochkavcrtavki(2) As Double
        Try
            ' If GetPoint fails, for instance because the pick was cancelled, the handler goes to
            ' Met. Z is forced to 0 so both leader points lie in the XY plane.
            tochkavcrtavki = Кабель_основная.Activdoc.Utility.GetPoint(, "Укажите точку вставки выноски!")
            tochkavcrtavki(2) = 0
        Catch
            GoTo Met
        End Try
        '-----------------

        Dim flag8 As Integer = 0     'обнаружены ли линии на этой трассе
        Dim NEFLAG As String = ""
        Dim massOP(2) As Double 'массив точек начала/конца трассы
        Dim massOP1(2) As Double 'массив точек начала/конца трассы
        ' The bounding box starts inverted, with a large minimum and a small maximum, so the first
        ' point processed sets both ends. It is shared by all lines in the loop and never reset
        ' between them.
        Dim izl_x_min As Double = 1000000000
        Dim izl_x_max As Double = -100000000
        Dim izl_y_min As Double = 1000000000
        Dim izl_y_max As Double = -100000000
        ' Each cable line that is found appends its own block to znach, separated by a new line.
        Dim znach As String = "" 'текст выноски
        '----------------------
        DataGridView3.RowCount = 0 'для дб
        Try
            If Namelinii <> "" Then

                'Перебираем линии
                Dim mas() As String
                ' Each cable name is handled in turn. MASSIVtab is called with the name before
                ' DataGridView2 is read; an exception from that call is ignored and the grid is
                ' read anyway.
                mas = Namelinii.Split("^")
                For ot = 0 To mas.Length - 1
                    Dim NEodinNazvUslov As String = "" 'переменная уловий
                    Dim NEodinNazvUslovTEXT As String = "" 'переменная названий линий для текста
                    Dim FlagOdinUsl1 As Integer = 0 ' обнаружены ли участки линии
                    Try
                        MASSIVtab(mas(ot), 1)
                    Catch
                    End Try

                    Try
                        ' Duplicate scan: the column 3 key of each row is compared with every
                        ' later row, so the last row needs no pass of its own. On the first repeat
                        ' the row's column 2 label is added once, wrapped in spaces so Contains
                        ' matches whole labels. Keys 5, 7, 5 with labels A, B, C add only ' A '.
                        For iz = 0 To DataGridView2.RowCount - 2
                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                If NEodinNazvUslov.Contains(" " + DataGridView2(2, iz).Value + " ") = False Then
                                    For j = iz + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2(3, iz).Value = DataGridView2(3, j).Value Then
                                            NEodinNazvUslov = NEodinNazvUslov + " " + DataGridView2(2, iz).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' Column 18 holds '^'-separated entries, each split on '*' with
                                ' the entry name first. Only a row whose entry matches the
                                ' ComboBox4 text is checked against later rows, and the check
                                ' stops at the first match.
                                Dim mas23 As String() = DataGridView2(18, iz).Value.ToString.Split("^")
                                For kj = 0 To mas23.Length - 1
                                    Dim mas24 As String() = mas23(kj).Split("*")
                                    If mas24(0) = ToolStripComboBox4.Text Then

                                        If NEodinNazvUslov.Contains(" " + DataGridView2(2, iz).Value + " ") = False Then
                                            For j = iz + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2(3, iz).Value = DataGridView2(3, j).Value Then
                                                    NEodinNazvUslov = NEodinNazvUslov + " " + DataGridView2(2, iz).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next

                            End If
                        Next
                        ' Duplicates are reported in a Yes/No/Cancel prompt. No or Cancel skips
                        ' this line through Continue For: it adds nothing to the leader and shows
                        ' no 'not found' message.
                        If NEodinNazvUslov <> "" Then
                            NEodinNazvUslov = "На трассе: " + mas(ot) + "-одинаковые участки №:" + NEodinNazvUslov
                            otvet = NEodinNazvUslov + vbCr + "Продолжить???"
                            zag0 = "Сообщение"
                            rez = MsgBox(otvet, inser + MsgBoxStyle.Question + TopMostMsg, zag0)
                            If rez = MsgBoxResult.No Or rez = MsgBoxResult.Cancel _
                        Or rez = MsgBoxResult.Abort Or rez = MsgBoxResult.Ignore Then
                                Continue For
                            End If

                        End If

                    Catch
                    End Try

                    Try
                        ' In joint mode poDiapazonu, granicaNach and granicaKon are reset for each line, so bounds from
                        ' one line never carry into the next.
                        If ToolStripComboBox6.SelectedIndex = 2 Then 'если по муфтам
                            poDiapazonu = 1
                            granicaKon = 100000000
                            granicaNach = 0
                            Dim nachaloNaideno As Double = 0
                            Dim konecNaiden As Double = 0
                            If ToolStripTextBox2.Text = "" Then
                                nachaloNaideno = 1
                            End If
                            If ToolStripTextBox3.Text = "" Then
                                konecNaiden = 1
                            End If

                            For i = 0 To DataGridView2.RowCount - 1
                                If DataGridView2(6, i).Value = "Муфта" Then
                                    Dim metkaMufty As String = ""
                                    ' The regex is applied to the joint label in column 14 to find
                                    ' where its first run of digits starts.
                                    Dim matches1 As MatchCollection = Regex.Matches(DataGridView2(14, i).Value, "[0-9]+(\[0-9]+)?")
                                    Dim y As String() = (From match As Match In matches1 Select match.Groups(0).Value).ToArray

                                    ' The label is cut down to the part from its first digit run
                                    ' onward, so 'М-12' becomes '12'. A label with no digits stays
                                    ' empty.
                                    If y.Length <> 0 Then metkaMufty = DataGridView2(14, i).Value.ToString.Remove(0, DataGridView2(14, i).Value.ToString.IndexOf(y(0)))

                                    If metkaMufty = ToolStripTextBox2.Text Then
                                        granicaNach = DataGridView2(3, i).Value
                                        nachaloNaideno = 1
                                    End If
                                    If metkaMufty = ToolStripTextBox3.Text Then
                                        granicaKon = DataGridView2(3, i).Value
                                        konecNaiden = 1
                                    End If
                                    ' The search stops once both ends are known. When both text
                                    ' boxes name the same joint, the two bounds come out equal.
                                    If nachaloNaideno = 1 And konecNaiden = 1 Then Exit For
                                End If

                            Next
                            ' A label that matches no joint ends the whole command with an error,
                            ' even if earlier lines were already summarised.
                            If nachaloNaideno = 0 Or konecNaiden = 0 Then
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Met
                            End If

                            If granicaNach > granicaKon Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Met
                            End If

                        End If


                    Catch
                    End Try

                    'проверяем -скрыто или нет

                    Dim FlagOdinUsl2 As Integer = 0
                    Dim lold As Double = 0 'длина по плану
                    Dim lold1 As Double = 0 'общая (установ.) длина
                    Dim lold11 As Double = 0 'длина закрытых переходов
                    Dim lold10 As Double = 0 'длина трубных переходов
                    Dim lold13 As Double = 0 'транспозиционные муфты
                    Dim lold12 As Double = 0 'соединительные муфты
                    Dim lold15 As Double = 0 'количество закрытых переходов
                    Dim lold14 As Double = 0 'всего муфт
                    ' stroka is filled at most once per line, from the first selected row reached
                    ' after the plan length becomes non-zero.
                    Dim stroka As String = "" 'строка марок для выноски

                    If DataGridView2.RowCount <> 0 Then
                        For i = 0 To DataGridView2.RowCount - 1
                            ' Form4's progress bar moves one step per grid row, across all lines.
                            Form4.ProgressBar1.PerformStep()
                            Dim flagprov2 As Integer = 0
                            ' In range mode, rows whose column 2 is '-//-' are left out.
                            ' Whole-line mode takes every row at this stage.
                            If poDiapazonu = 1 Then 'если по точкам
                                If DataGridView2(2, i).Value <> "-//-" Then
                                    ' Cable rows use a half-open range on column 3: granicaNach <= key <
                                    ' granicaKon. Supports use a closed range (see 827).
                                    If granicaNach <= DataGridView2(3, i).Value And granicaKon > DataGridView2(3, i).Value Then
                                        ' The ComboBox4 filter applies only when the combo has
                                        ' items and an entry past index 0 is chosen. Index 0 or -1
                                        ' means no filter.
                                        If ToolStripComboBox4.Items.Count = 0 Then
                                            flagprov2 = 1
                                        Else
                                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                flagprov2 = 1
                                            Else
                                                Dim mas23 As String() = DataGridView2(18, i).Value.ToString.Split("^")
                                                For kj = 0 To mas23.Length - 1
                                                    Dim mas24 As String() = mas23(kj).Split("*")
                                                    If mas24(0) = ToolStripComboBox4.Text Then
                                                        flagprov2 = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else

                                'все точки
                                If ToolStripComboBox4.Items.Count = 0 Then
                                    flagprov2 = 1
                                Else
                                    If ToolStripComboBox4.SelectedIndex <= 0 Then
                                        flagprov2 = 1
                                    Else
                                        Dim mas23 As String() = DataGridView2(18, i).Value.ToString.Split("^")
                                        For kj = 0 To mas23.Length - 1
                                            Dim mas24 As String() = mas23(kj).Split("*")
                                            If mas24(0) = ToolStripComboBox4.Text Then
                                                flagprov2 = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            ' A selected row feeds the totals along one of two paths. Rows that
                            ' are neither cable polylines nor multilines give one vertex from
                            ' column 12 to the bounding box and can count crossings and joints.
                            ' Polylines and multilines give both end points from columns 12 and
                            ' 13.
                            If flagprov2 = 1 Then

                                If DataGridView2(6, i).Value <> "Кабельная полилиния" And DataGridView2(6, i).Value <> "Кабельная мультилиния" Then


                                    ' Column 12 holds an indexable point; its elements 0 and 1 are
                                    ' X and Y and widen the bounding box.
                                    Dim b2 As Object = Nothing
                                    b2 = DataGridView2(12, i).Value
                                    If b2(0) > izl_x_max Then izl_x_max = b2(0)
                                    If b2(0) < izl_x_min Then izl_x_min = b2(0)
                                    If b2(1) > izl_y_max Then izl_y_max = b2(1)
                                    If b2(1) < izl_y_min Then izl_y_min = b2(1)

                                    ' Plan length always comes from column 8, whatever filter is
                                    ' active. Each 'ГНБ' row also counts as one closed crossing.
                                    lold = lold + CDbl(DataGridView2(8, i).Value) 'план
                                    If DataGridView2(6, i).Value = "ГНБ" Then lold15 = lold15 + 1
                                    ' Unfiltered totals: the installed length is column 9 when it
                                    ' has a value, and the column 8 plan length otherwise. For
                                    ' 'ГНБ' rows the closed-crossing length follows the same
                                    ' choice, and each 'Муфта' row adds one to the joint total.
                                    If ToolStripComboBox4.Items.Count = 0 Then
                                        If DataGridView2(6, i).Value = "Муфта" Then
                                            lold14 = lold14 + 1
                                        End If
                                        If DataGridView2(9, i).Value <> "" And DataGridView2(9, i).Value <> Nothing Then
                                            Try
                                                ' The dot is replaced by a comma before CDbl, which
                                                ' parses with the current culture, so '12.5' reads
                                                ' as twelve and a half where the comma is the
                                                ' decimal separator. A value that still fails to
                                                ' parse adds nothing.
                                                lold1 = lold1 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                                If DataGridView2(6, i).Value = "ГНБ" Then lold11 = lold11 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception
                                            End Try
                                        Else

                                            lold1 = lold1 + CDbl(DataGridView2(8, i).Value)
                                            If DataGridView2(6, i).Value = "ГНБ" Then lold11 = lold11 + CDbl(DataGridView2(8, i).Value)
                                        End If

                                        Try
                                            ' Columns 24 and 25 are ';'-separated lists read
                                            ' position by position, and a non-empty entry in
                                            ' column 25 replaces the one in column 24. For '2;3'
                                            ' and ';4' the pipe length grows by 2 + 4 = 6.
                                            Dim mass2253 As String() = DataGridView2(24, i).Value.ToString.Split(";")
                                            Dim mass2254 As String() = DataGridView2(25, i).Value.ToString.Split(";")
                                            For ngn = 0 To mass2253.Length
                                                If mass2254(ngn) <> "" Then
                                                    lold10 = lold10 + mass2254(ngn)
                                                Else
                                                    lold10 = lold10 + mass2253(ngn)
                                                End If
                                            Next
                                        Catch
                                        End Try
                                    Else
                                        ' The combo has items but no entry is chosen, so the
                                        ' totals follow the unfiltered rules above.
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then
                                            If DataGridView2(6, i).Value = "Муфта" Then lold14 = lold14 + 1
                                            If DataGridView2(9, i).Value <> "" And DataGridView2(9, i).Value <> Nothing Then
                                                Try
                                                    lold1 = lold1 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                                    If DataGridView2(6, i).Value = "ГНБ" Then lold11 = lold11 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                                Catch ex As Exception

                                                End Try
                                            Else
                                                lold1 = lold1 + CDbl(DataGridView2(8, i).Value)
                                                If DataGridView2(6, i).Value = "ГНБ" Then lold11 = lold11 + CDbl(DataGridView2(8, i).Value)
                                            End If
                                            Try
                                                Dim mass2253 As String() = DataGridView2(24, i).Value.ToString.Split(";")
                                                Dim mass2254 As String() = DataGridView2(25, i).Value.ToString.Split(";")
                                                For ngn = 0 To mass2253.Length
                                                    If mass2254(ngn) <> "" Then
                                                        lold10 = lold10 + mass2254(ngn)

                                                    Else
                                                        lold10 = lold10 + mass2253(ngn)

                                                    End If
                                                Next
                                            Catch
                                            End Try
                                        Else
                                            ' With a ComboBox4 entry chosen, only the matching
                                            ' column 18 entry counts. Its second field, when
                                            ' present, replaces the installed length. For joints,
                                            ' its third field 'Соед.' or 'Тран.' adds one to the
                                            ' connecting or transposition counter and to the joint
                                            ' total; a joint entry without a third field is not
                                            ' counted.
                                            Dim mass23 As String() = DataGridView2(18, i).Value.ToString.Split("^")
                                            For kj = 0 To mass23.Length - 1
                                                Dim mass24 As String() = mass23(kj).Split("*")
                                                If mass24(0) = ToolStripComboBox4.Text Then
                                                    If mass24(1) = "" Then
                                                        If DataGridView2(9, i).Value <> "" And DataGridView2(9, i).Value <> Nothing Then
                                                            Try
                                                                lold1 = lold1 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                                                If DataGridView2(6, i).Value = "ГНБ" Then lold11 = lold11 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                                            Catch ex As Exception

                                                            End Try
                                                        Else
                                                            lold1 = lold1 + CDbl(DataGridView2(8, i).Value)
                                                            If DataGridView2(6, i).Value = "ГНБ" Then lold11 = lold11 + CDbl(DataGridView2(8, i).Value)
                                                        End If
                                                    Else
                                                        lold1 = lold1 + CDbl(mass24(1))
                                                        If DataGridView2(6, i).Value = "ГНБ" Then lold11 = lold11 + CDbl(mass24(1))
                                                    End If
                                                    If DataGridView2(6, i).Value = "Муфта" Then
                                                        If mass24.Length = 3 Then 'транспозиционные
                                                            If mass24(2) = "Соед." Then
                                                                lold12 = lold12 + 1
                                                                lold14 = lold14 + 1
                                                            End If
                                                            If mass24(2) = "Тран." Then
                                                                lold13 = lold13 + 1
                                                                lold14 = lold14 + 1
                                                            End If
                                                        End If
                                                    End If
                                                    Try
                                                        Dim mass2253 As String() = DataGridView2(24, i).Value.ToString.Split(";")
                                                        Dim mass2254 As String() = DataGridView2(25, i).Value.ToString.Split(";")
                                                        ' In filter mode pipe lengths come from column 26,
                                                        ' which runs parallel to columns 24 and 25: each ';'
                                                        ' position holds '^'-separated 'name*length' pairs.
                                                        ' The pair for the chosen entry gives the length,
                                                        ' and an empty length falls back to column 25, then
                                                        ' column 24, at the same position. Positions with no
                                                        ' pair for the entry add nothing.
                                                        Dim mass225 As String() = DataGridView2(26, i).Value.ToString.Split(";")
                                                        For nlj = 0 To mass225.Length - 1
                                                            Dim mass226 As String() = mass225(nlj).ToString.Split("^")
                                                            For lkj = 0 To mass226.Length - 1
                                                                Dim mass227 As String() = mass226(lkj).ToString.Split("*")
                                                                If mass227(0) = ToolStripComboBox4.Text Then
                                                                    If mass227(1) <> "" Then
                                                                        lold10 = lold10 + mass227(1)
                                                                    Else
                                                                        If mass2254(nlj) <> "" Then
                                                                            lold10 = lold10 + mass2254(nlj)
                                                                        Else
                                                                            lold10 = lold10 + mass2253(nlj)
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
                                    'длина
                                    FlagOdinUsl1 = 1
                                Else
                                    ' For polylines and multilines, columns 12 and 13 hold the two
                                    ' end points, and both widen the bounding box. These rows add
                                    ' no crossing or joint counts, in any filter mode.
                                    Dim mass23w(2) As Double
                                    Dim mass23w1(2) As Double
                                    mass23w = DataGridView2(12, i).Value
                                    mass23w1 = DataGridView2(13, i).Value
                                    If mass23w(0) > izl_x_max Then izl_x_max = mass23w(0)
                                    If mass23w(0) < izl_x_min Then izl_x_min = mass23w(0)
                                    If mass23w(1) > izl_y_max Then izl_y_max = mass23w(1)
                                    If mass23w(1) < izl_y_min Then izl_y_min = mass23w(1)
                                    If mass23w1(0) > izl_x_max Then izl_x_max = mass23w1(0)
                                    If mass23w1(0) < izl_x_min Then izl_x_min = mass23w1(0)
                                    If mass23w1(1) > izl_y_max Then izl_y_max = mass23w1(1)
                                    If mass23w1(1) < izl_y_min Then izl_y_min = mass23w1(1)
                                    lold = lold + CDbl(DataGridView2(8, i).Value) 'план
                                    ' The installed-length and pipe-length rules are the same as
                                    ' for the other rows, without the crossing and joint counters.
                                    If ToolStripComboBox4.Items.Count = 0 Then
                                        If DataGridView2(9, i).Value <> "" And DataGridView2(9, i).Value <> Nothing Then
                                            Try
                                                lold1 = lold1 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            lold1 = lold1 + CDbl(DataGridView2(8, i).Value)
                                        End If
                                        Try
                                            Dim mass2253 As String() = DataGridView2(24, i).Value.ToString.Split(";")
                                            Dim mass2254 As String() = DataGridView2(25, i).Value.ToString.Split(";")
                                            For ngn = 0 To mass2253.Length
                                                If mass2254(ngn) <> "" Then
                                                    lold10 = lold10 + mass2254(ngn)
                                                Else
                                                    lold10 = lold10 + mass2253(ngn)
                                                End If
                                            Next
                                        Catch
                                        End Try
                                    Else
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then
                                            If DataGridView2(9, i).Value <> "" And DataGridView2(9, i).Value <> Nothing Then
                                                Try
                                                    lold1 = lold1 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                                Catch ex As Exception

                                                End Try
                                            Else
                                                lold1 = lold1 + CDbl(DataGridView2(8, i).Value)
                                            End If
                                            Try
                                                Dim mass2253 As String() = DataGridView2(24, i).Value.ToString.Split(";")
                                                Dim mass2254 As String() = DataGridView2(25, i).Value.ToString.Split(";")
                                                For ngn = 0 To mass2253.Length
                                                    If mass2254(ngn) <> "" Then
                                                        lold10 = lold10 + mass2254(ngn)
                                                    Else
                                                        lold10 = lold10 + mass2253(ngn)
                                                    End If
                                                Next
                                            Catch
                                            End Try
                                        Else
                                            Dim mass23 As String() = DataGridView2(18, i).Value.ToString.Split("^")
                                            For kj = 0 To mass23.Length - 1
                                                Dim mass24 As String() = mass23(kj).Split("*")
                                                If mass24(0) = ToolStripComboBox4.Text Then
                                                    If mass24(1) = "" Then
                                                        If DataGridView2(9, i).Value <> "" And DataGridView2(9, i).Value <> Nothing Then
                                                            Try
                                                                lold1 = lold1 + CDbl(DataGridView2(9, i).Value.ToString.Replace(".", ","))
                                                            Catch ex As Exception

                                                            End Try
                                                        Else
                                                            lold1 = lold1 + CDbl(DataGridView2(8, i).Value)
                                                        End If
                                                    Else
                                                        lold1 = lold1 + CDbl(mass24(1))
                                                    End If
                                                    Try
                                                        Dim mass2253 As String() = DataGridView2(24, i).Value.ToString.Split(";")
                                                        Dim mass2254 As String() = DataGridView2(25, i).Value.ToString.Split(";")
                                                        Dim mass225 As String() = DataGridView2(26, i).Value.ToString.Split(";")
                                                        For nlj = 0 To mass225.Length - 1
                                                            Dim mass226 As String() = mass225(nlj).ToString.Split("^")
                                                            For lkj = 0 To mass226.Length - 1
                                                                Dim mass227 As String() = mass226(lkj).ToString.Split("*")
                                                                If mass227(0) = ToolStripComboBox4.Text Then
                                                                    If mass227(1) <> "" Then
                                                                        lold10 = lold10 + mass227(1)
                                                                    Else
                                                                        If mass2254(nlj) <> "" Then
                                                                            lold10 = lold10 + mass2254(nlj)
                                                                        Else
                                                                            lold10 = lold10 + mass2253(nlj)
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
                                    FlagOdinUsl1 = 1
                                End If

                                'выноска

                                If stroka = "" And lold <> 0 Then
                                    Dim massPAM As String = DataGridView2(24, i).Tag

                                    Try
                                        ' Кабель_основная.MASSIVPAM is a '#'-separated list of
                                        ' records of the form 'name^fields', and the record is
                                        ' chosen by the current line name. Its fields are split on
                                        ' '*' and read in groups of six: the first field is
                                        ' compared with the Tag, and the second is punkt.
                                        If Кабель_основная.MASSIVPAM <> "" Then
                                            Dim masPAM() As String
                                            masPAM = Кабель_основная.MASSIVPAM.Split("#")
                                            For otp = 0 To masPAM.Length - 1
                                                Dim mas1() As String
                                                mas1 = masPAM(otp).Split("^")
                                                If mas1(0) = mas(ot) Then
                                                    Dim Mas2() As String
                                                    Mas2 = mas1(1).Split("*")
                                                    For io As Integer = 0 To (Mas2.Length / 6) - 1
                                                        If Mas2(io * 6) = massPAM Then
                                                            Dim punkt As String = Mas2((io * 6) + 1) ''план-факт длина строится
                                                            ' An empty punkt leaves stroka empty, so the next
                                                            ' selected row tries again.
                                                            If punkt <> "" Then
                                                                Try
                                                                    ' Each massplan1 row pairs a column 18 entry name
                                                                    ' (slot 0) with a cable mark (slot 1) and a count
                                                                    ' (slot 2). schetchiki counts the names filled in
                                                                    ' from column 18, with room for 101 entries.
                                                                    Dim massplan1(100, 2) As String 'поставленный план 
                                                                    Dim schetchiki As Integer = 0
                                                                    Try 'поставленный факт марки
                                                                        Dim mas25 As String() = DataGridView2(18, i).Value.ToString.Split("^") 'план факт
                                                                        For io23 = 0 To mas25.Length - 1
                                                                            Dim mas26 As String() = mas25(io23).Split("*")
                                                                            massplan1(io23, 0) = mas26(0)
                                                                            schetchiki = schetchiki + 1
                                                                        Next
                                                                    Catch

                                                                    End Try

                                                                    'найти первые марки в строке
                                                                    Try
                                                                        ' The marks come from the first row of the base
                                                                        ' table whose column 2 is 'Открытая траншея' and
                                                                        ' whose column 1 equals punkt.
                                                                        For lk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1 'перебираем базу участков
                                                                            If Первоначальная_База.DataGridView8(2, lk).Value = "Открытая траншея" And Первоначальная_База.DataGridView8(1, lk).Value = punkt Then 'нашли выноска по траншее и названию строке
                                                                                Dim nazvcablold As String = ""
                                                                                ' проверочный цикл
                                                                                If Первоначальная_База.DataGridView8(7, lk).Value <> "" Then
                                                                                    Dim plan_factPAMold As String() = Первоначальная_База.DataGridView8(7, lk).Value.ToString.Split("^")
                                                                                    Dim new1old0 As Integer = 0
                                                                                    Dim schetchiki1 As Integer = 0
                                                                                    For ul = 0 To plan_factPAMold.Length - 1
                                                                                        If new1old0 = 0 Then
                                                                                            Dim planChasti() As String = plan_factPAMold(ul).Split("*")
                                                                                            If planChasti.Length = 1 Then
                                                                                                massplan1(schetchiki1, 1) = planChasti(0)
                                                                                                massplan1(schetchiki1, 2) = "" ' кол-во
                                                                                            Else
                                                                                                massplan1(schetchiki1, 1) = planChasti(0)
                                                                                                massplan1(schetchiki1, 2) = planChasti(1) 'кол-во
                                                                                            End If

                                                                                            new1old0 = 1
                                                                                            schetchiki1 = schetchiki1 + 1
                                                                                        Else
                                                                                            new1old0 = 0
                                                                                        End If
                                                                                    Next
                                                                                Else ' если была изменина
                                                                                    ' Otherwise column 3 is split on '#'. Each part
                                                                                    ' loses its first six fields ended by '^', the
                                                                                    ' remainders are joined again with '^', and the
                                                                                    ' first '*'-separated item with field 8 'Кабель' and
                                                                                    ' field 1 '1' gives one mark. That mark is then
                                                                                    ' applied to every entry with no count. For
                                                                                    ' 'a^b^c^d^e^f^rest' the part kept is 'rest'.
                                                                                    Try
                                                                                        Dim nazvCabl As String = ""

                                                                                        Dim nazvCablByla As String() = Первоначальная_База.DataGridView8(3, lk).Value.ToString.Split("#") 'строка с кабелем до проектной

                                                                                        For o = 0 To nazvCablByla.Length - 1
                                                                                            Dim u As Integer = 1
                                                                                            Do
                                                                                                nazvCablByla(o) = nazvCablByla(o).Remove(0, nazvCablByla(o).IndexOf("^") + 1)


                                                                                                u = u + 1
                                                                                            Loop While u <= 6

                                                                                            If o = 0 Then
                                                                                                nazvCabl = nazvCablByla(o)
                                                                                            Else
                                                                                                nazvCabl = nazvCabl + "^" + nazvCablByla(o)
                                                                                            End If

                                                                                        Next
                                                                                        If nazvCabl <> "" Then
                                                                                            Dim massChastei As String() = nazvCabl.Split("^")
                                                                                            For l3 = 0 To massChastei.Length - 1
                                                                                                Dim massChast As String() = massChastei(l3).Split("*")
                                                                                                If massChast(8) = "Кабель" And massChast(1) = "1" Then
                                                                                                    nazvcablold = massChast(0)
                                                                                                    Exit For
                                                                                                End If
                                                                                            Next
                                                                                        End If
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                    'Здесь пришел старый кабель в выноску
                                                                                    For l2 = 0 To schetchiki - 1
                                                                                        massplan1(l2, 1) = nazvcablold
                                                                                        massplan1(l2, 2) = ""
                                                                                    Next
                                                                                End If
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                    Catch ex As Exception

                                                                    End Try
                                                                    'здесь уже вставляем строку
                                                                    Try
                                                                        ' Each entry becomes a line ' - name (mark)', or ' -
                                                                        ' name (countхmark)' when the count is neither empty
                                                                        ' nor '1'. Name A1, mark M and count 2 give ' - A1
                                                                        ' (2хM)'. Lines after the first are joined with
                                                                        ' CRLF.
                                                                        For l1 = 0 To schetchiki - 1
                                                                            If l1 = 0 Then
                                                                                If massplan1(l1, 2) = "" Or massplan1(l1, 2) = "1" Then
                                                                                    stroka = " - " + massplan1(l1, 0) + " (" + massplan1(l1, 1) + ")"
                                                                                Else
                                                                                    stroka = " - " + massplan1(l1, 0) + " (" + massplan1(l1, 2) + "х" + massplan1(l1, 1) + ")"
                                                                                End If
                                                                            Else
                                                                                If massplan1(l1, 2) = "" Or massplan1(l1, 2) = "1" Then
                                                                                    stroka = stroka + vbCrLf + " - " + massplan1(l1, 0) + " (" + massplan1(l1, 1) + ")"
                                                                                Else
                                                                                    stroka = stroka + vbCrLf + " - " + massplan1(l1, 0) + " (" + massplan1(l1, 2) + "х" + massplan1(l1, 1) + ")"
                                                                                End If
                                                                            End If
                                                                        Next
                                                                    Catch ex As Exception
                                                                    End Try

                                                                Catch
                                                                End Try

                                                            End If
                                                            ' The first group whose key matches ends the search,
                                                            ' whether or not it produced any marks.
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
                        Next

                    End If

                    ' A line with no selected rows is reported and the loop moves on to the next
                    ' name. Form4 is closed before the message appears.
                    If FlagOdinUsl1 = 0 Then
                        Try
                            Form4.Close()
                        Catch ex As Exception
                        End Try
                        MsgBox("НЕ обнаружена линия: " + mas(ot), MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        flag8 = 1
                        'если длина изменилась то точки
                        If Not izl_x_max = izl_x_min Or Not izl_y_max = izl_y_min Then
                            massOP(0) = izl_x_min
                            massOP(1) = izl_y_min
                            massOP1(0) = izl_x_max
                            massOP1(1) = izl_y_max
                        Else
                            massOP(0) = izl_x_min - 30
                            massOP(1) = izl_y_min - 30
                            massOP1(0) = massOP(0) + 60
                            massOP1(1) = massOP(1) + 60
                        End If

                        ' The heading names the line and the scope. In the two range modes the raw
                        ' text box contents are echoed, for example ' (участок т.3+150-5)'.
                        Dim NAZNCABL As String = ""
                        If ToolStripComboBox6.SelectedIndex = 0 Then NAZNCABL = " (вся линия)"
                        If ToolStripComboBox6.SelectedIndex = 1 Then NAZNCABL = " (участок т." + ToolStripTextBox2.Text + "-" + ToolStripTextBox3.Text + ")"
                        If ToolStripComboBox6.SelectedIndex = 2 Then NAZNCABL = " (участок между муфтами " + ToolStripTextBox2.Text + "-" + ToolStripTextBox3.Text + ")"
                        NAZNCABL = NAZNCABL + vbNewLine + stroka

                        If znach = "" Then
                            znach = mas(ot) + NAZNCABL
                        Else
                            znach = znach + vbNewLine + mas(ot) + NAZNCABL
                        End If

                        ' Lengths are formatted with the shared Первоначальная.OKRUGLENIE pattern.
                        ' The 'в т.ч.' block appears only when the closed-crossing or pipe length
                        ' is non-zero, and each sub-line only when its own value is non-zero.
                        znach = znach + vbNewLine + "Общая (установ.) длина: " + Format(lold1, Первоначальная.OKRUGLENIE) + " м"
                        znach = znach + vbNewLine + "Длина трассы по плану: " + Format(lold, Первоначальная.OKRUGLENIE) + " м"
                        If lold11 <> 0 Or lold10 <> 0 Then
                            znach = znach + vbNewLine + "в т.ч.:"
                            If lold11 <> 0 Then
                                znach = znach + vbNewLine + "Длина закрытых переходов: " + Format(lold11, Первоначальная.OKRUGLENIE) + " м"

                            End If
                            If lold10 <> 0 Then
                                znach = znach + vbNewLine + "Длина трубных переходов: " + Format(lold10, Первоначальная.OKRUGLENIE) + " м"
                            End If
                        End If

                        ' The closed-crossing count line appears only when at least one 'ГНБ' row
                        ' was selected.
                        If lold15 <> 0 Then znach = znach + vbNewLine + "N закрытых переходов: " + CStr(lold15) + " шт."
                        ' Typed joint counts, which only the filter mode sets, come first: the
                        ' total and the breakdown are taken from lold12 and lold13. Otherwise the
                        ' untyped total lold14 is shown when it is non-zero.
                        If lold12 <> 0 Or lold13 <> 0 Then
                            znach = znach + vbNewLine + "N (общее) муфт: " + CStr(lold12 + lold13) + " шт."
                            znach = znach + vbNewLine + "в т.ч.:"
                            If lold12 <> 0 Then znach = znach + vbNewLine + "- соединительных: " + CStr(lold12) + " шт."
                            If lold13 <> 0 Then znach = znach + vbNewLine + "- транспозиционных: " + CStr(lold13) + " шт."

                        Else
                            If lold14 <> 0 Then znach = znach + vbNewLine + "N (общее) муфт: " + CStr(lold14) + " шт."
                        End If


                    End If


                Next

            End If

        Catch
        End Try

        'Если есть опоры
        Try
            ' Support summary: nachOpora and konOpora hold the first selected and last counted
            ' support numbers, and znachplana sums plan lengths. kolstol counts the supports, and
            ' massplan tallies repeated DISTANCE values in up to 101 slots.
            Dim nachOpora As String = "" 'первая опора
            Dim konOpora As String = "" 'последняя опора
            Dim znachplana As Double = 0
            Dim massplan(100, 1) As String  'поставленный план 
            Dim schet1u As Integer = 0
            Dim schet1 As Integer = 0
            Dim kolMO As Double = 0
            Dim kolstol As Integer = 0
            Dim kolstolsz0 As Integer = 0
            Dim kolstolsz1 As Integer = 0
            Dim kolstolsz2 As Integer = 0
            Dim kolstolsz3 As Integer = 0

            ' When this branch runs, the earlier checks have left Namelinii empty and NameliniiV
            ' holding a single name, so the loop runs once.
            If NameliniiV <> "" Then 'сводный стул
                'Перебираем линии
                Dim maswE() As String
                maswE = NameliniiV.Split("^")
                For ote = 0 To maswE.Length - 1
                    'Перебираем опоры
                    Dim fll4 As Integer = 0
                    Dim NEodinNazvUslov5 As String = "" ' промежуточная строка
                    Dim oporyNaideny As Integer = 0 'обнаружены ли опоры линии
                    Dim NEodinNazvUslov6 As String = "" 'переменная названий опор
                    ' проверка одинаковых названий
                    MASSIVPAM(maswE(ote))

                    Try
                        ' The duplicate scan works as for cables, here on the support numbers in
                        ' column 3. Declining the prompt jumps to Met1, which skips counting but
                        ' still clears the grid.
                        For izg = 0 To DataGridView10.RowCount - 2
                            If NEodinNazvUslov5.Contains(" " + DataGridView10(3, izg).Value + " ") = False Then
                                For j = izg + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, izg).Value = DataGridView10(3, j).Value Then
                                        NEodinNazvUslov5 = NEodinNazvUslov5 + " " + DataGridView10(3, izg).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If NEodinNazvUslov5 <> "" Then
                            NEodinNazvUslov5 = "На трассе: " + maswE(ote) + "-одинаковые опоры №:" + NEodinNazvUslov5
                            otvet = NEodinNazvUslov5 + vbCr + "Продолжить???"
                            zag0 = "Сообщение"
                            rez = MsgBox(otvet, inser + MsgBoxStyle.Question + TopMostMsg, zag0)
                            If rez = MsgBoxResult.No Or rez = MsgBoxResult.Cancel _
                        Or rez = MsgBoxResult.Abort Or rez = MsgBoxResult.Ignore Then
                                GoTo Met1
                            End If

                        End If

                    Catch
                    End Try
                    If DataGridView10.RowCount <> 0 Then
                        For i = 0 To DataGridView10.RowCount - 1
                            Form4.ProgressBar1.PerformStep()
                            Dim strokaVybrana As Integer = 0
                            ' In range mode, rows numbered '-//-' are skipped and the rest are
                            ' tested on key column 38. Whole-line mode takes every row.
                            If poDiapazonu = 1 Then 'если по точкам
                                'проверяем -скрыто или нет 
                                If DataGridView10(3, i).Value <> "-//-" Then
                                    ' Supports use a closed range on column 38: granicaNach <= key <=
                                    ' granicaKon. Cable rows stop before granicaKon.
                                    If granicaNach <= (DataGridView10(38, i).Value) And granicaKon >= (DataGridView10(38, i).Value) Then

                                        strokaVybrana = 1
                                    End If
                                End If
                            Else
                                strokaVybrana = 1
                            End If

                            'если нашли линию по проверке
                            If strokaVybrana = 1 Then
                                Dim PtrSTol2 As Object = DataGridView10(11, i).Value
                                ' Column 1 holds a collection; the .value of its first item is the
                                ' plan length added to znachplana below.
                                Dim PtrString2 As Object = DataGridView10(1, i).Value

                                ' The first selected row, whatever its type, gives the starting
                                ' support number for the heading.
                                If nachOpora = "" Then nachOpora = DataGridView10(3, i).Value

                                ' The Tag of column 0 tells the two support block kinds apart, and
                                ' each kind has its own rules for main line and for counting. Rows
                                ' with any other Tag only set nachOpora and the found flag.
                                If DataGridView10(0, i).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    'проверяем условие-магистраль
                                    If DataGridView10(6, i).Value <> "Абонентское ответвление" And DataGridView10(7, i).Value = "Магистральная линия" Then
                                        If DataGridView10(39, i).Value.ToString.Contains("(только опора)") = False Then
                                            If poDiapazonu = 1 Then 'если по точкам
                                                'проверяем -скрыто или нет 
                                                If granicaKon <> DataGridView10(38, i).Value Then
                                                    znachplana = znachplana + PtrString2(0).value

                                                End If
                                            Else
                                                'все точки
                                                znachplana = znachplana + PtrString2(0).value
                                            End If
                                        End If
                                    End If

                                    ' Only 'Основная трасса' rows count as supports and move
                                    ' konOpora forward. Their DISTANCE column value is tallied in
                                    ' massplan.
                                    If DataGridView10(6, i).Value = "Основная трасса" Then
                                        konOpora = DataGridView10(3, i).Value
                                        kolstol = kolstol + 1
                                        'одинаковые стены
                                        Dim oldlengs As String = ""


                                        oldlengs = DataGridView10(DISTANCE, i).Value

                                        ' The tally scans slots 0 to schet1u. A matching value
                                        ' gets its count raised; otherwise the slot at schet1u
                                        ' takes the value with count 1 and schet1u grows. Setting
                                        ' rl to schet1u ends the loop, because the For bound was
                                        ' fixed on entry. The values 40, 40, 35 give the slots
                                        ' ('40','2') and ('35','1').
                                        For rl = 0 To schet1u
                                            If massplan(rl, 0) = oldlengs Then
                                                massplan(rl, 1) = CInt(massplan(rl, 1)) + 1
                                                Exit For
                                            End If


                                            If massplan(rl, 0) <> oldlengs And rl = schet1u Then
                                                massplan(rl, 0) = oldlengs
                                                massplan(rl, 1) = "1"
                                                schet1u = schet1u + 1
                                                rl = schet1u
                                            End If
                                        Next
                                        Try
                                            ' The ToolTipText of column 40 is tallied into
                                            ' kolstolsz0 to kolstolsz3 for '0' (or empty), '1',
                                            ' '2' and '3'. Any other text is not counted.
                                            If DataGridView10(40, i).ToolTipText = "0" Or DataGridView10(40, i).ToolTipText = "" Then
                                                kolstolsz0 = kolstolsz0 + 1
                                            End If
                                            If DataGridView10(40, i).ToolTipText = "1" Then
                                                kolstolsz1 = kolstolsz1 + 1
                                            End If
                                            If DataGridView10(40, i).ToolTipText = "2" Then
                                                kolstolsz2 = kolstolsz2 + 1
                                            End If
                                            If DataGridView10(40, i).ToolTipText = "3" Then
                                                kolstolsz3 = kolstolsz3 + 1
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If

                                End If

                                ' For 'Блок_Опора_Нилед' rows, plan length comes from main-line
                                ' rows not typed '2. Только опора', with the same granicaKon
                                ' exclusion in range mode.
                                If DataGridView10(0, i).Tag = "Блок_Опора_Нилед" Then
                                    Dim PtrSTol1 As Object = DataGridView10(17, i).Value
                                    'проверяем условие-магистраль
                                    If DataGridView10(6, i).Value <> "2. Только опора" And DataGridView10(7, i).Value = "Магистральная линия" Then

                                        If poDiapazonu = 1 Then 'если по точкам
                                            'проверяем -скрыто или нет 
                                            If granicaKon <> DataGridView10(38, i).Value Then
                                                znachplana = znachplana + PtrString2(0).value
                                            End If
                                        Else
                                            'все точки
                                            znachplana = znachplana + PtrString2(0).value
                                        End If
                                    End If

                                    'проверяем: проверяем-абонентский стул или нет
                                    If DataGridView10(6, i).Value <> "3. Ответвление" And DataGridView10(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                        konOpora = DataGridView10(3, i).Value
                                        kolstol = kolstol + 1
                                        'одинаковые стулья
                                        Dim oldlengs1 As String = ""
                                        oldlengs1 = DataGridView10(DISTANCE, i).Value


                                        For rl1 = 0 To schet1u
                                            If massplan(rl1, 0) = oldlengs1 Then
                                                massplan(rl1, 1) = CInt(massplan(rl1, 1)) + 1
                                                Exit For
                                            End If

                                            If massplan(rl1, 0) <> oldlengs1 And rl1 = schet1u Then
                                                massplan(rl1, 0) = oldlengs1
                                                massplan(rl1, 1) = "1"
                                                schet1u = schet1u + 1
                                                rl1 = schet1u
                                            End If
                                        Next
                                        Try
                                            Dim lochki5 As String = PtrSTol1(19).TextString
                                            If lochki5 = "0" Or lochki5 = "" Then
                                                kolstolsz0 = kolstolsz0 + 1
                                            End If
                                            If lochki5 = "1" Then
                                                kolstolsz1 = kolstolsz1 + 1
                                            End If
                                            If lochki5 = "2" Then
                                                kolstolsz2 = kolstolsz2 + 1
                                            End If
                                            If lochki5 = "3" Then
                                                kolstolsz3 = kolstolsz3 + 1
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If

                                'дальше 
                                oporyNaideny = 1
                            End If
                        Next
                    End If
                    ' A line whose rows were all filtered out, or whose grid is empty, is reported
                    ' as not found, and flag8 stays unchanged.
                    If oporyNaideny = 0 Then
                        MsgBox("НЕ обнаружена линия: " + maswE(ote), MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        flag8 = 1
                        'выноска
                        znach = maswE(ote) + " (" + nachOpora + " - " + konOpora + "):" + vbNewLine + "Длина трассы по плану, м - " + Format(znachplana, Первоначальная.OKRUGLENIE) + vbNewLine + "Количество опор, шт. - " + CStr(kolstol)
                    End If
Met1:
                    ' Met1 is reached both after counting and when the duplicate prompt is
                    ' declined. DataGridView10 is emptied and the progress bar is filled before
                    ' the next name.
                    DataGridView10.RowCount = 0
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                    For tt = 0 To 100
                        Form4.ProgressBar1.PerformStep()
                    Next
                Next
            End If
        Catch
        End Try

        'Выноска
        If flag8 = 1 Then

            ' The progress bar is pushed on and Form4 is closed before drawing, so the form is
            ' gone while the leader is created.
            For tut = 0 To 200
                Form4.ProgressBar1.PerformStep()
            Next
            Try
                Form4.Close()
            Catch ex As Exception
            End Try
            Dim myLayer As Object
            Try
                ' Adding the layer is wrapped in its own Try, so an error there does not stop the
                ' leader. The leader below is assigned to the layer by name.
                myLayer = Кабель_основная.Activdoc.Layers.Add("Кабель_Выноска трассы")
            Catch ex As Exception
            End Try
            Try
                Dim Ptr As Object = Nothing


                ' Two 3D points are flattened into six doubles: the pick point and a point 10
                ' units right and 20 up, both at Z = 0.
                Dim tochkiVynoski(5) As Double
                tochkiVynoski(0) = tochkavcrtavki(0)
                tochkiVynoski(1) = tochkavcrtavki(1)
                tochkiVynoski(2) = 0
                tochkiVynoski(3) = tochkavcrtavki(0) + 10
                tochkiVynoski(4) = tochkavcrtavki(1) + 20
                tochkiVynoski(5) = 0


                ' The multileader is created in model space from these vertices. Its text is the
                ' whole znach string, and the application view is refreshed afterwards.
                Ptr = Кабель_основная.Activdoc.ModelSpace.AddMLeader(tochkiVynoski, 0)
                Ptr.Layer = "Кабель_Выноска трассы"
                Ptr.TextString = znach
                Кабель_основная.AcadApp.Update()
            Catch ex As Exception

            End Try
            'зум и обновить
            Try
                ' The zoom window is 40 wide and 60 high, centred on the pick point, so a pick at
                ' (100,200) zooms to (80,170)-(120,230).
                massOP(0) = tochkavcrtavki(0) - 20
                massOP(1) = tochkavcrtavki(1) - 30
                massOP1(0) = tochkavcrtavki(0) + 20
                massOP1(1) = tochkavcrtavki(1) + 30
                Кабель_основная.Activdoc.Application.ZoomWindow(massOP, massOP1)
            Catch
            End Try
            '--------------------------------------------------------
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim teloform As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                teloform.Height = rng.Next(100, 100)

                teloform.Show()
            Catch
            End Try
            '--------------------------------
        End If

' Met is the common exit for refusals, cancellations and errors as well as for the normal end.
' Form4 is closed again, and a failure of that close is ignored.
Met:
        Try
            Form4.Close()
        Catch
        End Try
    End Sub
End Class
