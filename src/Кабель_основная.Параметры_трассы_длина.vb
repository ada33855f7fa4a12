' Works out a cable route's lengths, crossings and couplings from the current drawing and shows
' them as a text report. The click handler first checks the AutoCAD connection and the form's
' inputs, then resolves the part of the route to measure. That part is the whole line, a range of
' point numbers, a range between two numbered couplings, or objects picked on screen. For each
' line name in Namelinii, it sums the rows of DataGridView2 and DataGridView22 that pass the range
' and cable filters into one report block. The form-level flag OKOF and the grids are shared with
' MASSIVtab and MASSIVVIBtab across clicks. Every early exit jumps to Вылет, which restores the
' toolbar.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each validation failure shows a message and jumps to Вылет. The checks run in a fixed order:
    ''' AutoCAD, line list, line name, active file, then the point or coupling inputs. After that
    ''' comes a Yes/No/Cancel confirmation, and only a Yes lets the calculation start.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem10.Click

        ' The AutoCAD checks run only when progIDstr is the AutoCAD ProgID. With any other ProgID,
        ' the handler goes straight to the form checks without touching AcadApp or Activdoc.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' If CreateObject, reading ActiveDocument or setting Visible throws, the user is
                ' told AutoCAD is not running and the handler exits. Activdoc is used later by the
                ' on-screen selection.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Вылет
            End Try
            Try
                ' A non-quiescent state means AutoCAD is busy with a command, so the handler
                ' stops. If the state query itself throws, that is ignored and processing
                ' continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Вылет
                End If
            Catch ex As Exception

            End Try
        End If

        Try
            ' While the Линии list is still visible, the user has not yet confirmed a line, so no
            ' name is available to measure.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Вылет
            End If
        Catch ex As Exception

        End Try
        Try
            ' And binds tighter than Or here. The check fails when the combo box is empty and
            ' linii is 0, or when the combo box still shows the file-processing text, whatever
            ' linii is.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Вылет
            End If
        Catch ex As Exception

        End Try
        Try
            ' A red status label marks that the active drawing differs from ActName. Computing
            ' against the grids would then mix data from another file.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " & ActName & vbCr & "или обновите файл", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Вылет
            End If
        Catch ex As Exception

        End Try

        ' Point-range mode needs both numbers.
        If RadioButton2.Checked = True And (TextBox49.Text = "" Or TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo Вылет
        End If

        ' Coupling mode needs at least one number. An empty side is treated later as an open end
        ' of the range.
        If RadioButton3.Checked = True And (TextBox49.Text = "" And TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo Вылет
        End If

        ' i and k are the lower and upper bounds compared against column 3 of DataGridView2. a = 1
        ' switches range filtering on in the row loop. With a = 0, every row is a candidate.
        Dim i, k, a As Integer : a = 0
        i = 0 : k = 0
        Try
            ' Point numbers are parsed only when linii is 0. In point mode with linii not 0, a
            ' stays 0 and the whole line is measured.
            If RadioButton2.Checked = True And linii = 0 Then
                a = 1
                Dim rege = "[0-9]+(\[0-9]+)?"
                Dim regu As String : regu = ""

                If TextBox49.Text = "" Then
                    i = 0
                Else
                    regu = TextBox49.Text
                    Dim mass() As String
                    ' Each match is a run of digits. One number N gives N*10000, and two numbers N
                    ' and M give N*10000+M. For example, "12.3" yields {"12","3"} and i = 120003.
                    ' With three or more numbers, i stays 0. The strings are converted to Integer
                    ' implicitly, and any conversion failure is swallowed by the surrounding
                    ' Catch.
                    mass = (From m As Match In Regex.Matches(regu, rege) Select m.Groups(0).Value).ToArray()
                    If mass.Length = 1 Then
                        i = mass(0) * 10000
                    End If
                    If mass.Length = 2 Then
                        i = mass(0) * 10000 + mass(1)
                    End If
                End If
                If TextBox50.Text = "" Then
                    ' With no end point, 100000000 acts as an upper bound above any encoded
                    ' number. The row test uses k exclusively (value < k).
                    k = 100000000
                Else
                    regu = TextBox50.Text
                    Dim mass() As String
                    mass = (From m As Match In Regex.Matches(regu, rege) Select m.Groups(0).Value).ToArray()
                    If mass.Length = 1 Then
                        k = mass(0) * 10000
                    End If
                    If mass.Length = 2 Then
                        k = mass(0) * 10000 + mass(1)
                    End If
                End If
                ' The bounds are checked here because an inverted range would select nothing.
                If i > k Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Вылет
                End If
            End If
        Catch ex As Exception

        End Try

        Dim ssg As String : ssg = "Вы уверены, что хотите ОПРЕДЕЛИТЬ параметры трассы???"
        Dim stx As New MsgBoxStyle
        stx = MsgBoxStyle.YesNoCancel
        Dim tio As String : tio = "Сообщение"
        Dim Nepar As MsgBoxResult
        ' Any answer other than Yes cancels. TopMostMsg is added to the style flags.
        Nepar = MsgBox(ssg, stx + MsgBoxStyle.Question + TopMostMsg, tio)
        If Nepar = MsgBoxResult.No Or Nepar = MsgBoxResult.Cancel Or Nepar = MsgBoxResult.Abort Or Nepar = MsgBoxResult.Ignore Then
            GoTo Вылет
        End If

        Dim oSSet_KVL = Nothing
        ' In selection mode, the user picks the route objects in the drawing. The resulting
        ' selection set is passed to MASSIVVIBtab instead of loading the whole line.
        If RadioButton4.Checked = True Then

            FunActiv()

            Try
                MsgBox("Выберите кабельную линию в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception

            End Try
            Dim aa = Nothing

            Try
                Dim nabory = Activdoc.SelectionSets
                ' Any existing set named "Brirolio72" is deleted first. SelectionSets.Add throws
                ' if the name already exists, so leaving it would make every repeated click fail.
                ' The loop variable reuses oSSet_KVL, which is reassigned below.
                For Each oSSet_KVL In nabory
                    If oSSet_KVL.Name = "Brirolio72" Then
                        oSSet_KVL.Delete()
                        Exit For
                    End If
                Next
                ' This is an AutoCAD selection filter. Group code -4 with "<OR" and "OR>" brackets
                ' the alternatives, and each group code 0 entry names an entity type. The user can
                ' therefore pick only block references, lightweight polylines and multilines.
                Dim FiltrType(4) As Short
                Dim FiltrData(4)
                FiltrType(0) = -4
                FiltrData(0) = "<OR"
                FiltrType(1) = 0
                FiltrData(1) = "insert"
                FiltrType(2) = 0
                FiltrData(2) = "LWPOLYLINE"
                FiltrType(3) = 0
                FiltrData(3) = "MLINE"
                FiltrType(4) = -4
                FiltrData(4) = "OR>"
                ' Any exception in creating or filling the set, including a cancelled pick, also
                ' goes to Вылет.
                oSSet_KVL = Activdoc.SelectionSets.Add("Brirolio72")
                oSSet_KVL.SelectOnScreen(FiltrType, FiltrData)
                ' An empty selection ends the command before any grid work.
                If oSSet_KVL.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    GoTo Вылет
                End If
            Catch ex As Exception
                GoTo Вылет
            End Try
        End If

        ' Panel1 is hidden once all checks have passed and the calculation is about to run.
        Panel1.Visible = False

        Dim Naimen_namelinii As String = ""
        Dim br As Integer
        Dim NotFind As String
        br = 0
        NotFind = ""
        ' Extents are collected across all processed lines, because these four values are not
        ' reset per line. Despite their names, max_y and min_x track the largest and smallest
        ' first coordinate, and max_y_do and min_y track the second. The start values of ±1E+08
        ' and 1E+09 are passed by any real point on the first comparison.
        Dim minxmaxy(2), minxmaxydo(2) As Double
        Dim min_x As Double = 1E+09
        Dim max_y As Double = -1E+08
        Dim min_y As Double = 1E+09
        Dim max_y_do As Double = -1E+08

        Try
            ' With an empty Namelinii, nothing is computed, br stays 0 and the report box is
            ' cleared.
            If Namelinii <> "" Then

                ' Namelinii may hold several line names joined by "^". Each one gets its own block
                ' in the report.
                Dim pstr() As String = Namelinii.Split(New Char() {"^"c})

                For l = 0 To pstr.Length - 1
                    Dim Naimen_namelinii_k As String
                    Dim port As String : port = "" : Naimen_namelinii_k = ""
                    ' These totals restart for every line name. dlina_plan is the installed
                    ' length, dlina_actual the drawn length, dlina_truba the "ГНБ" length and
                    ' dlina_vsego_fact the pipe length. dlina_gnb_vsego counts "ГНБ" rows, dlina_m
                    ' counts couplings, and dlina_g and dlina_sh count the two coupling kinds.
                    Dim dlina_plan, dlina_actual, dlina_g, dlina_m, dlina_sh, dlina_vsego_fact, dlina_gnb_vsego, dlina_truba As Double
                    dlina_plan = 0 : dlina_actual = 0 : dlina_g = 0 : dlina_m = 0 : dlina_sh = 0 : dlina_vsego_fact = 0 : dlina_gnb_vsego = 0 : dlina_truba = 0
                    Dim vvv(10000, 20)
                    Dim ray, ii As Integer
                    ray = 0 : ii = 0
                    Try
                        ' OKOF = 0 means the grids must be reloaded for this line. MASSIVVIBtab
                        ' receives the screen selection and MASSIVtab receives only the name, and
                        ' errors from either call are ignored. When OKOF is already 1, the
                        ' existing grid contents are reused and only the progress bar is prepared.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBtab(pstr(l), oSSet_KVL)
                                Catch ex As Exception

                                End Try
                            Else
                                Try
                                    MASSIVtab(pstr(l))
                                Catch ex As Exception

                                End Try
                            End If
                            ' The flag is set even if the load threw. A later click therefore
                            ' reuses whatever the grids hold, unless the reset at nnn clears it.
                            OKOF = 1
                        Else
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For i1 = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(i1).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ' The maximum covers only DataGridView2 rows, while DataGridView22
                            ' rows also call PerformStep. ProgressBar keeps its Value from going
                            ' above Maximum.
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch ex As Exception

                    End Try
                    '------------------------------------------------------------------------------------------------
                    Try
                        ' This collects the section numbers (column 2) of rows that share a column
                        ' 3 value with a later row. Each number is wrapped in spaces, so the
                        ' Contains check adds it only once. For example, sections 4 and 7 with the
                        ' same column 3 value give " 4 ".
                        Dim povtor As String : povtor = ""
                        ' The outer loop stops one row early because the last row has no later row
                        ' to compare against.
                        For pov = 0 To DataGridView2.RowCount - 2
                            If ComboBox3.SelectedIndex <= 0 Then
                                If povtor.Contains(" " + DataGridView2(2, pov).Value + " ") = False Then
                                    For pov1 = pov + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2(3, pov).Value = DataGridView2(3, pov1).Value Then
                                            povtor = povtor + " " + DataGridView2(2, pov).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' With a specific cable chosen in ComboBox3, only rows that carry
                                ' that cable are checked. Column 18 holds "^"-separated cable
                                ' entries whose first "*" field is the cable name.
                                Dim kabeli() = (DataGridView2(18, pov).Value.ToString.Split("^"))
                                For d = 0 To kabeli.Length - 1
                                    Dim polyaKabelya() = kabeli(d).Split("*")
                                    If polyaKabelya(0) = ComboBox3.Text Then
                                        If povtor.Contains(" " + DataGridView2(2, pov).Value + " ") = False Then
                                            For pov1 = pov + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2(3, pov).Value = DataGridView2(3, pov1).Value Then
                                                    povtor = povtor + " " + DataGridView2(2, pov).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        ' Duplicates only prompt the user. Declining skips this line's totals
                        ' through nnn, and the remaining line names are still processed.
                        If povtor <> "" Then
                            povtor = "На трассе: " & pstr(l) & "-одинаковые участки №:" & povtor
                            ssg = povtor & vbCr & "Продолжить???"
                            tio = "Сообщение"
                            Nepar = MsgBox(ssg, stx + MsgBoxStyle.Question + TopMostMsg, tio)
                            If Nepar = MsgBoxResult.No Or Nepar = MsgBoxResult.Cancel Or Nepar = MsgBoxResult.Abort Or Nepar = MsgBoxResult.Ignore Then
                                GoTo nnn
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    '-------------------------------------------------------------------------------
                    Try
                        ' Coupling mode recomputes the bounds for each line, from the column 3
                        ' values of the coupling rows whose numbers match the inputs.
                        If RadioButton3.Checked = True Then
                            a = 1
                            k = 100000000
                            i = 0
                            Dim naidenaNach, naidenaKon As Double
                            naidenaNach = 0 : naidenaKon = 0
                            Dim regu As String
                            ' An empty input counts as already found. Its bound then stays at 0 or
                            ' 100000000, leaving that end of the range open.
                            If TextBox49.Text = "" Then naidenaNach = 1
                            If TextBox50.Text = "" Then naidenaKon = 1
                            For x = 0 To DataGridView2.RowCount - 1
                                If DataGridView2(6, x).Value = "Муфта" Then
                                    regu = ""
                                    Dim rege = "[0-9]+(\[0-9]+)?"
                                    Dim mass() As String
                                    ' Column 14 holds the coupling label. The label is trimmed
                                    ' from its first digit run onward, so "М 5" becomes "5". That
                                    ' text must equal the typed number exactly.
                                    mass = (From m As Match In Regex.Matches(DataGridView2(14, x).Value, rege) Select m.Groups(0).Value).ToArray()
                                    If mass.Length <> 0 Then
                                        regu = DataGridView2(14, x).Value.ToString.Remove(0, DataGridView2(14, x).Value.ToString.IndexOf(mass(0)))
                                    End If
                                    ' If several couplings match, each later match overwrites the
                                    ' bound until both ends have been found.
                                    If TextBox49.Text <> "" And regu = TextBox49.Text Then
                                        i = DataGridView2(3, x).Value
                                        naidenaNach = 1
                                    End If
                                    If TextBox50.Text <> "" And regu = TextBox50.Text Then
                                        k = DataGridView2(3, x).Value
                                        naidenaKon = 1
                                    End If
                                    If naidenaNach = 1 And naidenaKon = 1 Then Exit For
                                End If
                            Next
                            ' A missing coupling aborts the whole command through Вылет, including
                            ' any line names not yet processed, and no report is shown.
                            If (naidenaNach = 0 Or naidenaKon = 0) Then
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo Вылет
                            End If
                            ' This comparison is on column 3 values, not on the typed numbers, so
                            ' the couplings must appear in that order along the line.
                            If i > k Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                GoTo Вылет
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    '-------------------------------------------------

                    If DataGridView2.RowCount <> 0 Then
                        ' Every DataGridView2 row is tested. porog = 1 marks a row that passes the
                        ' range and cable filters and is added to the totals.
                        For m = 0 To DataGridView2.RowCount - 1
                            Dim porog As Integer
                            ToolStripProgressBar1.PerformStep()
                            porog = 0
                            If a = 1 Then
                                ' In range mode, rows whose column 2 is "-//-" are never counted.
                                If DataGridView2(2, m).Value <> "-//-" Then
                                    ' The range is half-open: i <= value < k. A row whose column 3
                                    ' equals the end point or end coupling is left out.
                                    If i <= DataGridView2(3, m).Value And k > DataGridView2(3, m).Value Then
                                        If ComboBox3.Items.Count = 0 Then
                                            porog = 1
                                        Else
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                porog = 1
                                            Else
                                                ' A row passes the cable filter when any of its
                                                ' column 18 entries names the cable selected in
                                                ' ComboBox3.
                                                Dim kabeli() = (DataGridView2(18, m).Value.ToString.Split("^"))
                                                For d = 0 To kabeli.Length - 1
                                                    Dim polyaKabelya() = kabeli(d).Split("*")
                                                    If polyaKabelya(0) = ComboBox3.Text Then
                                                        porog = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' Without range filtering, only the cable filter applies. An empty
                                ' combo box, or its first item, means all cables.
                                If ComboBox3.Items.Count = 0 Then
                                    porog = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        porog = 1
                                    Else
                                        Dim kabeli() = (DataGridView2(18, m).Value.ToString.Split("^"))
                                        For d = 0 To kabeli.Length - 1
                                            Dim polyaKabelya() = kabeli(d).Split("*")
                                            If polyaKabelya(0) = ComboBox3.Text Then
                                                porog = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            If porog = 1 Then
                                Dim chet
                                chet = Nothing
                                ' Column 12 holds a coordinate array. Index 0 feeds min_x and
                                ' max_y, and index 1 feeds min_y and max_y_do.
                                chet = DataGridView2(12, m).Value
                                If chet(0) > max_y Then max_y = chet(0)
                                If chet(0) < min_x Then min_x = chet(0)
                                If chet(1) > max_y_do Then max_y_do = chet(1)
                                If chet(1) < min_y Then min_y = chet(1)
                                ' The drawn length (column 8) is always summed, whatever the plan
                                ' value or cable.
                                dlina_actual += DataGridView2(8, m).Value
                                ' "ГНБ" rows are counted here. Their length goes to dlina_truba
                                ' below.
                                If DataGridView2(6, m).Value = "ГНБ" Then dlina_gnb_vsego += 1

                                If ComboBox3.Items.Count = 0 Then
                                    If DataGridView2(6, m).Value = "Муфта" Then dlina_m += 1
                                    ' A non-empty column 9 overrides the drawn length for the plan
                                    ' total. Otherwise column 8 is used.
                                    If DataGridView2(9, m).Value <> "" And DataGridView2(9, m).Value <> Nothing Then
                                        Try
                                            ' Dots are turned into commas before CDbl, which
                                            ' parses with the current culture. If parsing fails,
                                            ' the row adds nothing to either the plan or the "ГНБ"
                                            ' length.
                                            dlina_plan += CDbl(DataGridView2(9, m).Value.ToString.Replace(".", ","))
                                            If DataGridView2(6, m).Value = "ГНБ" Then dlina_truba += CDbl(DataGridView2(9, m).Value.ToString.Replace(".", ","))
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        dlina_plan += DataGridView2(8, m).Value
                                        If DataGridView2(6, m).Value = "ГНБ" Then dlina_truba += DataGridView2(8, m).Value
                                    End If
                                    Try
                                        ' Columns 24 and 25 are parallel ";"-separated lists, and
                                        ' a non-empty entry in 25 takes priority. For example,
                                        ' "10;20" and ";25" add 10 + 25 = 35. If column 25 has
                                        ' fewer entries, the index exception stops the loop and
                                        ' the amounts already added are kept.
                                        Dim s1() = DataGridView2(24, m).Value.ToString.Split(";")
                                        Dim s2() = DataGridView2(25, m).Value.ToString.Split(";")
                                        For i1 = 0 To s1.Length - 1
                                            If s2(i1) <> "" Then
                                                dlina_vsego_fact += s2(i1)
                                            Else
                                                dlina_vsego_fact += s1(i1)
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                Else
                                    ' The first ComboBox3 item behaves like no cable filter, so
                                    ' these totals match the branch for an empty combo box.
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        If DataGridView2(6, m).Value = "Муфта" Then dlina_m += 1
                                        If DataGridView2(9, m).Value <> "" And DataGridView2(9, m).Value <> Nothing Then
                                            Try
                                                dlina_plan += CDbl(DataGridView2(9, m).Value.ToString.Replace(".", ","))
                                                If DataGridView2(6, m).Value = "ГНБ" Then dlina_truba += CDbl(DataGridView2(9, m).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            dlina_plan += DataGridView2(8, m).Value
                                            If DataGridView2(6, m).Value = "ГНБ" Then dlina_truba += DataGridView2(8, m).Value
                                        End If
                                        Try
                                            Dim s1() = DataGridView2(24, m).Value.ToString.Split(";")
                                            Dim s2() = DataGridView2(25, m).Value.ToString.Split(";")
                                            For i1 = 0 To s1.Length - 1
                                                If s2(i1) <> "" Then
                                                    dlina_vsego_fact += s2(i1)
                                                Else
                                                    dlina_vsego_fact += s1(i1)
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        ' For one chosen cable, values come from that cable's own
                                        ' column 18 entry. Its fields are name*length*coupling
                                        ' kind.
                                        Dim kabeli1() = (DataGridView2(18, m).Value.ToString.Split("^"))
                                        For dd = 0 To kabeli1.Length - 1
                                            Dim polyaKabelya As String()
                                            polyaKabelya = kabeli1(dd).Split("*")
                                            If polyaKabelya(0) = ComboBox3.Text Then
                                                ' An empty per-cable length falls back to column 9,
                                                ' and then to column 8, as for all cables.
                                                If polyaKabelya(1) = "" Then
                                                    If DataGridView2(9, m).Value <> "" And DataGridView2(9, m).Value <> Nothing Then
                                                        Try
                                                            dlina_plan += CDbl(DataGridView2(9, m).Value.ToString.Replace(".", ","))
                                                            If DataGridView2(6, m).Value = "ГНБ" Then dlina_truba += CDbl(DataGridView2(9, m).Value.ToString.Replace(".", ","))
                                                        Catch ex As Exception
                                                        End Try
                                                    Else
                                                        dlina_plan += DataGridView2(8, m).Value
                                                        If DataGridView2(6, m).Value = "ГНБ" Then dlina_truba += DataGridView2(8, m).Value
                                                    End If
                                                Else
                                                    ' The per-cable length is parsed without a Try. A
                                                    ' bad value throws out to the outer Catch, which
                                                    ' abandons the rest of the current line.
                                                    dlina_plan += CDbl(polyaKabelya(1).Replace(".", ","))
                                                    If DataGridView2(6, m).Value = "ГНБ" Then dlina_truba += CDbl(polyaKabelya(1).Replace(".", ","))
                                                End If
                                                ' For a chosen cable, only couplings marked "Соед."
                                                ' or "Тран." are counted. Entries with fewer than
                                                ' three fields or another kind add nothing to
                                                ' dlina_m.
                                                If DataGridView2(6, m).Value = "Муфта" Then
                                                    If polyaKabelya.Length = 3 Then
                                                        If polyaKabelya(2) = "Соед." Then
                                                            dlina_g += 1
                                                            dlina_m += 1
                                                        End If
                                                        If polyaKabelya(2) = "Тран." Then
                                                            dlina_sh += 1
                                                            dlina_m += 1
                                                        End If
                                                    End If
                                                End If
                                                Try
                                                    Dim s1() = DataGridView2(24, m).Value.ToString.Split(";")
                                                    Dim s2() = DataGridView2(25, m).Value.ToString.Split(";")
                                                    ' Column 26 holds, for each ";" position, a "^" list
                                                    ' of cable*length pairs. The chosen cable's own
                                                    ' length wins over column 25, which wins over column
                                                    ' 24.
                                                    Dim s3() = DataGridView2(26, m).Value.ToString.Split(";")
                                                    For d1 = 0 To s3.Length - 1
                                                        Dim s333() = s3(d1).ToString.Split("^")
                                                        For d2 = 0 To s333.Length - 1
                                                            Dim s4() = s333(d2).ToString.Split("*")
                                                            If s4(0) = ComboBox3.Text Then
                                                                If s4(1) <> "" Then
                                                                    dlina_vsego_fact += s4(1)
                                                                Else
                                                                    If s2(d1) <> "" Then
                                                                        dlina_vsego_fact += s2(d1)
                                                                    Else
                                                                        dlina_vsego_fact += s1(d1)
                                                                    End If
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                Catch ex As Exception

                                                End Try
                                                ' Only the first column 18 entry for the chosen
                                                ' cable is used.
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ii = 1
                            End If
                        Next
                    End If
                    '------------ РАСПРЕДЕЛИТЕЛИ

                    If DataGridView22.RowCount <> 0 And (RadioButton1.Checked = True Or RadioButton4.Checked = True) Then
                        ' DataGridView22 rows are summed only for the whole line or for an
                        ' on-screen selection. They ignore the point and coupling ranges and add
                        ' no "ГНБ" or coupling counts.
                        For m = 0 To DataGridView22.RowCount - 1
                            Dim porog As Integer
                            ToolStripProgressBar1.PerformStep()
                            porog = 0
                            If ComboBox3.Items.Count = 0 Then
                                porog = 1
                            Else
                                If ComboBox3.SelectedIndex <= 0 Then
                                    porog = 1
                                Else
                                    ' The cable filter here works as for DataGridView2, using
                                    ' column 18 of this grid.
                                    Dim kabeli() = (DataGridView22(18, m).Value.ToString.Split("^"))
                                    For d = 0 To kabeli.Length - 1
                                        Dim polyaKabelya() = kabeli(d).Split("*")
                                        If polyaKabelya(0) = ComboBox3.Text Then
                                            porog = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                            If porog = 1 Then
                                Dim nachaloXY(), konecXY() As Double
                                nachaloXY = New Double(2) {}
                                konecXY = New Double(2) {}
                                ' These rows have both a start point (column 12) and an end point
                                ' (column 13), and both widen the extents. The arrays allocated
                                ' just above are replaced by the cell values.
                                nachaloXY = DataGridView22(12, m).Value
                                konecXY = DataGridView22(13, m).Value

                                If nachaloXY(0) > max_y Then max_y = nachaloXY(0)
                                If nachaloXY(0) < min_x Then min_x = nachaloXY(0)
                                If nachaloXY(1) > max_y_do Then max_y_do = nachaloXY(1)
                                If nachaloXY(1) < min_y Then min_y = nachaloXY(1)
                                If konecXY(0) > max_y Then max_y = konecXY(0)
                                If konecXY(0) < min_x Then min_x = konecXY(0)
                                If konecXY(1) > max_y_do Then max_y_do = konecXY(1)
                                If konecXY(1) < min_y Then min_y = konecXY(1)

                                ' From here the length rules repeat those for DataGridView2: drawn
                                ' length, then plan length from column 9 or a per-cable value,
                                ' then pipe length from columns 24, 25 and 26.
                                dlina_actual += DataGridView22(8, m).Value


                                If ComboBox3.Items.Count = 0 Then

                                    If DataGridView22(9, m).Value <> "" And DataGridView22(9, m).Value <> Nothing Then
                                        Try
                                            dlina_plan += CDbl(DataGridView22(9, m).Value.ToString.Replace(".", ","))
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        dlina_plan += DataGridView22(8, m).Value
                                    End If
                                    Try
                                        Dim s1() = DataGridView22(24, m).Value.ToString.Split(";")
                                        Dim s2() = DataGridView22(25, m).Value.ToString.Split(";")
                                        For i1 = 0 To s1.Length - 1
                                            If s2(i1) <> "" Then
                                                dlina_vsego_fact += s2(i1)
                                            Else
                                                dlina_vsego_fact += s1(i1)
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        If DataGridView22(9, m).Value <> "" And DataGridView22(9, m).Value <> Nothing Then
                                            Try
                                                dlina_plan += CDbl(DataGridView22(9, m).Value.ToString.Replace(".", ","))
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            dlina_plan += DataGridView22(8, m).Value
                                        End If
                                        Try
                                            Dim s1() = DataGridView22(24, m).Value.ToString.Split(";")
                                            Dim s2() = DataGridView22(25, m).Value.ToString.Split(";")
                                            For i1 = 0 To s1.Length - 1
                                                If s2(i1) <> "" Then
                                                    dlina_vsego_fact += s2(i1)
                                                Else
                                                    dlina_vsego_fact += s1(i1)
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        Dim kabeli1() = (DataGridView22(18, m).Value.ToString.Split("^"))
                                        For dd = 0 To kabeli1.Length - 1
                                            Dim polyaKabelya As String()
                                            polyaKabelya = kabeli1(dd).Split("*")
                                            If polyaKabelya(0) = ComboBox3.Text Then
                                                If polyaKabelya(1) = "" Then
                                                    If DataGridView22(9, m).Value <> "" And DataGridView22(9, m).Value <> Nothing Then
                                                        Try
                                                            dlina_plan += CDbl(DataGridView22(9, m).Value.ToString.Replace(".", ","))
                                                        Catch ex As Exception
                                                        End Try
                                                    Else
                                                        dlina_plan += DataGridView22(8, m).Value
                                                    End If
                                                Else
                                                    ' As above, a per-cable length that cannot be parsed
                                                    ' throws to the outer Catch.
                                                    dlina_plan += CDbl(polyaKabelya(1).Replace(".", ","))
                                                End If

                                                Try
                                                    Dim s1() = DataGridView22(24, m).Value.ToString.Split(";")
                                                    Dim s2() = DataGridView22(25, m).Value.ToString.Split(";")
                                                    Dim s3() = DataGridView22(26, m).Value.ToString.Split(";")
                                                    For d1 = 0 To s3.Length - 1
                                                        Dim s333() = s3(d1).ToString.Split("^")
                                                        For d2 = 0 To s333.Length - 1
                                                            Dim s4() = s333(d2).ToString.Split("*")
                                                            If s4(0) = ComboBox3.Text Then
                                                                If s4(1) <> "" Then
                                                                    dlina_vsego_fact += s4(1)
                                                                Else
                                                                    If s2(d1) <> "" Then
                                                                        dlina_vsego_fact += s2(d1)
                                                                    Else
                                                                        dlina_vsego_fact += s1(d1)
                                                                    End If
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                Catch ex As Exception

                                                End Try
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' ii = 1 records that at least one row of either grid was counted
                                ' for this line.
                                ii = 1
                            End If
                        Next
                    End If

                    ' A line with no counted rows only triggers a notice. br is not set, and
                    ' nothing is added to the report.
                    If ii = 0 Then
                        MsgBox("НЕ обнаружена линия: " & pstr(l), MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        br = 1
                        ' Extents that collapse to a single point are widened into a 60-unit
                        ' square around it. For example, a lone point (100, 200) gives corners
                        ' (70, 170) and (130, 230).
                        If max_y <> min_x Or max_y_do <> min_y Then
                            minxmaxy(0) = min_x : minxmaxy(1) = min_y : minxmaxydo(0) = max_y : minxmaxydo(1) = max_y_do
                        Else
                            minxmaxy(0) = min_x - 30 : minxmaxy(1) = min_y - 30 : minxmaxydo(0) = minxmaxy(0) + 60 : minxmaxydo(1) = minxmaxy(1) + 60
                        End If

                        ' The report heading names the line plus the chosen mode. Each further
                        ' line is separated from the previous block by a blank line.
                        If Naimen_namelinii = "" Then
                            Dim podpisUchastka As String
                            podpisUchastka = ""
                            If RadioButton1.Checked = True Then podpisUchastka = " (вся линия)"
                            If RadioButton2.Checked = True Then podpisUchastka = " (т. №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton3.Checked = True Then podpisUchastka = " (муфта №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton4.Checked = True Then podpisUchastka = " (выбранный участок)"
                            Naimen_namelinii = pstr(l) & podpisUchastka
                        Else
                            Dim podpisUchastka As String
                            podpisUchastka = ""
                            If RadioButton1.Checked = True Then podpisUchastka = " (вся линия)"
                            If RadioButton2.Checked = True Then podpisUchastka = " (т. №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton3.Checked = True Then podpisUchastka = " (муфта №" & TextBox49.Text & " - " & TextBox50.Text & ")"
                            If RadioButton4.Checked = True Then podpisUchastka = " (выбранный участок)"
                            Naimen_namelinii = Naimen_namelinii & vbCr & vbCr & pstr(l) & podpisUchastka
                        End If
                        ' Lengths are formatted to one decimal place. The "в т.ч." block appears
                        ' only when the "ГНБ" length or the pipe length is non-zero.
                        Naimen_namelinii = Naimen_namelinii & vbCr & "Общая (установ.) длина: " & Format(dlina_plan, "0.0") & " м"
                        Naimen_namelinii = Naimen_namelinii & vbCr & "Длина трассы по плану: " & Format(dlina_actual, "0.0") & " м"
                        If dlina_truba <> 0 Or dlina_vsego_fact <> 0 Then
                            Naimen_namelinii = Naimen_namelinii & vbCr & "в т.ч.:"
                            If dlina_truba <> 0 Then Naimen_namelinii = Naimen_namelinii & vbCr & "Длина закрытых переходов: " & Format(dlina_truba, "0.0") & " м"
                            If dlina_vsego_fact <> 0 Then Naimen_namelinii = Naimen_namelinii & vbCr & "Длина трубных переходов: " & Format(dlina_vsego_fact, "0.0") & " м"
                        End If
                        If dlina_gnb_vsego <> 0 Then
                            Naimen_namelinii = Naimen_namelinii & vbCr & "N закрытых переходов: " & dlina_gnb_vsego & " шт."
                        End If
                        ' When typed couplings were counted, the total shown is dlina_g + dlina_sh
                        ' with a breakdown. Otherwise the plain count dlina_m is shown.
                        If dlina_g <> 0 Or dlina_sh <> 0 Then
                            Naimen_namelinii = Naimen_namelinii & vbCr & "N (общее) муфт: " & dlina_g + dlina_sh & " шт."
                            Naimen_namelinii = Naimen_namelinii & vbCr & "в т.ч.:"
                            If dlina_g <> 0 Then Naimen_namelinii = Naimen_namelinii & vbCr & "- соединительных: " & dlina_g & " шт."
                            If dlina_sh <> 0 Then Naimen_namelinii = Naimen_namelinii & vbCr & "- транспозиционных: " & dlina_sh & " шт."
                        Else
                            If dlina_m <> 0 Then Naimen_namelinii = Naimen_namelinii & vbCr & "N (общее) муфт: " & dlina_m & " шт."
                        End If

                    End If
' A declined duplicate prompt jumps here, so that line still gets the grid reset below.
nnn:
                    ' The grids are cleared and OKOF reset after a screen selection or with
                    ' several line names, so the next line or click reloads its own data. For a
                    ' single whole-line run, the loaded data is kept for later clicks.
                    If RadioButton4.Checked = True Or pstr.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If

                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next

            End If
        Catch ex As Exception

        End Try
        ' br is set when at least one line produced totals, and only then is the report written
        ' and a notification shown.
        If br = 1 Then
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            RichTextBox2.Text = Naimen_namelinii
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim f2 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                f2.Show()
            Catch ex As Exception
            End Try
        Else
            ' When no line was found, the report box is cleared so an old report does not stay on
            ' screen.
            RichTextBox2.Text = ""
        End If

Вылет:
        ' Every exit path, whether a failed check, a cancel or a normal finish, passes through
        ' Вылет, which shows the toolbar items again and resets the progress bar.
        For i1 = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(i1).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
