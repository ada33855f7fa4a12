' Places AutoCAD multileaders labelled with X and Y coordinates at the points of one or more cable
' routes, then zooms the drawing to the labelled area. The handler connects to AutoCAD and checks
' the form state. It reads an optional range, either as typed point numbers or as coupling names.
' For each route name in Namelinii it has the route's rows loaded into DataGridView2, warns about
' repeated section keys, filters the rows and adds one leader per remaining row on the
' "Кабель_Координаты" layer. Form-level state shared with other code (Activdoc, OKOF, Namelinii,
' linii, DISTANCE) drives which loading routine runs and where leaders are drawn. Every exit path,
' including early rejections, ends at Zadatb, which restores the toolbar.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.Runtime.InteropServices
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs a chain of guards in order (AutoCAD reachable and idle, line list closed, line name
    ''' chosen, active file unchanged, range numbers entered, user confirmation); any failure jumps
    ''' to Zadatb without touching the drawing.
    ''' </summary>
    Private Sub ToolStripMenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem35.Click


        ' ЗАПУСКАЮ AutoCad
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' CreateObject binds to the AutoCAD instance through progIDstr; if no document is
                ' available the Catch reports that AutoCAD is not running and stops.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Zadatb


            End Try

            Try

                ' IsQuiescent is False while AutoCAD is running a command, and adding entities at
                ' that moment would interfere with it, so the handler refuses to continue.
                If AcadApp.GetAcadState.IsQuiescent = False Then

                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Zadatb
                End If
            Catch ex As Exception
            End Try

        End If

        Try
            If Линии.Visible = True Then

                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Zadatb


            End If
        Catch ex As Exception
        End Try

        Try
            ' VB gives And higher precedence than Or, so this reads as (empty name And linii = 0)
            ' Or still-loading text; a non-zero linii lets an empty ComboBox6 pass.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Zadatb
            End If
        Catch ex As Exception
        End Try

        Try
            ' A red status label signals that the drawing active in AutoCAD is no longer the file
            ' the table was read from.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then

                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                GoTo Zadatb
            End If
        Catch ex As Exception
        End Try

        ' ПРОВЕРКА КОРРЕКТНОСТИ ВВОДА НОМЕРА ТОЧКИ И МУФТЫ

        If RadioButton2.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Zadatb
        End If
        If RadioButton3.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Zadatb
        End If


        ' ЗАПРОС ПОЛЬЗОВАТЕЛЯ
        Dim сообщение, Заголовок As String
        Dim Стиль As MsgBoxStyle
        Стиль = vbYesNoCancel

        Заголовок = "Сообщение"

        сообщение = "Вы уверены, что хотите РАССТАВИТЬ координаты Х и Y по трассе???" ' Формируем сообщение.
        Dim Ответ As MsgBoxResult
        Ответ = MsgBox(сообщение, Стиль + vbQuestion + TopMostMsg, Заголовок) ' Отобразим сообщение.
        ' Only Yes continues; the Abort and Ignore checks cover results that a Yes/No/Cancel box
        ' never returns anyway.
        If Ответ = vbNo Or Ответ = vbCancel Or Ответ = vbAbort Or Ответ = vbIgnore Then
            GoTo Zadatb
        End If


        ' ЕСЛИ ОТВЕЧАЕТ УТВЕРДИТЕЛЬНО
        ' ЗАНОШУ ВВЕДЕННЫЕ НОМЕРА В МАССИВ

        Dim mm, kk, F2 As Integer
        Dim F1 As String


        mm = 0 : kk = 0 : F2 = 0
        Try
            ' The typed point-number range only applies when linii is 0; mm = 1 switches the later
            ' row loop into range-filtering mode.
            If RadioButton2.Checked = True And linii = 0 Then
                mm = 1 : F1 = ""

                If TextBox49.Text = "" Then
                    kk = 0
                Else
                    F1 = TextBox49.Text
                    Dim numArray() As String
                    ' Each run of digits in the text becomes one array element. Two numbers are
                    ' packed as first*10000+second, so "12.3" gives 12*10000+3 = 120003, and a
                    ' single "12" gives 120000. Text with three or more digit runs leaves kk at 0.
                    numArray = (From M In Regex.Matches(F1, "[0-9]+(\[0-9]+)?").Cast(Of [Object])() Select DirectCast(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()

                    If numArray.Length = 1 Then kk = numArray(0) * 10000
                    If numArray.Length = 2 Then kk = numArray(0) * 10000 + numArray(1)

                End If


                If TextBox50.Text = "" Then
                    ' An empty upper bound becomes 10^8, large enough that the range is open-ended
                    ' on that side.
                    F2 = 10 ^ 8
                Else
                    F1 = TextBox50.Text
                    Dim numArray() As String
                    numArray = (From M In Regex.Matches(F1, "[0-9]+(\[0-9]+)?").Cast(Of [Object])() Select DirectCast(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()

                    If numArray.Length = 1 Then F2 = numArray(0) * 10000
                    If numArray.Length = 2 Then F2 = numArray(0) * 10000 + numArray(1)

                End If

                ' Any exception raised while parsing is swallowed by the Catch below, and the run
                ' continues with the kk and F2 values reached so far.
                If kk > F2 Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Zadatb
                End If

            End If

        Catch ex As Exception
        End Try

        Dim УВ
        УВ = Nothing
        ' ОБЪЯВЛЯЮ ПЕРЕМЕННЫЕ ДЛЯ Layer и для  SELECTIONSET
        If RadioButton4.Checked = True Then

            FunActiv()

            Try
                MsgBox("Выберите кабельную линию в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")


            Catch ex As Exception
            End Try
            Dim sshcs
            sshcs = Nothing
            Try
                Dim SelSet, obj As Object

                SelSet = Activdoc.SelectionSets

                ' SelectionSets.Add fails when the name already exists, so any leftover "KoordSel"
                ' set from an earlier run is deleted first.
                For Each obj In SelSet
                    If obj.Name = "KoordSel" Then
                        obj.Delete()
                        Exit For
                    End If
                Next
                Dim FilterType(0) As Short
                Dim FilterData(0) As Object

                ' DXF group code 0 filters by entity type, so the on-screen pick accepts only
                ' block references ("insert").
                FilterType(0) = 0 : FilterData(0) = "insert"
                УВ = Activdoc.SelectionSets.Add("KoordSel")
                УВ.SelectOnScreen(FilterType, FilterData)
                If УВ.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo Zadatb
                End If

            Catch ex As Exception
                GoTo Zadatb

            End Try

        End If




        Dim puskZOOM As Integer
        Dim STR, STR5 As String

        puskZOOM = 0 : STR = ""
        Dim POINTmin(2), POINTmax(2) As Double
        ' The bounding box starts inverted and is declared outside the route loop, so it
        ' accumulates the extents of every labelled point across all routes.
        Dim xmin As Double = 10 ^ 9
        Dim xmax As Double = -10 ^ 8
        Dim ymin As Double = 10 ^ 9
        Dim ymax As Double = -10 ^ 8
        Try

            If Namelinii <> "" Then

                Dim Namelinii1() As String
                ' Several route names may be packed into Namelinii separated by "^"; each name is
                ' processed in turn by the loop below.
                Namelinii1 = Namelinii.Split(CChar("^"))

                For w = 0 To Namelinii1.Length - 1
                    Dim k1, t1 As Integer
                    STR = "" : STR5 = "" : k1 = 0 : t1 = 0

                    Try
                        ' OKOF = 0 means the rows for this route still have to be loaded: from the
                        ' picked blocks in pick mode, or from the route name otherwise. The
                        ' progress bar is prepared only when OKOF is already 1.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBtab(Namelinii1(w), УВ) ' собираем линии и обьекты для вывода в Layere  ws

                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVtab(Namelinii1(w))
                                Catch ex As Exception
                                End Try
                            End If

                            OKOF = 1

                        Else
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1

                            For i = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(i).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch ex As Exception
                    End Try


                    ' ПЕРЕШУКИВАЮ омоив
                    Try

                        ' Looks for rows sharing the same Cells(3) key. The label in Cells(2) of
                        ' the earlier row is added once to STR, wrapped in spaces so that Contains
                        ' matches whole labels only.
                        For i = 0 To DataGridView2.RowCount - 2
                            If ComboBox3.SelectedIndex <= 0 Then
                                If STR.Contains(" " + DataGridView2.Rows(i).Cells(2).Value + " ") = False Then

                                    For j = i + 1 To DataGridView2.RowCount - 1

                                        If DataGridView2.Rows(i).Cells(3).Value = DataGridView2.Rows(j).Cells(3).Value Then
                                            STR = STR + " " + DataGridView2.Rows(i).Cells(2).Value + " "
                                            Exit For
                                        End If
                                    Next


                                End If
                            Else
                                ' With an assembly object chosen in ComboBox3, Cells(18) holds
                                ' "^"-separated entries whose first "*"-separated field is an
                                ' object name. Only rows carrying the chosen name take part in the
                                ' duplicate check.
                                Dim kabeli() As String = DataGridView2.Rows(i).Cells(18).Value.ToString.Split("^")

                                For p = 0 To kabeli.Length - 1
                                    Dim polyaKabelya() As String = kabeli(p).Split("*")
                                    If polyaKabelya(0) = ComboBox3.Text Then
                                        If STR.Contains(" " + DataGridView2.Rows(i).Cells(2).Value + " ") = False Then
                                            For j = i + 1 To DataGridView2.RowCount - 1

                                                If DataGridView2.Rows(i).Cells(3).Value = DataGridView2.Rows(j).Cells(3).Value Then
                                                    STR = STR + " " + DataGridView2.Rows(i).Cells(2).Value + " "
                                                    Exit For
                                                End If
                                            Next

                                        End If
                                        Exit For
                                    End If
                                Next

                            End If

                        Next

                        If STR <> "" Then
                            STR = "На трассе: " + Namelinii1(w) + "-одинаковые участки №:" + STR

                            Сообщение = STR + Chr(13) + "Продолжить???"

                            Заголовок = "Сообщение"


                            Ответ = MsgBox(сообщение, Стиль + vbQuestion + TopMostMsg, Заголовок) ' Отобразим сообщение.

                            If Ответ = vbNo Or Ответ = vbCancel Or Ответ = vbAbort Or Ответ = vbIgnore Then
                                ' Declining skips label placement for this route only; the code at
                                ' label 10 still resets the table before the next route.
                                GoTo 10
                            End If
                        End If
                    Catch ex As Exception
                    End Try


                    'если точки то присваиваем mm 
                    ' присваиваем kk и F2
                    Try
                        ' In coupling mode the range bounds become Cells(3) keys of the named
                        ' couplings instead of typed numbers. An empty box counts as already
                        ' found, leaving that side open (0 or 10^8).
                        If RadioButton3.Checked = True Then
                            mm = 1
                            F2 = 10 ^ 8
                            kk = 0
                            Dim f3, F4 As Double
                            f3 = 0 : F4 = 0
                            If TextBox49.Text = "" Then
                                f3 = 1
                            End If
                            If TextBox50.Text = "" Then
                                F4 = 1
                            End If


                            For q = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Rows(q).Cells(6).Value = "Муфта" Then
                                    Dim F5 As String = ""
                                    ' поиск номер точки (или муфты ) из данных в таблице
                                    Dim numArray() As String
                                    numArray = (From M In Regex.Matches(DataGridView2.Rows(q).Cells(14).Value, "[0-9]+(\[0-9]+)?").Cast(Of [Object])() Select DirectCast(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()

                                    If numArray.Length <> 0 Then
                                        ' F5 is the coupling's Cells(14) text from its first digit
                                        ' onward, so "Муфта 12" gives "12"; it must equal the
                                        ' typed text exactly.
                                        F5 = DataGridView2.Rows(q).Cells(14).Value.ToString.Remove(0, DataGridView2.Rows(q).Cells(14).Value.ToString.IndexOf(numArray(0)))
                                    End If
                                    ' если номер из данных таблицы находится в массиве тогда присваиваем координаты
                                    If TextBox49.Text <> "" And F5 = TextBox49.Text Then kk = DataGridView2.Rows(q).Cells(3).Value : f3 = 1
                                    If TextBox50.Text <> "" And F5 = TextBox50.Text Then F2 = DataGridView2.Rows(q).Cells(3).Value : F4 = 1
                                    If f3 = 1 And F4 = 1 Then Exit For
                                End If

                            Next
                            ' если не все точки найдены тогда выход
                            If f3 = 0 Or F4 = 0 Then
                                ' Reached when a named coupling has no matching row; the whole
                                ' command stops, including any routes not yet processed.
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Zadatb
                            End If

                            ' kk and F2 here are row keys, so a first coupling lying after the
                            ' second on the route makes the range empty and is rejected.
                            If kk > F2 Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Zadatb
                            End If

                        End If
                    Catch ex As Exception
                    End Try

                    ' при включеном Layer


                    If DataGridView2.RowCount = 0 Then

                    Else

                        Dim actLayer
                        Try
                            ' The layer is created before any leaders are added because each
                            ' leader is assigned to it by name; an exception from Add is ignored.
                            actLayer = Activdoc.Layers.Add("Кабель_Координаты")


                        Catch ex As Exception

                        End Try

                        ' t marks whether row i gets a label. In range mode, rows labelled "-//-"
                        ' are skipped and the row key must satisfy kk <= Cells(3) <= F2
                        ' (inclusive). Both modes then apply the ComboBox3 object filter, which
                        ' passes all rows when the list is empty or nothing beyond the first item
                        ' is chosen.
                        For i = 0 To DataGridView2.RowCount - 1

                            ToolStripProgressBar1.PerformStep()
                            Dim t As Integer = 0
                            If mm = 1 Then
                                If DataGridView2.Rows(i).Cells(2).Value <> "-//-" Then
                                    If kk <= DataGridView2.Rows(i).Cells(3).Value And F2 >= DataGridView2.Rows(i).Cells(3).Value Then
                                        If ComboBox3.Items.Count = 0 Then
                                            t = 1
                                        Else
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                t = 1
                                            Else
                                                Dim kabeli() As String = DataGridView2.Rows(i).Cells(18).Value.ToString.Split("^")

                                                For p = 0 To kabeli.Length - 1
                                                    Dim polyaKabelya() As String = kabeli(p).Split("*")
                                                    If polyaKabelya(0) = ComboBox3.Text Then
                                                        t = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                        End If

                                    End If
                                End If

                            Else

                                ' если не указан сборочный объект то без него выбираем все имеющие сборочные объекты
                                ' если  указан сборочный объект тогда только с ним из всех
                                If ComboBox3.Items.Count = 0 Then
                                    t = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        t = 1
                                    Else
                                        Dim kabeli() As String = DataGridView2.Rows(i).Cells(18).Value.ToString.Split("^")

                                        For p = 0 To kabeli.Length - 1
                                            Dim polyaKabelya() As String = kabeli(p).Split("*")
                                            If polyaKabelya(0) = ComboBox3.Text Then
                                                t = 1
                                                Exit For
                                            End If
                                        Next

                                    End If

                                End If

                            End If

                            If t = 1 Then
                                Dim txtPointBoth = Nothing
                                txtPointBoth = DataGridView2.Rows(i).Cells(12).Value
                                ' Cells(12) holds the point as an indexable coordinate array; its
                                ' first two elements extend the running bounding box.
                                If txtPointBoth(0) > xmax Then xmax = txtPointBoth(0)
                                If txtPointBoth(0) < xmin Then xmin = txtPointBoth(0)
                                If txtPointBoth(1) > ymax Then ymax = txtPointBoth(1)
                                If txtPointBoth(1) < ymin Then ymin = txtPointBoth(1)


                                Dim Mleader1

                                Mleader1 = Nothing

                                Dim LeaderPnt(5) As Double
                                LeaderPnt(0) = txtPointBoth(0) : LeaderPnt(1) = txtPointBoth(1) : LeaderPnt(2) = 0
                                ' The leader runs from the point to a landing point offset by
                                ' DISTANCE horizontally and 15 units upward, both with Z = 0.
                                LeaderPnt(3) = txtPointBoth(0) + DISTANCE : LeaderPnt(4) = txtPointBoth(1) + 15 : LeaderPnt(5) = 0
                                Mleader1 = Activdoc.ModelSpace.AddMLeader(LeaderPnt, 0)


                                Mleader1.Layer = "Кабель_Координаты"
                                ' The "X:" line shows the point's second coordinate and "Y:" its
                                ' first, each with four decimals: point (512.3, 1024.75) is
                                ' labelled "X: 1024.7500" and "Y: 512.3000".
                                Mleader1.TextString = "X: " + Format(txtPointBoth(1), "0.0000") + Chr(13) + Chr(10) + "Y: " + Format(txtPointBoth(0), "0.0000")

                                t1 = 1

                            End If

                        Next
                    End If


                    ' t1 stays 0 when no row passed the filters, which covers both an empty table
                    ' and a range or object that matched nothing.
                    If t1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + Namelinii1(w), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else

                        puskZOOM = 1
                        ' A bounding box made of a single point would give a zero-size zoom
                        ' window, so a 60-by-60 box from (x-30, y-30) to (x+30, y+30) is used
                        ' instead.
                        If xmax <> xmin Or ymin <> ymax Then
                            POINTmin(0) = xmin
                            POINTmin(1) = ymin
                            POINTmax(0) = xmax
                            POINTmax(1) = ymax

                        Else
                            POINTmin(0) = xmin - 30
                            POINTmin(1) = ymin - 30
                            POINTmax(0) = POINTmin(0) + 60
                            POINTmax(1) = POINTmin(1) + 60
                        End If

                    End If
10:

                    ' The table is cleared and OKOF reset only when the next route must be
                    ' reloaded: in pick mode, or when several routes are processed. A single named
                    ' route keeps its rows for later commands.
                    If RadioButton4.Checked = True Or Namelinii1.Length > 1 Then

                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next

            End If

        Catch ex As Exception
        End Try
        ' The zoom uses the last computed window, which already spans every route labelled so far
        ' because the extents are shared across iterations.
        If puskZOOM = 1 Then
            Try
                Activdoc.Application.ZoomWindow(POINTmin, POINTmax)
                AcadApp.Update()


            Catch ex As Exception
            End Try

            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        End If


Zadatb:

        ' Every exit, successful or not, restores the toolbar items hidden while the progress bar
        ' was shown.
        For i = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(i).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

        Exit Sub
    End Sub


End Class
