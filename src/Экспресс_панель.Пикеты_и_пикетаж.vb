' Places picket blocks and chainage labels along the routes picked in the express panel, in the
' drawing open in the CAD application. The click handler first checks that a route is chosen and
' that the active drawing is unchanged, optionally reads a range from two text boxes, and shows
' the Пикет dialog, after which it reads its settings from Кабель_основная fields (NACH, PICKETL,
' PICKET, PICKETAZH, TEKST, MOZHNO). For each name in Namelinii it fills DataGridView2 through
' MASSIVtab, and for each name in NameliniiV it fills DataGridView10 through MASSIVPAM, copying
' the chosen segments into DataGridView3 as start point, end point and length. It then walks
' DataGridView3 in row order, adding each length to the running chainage Oskiz, so it can label
' segment starts and put a picket at every PICKETL interval. A bounding box gathered from all
' routes sets the final zoom, and every early exit except the CAD check jumps to metkaL20, which
' closes Form4.
Imports System.Resources
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' The whole command runs in one pass with GoTo jumps between its stages; its state lives in
    ''' locals, in DataGridView2, DataGridView3 and DataGridView10, and in Кабель_основная fields.
    ''' </summary>
    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        ' Namelinii and NameliniiV hold route names joined with "^"; with both empty there is
        ' nothing to place, so the user is warned and the handler leaves through metkaL20.
        If Namelinii = "" And NameliniiV = "" Then
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo metkaL20
        End If
        ' Kept so the name after FunCAD can be compared: if Activdoc then names another drawing,
        ' the route selection made for the old drawing no longer applies.
        Dim glname As String = Кабель_основная.Activdoc.Name 'название активного чертежа в начале функции
        Dim Flag4 As Integer = 0
        Кабель_основная.FunCAD(Flag4, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
        ' Flag4 = 1 from FunCAD ends the command at once; this is the one exit that does not pass
        ' metkaL20.
        If Flag4 = 1 Then Exit Sub 'проверка видимости автокада
        ' On a drawing change the toolbar goes back to its unselected state (prompt text, three
        ' combo boxes cleared, both name strings emptied), so the user must pick a route again
        ' before rerunning.
        If Кабель_основная.Activdoc.Name <> glname Then
            ToolStripSplitButton2.Text = "Выберите линию!"
            Try
                ' The panel width depends on the prompt length; the 15-character prompt just set
                ' always takes the 700-pixel branch.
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
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo metkaL20
        End If
        ' granicaNach and granicaKon are the lower and upper bounds compared with DataGridView2
        ' column 3 or DataGridView10 column 38; poDiapazonu stays 0 when no range mode is chosen,
        ' and then every row passes.
        Dim poDiapazonu As Integer = 0
        Dim granicaNach As Integer = 0
        Dim granicaKon As Integer = 0 'флаг наличия условий отображения муфт
        Try
            ' Index 1 limits the work by point numbers typed into the two text boxes, and index 2
            ' (at 169) by coupling labels. In both cases poDiapazonu = 1 turns on the range filter at 220.
            If ToolStripComboBox6.SelectedIndex = 1 Then
                poDiapazonu = 1 'было выведено сообщение по муфтам
                Dim str As String = ""
                ' An empty start field means no lower bound, 0.
                If ToolStripTextBox2.Text = "" Then
                    granicaNach = 0
                Else
                    str = ToolStripTextBox2.Text
                    ' Each run of digits in the text becomes one element of ms, in order; only one
                    ' or two elements produce a value, and any other count leaves the bound as it
                    ' was.
                    Dim ms = Regex.Matches(str, "[0-9]+(\[0-9]+)?").
                    Cast(Of Match).
                    Select(Function(M)
                               Return M
                           End Function).
                    Select(Function(M)
                               Return M.Groups(0).Value
                           End Function).
                    ToArray()
                    ' A single number n is read as n*10000 and two numbers a and b as a*10000 + b,
                    ' so "12+34" gives 120034 and "12" gives 120000.
                    If ms.Length = 1 Then granicaNach = CDbl(ms(0)) * 10000
                    If ms.Length = 2 Then granicaNach = CDbl(ms(0)) * 10000 + CDbl(ms(1))
                End If

                If ToolStripTextBox3.Text = "" Then
                    ' An empty end field gives 100000000 as an upper bound.
                    granicaKon = 100000000
                Else
                    str = ToolStripTextBox3.Text
                    Dim ms = Regex.Matches(str, "[0-9]+(\[0-9]+)?").
                    Cast(Of Match).
                    Select(Function(M)
                               Return M
                           End Function).
                    Select(Function(M)
                               Return M.Groups(0).Value
                           End Function).
                    ToArray()
                    ' Same encoding as the start; with three or more numbers granicaKon stays 0,
                    ' so any nonzero start then fails the order check below.
                    If ms.Length = 1 Then granicaKon = CDbl(ms(0)) * 10000
                    If ms.Length = 2 Then granicaKon = CDbl(ms(0)) * 10000 + CDbl(ms(1))
                End If
                ' Only mode 1 is checked here; mode 2 checks its own bounds for each route after
                ' finding the couplings.
                If granicaNach > granicaKon Then MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metkaL20
            End If
        Catch ex As Exception
        End Try


        Try

            ' The dialog's return value is not used; what matters is the state left in
            ' Кабель_основная once it closes.
            Dim Pikets As New Пикет
            If Pikets.ShowDialog() = DialogResult.OK Then
            End If
            ' MOZHNO = "0" ends the command without a message; the next two checks require picket
            ' or chainage mode and a nonzero interval PICKETL.
            If Кабель_основная.MOZHNO = "0" Then GoTo metkaL20
            If Кабель_основная.PICKET = "0" And Кабель_основная.PICKETAZH = "0" Then MsgBox("Выберите расстановку пикета или пикетажа!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metkaL20
            If Кабель_основная.PICKETL = "" Or Кабель_основная.PICKETL = "0" Then MsgBox("Выберите расстояние между пикетами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metkaL20

        Catch ex As Exception
        End Try

        ' Oskiz is the running chainage; Ostrek is the number of the last picket at or before NACH
        ' and rast the distance of the next one, so NACH 250 with PICKETL 100 gives Ostrek 2 and
        ' rast 300.
        Dim Oskiz As Double = Кабель_основная.NACH
        Dim Ostrek As Integer = Int(Oskiz / Кабель_основная.PICKETL)
        ' rast changes only when a picket is placed, rising by PICKETL each time, so it names the
        ' next picket still to be placed.
        Dim rast As Double = Кабель_основная.PICKETL + Ostrek * Кабель_основная.PICKETL 'расстояние между пикетами 
        Dim schet As Integer = 0
        Dim shet As String
        ' flag becomes 1 once any route has produced something; only then does the end zoom run
        ' and the success message show.
        Dim flag As Integer = 0
        shet = ""
        ' PT and PB first hold the zoom window, and later a search box and the current segment
        ' ends. minX and minY start high, maxX and maxY start low.
        Dim PT(2), PB(2) As Double 'расширение рамок
        ' The box is shared by every route of both kinds and is never reset, so the final zoom
        ' covers all that was found.
        Dim minX As Double = 1000000000
        Dim maxX As Double = -100000000
        Dim minY As Double = 1000000000
        Dim maxY As Double = -100000000
        ' DataGridView3 collects the segments of all chosen routes of both kinds; it is emptied
        ' only here, so rows from every route follow one another in one walk.
        DataGridView3.RowCount = 0
        Dim strok As String = ""
        ' Only Yes continues past a duplicate warning; No or Cancel skips that route.
        Dim but As MsgBoxStyle = vbYesNoCancel 'кнопки в запросе
        '-----0------Выбираем через ComboBox---------------------0-----
        Try
            If Namelinii <> "" Then
                ' Each "^"-separated name is handled in turn; MASSIVtab refills DataGridView2 for
                ' it, and an error there is swallowed, so the grid is used as it stands.
                Dim line() As String = Namelinii.Split("^")
                For i = 0 To line.Length - 1
                    Dim str3 As String = ""
                    Dim str8 As String = ""
                    Dim Flag1 As Integer = 0
                    Try
                        Call MASSIVtab(line(i), 1) 'составляем массив всех отрезков
                    Catch
                    End Try
                    Try
                        '--------------------проверка на длинные линии------------
                        For j As Integer = 0 To DataGridView2.RowCount - 2
                            ' With no ToolStripComboBox4 choice (index 0 or none) every row takes
                            ' part in the check; otherwise only rows tagged with the chosen entry
                            ' do.
                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                If str3.Contains(" " + DataGridView2(2, j).Value + " ") = False Then
                                    For k = j + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2(3, j).Value = DataGridView2(3, k).Value Then
                                            str3 = str3 + " " + DataGridView2(2, j).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' Column 18 holds "^"-separated entries of the form name*value; a
                                ' row belongs to the ToolStripComboBox4 choice when the part
                                ' before "*" of one entry equals the combo text.
                                Dim mas = CType(DataGridView2(18, j).Value.ToString, String).Split("^")
                                For m = 0 To mas.Length - 1

                                    Dim mas2 = mas(m).Split("*")
                                    If mas2(0) = ToolStripComboBox4.Text Then
                                        If str3.Contains(" " + DataGridView2(2, j).Value + " ") = False Then
                                            For k = j + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2(3, j).Value = DataGridView2(3, k).Value Then
                                                    str3 = str3 + " " + DataGridView2(2, j).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        'Если есть длинные линии, то выводим сообщение
                        If str3 <> "" Then
                            str3 = "На трассе: " + Namelinii + "-" + "одинаковые участки №:" + str3
                            strok = str3 + Chr(13) + "Продолжить???"
                            Dim name As String = "Сообщение"
                            Dim otvet As MsgBoxResult
                            otvet = MsgBox(strok, but + MsgBoxStyle.Question + TopMostMsg, name)
                            ' The buttons are Yes, No and Cancel, so only Yes goes on; a refusal
                            ' jumps to metkaLine1E, skipping this route's segments and box but
                            ' still finishing the progress bar.
                            If otvet = MsgBoxResult.Ignore Or otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Then
                                GoTo metkaLine1E
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Mode 2 resets both bounds for each route and takes them from the
                        ' coupling labels in that route's DataGridView2, so different routes can
                        ' get different bounds.
                        If ToolStripComboBox6.SelectedIndex = 2 Then
                            poDiapazonu = 1 'было выведено сообщение по муфтам
                            granicaKon = 100000000
                            granicaNach = 0
                            Dim nachaloNaideno As Double = 0 'проверка на наличие муфт на линии
                            Dim konecNaiden As Double = 0
                            ' An empty field counts as found, leaving that bound at 0 or
                            ' 100000000.
                            If ToolStripTextBox2.Text = "" Then
                                nachaloNaideno = 1
                            End If
                            If ToolStripTextBox3.Text = "" Then
                                konecNaiden = 1
                            End If
                            For j As Integer = 0 To DataGridView2.RowCount - 1
                                ' Only rows whose column 6 is "Муфта" are compared, and column 14
                                ' holds the label whose digits are matched.
                                If DataGridView2(6, j).Value = "Муфта" Then
                                    Dim metkaMufty As String = ""
                                    Dim ms = Regex.Matches(DataGridView2(14, j).Value, "[0-9]+(\[0-9]+)?").
                                       Cast(Of Match).
                                       Select(Function(M)
                                                  Return M
                                              End Function).
                                       Select(Function(M)
                                                  Return M.Groups(0).Value
                                              End Function).
                                       ToArray()
                                    ' metkaMufty is the column 14 text from its first digit onward, and
                                    ' it must equal the field text exactly. Example: a label "М12"
                                    ' matches only the input "12".
                                    If ms.Length <> 0 Then metkaMufty = CType(DataGridView2(14, j).Value.ToString(), String).Remove(0, CType(DataGridView2(14, j).Value.ToString(), String).IndexOf(ms(0)))
                                    If metkaMufty = ToolStripTextBox2.Text Then
                                        ' The bound is the coupling's column 3 value, the same
                                        ' column the row filter below compares.
                                        granicaNach = DataGridView2(3, j).Value
                                        nachaloNaideno = 1
                                    End If
                                    If metkaMufty = ToolStripTextBox3.Text Then
                                        granicaKon = DataGridView2(3, j).Value
                                        konecNaiden = 1
                                    End If
                                    ' The scan stops once both labels are found; before that, a
                                    ' later coupling with the same label overwrites the earlier
                                    ' bound.
                                    If nachaloNaideno = 1 And konecNaiden = 1 Then Exit For
                                End If
                            Next
                            ' A label that is not found, or a start coupling lying after the end
                            ' one, ends the whole command, not just this route.
                            If nachaloNaideno = 0 Or konecNaiden = 0 Then
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo metkaL20
                            End If
                            If granicaNach > granicaKon Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo metkaL20
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' An empty grid goes straight to metkaLine1 with Flag1 = 0, so the route is
                    ' reported as not found.
                    If DataGridView2.RowCount = 0 Then GoTo metkaLine1
                    ' With the range on, rows with "-//-" in column 2 are skipped and column 3
                    ' must lie in [granicaNach, granicaKon), so the end is exclusive here; then
                    ' the same ToolStripComboBox4 rule as in the duplicate check applies.
                    For j As Integer = 0 To DataGridView2.RowCount - 1
                        ' Each row advances Form4's progress bar by one step.
                        Form4.ProgressBar1.PerformStep()
                        Dim strokaVybrana As Integer = 0
                        If poDiapazonu = 1 Then
                            If DataGridView2(2, j).Value <> "-//-" Then
                                If granicaNach <= DataGridView2(3, j).Value And granicaKon > DataGridView2(3, j).Value Then
                                    If ToolStripComboBox4.Items.Count = 0 Then
                                        strokaVybrana = 1
                                    Else
                                        If ToolStripComboBox4.SelectedIndex <= 0 Then
                                            strokaVybrana = 1
                                        Else
                                            Dim mas = CType(DataGridView2(18, j).Value.ToString, String).Split("^")
                                            For m = 0 To mas.Length - 1
                                                Dim mas2 = mas(m).Split("*")
                                                If mas2(0) = ToolStripComboBox4.Text Then
                                                    strokaVybrana = 1
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If

                                End If
                            End If
                        Else
                            If ToolStripComboBox4.Items.Count = 0 Then
                                strokaVybrana = 1
                            Else
                                If ToolStripComboBox4.SelectedIndex <= 0 Then
                                    strokaVybrana = 1
                                Else
                                    Dim mas = CType(DataGridView2(18, j).Value.ToString, String).Split("^")
                                    For m = 0 To mas.Length - 1
                                        Dim mas2 = mas(m).Split("*")
                                        If mas2(0) = ToolStripComboBox4.Text Then
                                            strokaVybrana = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                        If strokaVybrana = 1 Then
                            ' Elements other than polylines and multilines give at most one
                            ' segment, from their start (column 12) to their end (column 13); only
                            ' the start point widens the box.
                            If DataGridView2(6, j).Value <> "Кабельная полилиния" And DataGridView2(6, j).Value <> "Кабельная мультилиния" Then
                                Dim tek As Object
                                tek = DataGridView2(12, j).Value 'определяем размер рамки
                                If tek(0) > maxX Then maxX = tek(0)
                                If tek(0) < minX Then minX = tek(0)
                                If tek(1) > maxY Then maxY = tek(1)
                                If tek(1) < minY Then minY = tek(1)
                                ' A column 8 value other than "0" makes a new DataGridView3 row;
                                ' points are stored as "x; y" text with four decimals and are
                                ' parsed back by splitting on ";" during the walk.
                                If DataGridView2(8, j).Value <> "0" Then
                                    DataGridView3.Rows.Add()
                                    Dim koor(2) As Double : Dim koor2(2) As Double
                                    koor = DataGridView2(12, j).Value
                                    koor2 = DataGridView2(13, j).Value
                                    DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(koor(0), "0.0000") + "; " + Format(koor(1), "0.0000")
                                    DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(koor2(0), "0.0000") + "; " + Format(koor2(1), "0.0000")
                                    Dim ras As Double = 0
                                    ' Length comes from column 9 when it is filled, otherwise from
                                    ' column 8; with a ToolStripComboBox4 choice, a nonempty value
                                    ' after "*" in the matching column 18 entry wins instead. A
                                    ' failed conversion leaves ras at 0.
                                    Try
                                        If ToolStripComboBox4.Items.Count = 0 Then
                                            If DataGridView2(9, j).Value <> "" And DataGridView2(9, j).Value <> Nothing Then
                                                Try
                                                    ' "." is replaced by "," before converting, and the
                                                    ' conversion uses the current culture.
                                                    ras = CType(DataGridView2(9, j).Value.ToString.Replace(".", ","), Double)
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                ras = CType(DataGridView2(8, j).Value, Double)
                                            End If
                                        Else
                                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                If DataGridView2(9, j).Value <> "" And DataGridView2(9, j).Value <> Nothing Then
                                                    Try
                                                        ras = CType(DataGridView2(9, j).Value.ToString.Replace(".", ","), Double)
                                                    Catch ex As Exception
                                                    End Try
                                                Else
                                                    ras = CType(DataGridView2(8, j).Value, Double)
                                                End If

                                            Else

                                                Dim mas = CType(DataGridView2(18, j).Value.ToString, String).Split("^")
                                                For m = 0 To mas.Length - 1
                                                    Dim mas2 = mas(m).Split("*")
                                                    If mas2(0) = ToolStripComboBox4.Text Then
                                                        If mas2(1) = "" Then
                                                            If DataGridView2(9, j).Value <> "" And DataGridView2(9, j).Value <> Nothing Then
                                                                Try
                                                                    ras = CType(DataGridView2(9, j).Value.ToString.Replace(".", ","), Double)
                                                                Catch ex As Exception
                                                                End Try
                                                            Else
                                                                ras = CType(DataGridView2(8, j).Value, Double)
                                                            End If
                                                        Else
                                                            ' A value after "*" overrides both columns 8 and 9
                                                            ' for this choice.
                                                            ras = CType(mas2(1), Double)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' The stored length is the one given by the grid, not the
                                    ' distance between the two points, so the chainage follows the
                                    ' stated lengths.
                                    DataGridView3(13, DataGridView3.RowCount - 1).Value = CStr(ras)
                                    ' For this type the row carries what the label step hands to
                                    ' VINOSKAOP: the "УЛ" ToolTip marks it, column 13's Tag ("0"
                                    ' or "1") picks which element of column 11's Tag gets the
                                    ' text, and column 12's Tag is the second argument.
                                    If DataGridView2(6, j).Value = "Кабельная линия 2024" Then
                                        DataGridView3(13, DataGridView3.RowCount - 1).ToolTipText = "УЛ"
                                        DataGridView3(13, DataGridView3.RowCount - 1).Tag = DataGridView2(17, j).Tag
                                        DataGridView3(11, DataGridView3.RowCount - 1).Tag = DataGridView2(28, j).Value
                                        DataGridView3(12, DataGridView3.RowCount - 1).Tag = DataGridView2(29, j).Value
                                    End If
                                Else
                                    ' No new row here: the references go into columns 21 to 23 of
                                    ' the last row already in DataGridView3, and the end-of-route
                                    ' label reads them from there.
                                    If DataGridView2(6, j).Value = "Кабельная линия 2024" Then
                                        DataGridView3(23, DataGridView3.RowCount - 1).ToolTipText = "УЛ"
                                        DataGridView3(23, DataGridView3.RowCount - 1).Tag = DataGridView2(17, j).Tag
                                        DataGridView3(21, DataGridView3.RowCount - 1).Tag = DataGridView2(28, j).Value
                                        DataGridView3(22, DataGridView3.RowCount - 1).Tag = DataGridView2(29, j).Value
                                    End If
                                End If
                                ' Flag1 = 1 marks the route as found even when column 8 was "0"
                                ' and no row was added.
                                Flag1 = 1
                            Else
                                ' Polylines and multilines widen the box with both their column 12
                                ' and column 13 points and are split into one row per vertex pair
                                ' from the array in column 11, whose Tag gives the number of
                                ' values.
                                Dim koor(2) As Double 'определяем размер рамки
                                Dim koor2(2) As Double
                                koor = DataGridView2(12, j).Value
                                koor2 = DataGridView2(13, j).Value
                                If koor(0) > maxX Then maxX = koor(0)
                                If koor(0) < minX Then minX = koor(0)
                                If koor(1) > maxY Then maxY = koor(1)
                                If koor(1) < minY Then minY = koor(1)
                                If koor2(0) > maxX Then maxX = koor2(0)
                                If koor2(0) < minX Then minX = koor2(0)
                                If koor2(1) > maxY Then maxY = koor2(1)
                                If koor2(1) < minY Then minY = koor2(1)
                                If DataGridView2(6, j).Value = "Кабельная мультилиния" Then


                                    Dim ad1() As Double
                                    Dim iter As Double
                                    ad1 = DataGridView2(11, j).Value
                                    iter = DataGridView2(11, j).Tag
                                    ' Multiline vertices are x, y, z triples: with 9 values i1
                                    ' takes 0 and 3, giving two rows. The length is the planar
                                    ' distance, and z is ignored.
                                    For i1 = 0 To iter - 6 Step 3
                                        Dim masK0(2) As Double : Dim masK1(2) As Double
                                        masK0(0) = ad1(i1) : masK0(1) = ad1(i1 + 1) : masK0(2) = ad1(i1 + 2)
                                        masK1(0) = ad1(i1 + 3) : masK1(1) = ad1(i1 + 4) : masK1(2) = ad1(i1 + 5)
                                        DataGridView3.Rows.Add()
                                        DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(masK0(0), "0.0000") + "; " + Format(masK0(1), "0.0000")
                                        DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(masK1(0), "0.0000") + "; " + Format(masK1(1), "0.0000")
                                        DataGridView3(13, DataGridView3.RowCount - 1).Value = CStr(Math.Sqrt((masK0(0) - masK1(0)) * (masK0(0) - masK1(0)) + (masK0(1) - masK1(1)) * (masK0(1) - masK1(1))))
                                    Next
                                    Flag1 = 1
                                End If
                                If DataGridView2(6, j).Value = "Кабельная полилиния" Then


                                    Dim ad2() As Double
                                    Dim iter As Double
                                    ad2 = DataGridView2(11, j).Value
                                    iter = DataGridView2(11, j).Tag
                                    ' Polyline vertices are x, y pairs: with 6 values i1 takes 0
                                    ' and 2, giving two segments; z is set to 0.
                                    For i1 = 0 To iter - 4 Step 2
                                        Dim masK0(2) As Double : Dim masK1(2) As Double
                                        masK0(0) = ad2(i1) : masK0(1) = ad2(i1 + 1) : masK0(2) = 0
                                        masK1(0) = ad2(i1 + 2) : masK1(1) = ad2(i1 + 3) : masK1(2) = 0
                                        DataGridView3.Rows.Add()
                                        DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(masK0(0), "0.0000") + "; " + Format(masK0(1), "0.0000")
                                        DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(masK1(0), "0.0000") + "; " + Format(masK1(1), "0.0000")
                                        DataGridView3(13, DataGridView3.RowCount - 1).Value = CStr(Math.Sqrt((masK0(0) - masK1(0)) * (masK0(0) - masK1(0)) + (masK0(1) - masK1(1)) * (masK0(1) - masK1(1))))
                                    Next
                                    Flag1 = 1
                                End If
                                ' Set for any polyline or multiline, even one with no vertex
                                ' pairs.
                                Flag1 = 1

                            End If

                        End If

                    Next
metkaLine1:
                    ' A route with nothing found closes Form4 and is reported; the loop still goes
                    ' on to the next name.
                    If Flag1 = 0 Then
                        Try
                            Form4.Close()
                        Catch
                        End Try
                        MsgBox("НЕ обнаружена линия: " & line(i), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' These steps, and Value = Maximum at metkaLine1E, push the bar to its end
                        ' for each route.
                        For j As Integer = 0 To 100
                            Form4.ProgressBar1.PerformStep()
                        Next
                        flag = 1
                        ' The per-route window set here is overwritten during the walk; the end
                        ' zoom rebuilds it the same way. A single point becomes a 60 by 60 square:
                        ' minX = maxX = 100 and minY = maxY = 50 give PT (70, 20) and PB (130,
                        ' 80).
                        If minX <> maxX Or minY <> maxY Then
                            PT(0) = minX : PT(1) = minY
                            PB(0) = maxX : PB(1) = maxY

                        Else
                            PT(0) = minX - 30
                            PT(1) = minY - 30

                            PB(0) = PT(0) + 60
                            PB(1) = PT(1) + 60
                        End If

                    End If
metkaLine1E:
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                    For j As Integer = 0 To 100
                        Form4.ProgressBar1.PerformStep()
                    Next

                Next

            End If
        Catch
        End Try
        '-------------------------------------------------------------------------------
        '-----1------Выбираем через ComboBox---------------------1-----
        '-------------------------------------------------------------------------------
        Try
            ' Names in NameliniiV go through MASSIVPAM into DataGridView10, whose column layout
            ' differs from DataGridView2's.
            If NameliniiV <> "" Then
                Dim line() As String = NameliniiV.Split("^")
                For i = 0 To line.Length - 1
                    Dim Flag3 As Integer = 0
                    Dim str3 As String = ""
                    Dim Flag1 As Integer = 0
                    Dim str8 As String = ""
                    ' Unlike MASSIVtab, an error here is not caught per route, so it ends the
                    ' whole branch through the outer Try.
                    Call MASSIVPAM(line(i)) 'составляем массив всех отрезков
                    '--------------------проверка на длинные линии------------
                    Try
                        For j As Integer = 0 To DataGridView10.RowCount - 2
                            ' Same duplicate check as above, but a column 3 value seen again later
                            ' is itself listed, once.
                            If str3.Contains(" " + DataGridView10(3, j).Value + " ") = False Then
                                For k = j + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, j).Value = DataGridView10(3, k).Value Then
                                        str3 = str3 + " " + DataGridView10(3, j).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If str3 <> "" Then
                            ' This message names the current route line(i).
                            str3 = "На трассе: " + line(i) + "-" + "одинаковые опоры №:" + str3
                            strok = str3 + Chr(13) + "Продолжить???"
                            Dim name As String = "Сообщение"
                            Dim otvet As MsgBoxResult
                            otvet = MsgBox(strok, but + MsgBoxStyle.Question + TopMostMsg, name)
                            If otvet = MsgBoxResult.Ignore Or otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Then
                                GoTo metkaLine2E
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView10.RowCount = 0 Then GoTo metkaLine2
                    For j As Integer = 0 To DataGridView10.RowCount - 1
                        Form4.ProgressBar1.PerformStep()
                        Dim strokaVybrana As Integer = 0
                        ' poDiapazonu is set by mode 1, or by mode 2 only inside the Namelinii
                        ' loop; here column 38 is compared with both bounds inclusive.
                        If poDiapazonu = 1 Then
                            If DataGridView10(3, j).Value <> "-//-" Then
                                If granicaNach <= DataGridView10(38, j).Value And granicaKon >= DataGridView10(38, j).Value Then
                                    strokaVybrana = 1
                                End If
                            End If
                        Else
                            strokaVybrana = 1
                        End If
                        If strokaVybrana = 1 Then
                            ' Only rows whose column 7 is "Магистральная линия" count; each widens
                            ' the box with its column 11 point and sets Flag1.
                            If DataGridView10(7, j).Value = "Магистральная линия" Then
                                Dim tek As Object = Nothing
                                tek = DataGridView10(11, j).Value
                                If tek(0) > maxX Then maxX = tek(0)
                                If tek(0) < minX Then minX = tek(0)
                                If tek(1) > maxY Then maxY = tek(1)
                                If tek(1) < minY Then minY = tek(1)

                                ' Rows marked as a support only, in column 6 or in the column 39
                                ' text, and "8. Дополнительно" rows add no segment; the others
                                ' become one row whose length is the planar distance from column
                                ' 11 to column 12.
                                If DataGridView10(6, j).Value <> "2. Только опора" And DataGridView10(39, j).Value.ToString.Contains("только опора") = False And DataGridView10(6, j).Value <> "8. Дополнительно" Then
                                    DataGridView3.Rows.Add()
                                    Dim koor(2) As Double : Dim koor2(2) As Double
                                    koor = DataGridView10(11, j).Value
                                    koor2 = DataGridView10(12, j).Value
                                    DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(koor(0), "0.0000") + "; " + Format(koor(1), "0.0000")
                                    DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(koor2(0), "0.0000") + "; " + Format(koor2(1), "0.0000")
                                    DataGridView3(13, DataGridView3.RowCount - 1).Value = CStr(Math.Sqrt((koor(0) - koor2(0)) * (koor(0) - koor2(0)) + (koor(1) - koor2(1)) * (koor(1) - koor2(1))))
                                End If
                                Flag1 = 1
                            End If
                        End If
                    Next
metkaLine2:
                    If Flag1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " & line(i), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        flag = 1
                        If minX <> maxX Or minY <> maxY Then
                            PT(0) = minX : PT(1) = minY
                            PB(0) = maxX : PB(1) = maxY
                        Else
                            PT(0) = minX - 30
                            PT(1) = minY - 30
                            PB(0) = PT(0) + 60
                            PB(1) = PT(1) + 60
                        End If
                    End If
metkaLine2E:
                    'Обновляем ячейки
                    DataGridView10.RowCount = 0
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum

                    For j As Integer = 0 To 100
                        Form4.ProgressBar1.PerformStep()
                    Next
                Next
            End If

        Catch
        End Try

        '-------------------------------------------------------------------------------

        Try
            ' Any error from adding the two layers is ignored; the blocks are later put on them by
            ' name.
            Try
                Кабель_основная.Activdoc.Layers.Add("Кабель_Пикетаж")
                Кабель_основная.Activdoc.Layers.Add("Кабель_Пикет")
            Catch ex As Exception
            End Try
            'Проход по координатам найденных участков
            Call SORTIROVCAKOORD()
            ' rast1 holds the current segment's length, which the picket step uses to scale
            ' positions along that segment.
            Dim rast1 As Double = 0
            ' For each row the chainage label goes at its start, using Oskiz before the row's
            ' length is added; pickets follow on the segment, and the last row also gets a label
            ' at its end.
            For i = 0 To DataGridView3.RowCount - 1
                Dim mas(2) As Double
                '--------- к началу абселицы---------
                If Кабель_основная.PICKETAZH = "1" Then
                    Dim koor() As String = DataGridView3(11, i).Value.ToString.Split(";")
                    ' Splitting "x; y" on ";" leaves " y" with a leading space, which CDbl
                    ' accepts.
                    PT(0) = CDbl(koor(0))
                    PT(1) = CDbl(koor(1))
                    Dim koor2() As String = DataGridView3(12, i).Value.ToString.Split(";")
                    mas(0) = PT(0) : mas(1) = PT(1)

                    ' For "УЛ" rows no block is inserted; the text goes into the tagged object and
                    ' VINOSKAOP receives both tagged objects. Oskiz 250 with PICKETL 100 gives
                    ' nomerPK 2 and plusPK 50, written as TEKST followed by 2+50.
                    If DataGridView3(13, i).ToolTipText = "УЛ" Then
                        Dim nomerPK As Double = 0
                        Dim plusPK As Double = 0
                        nomerPK = Int(Oskiz / Кабель_основная.PICKETL)
                        plusPK = Oskiz - (nomerPK * Кабель_основная.PICKETL)
                        ' A remainder that formats to a whole interval is carried into the next
                        ' picket. Example: PICKETL 100 and Oskiz 199.6 give nomerPK 1 and plusPK 99.6,
                        ' which formats as "100", so the label becomes 2+00 instead of 1+100.
                        ' Otherwise 250 gives 2+50 and 205 gives 2+05.
                        If Format(plusPK, "00") = CDbl(Кабель_основная.PICKETL) Then nomerPK = nomerPK + 1 : plusPK = 0
                        Dim temp2 As Object = DataGridView3(12, i).Tag
                        Dim temp1 As Object = DataGridView3(11, i).Tag
                        If DataGridView3(13, i).Tag = "0" Then temp1(2).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                        If DataGridView3(13, i).Tag = "1" Then temp1(1).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                        Кабель_основная.VINOSKAOP(temp1, temp2)
                    Else
                        Dim nomerPK As Double = 0
                        Dim plusPK As Double = 0
                        Dim Blok1 As Object = Nothing
                        Dim Flag2 As Integer = 0
                        Try
                            Dim koor11(2), koor22(2) As Double
                            Dim ssget As Object
                            ssget = Кабель_основная.Activdoc.SelectionSets
                            ' A selection set named PicketSet1 left from an earlier pass is
                            ' deleted first, so the name can be added again.
                            For Each obj1 In ssget
                                If obj1.Name = "PicketSet1" Then
                                    obj1.Delete()
                                    Exit For
                                End If
                            Next
                            Dim ft1(1) As Short, fd2(1)
                            ' Filter: DXF group 0 = "insert" and group 2 = the name Пикетаж or an
                            ' anonymous name matching *U* (the backquote escapes the leading
                            ' asterisk), so references to a dynamic block are caught too;
                            ' EffectiveName then confirms the block.
                            ft1(0) = 0 : fd2(0) = "insert" : ft1(1) = 2 : fd2(1) = "Пикетаж,`*U*"
                            ssget = Кабель_основная.Activdoc.SelectionSets.Add("PicketSet1")
                            ' The search box is 3 by 3 around the start point; the view is first
                            ' zoomed to a 20 by 20 window there, because the crossing selection
                            ' (mode 1) only finds what is on screen.
                            PT(0) = mas(0) - 1.5 : PT(1) = mas(1) - 1.5 : PT(2) = 0
                            PB(0) = mas(0) + 1.5 : PB(1) = mas(1) + 1.5 : PB(2) = 0

                            Try
                                koor11(0) = mas(0) - 10 : koor11(1) = mas(1) - 10 : koor11(2) = 0
                                koor22(0) = mas(0) + 10 : koor22(1) = mas(1) + 10 : koor22(2) = 0
                                Кабель_основная.Activdoc.Application.ZoomWindow(koor11, koor22)
                            Catch ex As Exception
                            End Try
                            ssget.Select(1, PT, PB, ft1, fd2)
                            For Each entt In ssget
                                If entt.ObjectName = "AcDbBlockReference" Then
                                    If entt.EffectiveName = "Пикетаж" Then
                                        '---------------проверяем по наличию заданного типа блока (что нашли нужный блок)---
                                        Dim koor3 As Object
                                        koor3 = entt.Insertionpoint
                                        ' A label found within 1.5 of the point on both axes is
                                        ' reused, so running the command again over the same route
                                        ' rewrites labels in place instead of stacking new ones.
                                        If Math.Abs(koor3(0) - mas(0)) < 1.5 And Math.Abs(koor3(1) - mas(1)) < 1.5 Then
                                            'периодически возникает ошибка при написании пикетажа поэтому неудаляем а присоединяем
                                            Blok1 = entt
                                            Flag2 = 1
                                        End If
                                    End If
                                End If
                            Next


                        Catch
                        End Try
                        ' Insertion is tried three times: plainly, after
                        ' Кабель_основная.InsertBlock1, and once more; if all fail the command
                        ' ends at metkaL20, and whatever was already placed stays.
                        If Flag2 = 0 Then
                            Try
                                Blok1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(mas, "Пикетаж", 1, 1, 1, 0)
                            Catch

                                Try
                                    Кабель_основная.InsertBlock1()
                                    Blok1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(mas, "Пикетаж", 1, 1, 1, 0)
                                Catch
                                    Try
                                        Blok1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(mas, "Пикетаж", 1, 1, 1, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metkaL20
                                    End Try
                                End Try
                            End Try
                        End If

                        Try
                            Blok1.layer = "Кабель_Пикетаж"
                            ' When dynamic property 4 is 1 it is set to 0 while the text is
                            ' written and set back to 1 afterwards; any error in layer, text or
                            ' property is ignored for this label.
                            Dim au As Object = Blok1.GetAttributes
                            Dim ts As Object = Blok1.GetDynamicBlockProperties
                            ' Same number split as for "УЛ" rows, from the chainage at the segment
                            ' start.
                            nomerPK = Int(Oskiz / Кабель_основная.PICKETL)
                            plusPK = Oskiz - (nomerPK * Кабель_основная.PICKETL)
                            If Format(plusPK, "00") = CDbl(Кабель_основная.PICKETL) Then nomerPK = nomerPK + 1 : plusPK = 0
                            If ts(4).value = CShort(1) Then
                                ts(4).value = CShort(0)
                                au(0).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                                ts(4).value = CShort(1)
                            Else
                                au(0).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
                Try
                    ' Oskiz moves to the segment end and rast1 keeps the length; a length that
                    ' fails to convert leaves both as they were.
                    Oskiz = CDbl(Oskiz) + CDbl(DataGridView3(13, i).Value.ToString.Replace(".", ","))
                    rast1 = CDbl(DataGridView3(13, i).Value.ToString.Replace(".", ","))
                Catch ex As Exception
                End Try
                ' PICKET = "1" places a picket block at every multiple of PICKETL that falls
                ' within this segment; both ends are parsed again from columns 11 and 12.
                If Кабель_основная.PICKET = "1" Then
                    Dim koor() As String = DataGridView3(11, i).Value.ToString.Split(";")
                    PT(0) = CDbl(koor(0))
                    PT(1) = CDbl(koor(1))
                    Dim koor2() As String = DataGridView3(12, i).Value.ToString.Split(";")
                    PB(0) = CDbl(koor2(0))
                    PB(1) = CDbl(koor2(1))

                    Dim PT0 As Double

                    ' PT0 is the direction from the end point toward the start point, and pickets
                    ' are rotated to PT0 - π/2. Under NanoCAD the angle is taken instead from a
                    ' temporary line from PB to PT that is deleted straight away.
                    PT0 = Кабель_основная.Activdoc.Utility.AngleFromXAxis(PB, PT)
                    Try
                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                            '--ниже строчки по рисованию линий для вставки пикетажа
                            Dim temp0 = Activdoc.ModelSpace.AddLine(PB, PT)
                            PT0 = temp0.Angle
                            temp0.delete()
                        End If
                    Catch
                    End Try


                    Dim temp3(2) As Double
                    Try
                        ' A start chainage that is an exact multiple of PICKETL also gets a picket
                        ' at the very first point, numbered Ostrek: NACH 200 with PICKETL 100 puts
                        ' picket 2 there. For other starts the first picket comes from the loop
                        ' below.
                        If i = 0 And Кабель_основная.NACH = Int(Кабель_основная.NACH / Кабель_основная.PICKETL) * Кабель_основная.PICKETL Then
                            Dim Blok As Object = Nothing

                            Try
                                ' Same three-try insertion as for labels, with the block on layer
                                ' Кабель_Пикет and its text TEKST followed by the picket number.
                                Blok = Кабель_основная.Activdoc.ModelSpace.InsertBlock(PT, "Пикет", 1, 1, 1, 0)

                            Catch

                                Try
                                    Кабель_основная.InsertBlock1()
                                    Blok = Кабель_основная.Activdoc.ModelSpace.InsertBlock(PT, "Пикет", 1, 1, 1, 0)

                                Catch
                                    Try
                                        Blok = Кабель_основная.Activdoc.ModelSpace.InsertBlock(PT, "Пикет", 1, 1, 1, 0)

                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metkaL20
                                    End Try
                                End Try
                            End Try
                            Try
                                Blok.layer = "Кабель_Пикет"
                                Dim au As Object = Blok.GetAttributes
                                Dim ts As Object = Blok.GetDynamicBlockProperties
                                au(0).Textstring = Кабель_основная.TEKST + CStr(Ostrek)
                                ts(1).value = PT0 - (Math.PI / 2)
                            Catch ex As Exception
                            End Try

                        End If
                    Catch ex As Exception
                    End Try

                    ' Places every picket whose distance rast is reached by the segment end Oskiz,
                    ' with 0.000001 of slack for rounding at the end point. delt is how far the
                    ' end lies past the picket, so the picket sits at fraction (rast1 -
                    ' delt)/rast1 from start to end.
                    While Oskiz >= rast - 0.000001
                        Dim delt As Double = 0
                        delt = Oskiz - rast
                        ' Example: start 250, length 120 and rast 300 give Oskiz 370, delt 70 and
                        ' fraction 50/120, so picket 3 lands 50 along; rast then becomes 400 and
                        ' the loop stops.
                        temp3(0) = (PB(0) - PT(0)) * (rast1 - delt) / rast1 + PT(0)
                        temp3(1) = (PB(1) - PT(1)) * (rast1 - delt) / rast1 + PT(1)
                        temp3(2) = 0
                        ' Ostrek is raised before insertion, so each block shows the number of the
                        ' picket at rast.
                        Ostrek = Ostrek + 1
                        Dim Blok2 As Object = Nothing
                        Try

                            Blok2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(temp3, "Пикет", 1, 1, 1, 0)

                        Catch
                            Try

                                Кабель_основная.InsertBlock1()
                                Blok2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(temp3, "Пикет", 1, 1, 1, 0)

                            Catch
                                Try
                                    Blok2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(temp3, "Пикет", 1, 1, 1, 0)

                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metkaL20
                                End Try
                            End Try
                        End Try
                        Try
                            Blok2.layer = "Кабель_Пикет"
                            Dim au As Object = Blok2.GetAttributes
                            Dim ts As Object = Blok2.GetDynamicBlockProperties
                            au(0).Textstring = Кабель_основная.TEKST + CStr(Ostrek)
                            ts(1).value = PT0 - (Math.PI / 2)
                        Catch ex As Exception
                        End Try

                        ' One segment long enough for several pickets gets them all in this loop;
                        ' leftover distance carries into the next row through Oskiz and rast.
                        rast = rast + Кабель_основная.PICKETL
                    End While

                End If
                ' After the last row a label goes at its end point with the final Oskiz, so each
                ' walk ends with the total chainage.
                If i = DataGridView3.RowCount - 1 Then
                    If Кабель_основная.PICKETAZH = "1" Then
                        ' The end point is parsed from column 12, and mas takes it as the label
                        ' point.
                        Dim koor() As String = DataGridView3(12, i).Value.ToString.Split(";")
                        PB(0) = CDbl(koor(0))
                        PB(1) = CDbl(koor(1))
                        mas(0) = PB(0) : mas(1) = PB(1)

                        If DataGridView3(13, i).ToolTipText = "УЛ" Then
                            Dim nomerPK As Double = 0
                            Dim plusPK As Double = 0
                            nomerPK = Int(Oskiz / Кабель_основная.PICKETL)
                            plusPK = Oskiz - (nomerPK * Кабель_основная.PICKETL)
                            If Format(plusPK, "00") = CDbl(Кабель_основная.PICKETL) Then nomerPK = nomerPK + 1 : plusPK = 0
                            ' Columns 21 to 23 of this row are filled only when a "Кабельная линия
                            ' 2024" element with column 8 "0" came after it during collection.
                            Dim temp2 As Object = DataGridView3(22, i).Tag
                            Dim temp1 As Object = DataGridView3(21, i).Tag
                            If DataGridView3(23, i).Tag = "0" Then temp1(2).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                            If DataGridView3(23, i).Tag = "1" Then temp1(1).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                            Кабель_основная.VINOSKAOP(temp1, temp2)
                        Else
                            Dim nomerPK As Double = 0
                            Dim plusPK As Double = 0
                            Dim Blok1 As Object = Nothing
                            Dim Flag2 As Integer = 0
                            Try
                                Dim koor11(2), koor22(2) As Double
                                Dim ssget As Object
                                ssget = Кабель_основная.Activdoc.SelectionSets
                                For Each obj1 In ssget
                                    If obj1.Name = "PicketSet1" Then
                                        obj1.Delete()
                                        Exit For
                                    End If
                                Next
                                Dim ft1(1) As Short, fd2(1)
                                ft1(0) = 0 : fd2(0) = "insert" : ft1(1) = 2 : fd2(1) = "Пикетаж,`*U*"
                                ' Same search-or-insert steps as for the start label, around the
                                ' end point.
                                ssget = Кабель_основная.Activdoc.SelectionSets.Add("PicketSet1")
                                PT(0) = mas(0) - 1.5 : PT(1) = mas(1) - 1.5 : PT(2) = 0
                                PB(0) = mas(0) + 1.5 : PB(1) = mas(1) + 1.5 : PB(2) = 0

                                Try
                                    koor11(0) = mas(0) - 10 : koor11(1) = mas(1) - 10 : koor11(2) = 0
                                    koor22(0) = mas(0) + 10 : koor22(1) = mas(1) + 10 : koor22(2) = 0
                                    Кабель_основная.Activdoc.Application.ZoomWindow(koor11, koor22)
                                Catch ex As Exception
                                End Try
                                ssget.Select(1, PT, PB, ft1, fd2)
                                For Each entt In ssget
                                    If entt.ObjectName = "AcDbBlockReference" Then
                                        If entt.EffectiveName = "Пикетаж" Then
                                            '---------------проверяем по наличию заданного типа блока (что нашли нужный блок)---
                                            Dim koor3 As Object
                                            koor3 = entt.Insertionpoint
                                            If Math.Abs(koor3(0) - mas(0)) < 1.5 And Math.Abs(koor3(1) - mas(1)) < 1.5 Then
                                                Blok1 = entt
                                                Flag2 = 1
                                            End If
                                        End If
                                    End If
                                Next


                            Catch
                            End Try
                            If Flag2 = 0 Then
                                Try
                                    Blok1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(mas, "Пикетаж", 1, 1, 1, 0)
                                Catch

                                    Try
                                        Кабель_основная.InsertBlock1()
                                        Blok1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(mas, "Пикетаж", 1, 1, 1, 0)
                                    Catch
                                        Try
                                            Blok1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(mas, "Пикетаж", 1, 1, 1, 0)
                                        Catch
                                            MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metkaL20
                                        End Try
                                    End Try
                                End Try
                            End If
                            Try
                                Blok1.layer = "Кабель_Пикетаж"
                                Dim au As Object = Blok1.GetAttributes
                                Dim ts As Object = Blok1.GetDynamicBlockProperties
                                nomerPK = Int(Oskiz / Кабель_основная.PICKETL)
                                plusPK = Oskiz - (nomerPK * Кабель_основная.PICKETL)

                                If Format(plusPK, "00") = CDbl(Кабель_основная.PICKETL) Then nomerPK = nomerPK + 1 : plusPK = 0
                                If ts(4).value = CShort(1) Then
                                    ts(4).value = CShort(0)
                                    au(0).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                                    ts(4).value = CShort(1)
                                Else
                                    au(0).Textstring = Кабель_основная.TEKST & CStr(nomerPK) & "+" & Format(plusPK, "00")
                                End If

                            Catch ex As Exception
                            End Try

                        End If

                    End If

                End If

            Next
        Catch ex As Exception
        End Try
        Try
            ' PT and PB were last used as search boxes or segment ends, so the zoom window is
            ' rebuilt from the box gathered over all routes.
            If minX <> maxX Or minY <> maxY Then
                PT(0) = minX : PT(1) = minY
                PB(0) = maxX : PB(1) = maxY
            Else
                PT(0) = minX - 30
                PT(1) = minY - 30
                PB(0) = PT(0) + 60
                PB(1) = PT(1) + 60
            End If
        Catch ex As Exception
        End Try
        ' Only when some route produced something: the view is refreshed, zoomed, Form4 is closed
        ' and success is reported.
        If flag = 1 Then
            ' Update is called only when progIDstr names AutoCAD; the zoom is tried for either
            ' application.
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                Try
                    Кабель_основная.AcadApp.Update()
                Catch ex As Exception
                End Try
            End If
            Try
                Кабель_основная.Activdoc.Application.ZoomWindow(PT, PB)
            Catch ex As Exception
            End Try

            For i = 0 To 100
                Form4.ProgressBar1.PerformStep()
            Next
            Try
                Form4.Close()
            Catch ex As Exception
            End Try
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        End If
' Every path except the CAD check ends here; an error from closing Form4 a second time is caught.
metkaL20:
        Try
            Form4.Close()
        Catch
        End Try
    End Sub

End Class
