' Builds a cable-line protection zone in the active AutoCAD drawing from the rows of DataGridView2
' and, for fibre-optic runs, DataGridView22. The menu handler first checks the AutoCAD connection,
' the form state and the range inputs. Then, for each line name in Namelinii, it filters rows by
' point or joint range and by the ComboBox3 cable type, and explodes or copies the matching
' drawing objects into pieces held in massiv8. Those pieces are chained end to end into one
' lightweight polyline, which is offset to both sides onto layer "Кабель_Охранная зона". Leftover
' pieces and empty groups are then deleted and the view is zoomed to the traced area. The shared
' fields OKOF, Namelinii, linii and DISTANCE, and the grid contents, tie the handler to MASSIVtab
' and MASSIVVIBtab, which are called while OKOF is 0.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to Met, which shows the toolbar items again and hides the progress
    ''' bar, so each check below can leave with GoTo without leaving the form busy. The checks run
    ''' in a fixed order: AutoCAD connection and idle state, the line list form, the line name, the
    ''' active-file marker, the range boxes for the chosen mode, and finally the user's
    ''' confirmation.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click

        ' The AutoCAD instance and its active document are fetched again only for this ProgID; for
        ' any other value the handler goes on with whatever AcadApp and Activdoc already hold.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' A failure in any of these three steps, including an instance whose
                ' ActiveDocument throws because no drawing is open, ends in the "not running"
                ' message and the exit through Met.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                GoTo Met
            End Try
            Try
                ' A non-quiescent instance is in the middle of a command, and the handler will not
                ' send its own selections and JOIN commands into it. If the state query itself
                ' throws, the error is swallowed and work continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                    GoTo Met
                End If
            Catch ex1 As Exception
            End Try
        End If
        Try
            ' While the Линии list form is visible, the user has not confirmed a line from the
            ' list yet, so the name in ComboBox6 is not final and the command stops.
            If Линии.Visible Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                GoTo Met
            End If
        Catch ex2 As Exception
        End Try
        Try
            ' ComboBox6 showing the progress text means the file is still being read; that text
            ' and an empty box both stop the command.
            If ComboBox6.Text = "" Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии (только одна)!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                GoTo Met
            End If
        Catch ex2 As Exception
        End Try
        Try
            ' A red status label marks that the active drawing differs from the one the grid was
            ' built from; ActName names that drawing, and the user must switch back to it or
            ' reload.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                GoTo Met
            End If
        Catch ex3 As Exception
        End Try

        ' Point mode (RadioButton2) needs both point numbers. Joint mode (RadioButton3) below
        ' accepts one joint number, and the missing bound then defaults to the start or end of the
        ' line.
        If RadioButton2.Checked And (TextBox49.Text = "" Or TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
            GoTo Met
        End If
        If RadioButton3.Checked And (TextBox49.Text = "" And TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
            GoTo Met
        End If
        ' polo turns the range filter on. polo1 is the inclusive lower key and polo2 the exclusive
        ' upper key, both compared in the main loop with column 3 of DataGridView2.
        Dim polo, polo1, polo2 As Integer
        polo = 0
        polo1 = 0
        polo2 = 0
        Try
            ' Point numbers become keys only when linii is 0; otherwise polo stays 0 here and
            ' point mode draws the whole line.
            If RadioButton2.Checked And linii = 0 Then
                polo = 1
                Dim N1() As String
                Dim tekstNomera As String = ""
                If TextBox49.Text = "" Then
                    polo1 = 0
                Else
                    tekstNomera = TextBox49.Text
                    ' The digit runs of the box text are collected. One run gives number·10000,
                    ' and two runs give number·10000 + sub-number. Example: "12" gives 120000 and
                    ' "12/3" gives 120003. Any other run count leaves polo1 at 0.
                    Dim matches As IEnumerable(Of Match) = From M As Match In Regex.Matches(tekstNomera, "[0-9]+(\[0-9]+)?")
                    N1 = matches.Select(Function(M As Match) M.Groups(0).Value).ToArray()
                    If N1.Length = 1 Then polo1 = N1(0) * 10000
                    If N1.Length = 2 Then polo1 = N1(0) * 10000 + N1(1)
                End If
                ' An empty second box means no upper limit, since 100000000 exceeds every key
                ' number·10000 + sub-number with a number below 10000.
                If TextBox50.Text = "" Then
                    polo2 = 100000000
                Else
                    tekstNomera = TextBox50.Text
                    Dim matches As IEnumerable(Of Match) = From M As Match In Regex.Matches(tekstNomera, "[0-9]+(\[0-9]+)?")
                    N1 = matches.Select(Function(M As Match) M.Groups(0).Value).ToArray()
                    ' The same encoding as for the first box. Example: "15" gives 150000, so rows
                    ' with keys from 120003 up to 149999 lie in the range above.
                    If N1.Length = 1 Then polo2 = N1(0) * 10000
                    If N1.Length = 2 Then polo2 = N1(0) * 10000 + N1(1)
                End If
                ' Reversed bounds are rejected before anything is drawn or selected.
                If polo1 > polo2 Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                    GoTo Met
                End If
            End If
        Catch ex As Exception
        End Try
        Dim pr7 As String = "Вы уверены, что хотите построить охранную зону КЛ???"
        Dim Btn7 = MsgBoxStyle.YesNoCancel
        Dim Title7 As String = "Сообщение" ' Title.
        ' Only Yes continues. No, Cancel and any other answer leave through Met with nothing
        ' changed in the drawing.
        Dim response7 As MsgBoxResult = MsgBox(pr7, Btn7 + MsgBoxStyle.Question + TopMostMsg, Title7)
        If response7 = MsgBoxResult.No Or response7 = MsgBoxResult.Cancel Or response7 = MsgBoxResult.Abort Or response7 = MsgBoxResult.Ignore Then GoTo Met
        Dim namsel As Object = Nothing
        ' In pick-on-screen mode the line comes from the user's selection rather than from the
        ' named line. The selection set namsel is later handed to MASSIVVIBtab.
        If RadioButton4.Checked = True Then
            FunActiv()
            Try
                MsgBox("Выберите кабельную линию в файле!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение")
            Catch ex As Exception
            End Try
            Dim kgkm1 As Object = Nothing
            Try
                ' A selection set name must be unique in the document, so an old "Brirolio72" is
                ' deleted before Add.
                Dim nabory As Object = Activdoc.SelectionSets
                For Each namsel In nabory
                    If namsel.Name = "Brirolio72" Then
                        namsel.Delete()
                        Exit For
                    End If
                Next
                ' Filter pairs use DXF group codes: -4 opens and closes an OR group, and 0 filters
                ' by entity type. As a result, only block references (INSERT) and lightweight
                ' polylines can be picked.
                Dim filtrType(3) As Short
                Dim filtrData(3) As Object
                filtrType(0) = -4
                filtrData(0) = "<OR"
                filtrType(1) = 0
                filtrData(1) = "insert"
                filtrType(2) = 0
                filtrData(2) = "LWPOLYLINE"
                filtrType(3) = -4
                filtrData(3) = "OR>"
                namsel = Activdoc.SelectionSets.Add("Brirolio72")
                namsel.SelectOnScreen(filtrType, filtrData)
                ' An empty pick ends the whole command before the grid or the drawing is touched.
                If namsel.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение")
                    GoTo Met
                End If
            Catch ex As Exception
                GoTo Met
            End Try
        End If
        ' Panel1 is hidden for the rest of the run, and this handler does not show it again.
        Panel1.Visible = False
        ' Flag55 becomes 1 once any line name produced a chain, and it decides whether the final
        ' refresh, zoom and result message happen.
        Dim Flag55 As Integer = 0
        Dim aitk As String = ""
        Dim LLtochki(2) As Double
        Dim LLtochki2(2) As Double
        ' MAXX/MAXY collect the largest, and MAXX2/MAXY2 the smallest, coordinates of every taken
        ' row point and fibre run end, giving the final zoom window. They start at extreme
        ' opposite values so that the first point replaces them.
        Dim MAXX2 As Double = 1000000000
        Dim MAXX As Double = -100000000
        Dim MAXY2 As Double = 1000000000
        Dim MAXY As Double = -100000000
        Dim stranKZ As Object = Nothing
        ' idoff and idoff2 record a failed offset on either side of a chain; only when both are
        ' set is the user told to check the line's joins.
        Dim idoff As Integer = 0
        Dim idoff2 As Integer = 0
        Dim dvuhStoron As Integer = 0
        Try
            If Namelinii <> "" Then
                ' Namelinii may hold several line names separated by "^". Each name gets its own
                ' pieces and its own polyline, while the bounding box, Flag55, dvuhStoron and the
                ' offset flags carry over from one name to the next.
                Dim obu() As String = Namelinii.Split("^")
                For ofn = 0 To obu.Length - 1
                    Dim aitk2 As String = ""
                    Dim pdpr As String = ""
                    Dim coltochpisk As Integer = 0
                    Dim kosl As Integer = 0
                    Dim otrx As Double = 0
                    Dim otry As Double = 0
                    Dim kochx As Double = 0
                    Dim kochy As Double = 0
                    Dim luchx As Double = 0
                    Dim luchy As Double = 0
                    Dim rrrr85 As Double = 0
                    Dim polo1_1 As Double = 0
                    Dim massiv As Object(,) = New Object(10000, 20) {}
                    Dim r As Integer = 0

                    Try
                        If OKOF = 0 Then 'формируем массив только при первом запуске, или при нажатии ПОДТВЕРДИТЬ
                            ' RadioButton4 builds the grid from the on-screen selection; the other
                            ' modes build it from the named line. Errors in either builder are
                            ' swallowed, and OKOF is still set to 1.
                            If RadioButton4.Checked Then
                                Try
                                    MASSIVVIBtab(obu(ofn), namsel) 'формируем массив и список точек
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVtab(obu(ofn)) 'формируем массив и список точек
                                Catch ex As Exception
                                End Try
                            End If
                            ' OKOF = 1 keeps the grid for the next run on the same line. Met3
                            ' resets it to 0 when the grid must be rebuilt.
                            OKOF = 1
                        Else
                            ' When the grid is reused, the progress bar is prepared here to step
                            ' once per row of DataGridView2. All toolbar items are hidden until
                            ' Met shows them again.
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For is5 = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(is5).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Rows whose column 3 key appears again in a later row are listed by their
                        ' column 2 label in aitk2. Each label is wrapped in spaces so that
                        ' Contains does not mistake part of a longer label for a listed one.
                        ' Example: keys 5, 7, 5 in rows labelled 1, 2, 3 give " 1 ".
                        For iojk = 0 To DataGridView2.RowCount - 2 'пробегаем всю трассу в поисках таких же участков
                            If ComboBox3.SelectedIndex <= 0 Then
                                If aitk2.Contains(" " + DataGridView2.Item(2, iojk).Value + " ") = False Then 'если в строке aitk уже есть данный участок то не добавляем
                                    For iojk2 = iojk + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(3, iojk).Value = DataGridView2.Item(3, iojk2).Value Then
                                            aitk2 = aitk2 + " " + DataGridView2.Item(2, iojk).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else 'иначе по диаметру и материалу
                                ' Column 18 holds cable entries separated by "^", each with fields
                                ' separated by "*". The first field is compared with the type
                                ' chosen in ComboBox3. Example: "A*x^B*y" matches when ComboBox3
                                ' shows "B"; Exit For stops after the first matching entry.
                                Dim kabeli() As String = (DataGridView2.Item(18, iojk).Value.ToString).Split("^")
                                For y = 0 To kabeli.Length - 1
                                    Dim polyaKabelya() As String = kabeli(y).Split("*")
                                    If polyaKabelya(0) = ComboBox3.Text Then
                                        If aitk2.Contains(" " + DataGridView2.Item(2, iojk).Value + " ") = False Then 'если в строке aitk уже есть данный участок то не добавляем
                                            For iojk2 = iojk + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, iojk).Value = DataGridView2.Item(3, iojk2).Value Then
                                                    aitk2 = aitk2 + " " + DataGridView2.Item(2, iojk).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        ' Declining the duplicate warning continues at Met3, which skips only this
                        ' line name; the loop goes on with the next name.
                        If aitk2 <> "" Then
                            aitk2 = "На трассе: " & obu(ofn) & "-одинаковые участки №:" & aitk2
                            pr7 = aitk2 & Chr(13) & "Продолжить???"
                            Title7 = "Сообщение" ' Заголовок.
                            response7 = MsgBox(pr7, Btn7 + MsgBoxStyle.Question + TopMostMsg, Title7)
                            If response7 = MsgBoxResult.No Or response7 = MsgBoxResult.Cancel Or response7 = MsgBoxResult.Abort Or response7 = MsgBoxResult.Ignore Then GoTo Met3
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' In joint mode, the bounds come from the column 3 keys of joint rows
                        ' (column 6 "Муфта") whose column 14 label matches a box. The range then
                        ' covers the grid rows from the first joint up to, but not including, the
                        ' second.
                        If RadioButton3.Checked Then
                            polo = 1
                            polo2 = 100000000
                            polo1 = 0
                            Dim dd1 As Double = 0
                            Dim dd2 As Double = 0
                            ' An empty box counts as already found, so its default bound stays: 0
                            ' below or 100000000 above.
                            If TextBox49.Text = "" Then dd1 = 1
                            If TextBox50.Text = "" Then dd2 = 1
                            For d = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, d).Value = "Муфта" Then
                                    Dim d1() As String
                                    Dim s1 As String = ""
                                    Dim matches As IEnumerable(Of Match) = From M As Match In Regex.Matches(DataGridView2.Item(14, d).Value, "[0-9]+(\[0-9]+)?")
                                    d1 = matches.Select(Function(M As Match) M.Groups(0).Value).ToArray()
                                    ' The joint number is the label from its first digit on,
                                    ' compared as text. Example: "М 12" gives "12". A label
                                    ' without digits leaves s1 empty, which matches no box.
                                    If d1.Length <> 0 Then s1 = DataGridView2.Item(14, d).Value.ToString.Remove(0, DataGridView2.Item(14, d).Value.ToString.IndexOf(d1(0)))
                                    ' Matching is an exact text comparison, so a typed "12" finds
                                    ' "М 12" but not "М 12а". The first matching row wins for each
                                    ' box, and the scan stops once both are found.
                                    If TextBox49.Text <> "" And s1 = TextBox49.Text Then polo1 = DataGridView2.Item(3, d).Value : dd1 = 1
                                    If TextBox50.Text <> "" And s1 = TextBox50.Text Then polo2 = DataGridView2.Item(3, d).Value : dd2 = 1
                                    If dd1 = 1 And dd2 = 1 Then Exit For
                                End If
                            Next
                            ' A typed joint number with no matching joint row ends the whole
                            ' command, including any remaining line names.
                            If dd1 = 0 Or dd2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                GoTo Met
                            End If
                            If polo1 > polo2 Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
                                GoTo Met
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' massiv8 collects the pieces to chain. Column 0 holds the piece, and column 1
                    ' is "1" while the piece is unused and "" once it is chained. Column 2 holds
                    ' the handle of the object the piece came from ("" for joint pieces), and
                    ' column 3 marks with "1" the piece added last by an explode path. rr8 is the
                    ' last used row, -1 when empty, and the array has 10001 rows.
                    Dim massiv8(10000, 3) As Object
                    Dim rr8 As Integer = -1
                    ' Errors from adding the zone layer are ignored. The offset results below are
                    ' moved onto it by name.
                    Try
                        Dim sloiZony As Object = Activdoc.Layers.Add("Кабель_Охранная зона")
                    Catch ex As Exception
                    End Try
                    If DataGridView2.RowCount <> 0 Then
                        For i = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim lk As Integer = 0
                            ' With the range filter on, a row is taken only if column 2 is not
                            ' "-//-" and its column 3 key k satisfies polo1 ≤ k < polo2. Example:
                            ' bounds 120000 and 150000 take keys 120000 to 149999 and leave out
                            ' the row keyed 150000.
                            If polo = 1 Then
                                If DataGridView2.Item(2, i).Value <> "-//-" Then
                                    If polo1 <= DataGridView2.Item(3, i).Value And polo2 > DataGridView2.Item(3, i).Value Then
                                        ' With no cable types in ComboBox3, or its first entry
                                        ' selected, every row in range is taken. Otherwise a row
                                        ' is taken only when one of its column 18 entries has a
                                        ' matching first field.
                                        If ComboBox3.Items.Count = 0 Then
                                            lk = 1
                                        Else ' если фильтр по диаметру выбран
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                lk = 1 'по всей линии
                                            Else
                                                Dim kabeli() As String = (DataGridView2.Item(18, i).Value.ToString).Split("^")
                                                For y = 0 To kabeli.Length - 1
                                                    Dim polyaKabelya() As String = kabeli(y).Split("*")
                                                    If polyaKabelya(0) = ComboBox3.Text Then
                                                        lk = 1
                                                        Exit For 'если находим строку
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' Without a range filter every row reaches the cable-type test;
                                ' "-//-" rows are not skipped in this branch.
                                If ComboBox3.Items.Count = 0 Then
                                    lk = 1
                                Else ' если фильтр по диаметру выбран
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        lk = 1 'по всей линии
                                    Else
                                        Dim kabeli() As String = (DataGridView2.Item(18, i).Value.ToString).Split("^")
                                        For y = 0 To kabeli.Length - 1
                                            Dim polyaKabelya() As String = kabeli(y).Split("*")
                                            If polyaKabelya(0) = ComboBox3.Text Then
                                                lk = 1
                                                Exit For 'если находим строку
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            If lk = 1 Then
                                Dim onotr As Object = Nothing
                                ' Column 12 holds the row's point as an array. Its X and Y widen
                                ' the bounding box used for the final zoom.
                                onotr = DataGridView2.Item(12, i).Value
                                If onotr(0) > MAXX Then MAXX = onotr(0)
                                If onotr(0) < MAXX2 Then MAXX2 = onotr(0)
                                If onotr(1) > MAXY Then MAXY = onotr(1)
                                If onotr(1) < MAXY2 Then MAXY2 = onotr(1)
                                Try
                                    ' From the second taken row on, kosl is 1, and loose geometry
                                    ' around the row's point is gathered too. Any error in this
                                    ' search is swallowed and only loses those extra pieces.
                                    If kosl = 1 Then
                                        ' An earlier "Brirolio736" set is removed first, because
                                        ' Add fails on a set name that already exists in the
                                        ' document.
                                        Dim lSelSet11 As Object = Activdoc.SelectionSets
                                        For Each staryiNabor In lSelSet11
                                            If staryiNabor.Name = "Brirolio736" Then
                                                staryiNabor.Delete()
                                                Exit For
                                            End If
                                        Next
                                        ' filtrType1 and filtrData1 hold exactly the ten entries
                                        ' 0–9 filled below.
                                        Dim filtrType(DISTANCE - 1) As Short
                                        Dim filtrData(DISTANCE - 1) As Object
                                        Dim filtrType1(9) As Short
                                        Dim filtrData1(9) As Object

                                        ' Code -4 brackets the two OR groups, 0 filters by entity
                                        ' type and 8 by layer. The groups are combined by AND, so
                                        ' an entity must be an arc, line or lightweight polyline
                                        ' and also lie on the line's own layer or on
                                        ' "Кабель_ВОЛС".
                                        filtrType1(0) = -4
                                        filtrData1(0) = "<OR"
                                        filtrType1(1) = 0
                                        filtrData1(1) = "Arc"
                                        filtrType1(2) = 0
                                        filtrData1(2) = "LINE"
                                        filtrType1(3) = 0
                                        filtrData1(3) = "LWPOLYLINE"
                                        filtrType1(4) = -4
                                        filtrData1(4) = "OR>"
                                        filtrType1(5) = -4
                                        filtrData1(5) = "<OR"
                                        filtrType1(6) = 8
                                        filtrData1(6) = obu(ofn)
                                        filtrType1(7) = 8
                                        filtrData1(7) = obu(ofn)
                                        filtrType1(8) = 8
                                        filtrData1(8) = "Кабель_ВОЛС"
                                        filtrType1(9) = -4
                                        filtrData1(9) = "OR>"

                                        Dim namsel1 As Object = Activdoc.SelectionSets.Add("Brirolio736")
                                        Dim pT2(2) As Double
                                        Dim pB2(2) As Double
                                        ' pT2 and pB2 are opposite corners of a square of
                                        ' ±DISTANCE around the row's point. Example: point (500,
                                        ' 300) with DISTANCE 10 gives corners (490, 290) and (510,
                                        ' 310).
                                        pT2(0) = onotr(0) - DISTANCE
                                        pT2(1) = onotr(1) - DISTANCE
                                        pT2(2) = 0
                                        pB2(0) = onotr(0) + DISTANCE
                                        pB2(1) = onotr(1) + DISTANCE
                                        pB2(2) = 0
                                        ' The view is zoomed to the square, and then the crossing
                                        ' selection (mode 1) is taken over the same two corners.
                                        Activdoc.Application.ZoomWindow(pT2, pB2)
                                        namsel1.Select(1, pT2, pB2, filtrType1, filtrData1)
                                        For Each gg In namsel1
                                            Try
                                                ' Colour "255" marks entities made by this command,
                                                ' so a copy caught by a later row's square is not
                                                ' copied again. Originals are also checked by handle
                                                ' against column 2, so each source entity is copied
                                                ' once. These copies leave column 3 unset.
                                                If gg.color <> "255" Then
                                                    Dim poi As Integer = 0
                                                    For w = 0 To rr8
                                                        If massiv8(w, 2) <> Nothing Then
                                                            If massiv8(w, 2) = gg.Handle Then
                                                                poi = 1
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                    If poi = 0 Then
                                                        Dim xc As Object = gg.Copy
                                                        xc.color = "255"
                                                        rr8 = rr8 + 1
                                                        massiv8(rr8, 0) = xc
                                                        massiv8(rr8, 1) = "1"
                                                        massiv8(rr8, 2) = gg.Handle
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Only the first grid row decides this case: if its dynamic
                                ' property 8 from column 29 reads "1) 1 Линия", dvuhStoron becomes
                                ' 1.
                                If i = 0 Then
                                    Dim dinSvoistva = DataGridView2.Item(29, i).Value
                                    If dinSvoistva(8).value = "1) 1 Линия" Then
                                        dvuhStoron = 1
                                    End If
                                End If
                                Dim naimtrassi As Object = DataGridView2.Item(28, i).Value
                                Dim strokaVzyata As Integer = 0
                                ' The cable-type test is repeated for the drawing step, so pieces
                                ' are made, and kosl becomes 1, only for rows of the chosen type.
                                If ComboBox3.Items.Count = 0 Then
                                    strokaVzyata = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        strokaVzyata = 1
                                    Else
                                        Dim kabeli() As String = (DataGridView2.Item(18, i).Value.ToString).Split("^")
                                        For y = 0 To kabeli.Length - 1
                                            Dim polyaKabelya() As String = kabeli(y).Split("*")
                                            If polyaKabelya(0) = ComboBox3.Text Then
                                                strokaVzyata = 1
                                                Exit For 'если находим строку
                                            End If
                                        Next
                                    End If
                                End If
                                If strokaVzyata = 1 Then
                                    ' For a cable-line row, the block from the column 0 handle is
                                    ' exploded. Parts on "Кабель_КЛ" become colour-255 pieces, and
                                    ' every other part Explode produced is deleted, while the
                                    ' block itself stays in the drawing.
                                    If DataGridView2.Item(6, i).Value = "Кабельная линия" Then
                                        'строим кабельные линии
                                        Dim objj1 As Object = Activdoc.HandleToObject(DataGridView2.Item(0, i).Value)
                                        Dim chastiBloka As Object = objj1.Explode
                                        For qq = 0 To chastiBloka.length - 1
                                            If chastiBloka(qq).ObjectName = "AcDbAttributeDefinition" Then
                                                ' Attribute definitions are removed when hidden or
                                                ' off the cable layer. A visible one on "Кабель_КЛ"
                                                ' is kept in the drawing but is not added as a
                                                ' piece.
                                                If chastiBloka(qq).Invisible = True Or chastiBloka(qq).visible = False Or chastiBloka(qq).Layer <> "Кабель_КЛ" Then chastiBloka(qq).Delete()
                                            Else
                                                Try
                                                    If chastiBloka(qq).Layer <> "Кабель_КЛ" Then
                                                        chastiBloka(qq).Delete()
                                                    Else
                                                        chastiBloka(qq).color = "255"
                                                        rr8 = rr8 + 1
                                                        massiv8(rr8, 0) = chastiBloka(qq)
                                                        massiv8(rr8, 1) = "1"
                                                        massiv8(rr8, 2) = objj1.Handle
                                                        ' Each new piece takes the column-3 mark from the
                                                        ' row before it, so after a block only its last
                                                        ' piece stays marked. That marked piece can still be
                                                        ' reached by the nearest-gap search when the last
                                                        ' chained piece came from the same block.
                                                        If rr8 >= 1 Then
                                                            massiv8(rr8 - 1, 3) = ""
                                                            massiv8(rr8, 3) = "1"
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Next
                                    End If
                                    ' Drilling rows (ГНБ) are exploded unless dynamic property 13
                                    ' in column 29 names the "7) Кривое ГНБ" variant. Only
                                    ' lightweight polylines on "Кабель_ГНБ" are used, and each of
                                    ' those is exploded again into segments.
                                    If DataGridView2.Item(6, i).Value = "ГНБ" Then
                                        Dim dinSvoistva = DataGridView2.Item(29, i).Value
                                        If dinSvoistva(13).value <> "7) Кривое ГНБ" Then
                                            Dim objj1 As Object = Activdoc.HandleToObject(DataGridView2.Item(0, i).Value)
                                            Dim chastiBloka As Object = objj1.Explode
                                            Dim flaggnb As Integer = 0
                                            For qq = 0 To chastiBloka.length - 1
                                                If chastiBloka(qq).Layer <> "Кабель_ГНБ" Then
                                                    chastiBloka(qq).Delete()
                                                Else
                                                    If chastiBloka(qq).ObjectName = "AcDbPolyline" Then
                                                        Dim otrezki As Object = chastiBloka(qq).Explode
                                                        For dd = 0 To otrezki.length - 1
                                                            ' Segment 0 of the first such polyline is kept, and
                                                            ' segment 2 of later ones. flaggnb turns to 1 once a
                                                            ' polyline with at least four segments has been
                                                            ' walked. Example: a first polyline with four
                                                            ' segments keeps segment 0 and deletes 1 to 3, and
                                                            ' the next keeps only segment 2.
                                                            If flaggnb = 0 And dd = 0 Then
                                                                otrezki(dd).color = "255"
                                                                rr8 = rr8 + 1
                                                                massiv8(rr8, 0) = otrezki(dd)
                                                                massiv8(rr8, 1) = "1"
                                                                massiv8(rr8, 2) = objj1.Handle
                                                                If rr8 >= 1 Then
                                                                    massiv8(rr8 - 1, 3) = ""
                                                                    massiv8(rr8, 3) = "1"
                                                                End If
                                                            ElseIf flaggnb = 1 And dd = 2 Then
                                                                otrezki(dd).color = "255"
                                                                rr8 = rr8 + 1
                                                                massiv8(rr8, 0) = otrezki(dd)
                                                                massiv8(rr8, 1) = "1"
                                                                massiv8(rr8, 2) = objj1.Handle
                                                                If rr8 >= 1 Then
                                                                    massiv8(rr8 - 1, 3) = ""
                                                                    massiv8(rr8, 3) = "1"
                                                                End If
                                                            Else
                                                                otrezki(dd).Delete()
                                                            End If
                                                            If dd = 3 Then flaggnb = 1
                                                        Next
                                                        ' The polyline that was split is deleted, so only
                                                        ' its kept segments remain, as pieces.
                                                        chastiBloka(qq).Delete()
                                                    Else
                                                        chastiBloka(qq).Delete()
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' For the curved drilling variant, the geometry is
                                            ' taken from lightweight polylines on the "Defpoints"
                                            ' layer within ±DISTANCE of the row's point. A stale
                                            ' "Brirolio746" set is removed first for the same
                                            ' reason as above.
                                            Dim lSelSet11 As Object = Activdoc.SelectionSets
                                            For Each tpp In lSelSet11
                                                If tpp.Name = "Brirolio746" Then
                                                    tpp.Delete()
                                                    Exit For
                                                End If
                                            Next
                                            Dim filtrType(1) As Short
                                            Dim filtrData(1) As Object
                                            filtrType(0) = 0
                                            filtrData(0) = "LWPOLYLINE"
                                            filtrType(1) = 8
                                            filtrData(1) = "Defpoints"

                                            Dim namsel1 As Object = Activdoc.SelectionSets.Add("Brirolio746")
                                            Dim pT2(2) As Double
                                            Dim pB2(2) As Double
                                            pT2(0) = onotr(0) - DISTANCE
                                            pT2(1) = onotr(1) - DISTANCE
                                            pT2(2) = 0
                                            pB2(0) = onotr(0) + DISTANCE
                                            pB2(1) = onotr(1) + DISTANCE
                                            pB2(2) = 0
                                            Activdoc.Application.ZoomWindow(pT2, pB2)
                                            namsel1.Select(1, pT2, pB2, filtrType, filtrData)
                                            ' If two polylines are found, both are copied. If
                                            ' three are found, the first one enumerated is skipped
                                            ' and the other two are copied. Any other count adds
                                            ' nothing. These copies record their own handle in
                                            ' column 2.
                                            If namsel1.Count = 2 Then
                                                For Each pr In namsel1
                                                    Dim kopiya As Object = pr.Copy
                                                    kopiya.color = "255"
                                                    rr8 = rr8 + 1
                                                    massiv8(rr8, 0) = kopiya
                                                    massiv8(rr8, 1) = "1"
                                                    massiv8(rr8, 2) = kopiya.Handle
                                                    If rr8 >= 1 Then
                                                        massiv8(rr8 - 1, 3) = ""
                                                        massiv8(rr8, 3) = "1"
                                                    End If
                                                Next
                                            End If
                                            If namsel1.Count = 3 Then
                                                Dim pervyiPropushen As Integer = 0
                                                For Each pr In namsel1
                                                    If pervyiPropushen = 0 Then
                                                        pervyiPropushen = 1
                                                    Else
                                                        Dim kopiya As Object = pr.Copy
                                                        kopiya.color = "255"
                                                        rr8 = rr8 + 1
                                                        massiv8(rr8, 0) = kopiya
                                                        massiv8(rr8, 1) = "1"
                                                        massiv8(rr8, 2) = kopiya.Handle
                                                        If rr8 >= 1 Then
                                                            massiv8(rr8 - 1, 3) = ""
                                                            massiv8(rr8, 3) = "1"
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                    ' Joint rows keep their "Кабель_КЛ" parts as pieces and, from
                                    ' each polyline on "Кабель_Муфта", segments 0 and 2. Column 2
                                    ' stays "", so these pieces pass the source test of the
                                    ' nearest-gap search. Errors drop the rest of the joint.
                                    If DataGridView2.Item(6, i).Value = "Муфта" Then
                                        Try
                                            Dim objj1 As Object = Activdoc.HandleToObject(DataGridView2.Item(0, i).Value)
                                            Dim chastiBloka As Object = objj1.Explode
                                            For qq = 0 To chastiBloka.length - 1
                                                If chastiBloka(qq).Layer <> "Кабель_Муфта" And chastiBloka(qq).Layer <> "Кабель_КЛ" Then
                                                    chastiBloka(qq).Delete()
                                                Else
                                                    If chastiBloka(qq).Layer = "Кабель_КЛ" Then
                                                        chastiBloka(qq).color = "255"
                                                        rr8 = rr8 + 1
                                                        massiv8(rr8, 0) = chastiBloka(qq)
                                                        massiv8(rr8, 1) = "1"
                                                        massiv8(rr8, 2) = ""
                                                        If rr8 >= 1 Then
                                                            massiv8(rr8 - 1, 3) = ""
                                                            massiv8(rr8, 3) = "1"
                                                        End If
                                                    End If
                                                    If chastiBloka(qq).Layer = "Кабель_Муфта" Then
                                                        If chastiBloka(qq).ObjectName = "AcDbPolyline" Then
                                                            Dim otrezki As Object = chastiBloka(qq).Explode
                                                            For dd = 0 To otrezki.length - 1
                                                                If dd = 0 Or dd = 2 Then
                                                                    otrezki(dd).color = "255"
                                                                    rr8 = rr8 + 1
                                                                    massiv8(rr8, 0) = otrezki(dd)
                                                                    massiv8(rr8, 1) = "1"
                                                                    massiv8(rr8, 2) = ""
                                                                    If rr8 >= 1 Then
                                                                        massiv8(rr8 - 1, 3) = ""
                                                                        massiv8(rr8, 3) = "1"
                                                                    End If
                                                                Else
                                                                    otrezki(dd).Delete()
                                                                End If
                                                            Next
                                                            chastiBloka(qq).Delete()
                                                        Else
                                                            chastiBloka(qq).Delete()
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' kosl = 1 records that this line has pieces, and it turns on
                                    ' the square search for the following rows.
                                    kosl = 1
                                End If
                            End If
                        Next
                    End If
                    'тут ВОЛС
                    If DataGridView22.RowCount <> 0 And (RadioButton1.Checked Or RadioButton4.Checked) Then
                        For i = 0 To DataGridView22.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim lk As Integer = 0

                            If ComboBox3.Items.Count = 0 Then
                                lk = 1
                            Else ' если фильтр по диаметру выбран
                                If ComboBox3.SelectedIndex <= 0 Then
                                    lk = 1 'по всей линии
                                Else
                                    Dim kabeli() As String = (DataGridView22.Item(18, i).Value.ToString).Split("^")
                                    For y = 0 To kabeli.Length - 1
                                        Dim polyaKabelya() As String = kabeli(y).Split("*")
                                        If polyaKabelya(0) = ComboBox3.Text Then
                                            lk = 1
                                            Exit For 'если находим строку
                                        End If
                                    Next
                                End If
                            End If
                            If lk = 1 Then
                                dvuhStoron = 1
                                Dim objj444 = Activdoc.HandleToObject(DataGridView22.Item(0, i).Value)
                                Dim coordinateX(2) As Double
                                Dim coordinateY(2) As Double
                                ' Only the first and last vertices widen the bounding box.
                                ' Coordinates holds X,Y pairs, so Length / 2 - 1 is the last
                                ' vertex index. Example: 8 values give vertices 0 to 3, and vertex
                                ' 3 is read.
                                coordinateX = objj444.Coordinate(0)
                                coordinateY = objj444.Coordinate(objj444.Coordinates.Length / 2 - 1)
                                If coordinateX(0) > MAXX Then MAXX = coordinateX(0)
                                If coordinateX(0) < MAXX2 Then MAXX2 = coordinateX(0)
                                If coordinateX(1) > MAXY Then MAXY = coordinateX(1)
                                If coordinateX(1) < MAXY2 Then MAXY2 = coordinateX(1)
                                If coordinateY(0) > MAXX Then MAXX = coordinateY(0)
                                If coordinateY(0) < MAXX2 Then MAXX2 = coordinateY(0)
                                If coordinateY(1) > MAXY Then MAXY = coordinateY(1)
                                If coordinateY(1) < MAXY2 Then MAXY2 = coordinateY(1)
                                ' A colour-255 copy becomes the piece, with columns 2 and 3 left
                                ' empty.
                                Dim kopiya As Object = objj444.Copy
                                kopiya.color = "255"
                                Try
                                    rr8 = rr8 + 1
                                    massiv8(rr8, 0) = kopiya
                                    massiv8(rr8, 1) = "1"
                                Catch ex As Exception
                                End Try
                                kosl = 1
                            End If
                        Next
                    End If
                    ' lastOriginalHandle remembers the source handle of the last chained piece for
                    ' the nearest-gap search below.
                    Dim lastOriginalHandle As Object = 0
                    ' A line with no taken row only reports that it was not found, and the
                    ' remaining line names still run.
                    If kosl = 0 Then
                        MsgBox("НЕ обнаружена линия: " & obu(ofn), vbOKOnly + vbSystemModal + vbInformation, "Сообщение")
                    Else
                        Flag55 = 1
                        Try
                            ' mastochdx accumulates the chain's vertices as X,Y pairs, with
                            ' coltochpisk counting the values used, for up to 25000 vertices. Each
                            ' update copies the array, trims the copy to coltochpisk values with
                            ' ReDim Preserve, and assigns it as the polyline's coordinates.
                            Dim mastochdx(50000) As Double
                            Dim stranKZ1 As Object = Nothing
                            coltochpisk = 0
                            Dim tochka12(2) As Double
                            Dim tochka23(2) As Double
                            Dim tochka34(2) As Double
                            Dim ii As Integer = rr8
                            For o = 0 To ii
                                ' Row 0 seeds the chain. A line gives its two ends, or a
                                ' lightweight polyline gives all its vertices, and a new
                                ' model-space polyline stranKZ1 is made from them. The seed is
                                ' deleted and marked used, and tochka34 becomes the chain's open
                                ' end.
                                If o = 0 Then
                                    Dim obg = massiv8(o, 0)
                                    If obg.ObjectName = "AcDbLine" Then
                                        tochka12 = obg.StartPoint
                                        tochka23 = obg.EndPoint
                                        mastochdx(0) = tochka12(0)
                                        mastochdx(1) = tochka12(1)
                                        mastochdx(2) = tochka23(0)
                                        mastochdx(3) = tochka23(1)
                                        coltochpisk = 4
                                        tochka34 = tochka23
                                        Dim mastoch() As Double = mastochdx
                                        ReDim Preserve mastoch(0 To coltochpisk - 1)
                                        stranKZ1 = Activdoc.ModelSpace.AddLightweightPolyline(mastoch)
                                        obg.Delete()
                                        massiv8(o, 1) = ""
                                        lastOriginalHandle = massiv8(o, 2)
                                    ElseIf obg.ObjectName = "AcDbPolyline" Then
                                        Dim tochkaa(2) As Double
                                        For dhdt = 0 To obg.Coordinates.Length / 2 - 1
                                            tochkaa = obg.Coordinate(dhdt)
                                            mastochdx(coltochpisk) = tochkaa(0)
                                            mastochdx(coltochpisk + 1) = tochkaa(1)
                                            coltochpisk = coltochpisk + 2
                                        Next
                                        tochka34 = obg.Coordinate(obg.Coordinates.Length / 2 - 1)
                                        Dim mastoch() As Double = mastochdx
                                        ReDim Preserve mastoch(0 To coltochpisk - 1)
                                        stranKZ1 = Activdoc.ModelSpace.AddLightweightPolyline(mastoch)
                                        obg.Delete()
                                        massiv8(o, 1) = ""
                                        lastOriginalHandle = massiv8(o, 2)
                                    End If
                                Else
' Each pass over massiv8 looks for an unused piece touching the open end tochka34. A touching
' piece is appended in its own direction, the open end moves to its far end, and the scan restarts
' here. If nothing touches, the nearest eligible endpoint is remembered instead.
Met1:
                                    Dim poo As Integer = 0
                                    Dim poo1 As Integer = 0
                                    ' minmin starts at 100000, so an endpoint 100000 units or more
                                    ' from the open end can never be bridged to.
                                    Dim minmin As Double = 100000
                                    Dim mintoch(2) As Double
                                    For pi = 0 To ii
                                        ' poo1 becomes 1 if any unused piece remains, and poo
                                        ' becomes 1 if a piece was appended in this pass.
                                        If massiv8(pi, 1) <> "" Then
                                            poo1 = 1
                                            Dim obg2 = massiv8(pi, 0)
                                            If obg2.ObjectName = "AcDbLine" Then
                                                Dim tochka112(2) As Double
                                                Dim tochka223(2) As Double
                                                tochka112 = obg2.StartPoint
                                                tochka223 = obg2.EndPoint
                                                ' Lines match within 0.001 on X and on Y. Example:
                                                ' with the open end at (10, 0), a line from
                                                ' (10.0005, 0) to (20, 0) appends (20, 0), and the
                                                ' end moves there. A line reached at its end point
                                                ' is walked backwards.
                                                If Math.Abs(tochka112(0) - tochka34(0)) < 0.001 And Math.Abs(tochka112(1) - tochka34(1)) < 0.001 Then
                                                    mastochdx(coltochpisk) = tochka223(0)
                                                    mastochdx(coltochpisk + 1) = tochka223(1)
                                                    coltochpisk = coltochpisk + 2
                                                    Dim mastoch() As Double = mastochdx
                                                    ReDim Preserve mastoch(0 To coltochpisk - 1)
                                                    ' A line is merged by vertex alone, so the line
                                                    ' object is deleted once its far end is part of the
                                                    ' polyline.
                                                    stranKZ1.Coordinates = mastoch
                                                    obg2.Delete()
                                                    massiv8(pi, 1) = ""
                                                    lastOriginalHandle = massiv8(pi, 2)
                                                    tochka34 = tochka223
                                                    poo = 1
                                                    Exit For
                                                End If
                                                If Math.Abs(tochka223(0) - tochka34(0)) < 0.001 And Math.Abs(tochka223(1) - tochka34(1)) < 0.001 Then
                                                    mastochdx(coltochpisk) = tochka112(0)
                                                    mastochdx(coltochpisk + 1) = tochka112(1)
                                                    coltochpisk = coltochpisk + 2
                                                    Dim mastoch() As Double = mastochdx
                                                    ReDim Preserve mastoch(0 To coltochpisk - 1)
                                                    stranKZ1.Coordinates = mastoch
                                                    obg2.Delete()
                                                    massiv8(pi, 1) = ""
                                                    lastOriginalHandle = massiv8(pi, 2)
                                                    tochka34 = tochka112
                                                    poo = 1
                                                    Exit For
                                                End If
                                                ' A nearest-gap candidate must come from a different
                                                ' source than the last chained piece, carry the
                                                ' column-3 mark, or have an empty source handle.
                                                ' Otherwise the pieces of the block just walked are
                                                ' passed over.
                                                If Math.Sqrt((tochka223(0) - tochka34(0)) * (tochka223(0) - tochka34(0)) + (tochka223(1) - tochka34(1)) * (tochka223(1) - tochka34(1))) < minmin And (lastOriginalHandle <> massiv8(pi, 2) Or massiv8(pi, 3) = "1" Or massiv8(pi, 2) = "") Then
                                                    minmin = Math.Sqrt((tochka223(0) - tochka34(0)) * (tochka223(0) - tochka34(0)) + (tochka223(1) - tochka34(1)) * (tochka223(1) - tochka34(1)))
                                                    mintoch = tochka223
                                                End If
                                                If Math.Sqrt((tochka112(0) - tochka34(0)) * (tochka112(0) - tochka34(0)) + (tochka112(1) - tochka34(1)) * (tochka112(1) - tochka34(1))) < minmin And (lastOriginalHandle <> massiv8(pi, 2) Or massiv8(pi, 3) = "1" Or massiv8(pi, 2) = "") Then
                                                    minmin = Math.Sqrt((tochka112(0) - tochka34(0)) * (tochka112(0) - tochka34(0)) + (tochka112(1) - tochka34(1)) * (tochka112(1) - tochka34(1)))
                                                    mintoch = tochka112
                                                End If
                                            End If
                                            If obg2.ObjectName = "AcDbArc" Then
                                                Dim tochka112(2) As Double
                                                Dim tochka223(2) As Double
                                                tochka112 = obg2.StartPoint
                                                tochka223 = obg2.EndPoint
                                                ' Arcs and polylines match within 0.01. The touching
                                                ' end is written to the polyline, and the far end
                                                ' goes only into mastochdx. The piece is then merged
                                                ' by sending JOIN with both entities given as
                                                ' handent expressions, so it is marked used but not
                                                ' deleted.
                                                If Math.Abs(tochka112(0) - tochka34(0)) < 0.01 And Math.Abs(tochka112(1) - tochka34(1)) < 0.01 Then
                                                    Try
                                                        mastochdx(coltochpisk) = tochka112(0)
                                                        mastochdx(coltochpisk + 1) = tochka112(1)
                                                        coltochpisk = coltochpisk + 2
                                                        Dim mastoch() As Double = mastochdx
                                                        ReDim Preserve mastoch(0 To coltochpisk - 1)
                                                        stranKZ1.Coordinates = mastoch
                                                    Catch ex As Exception
                                                    End Try
                                                    mastochdx(coltochpisk) = tochka223(0)
                                                    mastochdx(coltochpisk + 1) = tochka223(1)
                                                    coltochpisk = coltochpisk + 2
                                                    ' Chr(13) ends each prompt answer: one after the
                                                    ' command name, one after each handent pick, and a
                                                    ' last one to finish the selection.
                                                    Dim komandaJoin As String = "(handent " & Chr(34) & stranKZ1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & obg2.Handle & Chr(34) & ")" & Chr(13)
                                                    Activdoc.SendCommand("_JOIN" & Chr(13) & komandaJoin & Chr(13))
                                                    ' Update refreshes the polyline after JOIN.
                                                    ' mastochdx already holds the far end, so the next
                                                    ' Coordinates assignment starts from the same vertex
                                                    ' list.
                                                    stranKZ1.Update()
                                                    massiv8(pi, 1) = ""
                                                    lastOriginalHandle = massiv8(pi, 2)
                                                    tochka34 = tochka223
                                                    poo = 1
                                                    Exit For
                                                End If
                                                If Math.Abs(tochka223(0) - tochka34(0)) < 0.01 And Math.Abs(tochka223(1) - tochka34(1)) < 0.01 Then
                                                    Try
                                                        mastochdx(coltochpisk) = tochka223(0)
                                                        mastochdx(coltochpisk + 1) = tochka223(1)
                                                        coltochpisk = coltochpisk + 2
                                                        Dim mastoch() As Double = mastochdx
                                                        ReDim Preserve mastoch(0 To coltochpisk - 1)
                                                        stranKZ1.Coordinates = mastoch
                                                    Catch ex As Exception
                                                    End Try
                                                    mastochdx(coltochpisk) = tochka112(0)
                                                    mastochdx(coltochpisk + 1) = tochka112(1)
                                                    coltochpisk = coltochpisk + 2
                                                    Dim komandaJoin As String = "(handent " & Chr(34) & stranKZ1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & obg2.Handle & Chr(34) & ")" & Chr(13)
                                                    Activdoc.SendCommand("_JOIN" & Chr(13) & komandaJoin & Chr(13))
                                                    stranKZ1.Update()
                                                    massiv8(pi, 1) = ""
                                                    lastOriginalHandle = massiv8(pi, 2)
                                                    tochka34 = tochka112
                                                    poo = 1
                                                    Exit For
                                                End If
                                                If Math.Sqrt((tochka223(0) - tochka34(0)) * (tochka223(0) - tochka34(0)) + (tochka223(1) - tochka34(1)) * (tochka223(1) - tochka34(1))) < minmin And (lastOriginalHandle <> massiv8(pi, 2) Or massiv8(pi, 3) = "1" Or massiv8(pi, 2) = "") Then
                                                    minmin = Math.Sqrt((tochka223(0) - tochka34(0)) * (tochka223(0) - tochka34(0)) + (tochka223(1) - tochka34(1)) * (tochka223(1) - tochka34(1)))
                                                    mintoch = tochka223
                                                End If
                                                If Math.Sqrt((tochka112(0) - tochka34(0)) * (tochka112(0) - tochka34(0)) + (tochka112(1) - tochka34(1)) * (tochka112(1) - tochka34(1))) < minmin And (lastOriginalHandle <> massiv8(pi, 2) Or massiv8(pi, 3) = "1" Or massiv8(pi, 2) = "") Then
                                                    minmin = Math.Sqrt((tochka112(0) - tochka34(0)) * (tochka112(0) - tochka34(0)) + (tochka112(1) - tochka34(1)) * (tochka112(1) - tochka34(1)))
                                                    mintoch = tochka112
                                                End If
                                            End If
                                            If obg2.ObjectName = "AcDbPolyline" Then
                                                Dim tochka11(2) As Double
                                                Dim tochka22(2) As Double
                                                tochka11 = obg2.Coordinate(0)
                                                tochka22 = obg2.Coordinate(obg2.Coordinates.Length / 2 - 1)
                                                If Math.Abs(tochka11(0) - tochka34(0)) < 0.01 And Math.Abs(tochka11(1) - tochka34(1)) < 0.01 Then
                                                    Try
                                                        mastochdx(coltochpisk) = tochka11(0)
                                                        mastochdx(coltochpisk + 1) = tochka11(1)
                                                        coltochpisk = coltochpisk + 2
                                                        Dim mastoch() As Double = mastochdx
                                                        ReDim Preserve mastoch(0 To coltochpisk - 1)
                                                        stranKZ1.Coordinates = mastoch
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        ' A polyline reached at its first vertex is copied
                                                        ' forward from vertex 1. tochka22 ends as its last
                                                        ' vertex and becomes the new open end.
                                                        For ghhj = 1 To obg2.Coordinates.Length / 2 - 1
                                                            tochka22 = obg2.Coordinate(ghhj)
                                                            mastochdx(coltochpisk) = tochka22(0)
                                                            mastochdx(coltochpisk + 1) = tochka22(1)
                                                            coltochpisk = coltochpisk + 2
                                                        Next
                                                    Catch ex As Exception
                                                    End Try
                                                    Dim komandaJoin As String = "(handent " & Chr(34) & stranKZ1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & obg2.Handle & Chr(34) & ")" & Chr(13)
                                                    Activdoc.SendCommand("_JOIN" & Chr(13) & komandaJoin & Chr(13))
                                                    stranKZ1.Update()
                                                    massiv8(pi, 1) = ""
                                                    lastOriginalHandle = massiv8(pi, 2)
                                                    tochka34 = tochka22
                                                    poo = 1
                                                    Exit For
                                                End If
                                                If Math.Abs(tochka22(0) - tochka34(0)) < 0.01 And Math.Abs(tochka22(1) - tochka34(1)) < 0.01 Then
                                                    Try
                                                        mastochdx(coltochpisk) = tochka22(0)
                                                        mastochdx(coltochpisk + 1) = tochka22(1)
                                                        coltochpisk = coltochpisk + 2
                                                        Dim mastoch() As Double = mastochdx
                                                        ReDim Preserve mastoch(0 To coltochpisk - 1)
                                                        stranKZ1.Coordinates = mastoch
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        ' A polyline reached at its last vertex is copied
                                                        ' backwards from the second-to-last vertex down to
                                                        ' vertex 0, so mastochdx follows the chain's
                                                        ' direction, and tochka11 ends as the new open end.
                                                        For ghhj = obg2.Coordinates.Length / 2 - 2 To 0 Step -1
                                                            tochka11 = obg2.Coordinate(ghhj)
                                                            mastochdx(coltochpisk) = tochka11(0)
                                                            mastochdx(coltochpisk + 1) = tochka11(1)
                                                            coltochpisk = coltochpisk + 2
                                                        Next
                                                    Catch ex As Exception
                                                    End Try
                                                    Dim komandaJoin As String = "(handent " & Chr(34) & stranKZ1.Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & obg2.Handle & Chr(34) & ")" & Chr(13)
                                                    Activdoc.SendCommand("_JOIN" & Chr(13) & komandaJoin & Chr(13))
                                                    stranKZ1.Update()
                                                    massiv8(pi, 1) = ""
                                                    lastOriginalHandle = massiv8(pi, 2)
                                                    tochka34 = tochka11
                                                    poo = 1
                                                    Exit For
                                                End If
                                                If Math.Sqrt((tochka22(0) - tochka34(0)) * (tochka22(0) - tochka34(0)) + (tochka22(1) - tochka34(1)) * (tochka22(1) - tochka34(1))) < minmin And (lastOriginalHandle <> massiv8(pi, 2) Or massiv8(pi, 3) = "1" Or massiv8(pi, 2) = "") Then
                                                    minmin = Math.Sqrt((tochka22(0) - tochka34(0)) * (tochka22(0) - tochka34(0)) + (tochka22(1) - tochka34(1)) * (tochka22(1) - tochka34(1)))
                                                    mintoch = tochka22
                                                End If
                                                If Math.Sqrt((tochka11(0) - tochka34(0)) * (tochka11(0) - tochka34(0)) + (tochka11(1) - tochka34(1)) * (tochka11(1) - tochka34(1))) < minmin And (lastOriginalHandle <> massiv8(pi, 2) Or massiv8(pi, 3) = "1" Or massiv8(pi, 2) = "") Then
                                                    minmin = Math.Sqrt((tochka11(0) - tochka34(0)) * (tochka11(0) - tochka34(0)) + (tochka11(1) - tochka34(1)) * (tochka11(1) - tochka34(1)))
                                                    mintoch = tochka11
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' If nothing touches but an eligible endpoint exists, a
                                    ' straight vertex is added at it and the search restarts. The
                                    ' piece there is still unused and now touches the open end, so
                                    ' the next pass appends it. Example: open end (20, 0) with the
                                    ' nearest endpoint (25, 0) five units away adds a bridge
                                    ' vertex at (25, 0).
                                    If poo1 = 1 And poo = 0 And minmin < 100000 Then
                                        mastochdx(coltochpisk) = mintoch(0)
                                        mastochdx(coltochpisk + 1) = mintoch(1)
                                        coltochpisk = coltochpisk + 2
                                        Dim mastoch() As Double = mastochdx
                                        ReDim Preserve mastoch(0 To coltochpisk - 1)
                                        stranKZ1.Coordinates = mastoch
                                        tochka34 = mintoch
                                        GoTo Met1
                                    End If
                                    ' After an append the search restarts. When no piece is left
                                    ' or none is in reach, Exit For leaves the outer loop, which
                                    ' therefore runs only its o = 0 and o = 1 steps.
                                    If poo = 1 Then GoTo Met1
                                    Exit For
                                End If
                            Next
                            ' With dvuhStoron = 0 the chain is closed into a loop and offset.
                            ' Otherwise both sides are offset and stitched into one closed
                            ' outline. dvuhStoron is 1 when the first row is flagged "1) 1 Линия" or
                            ' any fibre-optic run is used.
                            If dvuhStoron = 0 Then
                                ' Offsets are one drawing unit to each side. Offset returns an
                                ' array whose first entry is moved to the zone layer. The centre
                                ' polyline is deleted only if the +1 offset succeeds.
                                stranKZ1.Closed = True
                                Try
                                    Dim smeshennye As Object = stranKZ1.Offset(-1)
                                    smeshennye(0).Layer = "Кабель_Охранная зона"
                                Catch ex As Exception
                                    idoff = 1
                                End Try
                                Try
                                    Dim pLine1 As Object = stranKZ1.Offset(1)
                                    stranKZ1.Delete()
                                    pLine1(0).Layer = "Кабель_Охранная зона"
                                Catch ex As Exception
                                    idoff2 = 1
                                End Try
                            Else
                                ' Both open offsets are made first. A failed side leaves its
                                ' variable Nothing, and the stitching below then throws into its
                                ' Catch, which sets both flags.
                                Try
                                    Dim oo As Object = Nothing
                                    Dim oo1 As Object = Nothing
                                    Try
                                        oo = stranKZ1.Offset(-1)
                                        oo(0).Layer = "Кабель_Охранная зона"
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        oo1 = stranKZ1.Offset(1)
                                        oo1(0).Layer = "Кабель_Охранная зона"
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Dim plg1(2) As Double
                                        Dim plg2(2) As Double
                                        Dim koordObyed(0 To 10000) As Double
                                        Dim ikl As Integer = 0
                                        ' The outline is built from every vertex of the −1 side
                                        ' plus the last vertex of the +1 side, so JOIN can attach
                                        ' the +1 side at that shared end. Closing then links the
                                        ' remaining ends. koordObyed holds up to 5000 vertices.
                                        For hjh = 0 To oo(0).Coordinates.Length / 2 - 1
                                            plg1 = oo(0).Coordinate(hjh)
                                            koordObyed(ikl) = plg1(0)
                                            koordObyed(ikl + 1) = plg1(1)
                                            ikl = ikl + 2
                                        Next
                                        plg2 = oo1(0).Coordinate(oo1(0).Coordinates.Length / 2 - 1)
                                        koordObyed(ikl) = plg2(0)
                                        koordObyed(ikl + 1) = plg2(1)
                                        ikl = ikl + 2
                                        ReDim Preserve koordObyed(0 To ikl - 1)
                                        oo(0).Coordinates = koordObyed
                                        Dim komandaJoin As String = "(handent " & Chr(34) & oo(0).Handle & Chr(34) & ")" & Chr(13) & "(handent " & Chr(34) & oo1(0).Handle & Chr(34) & ")" & Chr(13)
                                        Activdoc.SendCommand("_JOIN" & Chr(13) & komandaJoin & Chr(13))
                                        oo(0).Update()
                                        oo(0).Closed = True
                                        oo(0).Layer = "Кабель_Охранная зона"
                                    Catch ex As Exception
                                        idoff = 1
                                        idoff2 = 1
                                    End Try
                                    ' The centre chain is deleted whether or not the stitching
                                    ' succeeded.
                                    stranKZ1.Delete()
                                Catch ex As Exception
                                End Try
                            End If
                        Catch ex As Exception
                        End Try
                        ' Pieces never chained still carry "1" and are deleted here, including
                        ' unused copies. Chained lines are already gone, and joined arcs and
                        ' polylines are now part of the chain.
                        Try
                            For ik = 0 To rr8
                                If massiv8(ik, 1) = "1" Then
                                    Dim qq As Object = massiv8(ik, 0)
                                    qq.Delete()
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' A box with no extent in either direction, such as a single point,
                        ' becomes a 60-unit square around that point. Example: only (100, 200)
                        ' gives corners (70, 170) and (130, 230).
                        If MAXX <> MAXX2 Or MAXY <> MAXY2 Then
                            LLtochki(0) = MAXX2
                            LLtochki(1) = MAXY2
                            LLtochki2(0) = MAXX
                            LLtochki2(1) = MAXY
                        Else
                            LLtochki(0) = MAXX2 - 30
                            LLtochki(1) = MAXY2 - 30
                            LLtochki2(0) = LLtochki(0) + 60
                            LLtochki2(1) = LLtochki(1) + 60
                        End If
                    End If
' Met3 is reached after each line name, including after a declined duplicate warning. In on-screen
' mode, or with several names, the grid is cleared and OKOF reset, so the next name's grid is
' built again from scratch.
Met3:
                    If RadioButton4.Checked = True Or obu.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ' The extra steps and the final assignment leave the bar full for this line
                    ' name.
                    For i As Integer = 0 To 200
                        ToolStripProgressBar1.PerformStep()
                    Next
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
        Catch ex As Exception
        End Try
        Try
            Dim f1 As Integer = 0
' Empty groups are deleted from the drawing. After each deletion the scan starts over at index 0,
' because the collection's indexes shift.
Met2:       f1 = 0
            While f1 <> Activdoc.Groups.Count
                If Activdoc.Groups.Item(f1).Count = 0 Then
                    Activdoc.Groups.Item(f1).Delete()
                    GoTo Met2
                End If
                f1 = f1 + 1
            End While
        Catch ex As Exception
        End Try
        ' Only when some line was chained is the application refreshed and the view zoomed to the
        ' collected box.
        If Flag55 = 1 Then
            AcadApp.Update()
            For i As Integer = 0 To 200
                ToolStripProgressBar1.PerformStep()
            Next
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            Try
                Activdoc.Application.ZoomWindow(LLtochki, LLtochki2)
            Catch ex As Exception
            End Try
            ' Both offset flags set means the zone offsets failed, so the join warning is shown
            ' instead of the success toast.
            If idoff = 1 And idoff2 = 1 Then
                MsgBox("Проверьте сопряжение линии!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
            Else
                Try
                    ' rng.Next with equal bounds returns that bound, so the toast always gets 2000
                    ' and a height of 100.
                    Dim frm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    frm.Height = rng.Next(100, 100)
                    frm.Show()
                Catch ex As Exception
                End Try
            End If
        Else
            ' When nothing was built, RichTextBox2 is cleared.
            RichTextBox2.Text = ""
        End If
' Met is the common exit. Toolbar items are shown again and the progress bar is hidden and reset,
' whether the command finished or was stopped by a check.
Met:
        For ii = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(ii).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
End Class
