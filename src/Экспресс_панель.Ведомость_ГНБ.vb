' Builds a table of crossings (grid rows whose type column reads "ГНБ") for one or more selected
' cable lines and writes it into a copy of an AutoCAD drawing template. The handler first checks
' the line selection and the drawing connection, and reads optional start/end limits given either
' as picket numbers or as coupling names. For each line it reads DataGridView2 and keeps rows that
' pass the range and route filters. Each crossing row goes into the shared BLOK array, with its
' end point, pipe count and lengths taken from a linked profile drawing or from the drawing's
' "ПРОЕКТ" property. The collected rows then fill the first table in the template's model space,
' and the file is saved under a name the user picks. Every exit route except the FunCAD failure
' passes label 10, which closes the Form4 progress window.
Imports System.IO
Imports AxAcroPDFLib
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem117.Click
        Try
            ' Both selection strings must not be empty together; Exit Try jumps to the end of the
            ' outer Try and on to label 10, which closes Form4.
            If Namelinii = "" And NameliniiV = "" Then
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Try
            End If

            ' The active drawing's name is saved before FunCAD so a switch of drawing can be
            ' detected afterwards.
            Dim perAa As String = Кабель_основная.Activdoc.Name
            Dim KOLlin As Integer = 0
            Кабель_основная.FunCAD(KOLlin, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            ' FunCAD reports failure through KOLlin = 1; Exit Sub leaves at once and does not
            ' reach label 10, so Form4 is not closed on this path.
            If KOLlin = 1 Then
                Exit Sub
            End If

            ' A different active drawing after FunCAD means the chosen line names may not exist in
            ' it, so the selection, the three combo lists and both name strings are cleared and
            ' the user is asked to choose again.
            If Кабель_основная.Activdoc.Name <> perAa Then
                ToolStripSplitButton2.Text = "Выберите линию!"
                Try
                    ' The form width follows the button text length: the 15-character prompt set
                    ' just above gives 700, and text over 21 characters would give 800.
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
                Exit Try
            End If

            'номер первого и последнего столбца подписи
            Dim NomerStolb1 As Integer
            Dim NomerStolb2 As Integer
            ' The drawing's custom property "ПРОЕКТ" is copied into MASSIVPAM, which the
            ' per-crossing fallback reads later; if the read throws, the assignment is skipped and
            ' MASSIVPAM keeps its earlier value.
            Try
                Dim MassivStolb As String = ""
                Кабель_основная.Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", MassivStolb)
                Кабель_основная.MASSIVPAM = MassivStolb
            Catch ex As Exception

            End Try
            ' Both bounds start at 0, which the picket and coupling modes overwrite.
            NomerStolb1 = 0
            NomerStolb2 = 0

            ' KolFast = 1 switches the row selection below from route filtering only to route
            ' filtering plus the NomerStolb1..NomerStolb2 range.
            Dim KolFast As Integer = 0
            Try
                ' Selected index 1 is picket mode: each bound is read from a text box as one or
                ' two runs of digits.
                If ToolStripComboBox6.SelectedIndex = 1 Then
                    KolFast = 1
                    'номер первого пикета
                    Dim sz As String = ""
                    Dim itemsKV() As String
                    If ToolStripTextBox2.Text = "" Then
                        NomerStolb1 = 0
                    Else
                        sz = ToolStripTextBox2.Text
                        ' Each run of digits in the text becomes one item; for "ПК12+50" the items
                        ' are "12" and "50".
                        itemsKV = (From M As Match In Regex.Matches(sz, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                        ' The string items are converted late-bound; one number n gives n*10000,
                        ' and two numbers give n1*10000+n2, so "ПК12+50" encodes as 120050.
                        If itemsKV.Length = 1 Then NomerStolb1 = itemsKV(0) * 10000
                        If itemsKV.Length = 2 Then NomerStolb1 = itemsKV(0) * 10000 + itemsKV(1)
                    End If
                    'номер второго пикета
                    If ToolStripTextBox3.Text = "" Then
                        ' An empty end box gives 10000*10000 = 100,000,000, an upper bound above
                        ' any two-number value whose first number is under 10000.
                        NomerStolb2 = 10000 * 10000
                    Else
                        sz = ToolStripTextBox3.Text
                        itemsKV = (From M As Match In Regex.Matches(sz, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                        If itemsKV.Length = 1 Then NomerStolb2 = itemsKV(0) * 10000
                        If itemsKV.Length = 2 Then NomerStolb2 = itemsKV(0) * 10000 + itemsKV(1)
                    End If
                    ' A start above the end aborts the whole command through label 10, before the
                    ' confirmation dialog.
                    If NomerStolb1 > NomerStolb2 Then
                        MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 10
                    End If
                End If
            Catch ex As Exception

            End Try

            Dim Msg As String
            Dim Style As MsgBoxStyle
            Dim Title As String
            Dim Response As MsgBoxResult
            Msg = "Вы уверены, что хотите СФОРМИРОВАТЬ кабельный журнал???"
            Style = MsgBoxStyle.YesNoCancel  ' Define buttons.
            Title = "Сообщение"
            ' Only Yes continues; the If below turns No and Cancel (and the other non-Yes results)
            ' into an exit.
            Response = MsgBox(Msg, Style + MsgBoxStyle.Question + TopMostMsg, Title)
            If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
                Exit Try
            End If

            ' FLAGzv = 1 at the end triggers the final progress run and the success message; it is
            ' set when a line has crossings and again after the file is saved.
            Dim FLAGzv As Integer = 0
            Dim Nameline As String = ""
            Dim XY(2) As Double 'ГНБ заход
            Dim XY1(2) As Double 'ГНБ выход
            'инфо блока
            Dim xmin As Double = 1000000000
            Dim xmax As Double = -100000000
            Dim ymin As Double = 1000000000
            Dim ymax As Double = -100000000

            ' One BLOK row per crossing (1001 rows), shared by all lines: 0 = tag from column 24,
            ' 2 = start point, 3 = end point, 4 = "^"-joined lengths, 5 = line name, 6 = crossing
            ' name, 7 = pipe count "1" or "2", 8 = pipe data from DataGridView8.
            Dim BLOK(1000, 10)
            ' KOLzapicey counts the filled BLOK rows across all lines and later sets how many
            ' table rows are written.
            Dim KOLzapicey As Integer = 0
            Dim di1 As Double = 0
            Dim di2 As Double = 0
            Dim di As Double = 0

            Try

                'замечательный перебор для массива ОСЕЙ
                If Namelinii <> "" Then
                    ' Namelinii holds several line names separated by "^"; each name is handled in
                    ' turn against DataGridView2.
                    Dim MASSIVLIN() As String = Namelinii.Split("^")
                    For p3 As Integer = 0 To MASSIVLIN.Length - 1
                        ' Any exception inside one line's processing ends only that line; the loop
                        ' moves on to the next name.
                        Try
                        'данные для формирования стола запроса
                        Dim Формируем_предложение_строки As String = ""
                        Dim Массив_одинаковых_участков As String = ""
                        ' KolLin is set to 1 when this line yields a crossing and decides the "no
                        ' crossings" message below.
                        KolLin = 0

                        Try
                            ' MASSIVtab is called with the line name before DataGridView2 is read;
                            ' an exception from it is ignored and the grid is read as it stands.
                            MASSIVtab(MASSIVLIN(p3), 1)
                        Catch ex As Exception

                        End Try

                        Try
                            'проверяем есть ли одноименные участки
                            For j20 As Integer = 0 To DataGridView2.RowCount - 2
                                If ToolStripComboBox4.SelectedIndex <= 0 Then
                                    ' Numbers are stored wrapped in spaces so Contains matches
                                    ' whole tokens: " 1 " is not found inside " 12 ", and each
                                    ' duplicated number is listed once.
                                    If Not Формируем_предложение_строки.Contains(" " + DataGridView2.Item(2, j20).Value + " ") Then
                                        For j5 As Integer = j20 + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2.Item(3, j20).Value = DataGridView2.Item(3, j5).Value Then
                                                Формируем_предложение_строки = Формируем_предложение_строки + " " + DataGridView2.Item(2, j20).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If

                                Else
                                    'определяем принадлежность выбранной трассы
                                    Dim MASSIV_ogran() As String = DataGridView2.Item(18, j20).Value.ToString.Split("^")
                                    For jogran As Integer = 0 To MASSIV_ogran.Length - 1
                                        Dim polyaOgran As String() = MASSIV_ogran(jogran).Split("*")
                                        If polyaOgran(0) = ToolStripComboBox4.Text Then
                                            If Not Формируем_предложение_строки.Contains(" " + DataGridView2.Item(2, j20).Value + " ") Then
                                                For j5 As Integer = j20 + 1 To DataGridView2.RowCount - 1
                                                    If DataGridView2.Item(3, j20).Value = DataGridView2.Item(3, j5).Value Then
                                                        Формируем_предложение_строки = Формируем_предложение_строки + " " + DataGridView2.Item(2, j20).Value + " "
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            ' The first matching route entry settles the row, so
                                            ' later entries are not examined.
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next

                            ' When duplicates exist the user is asked; any answer but Yes runs
                            ' Continue For, which skips this whole line and collects none of its
                            ' crossings.
                            If Формируем_предложение_строки <> "" Then
                                Формируем_предложение_строки = "На трассе: " + MASSIVLIN(p3) + "-одинаковые участки №:" + Формируем_предложение_строки
                                Msg = Формируем_предложение_строки + vbCr + "Продолжить???"
                                Title = "Сообщение"
                                Response = MsgBox(Msg, Style + MsgBoxStyle.Question + TopMostMsg, Title)
                                If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
                                    Continue For
                                End If
                            End If


                        Catch

                        End Try


                        Try


                            ' Selected index 2 is coupling mode: the bounds become the column 3
                            ' values of the coupling rows whose numbers equal the two text boxes,
                            ' recomputed for each line.
                            If ToolStripComboBox6.SelectedIndex = 2 Then

                                KolFast = 1
                                NomerStolb2 = 100000000
                                NomerStolb1 = 0
                                'номер первой муфты
                                Dim Verif6nomer1 As Double = 0
                                Dim Verif6nomer2 As Double = 0
                                ' An empty box counts as already found and leaves the open bound,
                                ' 0 for the start or 100,000,000 for the end.
                                If ToolStripTextBox2.Text = "" Then
                                    Verif6nomer1 = 1
                                End If
                                'номер второй муфты
                                If ToolStripTextBox3.Text = "" Then
                                    Verif6nomer2 = 1
                                End If

                                For i1 As Integer = 0 To DataGridView2.RowCount - 1
                                    ' Only rows whose type column reads "Муфта" are candidates.
                                    If DataGridView2.Item(6, i1).Value = "Муфта" Then
                                        Dim strnomervr As String = "" 'nomer piketa

                                        ' The coupling text in column 14 is cut from the first run
                                        ' of digits onward, so "М-12" becomes "12" and must equal
                                        ' the box text exactly.
                                        Dim itemsKV() As String = (From M As Match In Regex.Matches(DataGridView2.Item(14, i1).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                        If itemsKV.Length <> 0 Then
                                            strnomervr = DataGridView2.Item(14, i1).Value.ToString.Remove(0, DataGridView2.Item(14, i1).Value.ToString.IndexOf(itemsKV(0)))
                                        End If
                                        If strnomervr = ToolStripTextBox2.Text Then
                                            NomerStolb1 = DataGridView2.Item(3, i1).Value
                                            Verif6nomer1 = 1
                                        End If
                                        If strnomervr = ToolStripTextBox3.Text Then
                                            NomerStolb2 = DataGridView2.Item(3, i1).Value
                                            Verif6nomer2 = 1
                                        End If
                                        ' The search stops once both bounds are known; a single
                                        ' coupling can satisfy both boxes.
                                        If Verif6nomer1 = 1 And Verif6nomer2 = 1 Then Exit For
                                    End If
                                Next
                                ' A coupling that is not found aborts the whole command, not just
                                ' this line.
                                If Verif6nomer1 = 0 Or Verif6nomer2 = 0 Then
                                    MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo 10
                                End If
                                If NomerStolb1 > NomerStolb2 Then
                                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo 10
                                End If


                            End If
                        Catch

                        End Try

                        'запрос запрос
                        Dim SOSEDLin As String = ""
                        Dim Nameline1 As String = ""
                        Dim ZASHIT1 As Integer = 0

                        ' Every selected row updates the bounding box, and crossing rows and the
                        ' rows after them fill BLOK.
                        If DataGridView2.RowCount <> 0 Then
                            For i1 As Integer = 0 To DataGridView2.RowCount - 1
                                Form4.ProgressBar1.PerformStep()

                                Dim flagviborki As Integer = 0
                                ' In range modes, rows marked "-//-" in column 2 are dropped, and
                                ' the range is half-open: with bounds 120050 and 130000 a row at
                                ' 120050 is kept and one at 130000 is not.
                                If KolFast = 1 Then '
                                    If DataGridView2.Item(2, i1).Value <> "-//-" Then
                                        If NomerStolb1 <= DataGridView2.Item(3, i1).Value And NomerStolb2 > DataGridView2.Item(3, i1).Value Then
                                            ' With no route list, or with no route or the first
                                            ' item chosen (index 0 or less), every row passes the
                                            ' route filter.
                                            If ToolStripComboBox4.Items.Count = 0 Then
                                                flagviborki = 1
                                            Else
                                                If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                    flagviborki = 1
                                                Else
                                                    Dim MASSIV_ogran() As String = DataGridView2.Item(18, i1).Value.ToString.Split("^")
                                                    For jogran As Integer = 0 To MASSIV_ogran.Length - 1
                                                        Dim polyaOgran As String() = MASSIV_ogran(jogran).Split("*")
                                                        If polyaOgran(0) = ToolStripComboBox4.Text Then
                                                            flagviborki = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If

                                        End If
                                    End If
                                Else
                                    If ToolStripComboBox4.Items.Count = 0 Then
                                        flagviborki = 1
                                    Else
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then
                                            flagviborki = 1
                                        Else
                                            Dim MASSIV_ogran() As String = DataGridView2.Item(18, i1).Value.ToString.Split("^")
                                            For jogran As Integer = 0 To MASSIV_ogran.Length - 1
                                                Dim polyaOgran As String() = MASSIV_ogran(jogran).Split("*")
                                                If polyaOgran(0) = ToolStripComboBox4.Text Then
                                                    flagviborki = 1
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                                If flagviborki = 1 Then

                                    'получение координаты
                                    Dim MASSIVKOORD = DataGridView2.Item(12, i1).Value
                                    If MASSIVKOORD(0) > xmax Then xmax = MASSIVKOORD(0)
                                    If MASSIVKOORD(0) < xmin Then xmin = MASSIVKOORD(0)
                                    If MASSIVKOORD(1) > ymax Then ymax = MASSIVKOORD(1)
                                    If MASSIVKOORD(1) < ymin Then ymin = MASSIVKOORD(1)

                                    'если есть ГНБ
                                    If DataGridView2.Item(6, i1).Value = "ГНБ" Then

                                        ' di is cleared so a failed length conversion for this
                                        ' crossing gives 0 rather than the previous crossing's
                                        ' length.
                                        di = 0
                                        ZASHIT1 = 1
                                        ' naydenoVProfile = 1 marks that the profile drawing
                                        ' supplied the name and lengths, which skips the
                                        ' project-property fallback.
                                        Dim naydenoVProfile = 0
                                        Dim namelineoneR As String

                                        ' Every selected crossing is written to BLOK, and KolLin
                                        ' is set at 426.
                                                namelineoneR = DataGridView2.Item(18, i1).Value
                                                Nameline1 = DataGridView2.Item(24, i1).Tag
                                                KOLzapicey += 1
                                                BLOK(KOLzapicey - 1, 0) = Nameline1 'номер линии
                                                BLOK(KOLzapicey - 1, 2) = DataGridView2.Item(2, i1).Value  '№
                                                BLOK(KOLzapicey - 1, 3) = "" '№
                                                BLOK(KOLzapicey - 1, 5) = MASSIVLIN(p3) 'имя линии
                                                BLOK(KOLzapicey - 1, 7) = "1"
                                                ' Column 29's tag is "^"-separated, and its first
                                                ' field is read as a path to a profile drawing.
                                                If DataGridView2.Item(29, i1).Tag <> "" Then
                                                    Dim MasF() As String = DataGridView2.Item(29, i1).Tag.Split("^")
                                                    If System.IO.File.Exists(MasF(0)) = True Then
                                                        ' All 101 slots start as "", so any slot
                                                        ' ReadDrawingProperties does not fill compares as empty.
                                                        Dim SimbolChisl0(100) As String
                                                        For k1 As Integer = 0 To 100
                                                            SimbolChisl0(k1) = ""
                                                        Next
                                                        Кабель_основная.ReadDrawingProperties(MasF(0), SimbolChisl0)
                                                        ' The profile is used only when the property at
                                                        ' index DISTANCE equals "Профиль закрытого
                                                        ' перехода"; index 6 gives the crossing name.
                                                        If SimbolChisl0(DISTANCE) = "Профиль закрытого перехода" Then
                                                            Dim NameClose As String = SimbolChisl0(6)
                                                            BLOK(KOLzapicey - 1, 6) = NameClose
                                                            If NameClose <> "" Then
                                                                For f1 As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                                    ' The crossing name is looked up among DataGridView8
                                                                    ' rows of type "Закрытый переход"; column 3 is kept
                                                                    ' for the pipe columns, and a 9-field column 5 with
                                                                    ' field 0 or 2 equal to "1" makes it a two-pipe
                                                                    ' crossing.
                                                                    If Первоначальная_База.DataGridView8.Item(2, f1).Value = "Закрытый переход" And Первоначальная_База.DataGridView8.Item(1, f1).Value = NameClose Then

                                                                        Dim classarea As String = ""
                                                                        BLOK(KOLzapicey - 1, 8) = Первоначальная_База.DataGridView8.Item(3, f1).Value
                                                                        Try
                                                                            Dim MASSIVcl() As String = Первоначальная_База.DataGridView8.Item(5, f1).Value.ToString.Split("^")
                                                                            If MASSIVcl.Length = 9 Then
                                                                                If MASSIVcl(0) = "1" Or MASSIVcl(2) = "1" Then BLOK(KOLzapicey - 1, 7) = "2"
                                                                            End If
                                                                        Catch ex As Exception

                                                                        End Try
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            End If
                                                            ' When property 3 is empty or "0", property 1 is the
                                                            ' only length, repeated for two pipes; otherwise
                                                            ' properties 1 and 4 are joined as two lengths.
                                                            If SimbolChisl0(3) = "" Or SimbolChisl0(3) = "0" Then
                                                                If BLOK(KOLzapicey - 1, 7) = "2" Then
                                                                    BLOK(KOLzapicey - 1, 4) = SimbolChisl0(1) + "^" + SimbolChisl0(1)
                                                                Else
                                                                    BLOK(KOLzapicey - 1, 4) = SimbolChisl0(1)
                                                                End If
                                                            Else
                                                                BLOK(KOLzapicey - 1, 4) = SimbolChisl0(1) + "^" + SimbolChisl0(4)
                                                            End If
                                                            naydenoVProfile = 1
                                                        End If
                                                    End If
                                                End If
                                                ' Without a usable profile, the name comes from the
                                                ' "ПРОЕКТ" property and the length from the grid.
                                                If naydenoVProfile = 0 Then
                                                    Try
                                                        If Кабель_основная.MASSIVPAM <> "" Then
                                                            ' MASSIVPAM holds "#"-separated entries of the form
                                                            ' "lineName^fields", with the fields "*"-separated
                                                            ' in groups of six: field 0 of a group is matched
                                                            ' with the column 24 tag and field 5 is the crossing
                                                            ' name.
                                                            Dim MASSIVPAM() As String = Кабель_основная.MASSIVPAM.Split("#")
                                                            For ik1 As Integer = 0 To MASSIVPAM.Length - 1
                                                                Dim ITEMS1() As String = MASSIVPAM(ik1).Split("^")
                                                                If ITEMS1(0) = MASSIVLIN(p3) Then
                                                                    Dim polyaProekta() As String
                                                                    polyaProekta = ITEMS1(1).Split("*")
                                                                    Dim pr4 As Integer = 0
                                                                    ' The bound uses floating division, so 12 fields
                                                                    ' give groups 0 and 1, and 13 fields give 0 to 1.17,
                                                                    ' still groups 0 and 1; a trailing partial group is
                                                                    ' never read.
                                                                    For i22 As Double = 0 To polyaProekta.Length / 6 - 1
                                                                        If polyaProekta(i22 * 6) = Nameline1 Then
                                                                            Dim NameClose As String = polyaProekta(i22 * 6 + 5)
                                                                            BLOK(KOLzapicey - 1, 6) = NameClose
                                                                            If NameClose <> "" Then
                                                                                For f1 As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                                                    If Первоначальная_База.DataGridView8.Item(2, f1).Value = "Закрытый переход" And Первоначальная_База.DataGridView8.Item(1, f1).Value = NameClose Then

                                                                                        Dim classarea As String = ""
                                                                                        BLOK(KOLzapicey - 1, 8) = Первоначальная_База.DataGridView8.Item(3, f1).Value
                                                                                        Try
                                                                                            Dim MASSIVcl() As String = Первоначальная_База.DataGridView8.Item(5, f1).Value.ToString.Split("^")
                                                                                            If MASSIVcl.Length = 9 Then
                                                                                                If MASSIVcl(0) = "1" Or MASSIVcl(2) = "1" Then BLOK(KOLzapicey - 1, 7) = "2"
                                                                                            End If
                                                                                        Catch ex As Exception

                                                                                        End Try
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

                                                    Catch ex As Exception

                                                    End Try

                                                    'Если есть длина
                                                    If DataGridView2.Item(9, i1).Value <> "" And DataGridView2.Item(9, i1).Value <> Nothing Then
                                                        Try
                                                            di = DataGridView2.Item(9, i1).Value.ToString.Replace(".", ",")
                                                        Catch ex As Exception

                                                        End Try
                                                    Else
                                                        di = DataGridView2.Item(8, i1).Value
                                                    End If
                                                    ' A two-pipe crossing stores the same length twice,
                                                    ' for example "52,5^52,5".
                                                    If BLOK(KOLzapicey - 1, 7) = "2" Then
                                                        BLOK(KOLzapicey - 1, 4) = di & "^" & di
                                                    Else
                                                        BLOK(KOLzapicey - 1, 4) = CStr(di)
                                                    End If
                                                End If

                                        KolLin = 1
                                    Else
                                        ' The first selected non-crossing row after a crossing
                                        ' becomes its end point; if two crossings are adjacent,
                                        ' the first keeps an empty end.
                                        If ZASHIT1 = 1 Then
                                            BLOK(KOLzapicey - 1, 3) = DataGridView2.Item(2, i1).Value
                                            ZASHIT1 = 0
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        ' A line without crossings only shows a message; the other lines are still
                        ' processed.
                        If KolLin = 0 Then
                            MsgBox("НЕ обнаружены ГНБ на линии: " + MASSIVLIN(p3), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            For i = 0 To 200
                                Form4.ProgressBar1.PerformStep()
                            Next
                            FLAGzv = 1
                            ' A single selected point would give a zero-size box, so it is widened
                            ' to a 60x60 square around it: the point (100, 200) gives (70, 170) to
                            ' (130, 230).
                            If xmax <> xmin Or ymax <> ymin Then
                                XY(0) = xmin
                                XY(1) = ymin
                                XY1(0) = xmax
                                XY1(1) = ymax
                            Else
                                XY(0) = xmin - 30
                                XY(1) = ymin - 30
                                XY1(0) = XY(0) + 60
                                XY1(1) = XY(1) + 60
                            End If
                        End If
                        Catch
                        End Try
                    Next
                End If
            Catch
            End Try

            'формируем ведомость ГНБ
            Try
                ' The drawing is produced only if at least one crossing was collected over all
                ' lines.
                If KOLzapicey > 0 Then

                    Dim acadappR As Object = Nothing
                    Dim SEAD As Object = Nothing

                    Кабель_основная.SaveFileDialog1.FileName = "Ведомость ГНБ " + Format(Now(), "dd.MM.yyyy_HH.mm")

                    Кабель_основная.SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If Кабель_основная.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' An existing file is refused rather than overwritten, and the command
                        ' ends through label 10.
                        If System.IO.File.Exists(Кабель_основная.SaveFileDialog1.FileName) = True Then
                            MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 10
                        Else
                            'подключаемся к автокад
                            KOLlin = 0
                            Кабель_основная.FunCADminus(KOLlin, acadappR)
                            If KOLlin = 1 Then
                                GoTo 10
                            End If

                            Try
                                ' The template is searched first in the put1 folder and then in
                                ' the "Файлы" folder under the startup path; it is opened
                                ' read-only and later saved under the chosen name, so the template
                                ' file stays as it is.
                                If System.IO.File.Exists(Кабель_основная.put1 + "Ведомость ГНБ.dwg") = True Then
                                    SEAD = acadappR.Documents.Open(Кабель_основная.put1 + "Ведомость ГНБ.dwg", True)
                                Else
                                    If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость ГНБ.dwg") = True Then
                                        SEAD = acadappR.Documents.Open(Application.StartupPath + "\Файлы\Ведомость ГНБ.dwg", True)
                                    Else
                                        MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo 10
                                    End If
                                End If
                            Catch
                                MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 10
                            End Try
                            Dim tbl As Object = Nothing
                            Try
                                Dim ModSPACE As Object = Nothing
                                ModSPACE = SEAD.ModelSpace
                                ' Only the first AcDbTable in model space is filled; Exit For
                                ' after it stops the search, and with no table the copy is still
                                ' stamped and saved.
                                For i = 0 To ModSPACE.Count - 1
                                    If ModSPACE.Item(i).ObjectName = "AcDbTable" Then
                                        tbl = ModSPACE.Item(i)
                                        Try
                                            ' Regeneration is suppressed during the many cell
                                            ' writes and turned back on after the totals.
                                            tbl.RegenerateTableSuppressed = True
                                        Catch ex As Exception

                                        End Try
                                        ' Data rows start at row 2, and a row is added before the
                                        ' last one whenever the table is too short: a 4-row
                                        ' template with 3 crossings gains one row here and one
                                        ' more below, giving rows 2 to 4 for data and row 5 for
                                        ' the totals.
                                        For j = 0 To KOLzapicey - 1
                                            If j + 2 >= tbl.Rows Then tbl.InsertRows(tbl.Rows - 1, 9, 1)
                                        Next
                                        tbl.InsertRows(tbl.Rows - 1, 9, 1)
                                        Dim kol1 As Integer = 0
                                        Dim plan12 As Double = 0 'общая длина
                                        Dim plan1 As Double = 0 'общая длина
                                        Dim planf As Integer = 0 'общая кол. строк 1ая
                                        Dim plan4 As Double = 0
                                        For j = 0 To KOLzapicey - 1
                                            ' Column 0 shows the start and end points with the
                                            ' crossing name on a second line.
                                            tbl.SetText(j + 2, 0, "ГНБ т." + BLOK(j, 2) + " - т." + BLOK(j, 3) + vbCrLf + "(" + BLOK(j, 6) + ")")
                                            Dim dlinaTruby1 As Double = 0
                                            Dim dlinaTruby2 As Double = 0
                                            ' Two-pipe crossings show "2", their lengths one per
                                            ' line, and add both lengths to the total; single-pipe
                                            ' ones show "1" and add only the first length.
                                            If BLOK(j, 7) = "2" Then
                                                tbl.SetText(j + 2, 1, "2")
                                                Dim strsf() As String = BLOK(j, 4).ToString.Split("^")
                                                Dim dlinyTekst As String = ""
                                                For i66 As Integer = 0 To strsf.Length - 1
                                                    If i66 = 0 Then
                                                        dlinyTekst = strsf(i66)
                                                    Else
                                                        dlinyTekst = dlinyTekst + vbCrLf + strsf(i66)
                                                    End If
                                                Next
                                                Try
                                                    ' A missing or unparsable second length leaves
                                                    ' dlinaTruby2 at 0.
                                                    dlinaTruby1 = strsf(0)
                                                    dlinaTruby2 = strsf(1)
                                                Catch
                                                End Try
                                                tbl.SetText(j + 2, 2, dlinyTekst)
                                                ' kol1 counts crossings, not pipes, so a two-pipe
                                                ' crossing adds 1 to the total in column 1.
                                                kol1 = kol1 + 1
                                                plan12 = plan12 + dlinaTruby1 + dlinaTruby2
                                            Else
                                                tbl.SetText(j + 2, 1, "1")
                                                tbl.SetText(j + 2, 2, BLOK(j, 4))
                                                ' The first "^" field is converted to Double, which
                                                ' throws for a non-numeric length and skips this
                                                ' row's pipe columns through the Catch below.
                                                dlinaTruby1 = BLOK(j, 4).ToString.Split("^")(0)
                                                kol1 = kol1 + 1
                                                plan12 = plan12 + dlinaTruby1
                                            End If
                                            Dim strs() As String = BLOK(j, 4).ToString.Split("^")
                                            Try
                                                ' An empty column 3 value from DataGridView8 leaves
                                                ' the pipe columns of this row blank.
                                                If BLOK(j, 8) = "" Then

                                                Else
                                                    Dim MASSIVBLOK As String = BLOK(j, 8)
                                                    Dim MAS() As String = MASSIVBLOK.Split("^")
                                                    For i112 As Integer = 0 To MAS.Length - 1
                                                        Dim MASS() As String = MAS(i112).Split("*")
                                                        ' Column 3's value is "^"-separated entries with
                                                        ' "*"-separated fields; the first entry with field 7
                                                        ' = "Труба" and field 1 = "1" supplies the pipe, and
                                                        ' field 0 names it.
                                                        If MASS(7) = "Труба" And MASS(1) = "1" Then
                                                            For i111 As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                                                ' The pipe is found in DataGridView6 by column 1 and
                                                                ' column 9 joined with a space.
                                                                If MASS(0) = Первоначальная_База.DataGridView6.Item(1, i111).Value + " " + Первоначальная_База.DataGridView6.Item(9, i111).Value Then
                                                                    Dim classarea As String = Первоначальная_База.DataGridView6.Item(7, i111).Value
                                                                    Dim MASSclass As String() = classarea.Split("^")
                                                                    ' A class value of two "^"-separated parts is
                                                                    ' reduced to its first part.
                                                                    If MASSclass.Length = 2 Then
                                                                        classarea = MASSclass(0)
                                                                    End If
                                                                    Dim NameTruba As String = Первоначальная_База.DataGridView6.Item(1, i111).Value
                                                                    ' For two pipes, field 2 is halved per pipe: a value
                                                                    ' of 4 with lengths 50 and 60 gives "2/2" in column
                                                                    ' 5 and "100/120" in column 6, adding 220 to plan1,
                                                                    ' 4 to planf and 24 to plan4.
                                                                    Dim plminus As Integer = MASS(2)
                                                                    If BLOK(j, 7) = "2" Then
                                                                        tbl.SetText(j + 2, 3, NameTruba + vbCrLf + NameTruba)
                                                                        tbl.SetText(j + 2, 4, classarea + vbCrLf + classarea)
                                                                        tbl.SetText(j + 2, 5, plminus / 2 & vbCrLf & plminus / 2)
                                                                        tbl.SetText(j + 2, 6, plminus * dlinaTruby1 / 2 & vbCrLf & plminus * dlinaTruby2 / 2)
                                                                        tbl.SetText(j + 2, 7, "2" + vbCrLf + "2")
                                                                        tbl.SetText(j + 2, 8, "12" + vbCrLf + "12")
                                                                        plan1 = plan1 + plminus * dlinaTruby1 / 2 + plminus * dlinaTruby2 / 2
                                                                        planf = planf + 4
                                                                        plan4 = plan4 + 24
                                                                    Else
                                                                        tbl.SetText(j + 2, 3, NameTruba)
                                                                        tbl.SetText(j + 2, 4, classarea)
                                                                        tbl.SetText(j + 2, 5, CStr(plminus))
                                                                        tbl.SetText(j + 2, 6, CStr(plminus * dlinaTruby1))
                                                                        tbl.SetText(j + 2, 7, "2")
                                                                        tbl.SetText(j + 2, 8, "12")
                                                                        plan1 = plan1 + plminus * dlinaTruby1
                                                                        planf = planf + 2
                                                                        plan4 = plan4 + 12
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Next
                                                            ' The search ends after the first qualifying entry,
                                                            ' whether or not DataGridView6 had a match.
                                                            Exit For
                                                        End If
                                                    Next
                                                End If

                                            Catch

                                            End Try
                                        Next

                                        ' The totals go in row KOLzapicey + 2, right after the
                                        ' last data row.
                                        tbl.SetText(KOLzapicey + 2, 0, "Всего:")
                                        tbl.SetText(KOLzapicey + 2, 1, CStr(kol1))
                                        tbl.SetText(KOLzapicey + 2, 2, CStr(plan12))
                                        tbl.SetText(KOLzapicey + 2, 6, CStr(plan1))
                                        tbl.SetText(KOLzapicey + 2, 7, CStr(planf))
                                        tbl.SetText(KOLzapicey + 2, 8, CStr(plan4))
                                        Try
                                            tbl.RegenerateTableSuppressed = False
                                            ' RecomputeTableBlock(True) forces the table to be
                                            ' rebuilt after the suppressed edits.
                                            tbl.RecomputeTableBlock(True)
                                        Catch ex As Exception

                                        End Try
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            Try
                                Кабель_основная.SHTAMPZapoln(SEAD, 0)
                            Catch ex As Exception

                            End Try
                            ' The copy is saved under the dialog's name; FLAGzv = 1 brings the
                            ' success message below.
                            SEAD.SaveAs(Кабель_основная.SaveFileDialog1.FileName)
                            FLAGzv = 1
                        End If
                    Else
                        ' Cancelling the dialog clears FLAGzv, so no success message is shown even
                        ' if lines had crossings.
                        FLAGzv = 0
                    End If
                Else
                    FLAGzv = 0
                End If
            Catch ex As Exception
            End Try

            ' The progress bar gets 201 more steps before Form4 closes, and errors here are
            ' ignored.
            If FLAGzv = 1 Then

                Try
                    Dim MM As Integer = 0
                    Do While (MM <= 200)
                        Form4.ProgressBar1.PerformStep()
                        MM = MM + 1
                    Loop
                    Form4.Close()
                Catch
                End Try
                MsgBox("Ведомость ГНБ сформирована и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
        Catch
        End Try
10:
        ' Label 10 is reached by every GoTo and by falling through, so Form4 is closed on all
        ' paths except the early FunCAD exit; a second Close after the one above is caught and
        ' ignored.
        Try
            Form4.Close()
        Catch
        End Try

    End Sub

End Class
