' Handles a menu command that measures the selected cable lines and overhead lines in the active
' CAD drawing and reports the totals in one message box. It first checks the selection and the
' drawing link, then optionally reads a position range, either typed in two text boxes or taken
' from two coupling labels. For each name in Namelinii it loads rows into DataGridView2 and sums
' lengths, crossings and coupling counts. For each name in NameliniiV it loads rows into
' DataGridView10 and sums span lengths and support counts. Both passes widen one shared bounding
' box, which the drawing is zoomed to, and the path through label 4360 closes the Form4 progress
' window.
Imports ZENTATIX.Модуль2
Imports ZENTATIX.Модуль1
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything is held in locals; the only inputs are Namelinii and NameliniiV, the toolbar
    ''' controls and the rows the per-line loaders leave in the two grids. The early exits at the
    ''' top return before Form4 is touched, while later exits jump to label 4360, which closes
    ''' Form4.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click

        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************
        '*******************  ОПРЕДЕЛИТЬ ПАРАМЕТРЫ  ****************************

        If Namelinii = "" And NameliniiV = "" Then
            ' With both selections empty there is nothing to measure, so the handler returns
            ' before any grid is cleared or any dialog is shown.
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Exit Sub
        End If

        ' Both grids are emptied before anything is measured, so rows left from an earlier run of
        ' this command cannot enter the new totals.
        DataGridView2.RowCount = 0
        DataGridView10.RowCount = 0

        ' The active document's name is saved before the link check, so a different active
        ' document after FunCAD can be detected below.
        Dim IDDocCAD As String = Кабель_основная.Activdoc.Name

        Dim ERR_N = 0 'Переменная отслеживания ошибок взаимодействия с КОМПАСОМ
        Кабель_основная.FunCAD(ERR_N, Кабель_основная.AcadApp, Кабель_основная.Activdoc) 'Проверка связи с КОМПАСОМ.
        ' A value of 1 in ERR_N ends the command here without reaching label 4360.
        If ERR_N = 1 Then Exit Sub

        ' A changed active document means the stored line names refer to another drawing. The
        ' caption, the three combo lists and both selections are reset, and the user has to choose
        ' again.
        If Кабель_основная.Activdoc.Name <> IDDocCAD Then
            ToolStripSplitButton2.Text = "Выберите линию!"
            Try
                ' The panel width follows the caption length: more than 21 characters gives 800,
                ' otherwise 700, and the height of 30 keeps it a strip. "Выберите линию!" has 15
                ' characters, so this path always sets 700.
                If ToolStripSplitButton2.Text.Length > 21 Then Me.Size = New System.Drawing.Size(800, 30) Else Me.Size = New System.Drawing.Size(700, 30)
            Catch
            End Try
            ToolStripComboBox1.Items.Clear()
            ToolStripComboBox2.Items.Clear()
            ToolStripComboBox4.Items.Clear()
            Namelinii = ""
            NameliniiV = ""
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            GoTo 4360
        End If

        ' NZ1 = 1 switches on range filtering. NZer is the lower bound and MassDI the upper bound,
        ' compared with column 3 of DataGridView2 and column 38 of DataGridView10. Without
        ' filtering the two bounds are not used.
        Dim NZ1 = 0
        Dim MassDI As Integer = 0
        Dim NZer As Integer = 0

        Try
            ' Index 1 takes the bounds from the typed text in ToolStripTextBox2 and
            ' ToolStripTextBox3. Index 2 is resolved later, once per cable line, from coupling
            ' labels. Any other index leaves NZ1 at 0, so no range is applied.
            If ToolStripComboBox6.SelectedIndex = 1 Then

                NZ1 = 1
                Dim granicaText As String = ""

                ' An empty lower box leaves the bound at 0, so the range starts at the beginning.
                If ToolStripTextBox2.Text = "" Then
                    NZer = 0
                Else
                    granicaText = ToolStripTextBox2.Text
                    Dim intArrayAsText As String()
                    ' Each run of digits becomes one element. One number N gives N*10000, and two
                    ' numbers A and B give A*10000+B, so "12+35" gives 120035. Three or more
                    ' numbers match neither test and leave NZer at 0. The Double result is rounded
                    ' when stored in the Integer, and a result too large for Integer throws; the
                    ' Catch then leaves NZ1 = 1 with whatever bounds were set so far.
                    intArrayAsText = (From M As Match In Regex.Matches(granicaText, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If intArrayAsText.Length = 1 Then NZer = CDbl(intArrayAsText(0)) * 10000
                    If intArrayAsText.Length = 2 Then NZer = (CDbl(intArrayAsText(0)) * 10000) + CDbl(intArrayAsText(1))
                End If

                If ToolStripTextBox3.Text = "" Then
                    ' An empty upper box sets 100000000, which works as an open upper end for any
                    ' smaller stored position.
                    MassDI = 100000000
                Else
                    ' Same parsing as the lower bound: "15" gives 150000 and "15+20" gives 150020.
                    granicaText = ToolStripTextBox3.Text
                    Dim intArrayAsText As String()
                    intArrayAsText = (From M As Match In Regex.Matches(granicaText, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If intArrayAsText.Length = 1 Then MassDI = CDbl(intArrayAsText(0)) * 10000
                    If intArrayAsText.Length = 2 Then MassDI = (CDbl(intArrayAsText(0)) * 10000) + CDbl(intArrayAsText(1))
                End If

                ' Equal bounds pass this test; only a reversed pair aborts the command.
                If NZer > MassDI Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 4360
                End If

            End If

        Catch ex As Exception
        End Try

        ' The whole measurement waits for this confirmation, and only Yes continues. No, Cancel
        ' and the other listed results go straight to the exit that closes Form4.
        Dim ITOG1 = "Вы уверены, что хотите ОПРЕДЕЛИТЬ параметры трассы???"
        Dim STIL1 As Microsoft.VisualBasic.MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim TITL1 = "Сообщение"
        Dim Otvet = MsgBox(ITOG1, STIL1 + MsgBoxStyle.Question + TopMostMsg, TITL1)
        If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then GoTo 4360

        Кабель_основная.FunActiv()

        ' NOMER becomes 1 once any line, cable or overhead, yields results, and it controls both
        ' the zoom and the final report.
        Dim NOMER As Integer = 0
        Dim STR_OSH As String = ""
        ' Pmin and Pmax have three slots (0 to 2) and only X and Y are filled; slot 2 stays 0 when
        ' they are passed as zoom corners.
        Dim Pmin(2) As Double
        Dim Pmax(2) As Double
        ' The extremes start inverted, so the first point read sets both minimum and maximum. They
        ' are shared across every line of both passes, so the final box covers everything found.
        Dim Xmin As Double = 1000000000
        Dim Xmax As Double = -100000000
        Dim Ymin As Double = 1000000000
        Dim Ymax As Double = -100000000
        ' Collects the report text of all cable lines, one section per line and separated by blank
        ' lines.
        Dim ITOG_STROKA_LINII As String = ""

        Try
            If Namelinii <> "" Then
                ' Namelinii can hold several names separated by "^". "A^B" is processed as line A
                ' and then line B, each with its own totals but the same bounding box and report
                ' string.
                Dim MASS1() As String = Namelinii.Split(New Char() {CType("^", Char)})
                Dim COl As Integer = MASS1.Length - 1
                Dim LInu As Integer

                For LInu = 0 To COl
                    Dim ITOG_STRING_1 As String = ""
                    Dim ITOG_STRING_2 As String = ""
                    Dim NOMER1 As Integer = 0

                    Try
                        ' MASSIVtab is called with flag 1 for this name. Its failures are
                        ' swallowed, so the checks below run on whatever DataGridView2 then holds.
                        MASSIVtab(MASS1(LInu), 1)
                    Catch ex As Exception
                    End Try

                    Try
                        ' The duplicate-section check runs only when the ПроверкаТочек setting is
                        ' 0.
                        If My.Settings.ПроверкаТочек = 0 Then

                            ' Rows are compared in pairs. A row is reported when any later row has
                            ' the same column 3 value, and its column 2 label is added to
                            ' ITOG_STRING_1 padded with spaces, so the Contains test lists each
                            ' label only once. The outer loop stops one row early because the last
                            ' row has no later row to compare with.
                            For N1 = 0 To DataGridView2.RowCount - 2
                                ' With a specific filter selected in ToolStripComboBox4 (index
                                ' above 0), only rows whose column 18 carries that filter key take
                                ' part in the duplicate check.
                                If ToolStripComboBox4.SelectedIndex > 0 Then

                                    ' Column 18 holds records separated by "^", each made of
                                    ' fields separated by "*", and field 0 is the key compared
                                    ' with the combo text. In "X*12.5*Соед.^Y**" the keys are X
                                    ' and Y. The measuring code below also reads field 1 as a
                                    ' length override and field 2 as the coupling kind.
                                    Dim MassZapisei() As String = DataGridView2.Item(18, N1).Value.ToString.Split(New Char() {CType("^", Char)})
                                    For C1 = 0 To MassZapisei.Length - 1
                                        Dim MassPolei() As String = MassZapisei(C1).Split(New Char() {CType("*", Char)})
                                        If MassPolei(0) = ToolStripComboBox4.Text Then
                                            If ITOG_STRING_1.Contains(" " + DataGridView2.Item(2, N1).Value + " ") = False Then
                                                For N2 = N1 + 1 To DataGridView2.RowCount - 1
                                                    If DataGridView2.Item(3, N1).Value = DataGridView2.Item(3, N2).Value Then
                                                        ITOG_STRING_1 = ITOG_STRING_1 + " " + DataGridView2.Item(2, N1).Value + " "
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            ' The first record whose key matches decides for this
                                            ' row, so the remaining records are not scanned.
                                            Exit For
                                        End If
                                    Next

                                Else
                                    If ITOG_STRING_1.Contains(" " + DataGridView2.Item(2, N1).Value + " ") = False Then
                                        For N2 = N1 + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2.Item(3, N1).Value = DataGridView2.Item(3, N2).Value Then
                                                ITOG_STRING_1 = ITOG_STRING_1 + " " + DataGridView2.Item(2, N1).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If

                            Next

                            ' When duplicates exist the user is asked whether to go on. No or
                            ' Cancel skips the rest of this line with Continue For, so it gets
                            ' neither totals nor a report section, while the remaining lines are
                            ' still processed.
                            If ITOG_STRING_1 <> "" Then
                                ITOG_STRING_1 = "На трассе: " & MASS1(LInu) & "-одинаковые участки №:" & ITOG_STRING_1
                                ITOG1 = ITOG_STRING_1 & vbCr & "Продолжить???"
                                TITL1 = "Сообщение"
                                Otvet = MsgBox(ITOG1, STIL1 + MsgBoxStyle.Question + TopMostMsg, TITL1)
                                If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then Continue For
                            End If

                        End If

                    Catch ex As Exception
                    End Try

                    Try
                        ' Index 2 takes the bounds from coupling rows. The lower bound is the
                        ' column 3 value of the coupling whose label digits equal
                        ' ToolStripTextBox2, and the upper bound comes the same way from
                        ' ToolStripTextBox3. The bounds are reset for each line, so every line
                        ' looks up its own couplings.
                        If ToolStripComboBox6.SelectedIndex = 2 Then

                            NZ1 = 1
                            MassDI = 100000000
                            NZer = 0

                            Dim LN1 As Double = 0
                            Dim LN2 As Double = 0

                            ' An empty box counts as already found, so that end keeps its default
                            ' of 0 or 100000000.
                            If ToolStripTextBox2.Text = "" Then LN1 = 1
                            If ToolStripTextBox3.Text = "" Then LN2 = 1

                            For N1 = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, N1).Value = "Муфта" Then
                                    Dim nomerMufty As String = ""
                                    Dim MTek As String() = (From M As Match In Regex.Matches(CStr(DataGridView2.Item(14, N1).Value), "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                                    ' nomerMufty is the label in column 14 from its first digit onward,
                                    ' so a letter prefix is dropped: "М12" becomes "12". A label
                                    ' with no digits leaves nomerMufty empty, and that matches an empty
                                    ' text box.
                                    If MTek.Length <> 0 Then nomerMufty = DataGridView2.Item(14, N1).Value.ToString.Remove(0, DataGridView2.Item(14, N1).Value.ToString.IndexOf(MTek(0)))
                                    If nomerMufty = ToolStripTextBox2.Text Then
                                        NZer = DataGridView2.Item(3, N1).Value
                                        LN1 = 1
                                    End If
                                    If nomerMufty = ToolStripTextBox3.Text Then
                                        MassDI = DataGridView2.Item(3, N1).Value
                                        LN2 = 1
                                    End If
                                    ' The search stops as soon as both ends are known. If both
                                    ' boxes name the same coupling, NZer equals MassDI, and the
                                    ' half-open test below then lets no cable row through.
                                    If LN1 = 1 And LN2 = 1 Then Exit For
                                End If
                            Next

                            ' One missing coupling aborts the whole command, including any lines
                            ' not yet processed.
                            If LN1 = 0 Or LN2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 4360
                            End If

                            If NZer > MassDI Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 4360
                            End If

                        End If

                    Catch ex As Exception
                    End Try

                    Dim FL As Integer = 0 'Счетчик найденной линии для определения ошибки на случай , если такой линии вообще не существует
                    ' Per-line totals. DLUSTROK is the plan length from column 8, and DLTRUB is
                    ' the installed length, taken from column 9 or a filter override and otherwise
                    ' from column 8. DLGNB is the part of the installed length on "ГНБ" rows,
                    ' DLPEREHOD is the pipe-crossing length from columns 24 to 26, and the N
                    ' values are counts.
                    Dim DLTRUB = 0.0
                    Dim DLUSTROK As Double = 0
                    Dim DLGNB As Double = 0
                    Dim DLPEREHOD As Double = 0
                    Dim NGNB As Double = 0
                    Dim NMUFTSOED As Double = 0
                    Dim NMUFTTRAN As Double = 0
                    Dim NMUFTall As Double = 0

                    If DataGridView2.RowCount <> 0 Then
                        For N = 0 To DataGridView2.RowCount - 1
                            ' The progress bar moves one step for each grid row, whether or not
                            ' the row passes the filter.
                            Form4.ProgressBar1.PerformStep()

                            Dim PROV As Integer = 0

                            If NZ1 = 1 Then
                                ' In range mode, rows labelled "-//-" in column 2 are skipped. The
                                ' test is half-open: with NZer 120000 and MassDI 150000, positions
                                ' 120000 to 149999 pass.
                                If DataGridView2.Item(2, N).Value <> "-//-" Then
                                    If NZer <= DataGridView2.Item(3, N).Value And MassDI > DataGridView2.Item(3, N).Value Then

                                        ' PROV = 1 when the filter list is empty, when its "all"
                                        ' entry (index 0) or no entry (index -1) is selected, or
                                        ' when column 18 holds a record keyed by the selected
                                        ' filter.
                                        If ToolStripComboBox4.Items.Count = 0 Then
                                            PROV = 1
                                        Else
                                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                PROV = 1
                                            Else
                                                Dim MassZapisei() As String = DataGridView2.Item(18, N).Value.ToString.Split(New Char() {CType("^", Char)})
                                                For C1 = 0 To MassZapisei.Length - 1
                                                    Dim MassPolei() As String = MassZapisei(C1).Split(New Char() {CType("*", Char)})
                                                    If MassPolei(0) = ToolStripComboBox4.Text Then
                                                        PROV = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If

                                    End If
                                End If
                            Else

                                ' The same filter test as above, but applied without a position
                                ' range.
                                If ToolStripComboBox4.Items.Count = 0 Then
                                    PROV = 1
                                Else
                                    If ToolStripComboBox4.SelectedIndex <= 0 Then
                                        PROV = 1
                                    Else
                                        Dim MassZapisei() As String = DataGridView2.Item(18, N).Value.ToString.Split(New Char() {CType("^", Char)})
                                        For C1 = 0 To MassZapisei.Length - 1
                                            Dim MassPolei() As String = MassZapisei(C1).Split(New Char() {CType("*", Char)})
                                            If MassPolei(0) = ToolStripComboBox4.Text Then
                                                PROV = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If


                            If PROV = 1 Then
                                ' Polylines and multilines take the two-point branch further down.
                                ' Every other row kind contributes one point from column 12.
                                If DataGridView2.Item(6, N).Value <> "Кабельная полилиния" And DataGridView2.Item(6, N).Value <> "Кабельная мультилиния" Then

                                    Dim MassTEST1 As Object = Nothing
                                    ' The column 12 value is read late-bound as a point, with X at
                                    ' index 0 and Y at index 1.
                                    MassTEST1 = DataGridView2.Item(12, N).Value
                                    If MassTEST1(0) > Xmax Then Xmax = MassTEST1(0) 'X max
                                    If MassTEST1(0) < Xmin Then Xmin = MassTEST1(0) 'x min
                                    If MassTEST1(1) > Ymax Then Ymax = MassTEST1(1) 'Y max
                                    If MassTEST1(1) < Ymin Then Ymin = MassTEST1(1) 'Y min
                                    ' The plan length always comes from column 8 and ignores every
                                    ' override used for the installed length.
                                    DLUSTROK = DLUSTROK + DataGridView2.Item(8, N).Value


                                    If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                        NGNB = NGNB + 1
                                    End If

                                    ' With no filter list, every coupling is counted, and the
                                    ' installed length is column 9 when it is filled and column 8
                                    ' otherwise.
                                    If ToolStripComboBox4.Items.Count = 0 Then

                                        If DataGridView2.Item(6, N).Value = "Муфта" Then
                                            NMUFTall = NMUFTall + 1
                                        End If

                                        ' Dots are turned into commas before the string is added
                                        ' to a Double, so the implicit conversion reads them with
                                        ' a comma decimal separator; "12.5" becomes "12,5". A
                                        ' value that still fails to convert is skipped by the
                                        ' Catch, and the row then adds no installed length.
                                        If DataGridView2.Item(9, N).Value <> "" And DataGridView2.Item(9, N).Value <> Nothing Then
                                            Try
                                                DLTRUB = DLTRUB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                                    DLGNB = DLGNB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            DLTRUB = DLTRUB + DataGridView2.Item(8, N).Value
                                            If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                                DLGNB = DLGNB + DataGridView2.Item(8, N).Value
                                            End If
                                        End If

                                        Try
                                            ' Columns 24 and 25 are ";"-separated lists read entry
                                            ' by entry. The column 25 entry is used when it is
                                            ' non-empty, otherwise the column 24 entry. With "3;4"
                                            ' in column 24 and ";5" in column 25, the total added
                                            ' is 3+5 = 8.
                                            Dim MassPER1() As String = DataGridView2.Item(24, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                            Dim MassPER2() As String = DataGridView2.Item(25, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                            For CN = 0 To MassPER1.Length
                                                If MassPER2(CN) <> "" Then
                                                    DLPEREHOD = DLPEREHOD + MassPER2(CN)
                                                Else
                                                    DLPEREHOD = DLPEREHOD + MassPER1(CN)
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try



                                    Else
                                        ' A filter list whose "all" entry (or no entry) is
                                        ' selected measures exactly like the empty-list case
                                        ' above.
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then

                                            If DataGridView2.Item(6, N).Value = "Муфта" Then
                                                NMUFTall = NMUFTall + 1
                                            End If

                                            If DataGridView2.Item(9, N).Value <> "" And DataGridView2.Item(9, N).Value <> Nothing Then
                                                Try
                                                    DLTRUB = DLTRUB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                    If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                                        DLGNB = DLGNB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                DLTRUB = DLTRUB + DataGridView2.Item(8, N).Value
                                                If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                                    DLGNB = DLGNB + DataGridView2.Item(8, N).Value
                                                End If
                                            End If

                                            Try
                                                Dim MassPER1() As String = DataGridView2.Item(24, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                Dim MassPER2() As String = DataGridView2.Item(25, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                For CN = 0 To MassPER1.Length
                                                    If MassPER2(CN) <> "" Then
                                                        DLPEREHOD = DLPEREHOD + MassPER2(CN)
                                                    Else
                                                        DLPEREHOD = DLPEREHOD + MassPER1(CN)
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try


                                        Else
                                            ' With a specific filter, only the column 18 record
                                            ' carrying that key counts. A non-empty field 1
                                            ' replaces the installed length as is, without the
                                            ' dot-to-comma step, and couplings are counted only by
                                            ' their field 2 kind.
                                            Dim MassZapisei() As String = DataGridView2.Item(18, N).Value.ToString.Split(New Char() {CType("^", Char)})
                                            For C1 = 0 To MassZapisei.Length - 1
                                                Dim MassPolei() As String = MassZapisei(C1).Split(New Char() {CType("*", Char)})
                                                If MassPolei(0) = ToolStripComboBox4.Text Then
                                                    If MassPolei(1) = "" Then
                                                        If DataGridView2.Item(9, N).Value <> "" And DataGridView2.Item(9, N).Value <> Nothing Then
                                                            Try
                                                                DLTRUB = DLTRUB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                                If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                                                    DLGNB = DLGNB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                                End If
                                                            Catch ex As Exception
                                                            End Try
                                                        Else
                                                            DLTRUB = DLTRUB + DataGridView2.Item(8, N).Value
                                                            If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                                                DLGNB = DLGNB + DataGridView2.Item(8, N).Value
                                                            End If
                                                        End If
                                                    Else
                                                        ' The field 1 string is added straight to the Double
                                                        ' totals. For the record "X*7*Соед." the value 7 is
                                                        ' added to the installed length, and also to DLGNB
                                                        ' on a "ГНБ" row.
                                                        DLTRUB = DLTRUB + MassPolei(1)
                                                        If DataGridView2.Item(6, N).Value = "ГНБ" Then
                                                            DLGNB = DLGNB + MassPolei(1)
                                                        End If
                                                    End If

                                                    If DataGridView2.Item(6, N).Value = "Муфта" Then
                                                        ' Only records with exactly three fields and a kind
                                                        ' of "Соед." or "Тран." are counted. A coupling with
                                                        ' any other kind adds nothing to any coupling total
                                                        ' in this mode.
                                                        If MassPolei.Length = 3 Then
                                                            If MassPolei(2) = "Соед." Then
                                                                NMUFTSOED = NMUFTSOED + 1
                                                                NMUFTall = NMUFTall + 1
                                                            End If
                                                            If MassPolei(2) = "Тран." Then
                                                                NMUFTTRAN = NMUFTTRAN + 1
                                                                NMUFTall = NMUFTall + 1
                                                            End If
                                                        End If
                                                    End If


                                                    Try
                                                        ' Column 26 runs in step with the entries of columns
                                                        ' 24 and 25. Each of its entries holds "^" records
                                                        ' with "*" fields, and for the record matching the
                                                        ' filter a non-empty field 1 overrides the crossing
                                                        ' length; otherwise column 25 is used, then column
                                                        ' 24. With 24="3;4", 25=";5", 26="X*2;Y*1" and
                                                        ' filter X, entry 0 adds 2 and entry 1 adds nothing,
                                                        ' giving 2.
                                                        Dim MassPER1() As String = DataGridView2.Item(24, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                        Dim MassPER2() As String = DataGridView2.Item(25, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                        Dim MassPER3() As String = DataGridView2.Item(26, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                        For CNN = 0 To MassPER3.Length - 1
                                                            Dim MassPER4() As String = MassPER3(CNN).ToString.Split(New Char() {CType("^", Char)})
                                                            For CNN1 = 0 To MassPER4.Length - 1
                                                                Dim MassPER5() As String = MassPER4(CNN1).ToString.Split(New Char() {CType("*", Char)})
                                                                If MassPER5(0) = ToolStripComboBox4.Text Then
                                                                    If MassPER5(1) <> "" Then
                                                                        DLPEREHOD = DLPEREHOD + MassPER5(1)
                                                                    Else
                                                                        If MassPER2(CNN) <> "" Then
                                                                            DLPEREHOD = DLPEREHOD + MassPER2(CNN)
                                                                        Else
                                                                            DLPEREHOD = DLPEREHOD + MassPER1(CNN)
                                                                        End If
                                                                    End If
                                                                    ' Only the first matching record in an entry is
                                                                    ' used.
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Next
                                                    Catch ex As Exception
                                                    End Try
                                                    ' The row's first matching column 18 record settles
                                                    ' it, so later records are ignored.
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                    ' Any row that passed the filter marks the line as found, even
                                    ' if it added no length.
                                    FL = 1
                                Else
                                    ' Polylines and multilines carry a start point in column 12
                                    ' and an end point in column 13, and both widen the bounding
                                    ' box.
                                    Dim PMM1(2) As Double
                                    Dim PMM2(2) As Double

                                    PMM1 = DataGridView2.Item(12, N).Value
                                    PMM2 = DataGridView2.Item(13, N).Value

                                    If PMM1(0) > Xmax Then Xmax = PMM1(0) 'X max
                                    If PMM1(0) < Xmin Then Xmin = PMM1(0) 'x min
                                    If PMM1(1) > Ymax Then Ymax = PMM1(1) 'Y max
                                    If PMM1(1) < Ymin Then Ymin = PMM1(1) 'Y min

                                    If PMM2(0) > Xmax Then Xmax = PMM2(0) 'X max
                                    If PMM2(0) < Xmin Then Xmin = PMM2(0) 'x min
                                    If PMM2(1) > Ymax Then Ymax = PMM2(1) 'Y max
                                    If PMM2(1) < Ymin Then Ymin = PMM2(1) 'Y min

                                    DLUSTROK = DLUSTROK + DataGridView2.Item(8, N).Value
                                    ' In this branch the row adds to the plan length, the
                                    ' installed length and the crossing lengths, but never to the
                                    ' ГНБ length or count, and never to the coupling counts.
                                    If ToolStripComboBox4.Items.Count = 0 Then
                                        If DataGridView2.Item(9, N).Value <> "" And DataGridView2.Item(9, N).Value <> Nothing Then
                                            Try
                                                DLTRUB = DLTRUB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            DLTRUB = DLTRUB + DataGridView2.Item(8, N).Value
                                        End If
                                        Try
                                            Dim MassPER1() As String = DataGridView2.Item(24, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                            Dim MassPER2() As String = DataGridView2.Item(25, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                            For CN = 0 To MassPER1.Length
                                                If MassPER2(CN) <> "" Then
                                                    DLPEREHOD = DLPEREHOD + MassPER2(CN)
                                                Else
                                                    DLPEREHOD = DLPEREHOD + MassPER1(CN)
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then

                                            If DataGridView2.Item(9, N).Value <> "" And DataGridView2.Item(9, N).Value <> Nothing Then
                                                Try
                                                    DLTRUB = DLTRUB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                DLTRUB = DLTRUB + DataGridView2.Item(8, N).Value
                                            End If

                                            Try
                                                Dim MassPER1() As String = DataGridView2.Item(24, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                Dim MassPER2() As String = DataGridView2.Item(25, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                For CN = 0 To MassPER1.Length
                                                    If MassPER2(CN) <> "" Then
                                                        DLPEREHOD = DLPEREHOD + MassPER2(CN)
                                                    Else
                                                        DLPEREHOD = DLPEREHOD + MassPER1(CN)
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try


                                        Else
                                            Dim MassZapisei() As String = DataGridView2.Item(18, N).Value.ToString.Split(New Char() {CType("^", Char)})
                                            For C1 = 0 To MassZapisei.Length - 1
                                                Dim MassPolei() As String = MassZapisei(C1).Split(New Char() {CType("*", Char)})
                                                If MassPolei(0) = ToolStripComboBox4.Text Then
                                                    If MassPolei(1) = "" Then
                                                        If DataGridView2.Item(9, N).Value <> "" And DataGridView2.Item(9, N).Value <> Nothing Then
                                                            Try
                                                                DLTRUB = DLTRUB + DataGridView2.Item(9, N).Value.ToString.Replace(".", ",")
                                                            Catch ex As Exception
                                                            End Try
                                                        Else
                                                            DLTRUB = DLTRUB + DataGridView2.Item(8, N).Value
                                                        End If
                                                    Else
                                                        DLTRUB = DLTRUB + MassPolei(1)
                                                    End If


                                                    Try
                                                        Dim MassPER1() As String = DataGridView2.Item(24, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                        Dim MassPER2() As String = DataGridView2.Item(25, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                        Dim MassPER3() As String = DataGridView2.Item(26, N).Value.ToString.Split(New Char() {CType(";", Char)})
                                                        For CNN = 0 To MassPER3.Length - 1
                                                            Dim MassPER4() As String = MassPER3(CNN).ToString.Split(New Char() {CType("^", Char)})
                                                            For CNN1 = 0 To MassPER4.Length - 1
                                                                Dim MassPER5() As String = MassPER4(CNN1).ToString.Split(New Char() {CType("*", Char)})
                                                                If MassPER5(0) = ToolStripComboBox4.Text Then
                                                                    If MassPER5(1) <> "" Then
                                                                        DLPEREHOD = DLPEREHOD + MassPER5(1)
                                                                    Else
                                                                        If MassPER2(CNN) <> "" Then
                                                                            DLPEREHOD = DLPEREHOD + MassPER2(CNN)
                                                                        Else
                                                                            DLPEREHOD = DLPEREHOD + MassPER1(CNN)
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
                                    FL = 1 'Значит данная линия найдена
                                End If
                            End If

                        Next
                    End If

                    ' A line with no row passing the filter gets a message and no report section,
                    ' and the loop moves on to the next name. The bounding box and NOMER keep
                    ' whatever earlier lines produced.
                    If FL = 0 Then 'Пришли к выводу, что данной линии просто не существует
                        Try
                            Form4.Close()
                        Catch ex As Exception
                        End Try
                        MsgBox("НЕ обнаружена линия: " & MASS1(LInu), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Continue For
                    End If

                    ' The bar is set to full after each line, and the extra steps keep it there.
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                    For K = 0 To 100
                        Form4.ProgressBar1.PerformStep()
                    Next

                    ' At least one cable line was measured, which enables the zoom and the report
                    ' at the end.
                    NOMER = 1

                    ' The box spans the running extremes, which also include earlier lines. If
                    ' both ranges have collapsed to one point, a 60 by 60 square is centred on it:
                    ' point (100, 200) gives corners (70, 170) and (130, 230).
                    If Xmax <> Xmin Or Ymax <> Ymin Then

                        Pmin(0) = Xmin
                        Pmin(1) = Ymin
                        Pmax(0) = Xmax
                        Pmax(1) = Ymax

                    Else
                        Pmin(0) = Xmin - 30
                        Pmin(1) = Ymin - 30
                        Pmax(0) = Pmin(0) + 60
                        Pmax(1) = Pmin(1) + 60
                    End If

                    ' Each line opens its own report section, and sections after the first are set
                    ' off by a blank line.
                    If ITOG_STROKA_LINII = "" Then
                        ITOG_STROKA_LINII = (MASS1(LInu)) & " (вся линия)"
                    Else
                        ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & vbCr & (MASS1(LInu)) & " (вся линия)"
                    End If

                    ' Lengths are shown with one decimal, so 123.456 is shown as 123.5 in the
                    ' current culture's number format.
                    ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "Общая (установ.) длина: " & Format(DLTRUB, "0.0") & " м"

                    ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "Длина трассы по плану: " & Format(DLUSTROK, "0.0") & " м"


                    ' The "в т.ч." heading appears only when at least one of the two crossing
                    ' lengths is nonzero.
                    If DLGNB <> 0 Or DLPEREHOD <> 0 Then

                        ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "в т.ч.:"

                        If DLGNB <> 0 Then
                            ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "Длина закрытых переходов: " & Format(DLGNB, "0.0") & " м"
                        End If

                        If DLPEREHOD <> 0 Then
                            ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "Длина трубных переходов: " & Format(DLPEREHOD, "0.0") & " м"
                        End If
                    End If

                    If NGNB <> 0 Then
                        ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "N закрытых переходов: " & NGNB & " шт."
                    End If

                    ' Typed coupling counts, which exist only with a specific filter, take
                    ' precedence; otherwise the untyped NMUFTall total is shown. With a filter,
                    ' NMUFTall equals the sum of the two typed counts.
                    If NMUFTSOED <> 0 Or NMUFTTRAN <> 0 Then

                        ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "N (общее) муфт: " & NMUFTSOED + NMUFTTRAN & " шт."

                        ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "в т.ч.:"

                        If NMUFTSOED <> 0 Then
                            ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "- соединительных: " & NMUFTSOED & " шт."
                        End If
                        If NMUFTTRAN <> 0 Then
                            ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "- транспозиционных: " & NMUFTTRAN & " шт."
                        End If
                    Else
                        If NMUFTall <> 0 Then
                            ITOG_STROKA_LINII = ITOG_STROKA_LINII & vbCr & "N (общее) муфт: " & NMUFTall & " шт."
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
        End Try

        ' Overhead-line totals are declared outside the name loop, so they add up over all names
        ' in NameliniiV into one summary, unlike the per-line cable sections.
        Dim SUMMA_DLINA_PRO As Double = 0
        Dim MASS_NAME1 As String
        ' MASS_NAME2 tallies supports by name: column 0 holds the name and column 1 the count as a
        ' string. NM1 is the number of rows in use.
        Dim MASS_NAME2(100, 1) As String
        Dim NM1 As Integer = 0
        Dim OBSH_OP_ON_SCHEME_V_SUSHE = 0
        Dim DLINA_OSN_T_V As Double = 0
        Dim OBSH_OP_ON_SCHEME_V As Integer = 0
        Dim OBSH_OP_ON_SCHEME_V_var1 = 0
        Dim OBSH_OP_ON_SCHEME_V_var2 = 0
        Dim OBSH_OP_ON_SCHEME_V_var3 = 0
        Dim OBSH_OP_ON_SCHEME_V_ZAMEN = 0

        Try
            If NameliniiV <> "" Then
                Dim MASS1() As String = NameliniiV.Split(New Char() {CType("^", Char)})
                Dim COl As Integer = MASS1.Length - 1
                Dim LInu As Integer
                For LInu = 0 To COl
                    Dim NOMER1 As Integer = 0
                    Dim STR_ITOG As String = ""
                    Dim NZ2 As Integer = 0
                    Dim ITOG_STRING_3 As String = ""

                    ' MASSIVPAM is not inside its own Try, so a failure jumps to the outer Catch
                    ' and skips all remaining overhead names.
                    MASSIVPAM(MASS1(LInu))

                    Try
                        ' Duplicate support numbers in column 3 are found the same way as
                        ' duplicate cable sections. If the user declines, the jump to 4340 skips
                        ' this name's totals, but the grid is still cleared.
                        For N1 = 0 To DataGridView10.RowCount - 2
                            If ITOG_STRING_3.Contains(" " + DataGridView10.Item(3, N1).Value + " ") = False Then
                                For N2 = N1 + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, N1).Value = DataGridView10.Item(3, N2).Value Then
                                        ITOG_STRING_3 = ITOG_STRING_3 + " " + DataGridView10.Item(3, N1).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        If ITOG_STRING_3 <> "" Then
                            ITOG_STRING_3 = "На трассе: " & MASS1(LInu) & "-одинаковые опоры №:" & ITOG_STRING_3
                            ITOG1 = ITOG_STRING_3 & vbCr & "Продолжить???"
                            TITL1 = "Сообщение"
                            Otvet = MsgBox(ITOG1, STIL1 + MsgBoxStyle.Question + TopMostMsg, TITL1)
                            If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then GoTo 4340
                        End If
                    Catch ex As Exception
                    End Try

                    If DataGridView10.RowCount <> 0 Then


                        For N = 0 To DataGridView10.RowCount - 1
                            Form4.ProgressBar1.PerformStep()
                            Dim VDiapazone As Integer = 0

                            ' For overhead lines the range is inclusive at both ends and uses
                            ' column 38. Rows labelled "-//-" in column 3 are skipped.
                            If NZ1 = 1 Then
                                If DataGridView10.Item(3, N).Value <> "-//-" Then
                                    If NZer <= DataGridView10.Item(38, N).Value And MassDI >= DataGridView10.Item(38, N).Value Then VDiapazone = 1
                                End If
                            Else
                                VDiapazone = 1
                            End If

                            If VDiapazone = 1 Then


                                Dim reader0 As Object

                                Dim reader2 As Object

                                ' Column 11 is the support's point. Column 1 holds a collection
                                ' whose first element's value property is read late-bound as the
                                ' span length.
                                reader0 = DataGridView10.Item(11, N).Value

                                reader2 = DataGridView10.Item(1, N).Value

                                ' The Tag of cell 0 selects which of two row layouts is read. A
                                ' row with any other tag only widens the bounding box.
                                If DataGridView10.Item(0, N).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                    ' A span counts toward the main route length only when column
                                    ' 6 is not "Абонентское ответвление", column 7 is
                                    ' "Магистральная линия" and column 39 does not contain
                                    ' "(только опора)".
                                    If DataGridView10.Item(6, N).Value <> "Абонентское ответвление" And DataGridView10.Item(7, N).Value = "Магистральная линия" Then
                                        If DataGridView10.Item(39, N).Value.ToString.Contains("(только опора)") = False Then
                                            If NZ1 = 1 Then
                                                ' In range mode the support at the upper bound is
                                                ' counted, but its span is not added. For supports
                                                ' at positions 3, 4 and 5 with MassDI = 5, only the
                                                ' spans of 3 and 4 are summed.
                                                If MassDI <> DataGridView10.Item(38, N).Value Then
                                                    SUMMA_DLINA_PRO = SUMMA_DLINA_PRO + reader2(0).value
                                                End If
                                            Else
                                                SUMMA_DLINA_PRO = SUMMA_DLINA_PRO + reader2(0).value
                                            End If
                                        End If
                                    End If
                                    ' Each "Основная трасса" support is counted once in total and
                                    ' once under the name in column DISTANCE, and its status code
                                    ' is tallied as well.
                                    If DataGridView10.Item(6, N).Value = "Основная трасса" Then
                                        OBSH_OP_ON_SCHEME_V = OBSH_OP_ON_SCHEME_V + 1
                                        MASS_NAME1 = ""
                                        MASS_NAME1 = DataGridView10.Item(DISTANCE, N).Value
                                        ' The scan checks rows 0 to NM1. A known name gets its
                                        ' count raised, and reaching the free row NM1 stores the
                                        ' new name with "1" and raises NM1. Setting marker to NM1
                                        ' pushes the Next past its limit, which ends the loop.
                                        ' Names A, B, A give (A, 2) and (B, 1) with NM1 = 2.
                                        For marker As Integer = 0 To NM1
                                            If MASS_NAME2(marker, 0) = MASS_NAME1 Then
                                                MASS_NAME2(marker, 1) = CInt(MASS_NAME2(marker, 1)) + 1
                                                Exit For
                                            End If
                                            If MASS_NAME2(marker, 0) <> MASS_NAME1 And marker = NM1 Then
                                                MASS_NAME2(marker, 0) = MASS_NAME1
                                                MASS_NAME2(marker, 1) = "1"
                                                NM1 = NM1 + 1
                                                marker = NM1
                                            End If
                                        Next marker
                                        Try
                                            ' The ToolTipText of column 40 is a status code. "0"
                                            ' or empty, "1", "2" and "3" feed the four totals
                                            ' later reported as new, existing, dismantled and
                                            ' replaced supports, and any other code is left out of
                                            ' all four.
                                            If DataGridView10.Item(40, N).ToolTipText = "0" Or DataGridView10.Item(40, N).ToolTipText = "" Then OBSH_OP_ON_SCHEME_V_var1 = OBSH_OP_ON_SCHEME_V_var1 + 1
                                            If DataGridView10.Item(40, N).ToolTipText = "1" Then OBSH_OP_ON_SCHEME_V_var2 = OBSH_OP_ON_SCHEME_V_var2 + 1
                                            If DataGridView10.Item(40, N).ToolTipText = "2" Then OBSH_OP_ON_SCHEME_V_var3 = OBSH_OP_ON_SCHEME_V_var3 + 1
                                            If DataGridView10.Item(40, N).ToolTipText = "3" Then OBSH_OP_ON_SCHEME_V_ZAMEN = OBSH_OP_ON_SCHEME_V_ZAMEN + 1
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' Spans on "Ответвительная линия" rows go to the branch
                                    ' length, unless the row is marked "(только опора)".
                                    If DataGridView10.Item(7, N).Value = "Ответвительная линия" Then
                                        If DataGridView10.Item(39, N).Value.ToString.Contains("(только опора)") = False Then
                                            DLINA_OSN_T_V = DLINA_OSN_T_V + reader2(0).value
                                        End If
                                    End If
                                    ' Only subscriber branches that also lie on "Ответвительная
                                    ' линия" are counted.
                                    If DataGridView10.Item(6, N).Value = "Абонентское ответвление" Then
                                        If DataGridView10.Item(7, N).Value = "Ответвительная линия" Then
                                            OBSH_OP_ON_SCHEME_V_SUSHE = OBSH_OP_ON_SCHEME_V_SUSHE + 1
                                        End If
                                    End If
                                End If


                                ' The second layout keeps its attributes in column 17, and the
                                ' TextString of item 19 carries the status code.
                                If DataGridView10.Item(0, N).Tag = "Блок_Опора_Нилед" Then

                                    Dim reader1 As Object
                                    reader1 = DataGridView10.Item(17, N).Value

                                    ' The main route length excludes "2. Только опора" and "8.
                                    ' Дополнительно" rows, and uses the same upper-bound rule as
                                    ' the first layout.
                                    If DataGridView10.Item(6, N).Value <> "2. Только опора" And DataGridView10.Item(7, N).Value = "Магистральная линия" And DataGridView10.Item(6, N).Value <> "8. Дополнительно" Then
                                        If NZ1 = 1 Then
                                            If MassDI <> DataGridView10.Item(38, N).Value Then
                                                SUMMA_DLINA_PRO = SUMMA_DLINA_PRO + reader2(0).value
                                            End If
                                        Else
                                            SUMMA_DLINA_PRO = SUMMA_DLINA_PRO + reader2(0).value
                                        End If
                                    End If


                                    ' Every row except the two branch kinds is counted as a
                                    ' support, including "2. Только опора" rows.
                                    If DataGridView10.Item(6, N).Value <> "3. Ответвление" And DataGridView10.Item(6, N).Value <> "6. Ответвление (без выноски провода)" Then
                                        OBSH_OP_ON_SCHEME_V = OBSH_OP_ON_SCHEME_V + 1
                                        MASS_NAME1 = ""
                                        MASS_NAME1 = DataGridView10.Item(DISTANCE, N).Value
                                        For marker As Integer = 0 To NM1
                                            If MASS_NAME2(marker, 0) = MASS_NAME1 Then
                                                MASS_NAME2(marker, 1) = CInt(MASS_NAME2(marker, 1)) + 1
                                                Exit For
                                            End If
                                            If MASS_NAME2(marker, 0) <> MASS_NAME1 And marker = NM1 Then
                                                MASS_NAME2(marker, 0) = MASS_NAME1
                                                MASS_NAME2(marker, 1) = "1"
                                                NM1 = NM1 + 1
                                                marker = NM1
                                            End If
                                        Next marker
                                        Try
                                            If reader1(19).TextString = "0" Or reader1(19).TextString = "" Then OBSH_OP_ON_SCHEME_V_var1 = OBSH_OP_ON_SCHEME_V_var1 + 1
                                            If reader1(19).TextString = "1" Then OBSH_OP_ON_SCHEME_V_var2 = OBSH_OP_ON_SCHEME_V_var2 + 1
                                            If reader1(19).TextString = "2" Then OBSH_OP_ON_SCHEME_V_var3 = OBSH_OP_ON_SCHEME_V_var3 + 1
                                            If reader1(19).TextString = "3" Then OBSH_OP_ON_SCHEME_V_ZAMEN = OBSH_OP_ON_SCHEME_V_ZAMEN + 1
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    If DataGridView10.Item(7, N).Value = "Ответвительная линия" Then
                                        If DataGridView10.Item(6, N).Value <> "2. Только опора" Then
                                            DLINA_OSN_T_V = DLINA_OSN_T_V + reader2(0).value
                                        End If
                                    End If

                                    ' Both branch kinds on "Ответвительная линия" rows are counted
                                    ' as subscriber branches.
                                    If DataGridView10.Item(6, N).Value = "3. Ответвление" Or DataGridView10.Item(6, N).Value = "6. Ответвление (без выноски провода)" Then
                                        If DataGridView10.Item(7, N).Value = "Ответвительная линия" Then
                                            OBSH_OP_ON_SCHEME_V_SUSHE = OBSH_OP_ON_SCHEME_V_SUSHE + 1
                                        End If
                                    End If
                                End If

                                ' Every row in range marks the name as found and widens the box,
                                ' whatever its tag.
                                NOMER1 = 1
                                If reader0(0) > Xmax Then Xmax = reader0(0) 'X max
                                If reader0(0) < Xmin Then Xmin = reader0(0) 'x min
                                If reader0(1) > Ymax Then Ymax = reader0(1) 'Y max
                                If reader0(1) < Ymin Then Ymin = reader0(1) 'Y min
                            End If

                        Next
                    End If

                    ' A name with no row in range gets a message, and the jump to 4340 skips the
                    ' bounding-box step; totals of earlier names are kept.
                    If NOMER1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " & MASS1(LInu), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        GoTo 4340
                    End If

                    NOMER = 1

                    If Xmax <> Xmin Or Ymax <> Ymin Then

                        Pmin(0) = Xmin
                        Pmin(1) = Ymin
                        Pmax(0) = Xmax
                        Pmax(1) = Ymax

                    Else

                        Pmin(0) = Xmin - 30
                        Pmin(1) = Ymin - 30
                        Pmax(0) = Pmin(0) + 60
                        Pmax(1) = Pmin(1) + 60
                    End If

4340:
                    ' The grid is emptied after each name, so this name's rows are not counted
                    ' again together with the next one.
                    DataGridView10.RowCount = 0

                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                    For K = 0 To 100
                        Form4.ProgressBar1.PerformStep()
                    Next
                Next
            End If
        Catch ex As Exception

        End Try


        ' With nothing found on any line, there is no zoom and no report; only Form4 is closed at
        ' label 4360.
        If NOMER = 1 Then

            ' A failed zoom is ignored, so the report below is still shown.
            Try
                Кабель_основная.Activdoc.Application.ZoomWindow(Pmin, Pmax)
            Catch ex As Exception
            End Try

            For K = 0 To 200
                Form4.ProgressBar1.PerformStep()
            Next

            Try
                Form4.Close()
            Catch ex As Exception
            End Try


            Dim VAR_V_1 As String = ""

            If NameliniiV <> "" Then
                ' Span lengths are divided by Form1.MASHTAB before display. A sum of 5000 with
                ' MASHTAB 10 is shown as 500 with one decimal.
                VAR_V_1 = "Длина трассы ВЛ по плану: " & Format(SUMMA_DLINA_PRO / Form1.MASHTAB, "0.0") & " м"
                ' A nonzero NM1 means at least one support was tallied, so the support breakdown
                ' is worth showing.
                If NM1 <> 0 Then
                    VAR_V_1 = VAR_V_1 & vbCr & "Общее количество опор: " & OBSH_OP_ON_SCHEME_V & " шт." & vbCr
                    If OBSH_OP_ON_SCHEME_V_var1 <> 0 Then
                        VAR_V_1 = VAR_V_1 & "в т.ч. новых: " & OBSH_OP_ON_SCHEME_V_var1 & " шт." & vbCr
                    End If
                    If OBSH_OP_ON_SCHEME_V_var2 <> 0 Then
                        VAR_V_1 = VAR_V_1 & "в т.ч. существующих: " & OBSH_OP_ON_SCHEME_V_var2 & " шт." & vbCr
                    End If
                    If OBSH_OP_ON_SCHEME_V_var3 <> 0 Then
                        VAR_V_1 = VAR_V_1 & "в т.ч. демонтируемых - " & OBSH_OP_ON_SCHEME_V_var3 & " шт." & vbCr
                    End If
                    If OBSH_OP_ON_SCHEME_V_ZAMEN <> 0 Then
                        VAR_V_1 = VAR_V_1 & "в т.ч. заменённых: " & OBSH_OP_ON_SCHEME_V_ZAMEN & " шт." & vbCr
                    End If
                    ' Support names are listed in the order in which they were first met.
                    For marker = 0 To NM1 - 1
                        VAR_V_1 = VAR_V_1 & MASS_NAME2(marker, 0) & " - " & MASS_NAME2(marker, 1) & " шт." & vbCr
                    Next
                End If

                ' The branch length is shown only together with a nonzero branch count.
                If OBSH_OP_ON_SCHEME_V_SUSHE <> 0 Then
                    VAR_V_1 = VAR_V_1 & "Количество абонентских ответвлений: " & OBSH_OP_ON_SCHEME_V_SUSHE & " шт." & vbCr
                    If DLINA_OSN_T_V <> 0 Then
                        VAR_V_1 = VAR_V_1 & "Длина абонентских ответвлений по плану: " & Format(DLINA_OSN_T_V / Form1.MASHTAB, "0.0") & " м" & vbCr
                    End If
                End If
            End If


            ' Only the non-empty part is shown, or both parts separated by a blank line when both
            ' exist.
            If ITOG_STROKA_LINII = "" Then
                MsgBox(VAR_V_1, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, ("Сообщение"))
            ElseIf VAR_V_1 = "" Then
                MsgBox(ITOG_STROKA_LINII, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, ("Сообщение"))
            Else
                MsgBox(ITOG_STROKA_LINII & vbCr & vbCr & VAR_V_1, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, ("Сообщение"))
            End If

        End If


4360:
        ' Every path through label 4360 closes Form4 here, and a failed close is ignored.
        Try
            Form4.Close()
        Catch ex As Exception
        End Try


    End Sub
End Class
