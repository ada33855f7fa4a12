' Builds a coordinate sheet in Word from the selected cable routes and overhead-line routes of the
' active drawing. The menu handler first confirms that a route is selected and that the active
' document has not changed. It then optionally narrows the rows to a point-number or coupling-mark
' range, warns about repeated numbers, and copies each kept point or segment into DataGridView3 as
' start and end coordinate text with labels. That grid passes through SORTIROVCAKOORD and is
' collapsed into massiv as label, Y and X, with adjacent duplicates merged. The result is written
' into the first table of a Word template and saved under a name the user picks, and the abort
' paths and normal completion end at the same cleanup of Form4 and thread1.
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' Namelinii and NameliniiV carry the selected cable and overhead route names, each as a
    ''' "^"-joined list (they are split that way below); the command needs at least one of them
    ''' non-empty.
    ''' </summary>
    Private Sub ToolStripMenuItem50_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem50.Click
        If Namelinii = "" And NameliniiV = "" Then
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Else
            ' The active document's name is kept before FunCAD runs, so that a switch to another
            ' drawing during that call can be detected afterwards.
            Dim adoc1 As String = Кабель_основная.Activdoc.Name
            ' i is passed to FunCAD and read back afterwards.
            Dim i = 0
            Кабель_основная.FunCAD(i, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            ' When FunCAD leaves i at 1, the command ends at once and skips even the Form4 and
            ' thread1 cleanup at the end of the method.
            If i = 1 Then
                Exit Sub
            End If
            ' A different active document means the selected routes belong to another drawing, so
            ' the selection and the route combo boxes are reset and the user is asked to choose
            ' again.
            If Кабель_основная.Activdoc.Name <> adoc1 Then

                ToolStripSplitButton2.Text = "Выберите линию!"
                Try
                    ' The button text was just set to a 15-character string, so this picks the 700
                    ' x 30 size; only texts longer than 21 characters get 800 x 30.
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
                ' Clearing both names makes the next click stop at the first check until a route
                ' is chosen again.
                Namelinii = ""
                NameliniiV = ""


                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Else

                ' flagvib = 1 means rows are filtered by the inclusive range numposz..numposk;
                ' when ToolStripComboBox6 is on neither index 1 nor 2 it stays 0 and every row
                ' skips the range test.
                Dim flagvib = 0
                Dim numposz = 0
                Dim numposk = 0
                Try
                    ' Index 1 takes the range from the point numbers typed in ToolStripTextBox2
                    ' (start) and ToolStripTextBox3 (end); it is computed once here and used for
                    ' every route.
                    If ToolStripComboBox6.SelectedIndex = 1 Then
                        flagvib = 1
                        Dim stroka1 = ""
                        ' An empty start box means no lower bound, 0.
                        If ToolStripTextBox2.Text = "" Then
                            numposz = 0
                        Else
                            stroka1 = ToolStripTextBox2.Text

                            ' For a text such as "12.3" the pattern yields the digit runs "12" and
                            ' "3". One number N becomes N × 10000, two numbers become first ×
                            ' 10000 + second, so "12.3" gives 120003 and "12" gives 120000. Any
                            ' other count leaves numposz at 0.
                            Dim arr1 = (From M As Match In Regex.Matches(stroka1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                            If arr1.Length = 1 Then
                                numposz = arr1(0) * 10000
                            End If
                            If arr1.Length = 2 Then
                                numposz = arr1(0) * 10000 + arr1(1)
                            End If

                        End If
                        If ToolStripTextBox3.Text = "" Then
                            ' An empty end box gives the open upper bound 100000000.
                            numposk = 100000000
                        Else
                            stroka1 = ToolStripTextBox3.Text

                            ' Same decoding as the start box. With no number or more than two
                            ' numbers numposk stays 0, so any positive start then fails the check
                            ' below.
                            Dim arr1 = (From M As Match In Regex.Matches(stroka1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                            If arr1.Length = 1 Then
                                numposk = arr1(0) * 10000

                            End If
                            If arr1.Length = 2 Then
                                numposk = arr1(0) * 10000 + arr1(1)
                            End If
                        End If
                        ' The start must not exceed the end; on failure pp4 is reached and nothing
                        ' is written.
                        If numposz > numposk Then
                            MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo pp4
                        End If
                    End If
                Catch ex As Exception
                End Try

                Dim vopros = "Вы уверены, что хотите СФОРМИРОВАТЬ ведомость координат ZENTATIX в Word???"
                Dim knopki = MsgBoxStyle.YesNoCancel
                Dim zagolovok = "Сообщение"
                ' The same vopros, knopki, zagolovok and otvet variables are reused for the
                ' per-route duplicate questions further down.
                Dim otvet = MsgBox(vopros, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
                ' Only Yes continues; every other answer jumps to pp4.
                If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then GoTo pp4

                ' liniyaNaidena becomes 1 once any cable or overhead route yields rows, and it
                ' gates the Word output.
                Dim liniyaNaidena = 0
                Dim poperetot As String = ""
                Dim pp(2) As Double
                Dim pp1(2) As Double
                ' minX and maxX track the minimum and maximum X, and minY and maxY track the
                ' minimum and maximum Y. Values outside the seeds (1e9 and -1e8) would not be
                ' recorded.
                Dim minX As Double = 1000000000
                Dim maxX As Double = -100000000
                Dim minY As Double = 1000000000
                Dim maxY As Double = -100000000
                ' massiv holds the final sheet: column 1 label, column 2 Y text, column 3 X text,
                ' in rows 0 to si - 1. si is the number of entries filled, and the array bounds
                ' allow 10001 entries.
                Dim massiv(10000, 8) As Object
                Dim si = 0

                ' DataGridView3 is the staging grid with one row per point or segment: column 11
                ' holds the start "x; y", column 12 the end "x; y", column 2 the start label and
                ' column 3 the end label. It is emptied so only this run's routes appear.
                DataGridView3.RowCount = 0
                Try
                    If Namelinii <> "" Then
                        ' Cable routes are handled one name at a time, and all of them append to
                        ' the same DataGridView3.
                        Dim massNamlin() = Namelinii.Split("^")
                        For inadz = 0 To massNamlin.Length - 1
                            Dim perechislpov As String = ""
                            Dim perechislpov1 As String = ""
                            ' estTochki becomes 1 once this route adds a point or segment row.
                            ' Until then, the first kept point opens a sheet row even when its
                            ' column 8 is "0".
                            Dim estTochki = 0

                            Try
                                ' The code below reads this route's rows from DataGridView2. A
                                ' failure of this call is swallowed, and the loop then works on
                                ' whatever DataGridView2 holds.
                                MASSIVtab(massNamlin(inadz), 1)
                            Catch ex As Exception
                            End Try
                            Try
                                ' The duplicate check lists a row's column 2 label when some later
                                ' row has the same column 3 value. It stops at RowCount - 2
                                ' because the last row has no later row to compare with. The
                                ' space-padded Contains test lists each label once, so three rows
                                ' labelled "7" sharing one column 3 value give " 7 ".
                                For i = 0 To DataGridView2.RowCount - 2
                                    ' With no ToolStripComboBox4 entry chosen (index 0 or below),
                                    ' every row is checked. Otherwise only rows whose column 18
                                    ' names the chosen entry are checked.
                                    If ToolStripComboBox4.SelectedIndex <= 0 Then
                                        If perechislpov.Contains(" " + DataGridView2(2, i).Value + " ") = False Then
                                            For is1 = i + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2(3, i).Value = DataGridView2(3, is1).Value Then
                                                    perechislpov = perechislpov + " " + DataGridView2(2, i).Value + " "
                                                    Exit For

                                                End If
                                            Next
                                        End If
                                    Else
                                        ' Column 18 holds "^"-separated entries of the form
                                        ' "name*…". A row matches when the part before the first
                                        ' "*" of one entry equals ToolStripComboBox4.Text, and the
                                        ' Exit For below stops at the first such entry.
                                        Dim arrstrok() = DataGridView2(18, i).Value.ToString.Split("^")
                                        For ist1 = 0 To arrstrok.Length - 1
                                            Dim arrstrok1() = arrstrok(ist1).Split("*")
                                            If arrstrok1(0) = ToolStripComboBox4.Text Then
                                                If perechislpov.Contains(" " + DataGridView2(2, i).Value + " ") = False Then
                                                    For is1 = i + 1 To DataGridView2.RowCount - 1
                                                        If DataGridView2(3, i).Value = DataGridView2(3, is1).Value Then
                                                            perechislpov = perechislpov + " " + DataGridView2(2, i).Value + " "
                                                            Exit For

                                                        End If
                                                    Next
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                                ' When duplicates were found the user decides per route. Any
                                ' answer other than Yes skips this route through Continue For, so
                                ' it adds no rows.
                                If perechislpov <> "" Then
                                    perechislpov = "На трассе: " + massNamlin(inadz) + "-одинаковые участки №:" + perechislpov
                                    vopros = perechislpov + vbCr + "Продолжить???"
                                    zagolovok = "Сообщение"
                                    otvet = MsgBox(vopros, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
                                    If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then Continue For
                                End If
                            Catch ex As Exception
                            End Try

                            Try
                                ' Index 2 takes the range from coupling marks instead. Both bounds
                                ' are reset for each route and then set from the column 3 value of
                                ' the "Муфта" rows whose mark equals the text in ToolStripTextBox2
                                ' and ToolStripTextBox3.
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    flagvib = 1
                                    numposk = 100000000
                                    numposz = 0
                                    Dim nachaloNaideno As Double = 0
                                    Dim konecNaiden As Double = 0
                                    ' An empty box counts as already found, which keeps the open
                                    ' bound on that side.
                                    If ToolStripTextBox2.Text = "" Then nachaloNaideno = 1
                                    If ToolStripTextBox3.Text = "" Then konecNaiden = 1

                                    For i = 0 To DataGridView2.RowCount - 1
                                        If DataGridView2(6, i).Value = "Муфта" Then
                                            Dim metkaMufty = ""
                                            Dim arr1 = (From M As Match In Regex.Matches(DataGridView2(14, i).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                            ' The mark is the column 14 text from its first digit
                                            ' run onward, so "М-12" gives "12"; a value without
                                            ' digits gives an empty mark.
                                            If arr1.Length <> 0 Then metkaMufty = DataGridView2(14, i).Value.ToString.Remove(0, DataGridView2(14, i).Value.ToString.IndexOf(arr1(0)))
                                            If metkaMufty = ToolStripTextBox2.Text Then
                                                numposz = DataGridView2(3, i).Value
                                                nachaloNaideno = 1
                                            End If
                                            If metkaMufty = ToolStripTextBox3.Text Then
                                                numposk = DataGridView2(3, i).Value
                                                konecNaiden = 1
                                            End If
                                            ' The scan stops once both ends are known, so if a
                                            ' mark occurs twice the first coupling in grid order
                                            ' wins.
                                            If nachaloNaideno = 1 And konecNaiden = 1 Then Exit For
                                        End If
                                    Next
                                    ' A mark that matches no coupling aborts the whole command,
                                    ' not only this route.
                                    If nachaloNaideno = 0 Or konecNaiden = 0 Then
                                        MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo pp4
                                    End If
                                    ' Same order check as in the typed-number mode, but made
                                    ' separately for each route's coupling positions.
                                    If numposz > numposk Then
                                        MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo pp4
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                            Dim p1 = ""
                            If DataGridView2.RowCount <> 0 Then

                                ' In the main pass each row steps Form4's progress bar, then
                                ' naydeno decides whether the row is kept.
                                For i = 0 To DataGridView2.RowCount - 1
                                    Form4.ProgressBar1.PerformStep()
                                    Dim naydeno = 0
                                    ' In range mode only labelled rows (not "-//-") whose column 3
                                    ' lies in numposz..numposk inclusive go on to the
                                    ' ToolStripComboBox4 filter; bounds 120000..130000 keep a row
                                    ' whose column 3 is 120003. Without a range, every row goes
                                    ' straight to that filter.
                                    If flagvib = 1 Then

                                        If DataGridView2(2, i).Value <> "-//-" Then
                                            If numposz <= DataGridView2(3, i).Value And numposk >= DataGridView2(3, i).Value Then


                                                ' An empty ToolStripComboBox4, or a selection index
                                                ' of 0 or below, means no filter.
                                                If ToolStripComboBox4.Items.Count = 0 Then
                                                    naydeno = 1
                                                Else
                                                    If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                        naydeno = 1
                                                    Else
                                                        ' Same column 18 rule as in the duplicate check: the
                                                        ' first "*" part of one entry must equal the chosen
                                                        ' text.
                                                        Dim arrstrok() = DataGridView2(18, i).Value.ToString.Split("^")
                                                        For ist1 = 0 To arrstrok.Length - 1
                                                            Dim arrstrok1() = arrstrok(ist1).Split("*")
                                                            If arrstrok1(0) = ToolStripComboBox4.Text Then
                                                                naydeno = 1
                                                                Exit For
                                                            End If
                                                        Next

                                                    End If
                                                End If

                                            End If
                                        End If
                                    Else

                                        If ToolStripComboBox4.Items.Count = 0 Then
                                            naydeno = 1
                                        Else
                                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                naydeno = 1
                                            Else
                                                Dim arrstrok() = DataGridView2(18, i).Value.ToString.Split("^")
                                                For ist1 = 0 To arrstrok.Length - 1
                                                    Dim arrstrok1() = arrstrok(ist1).Split("*")
                                                    If arrstrok1(0) = ToolStripComboBox4.Text Then
                                                        naydeno = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If

                                    End If

                                    If naydeno = 1 Then
                                        ' Rows other than cable polylines and multilines are
                                        ' single points, with start and end coordinate arrays in
                                        ' columns 12 and 13; only column 12 updates the bounds
                                        ' here.
                                        If DataGridView2(6, i).Value <> "Кабельная полилиния" And DataGridView2(6, i).Value <> "Кабельная мультилиния" Then
                                            Dim masspov As Object = Nothing
                                            masspov = DataGridView2(12, i).Value
                                            If masspov(0) > maxX Then maxX = masspov(0)
                                            If masspov(0) < minX Then minX = masspov(0)
                                            If masspov(1) > maxY Then maxY = masspov(1)
                                            If masspov(1) < minY Then minY = masspov(1)

                                            ' A point whose column 8 is "0" does not open a new
                                            ' sheet row. Instead, its label becomes the end label
                                            ' of the last row. Row 0 and the first kept point of a
                                            ' route always open one, so there is a row to attach to.
                                            If DataGridView2(8, i).Value <> "0" Or i = 0 Or estTochki = 0 Then
                                                DataGridView3.Rows.Add()
                                                Dim tochkaNach(2) As Double
                                                Dim tochkaKon(2) As Double
                                                tochkaNach = DataGridView2(12, i).Value
                                                tochkaKon = DataGridView2(13, i).Value
                                                ' Coordinates are stored as "x; y" with five
                                                ' decimals, and the Z element is dropped. The merge
                                                ' stage splits this text at ";" to get the numbers
                                                ' back.
                                                DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(tochkaNach(0), "0.00000") + "; " + Format(tochkaNach(1), "0.00000")
                                                DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(tochkaKon(0), "0.00000") + "; " + Format(tochkaKon(1), "0.00000")

                                                ' Every "т." is stripped before one is prefixed, so
                                                ' "т.5" and "5" both become "т.5".
                                                DataGridView3(2, DataGridView3.RowCount - 1).Value = "т." + DataGridView2(2, i).Value.ToString.Replace("т.", "")
                                                ' The end label starts empty and is filled only if a
                                                ' following column 8 "0" point attaches its label to
                                                ' this row.
                                                DataGridView3(3, DataGridView3.RowCount - 1).Value = ""
                                            Else
                                                If i > 0 Then
                                                    DataGridView3(3, DataGridView3.RowCount - 1).Value = "т." + DataGridView2(2, i).Value.ToString.Replace("т.", "")
                                                End If
                                            End If
                                            ' Later column 8 "0" points of this route now have a
                                            ' sheet row to attach to.
                                            estTochki = 1
                                        Else
                                            ' For polylines and multilines, both end points
                                            ' (columns 12 and 13) update the bounds, and the
                                            ' vertex list in column 11 is split into one sheet row
                                            ' per segment.
                                            Dim tochkaNach(2) As Double
                                            Dim tochkaKon(2) As Double
                                            tochkaNach = DataGridView2(12, i).Value
                                            tochkaKon = DataGridView2(13, i).Value
                                            If tochkaNach(0) > maxX Then maxX = tochkaNach(0)
                                            If tochkaNach(0) < minX Then minX = tochkaNach(0)
                                            If tochkaNach(1) > maxY Then maxY = tochkaNach(1)
                                            If tochkaNach(1) < minY Then minY = tochkaNach(1)

                                            If tochkaKon(0) > maxX Then maxX = tochkaKon(0)
                                            If tochkaKon(0) < minX Then minX = tochkaKon(0)
                                            If tochkaKon(1) > maxY Then maxY = tochkaKon(1)
                                            If tochkaKon(1) < minY Then minY = tochkaKon(1)

                                            If DataGridView2(6, i).Value = "Кабельная мультилиния" Then
                                                ' For a multiline, column 11 holds x, y, z triples
                                                ' and its Tag the number of stored values.
                                                ' Consecutive vertices form segments: Tag 9 (three
                                                ' vertices) makes k12 run 0 and 3, giving two
                                                ' segments, v0→v1 and v1→v2.
                                                Dim kabolplos() As Double = DataGridView2(11, i).Value
                                                Dim sumkl As Double = DataGridView2(11, i).Tag
                                                For k12 = 0 To sumkl - 6 Step 3
                                                    Dim nachaloSegmenta(2) As Double
                                                    Dim konecSegmenta(2) As Double
                                                    nachaloSegmenta(0) = kabolplos(k12)
                                                    nachaloSegmenta(1) = kabolplos(k12 + 1)
                                                    nachaloSegmenta(2) = kabolplos(k12 + 2)
                                                    konecSegmenta(0) = kabolplos(k12 + 3)
                                                    konecSegmenta(1) = kabolplos(k12 + 4)
                                                    konecSegmenta(2) = kabolplos(k12 + 5)

                                                    DataGridView3.Rows.Add()

                                                    DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(nachaloSegmenta(0), "0.00000") + "; " + Format(nachaloSegmenta(1), "0.00000")
                                                    DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(konecSegmenta(0), "0.00000") + "; " + Format(konecSegmenta(1), "0.00000")

                                                    ' Segment rows carry "-//-" in both labels; the
                                                    ' merge stage uses this marker to tell plain
                                                    ' vertices from named points.
                                                    DataGridView3(2, DataGridView3.RowCount - 1).Value = "-//-"
                                                    DataGridView3(3, DataGridView3.RowCount - 1).Value = "-//-"

                                                Next


                                            End If
                                            If DataGridView2(6, i).Value = "Кабельная полилиния" Then
                                                ' A polyline stores x, y pairs with stride 2, so Tag
                                                ' 6 (three vertices) makes k12 run 0 and 2, giving
                                                ' two segments; Z is set to 0.
                                                Dim kabolplos() As Double = DataGridView2(11, i).Value
                                                Dim sumkl As Double = DataGridView2(11, i).Tag
                                                For k12 = 0 To sumkl - 4 Step 2
                                                    Dim nachaloSegmenta(2) As Double
                                                    Dim konecSegmenta(2) As Double
                                                    nachaloSegmenta(0) = kabolplos(k12)
                                                    nachaloSegmenta(1) = kabolplos(k12 + 1)
                                                    nachaloSegmenta(2) = 0
                                                    konecSegmenta(0) = kabolplos(k12 + 2)
                                                    konecSegmenta(1) = kabolplos(k12 + 3)
                                                    konecSegmenta(2) = 0

                                                    DataGridView3.Rows.Add()

                                                    DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(nachaloSegmenta(0), "0.00000") + "; " + Format(nachaloSegmenta(1), "0.00000")
                                                    DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(konecSegmenta(0), "0.00000") + "; " + Format(konecSegmenta(1), "0.00000")

                                                    DataGridView3(2, DataGridView3.RowCount - 1).Value = "-//-"
                                                    DataGridView3(3, DataGridView3.RowCount - 1).Value = "-//-"

                                                Next


                                            End If
                                            ' Segment rows also count as output for the route.
                                            estTochki = 1

                                        End If
                                    End If
                                Next
                            End If

                            ' A route with nothing kept closes Form4 and is reported by name, and
                            ' the loop still goes on to the next route.
                            If estTochki = 0 Then
                                Try
                                    Form4.Close()
                                Catch ex As Exception
                                End Try
                                MsgBox("НЕ обнаружена линия: " + massNamlin(inadz), MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            Else

                                ' For a found route the bar is filled to its maximum and stepped
                                ' further, and the route counts toward liniyaNaidena.
                                Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum

                                For i1 = 0 To 100
                                    Form4.ProgressBar1.PerformStep()
                                Next
                                liniyaNaidena = 1
                            End If
                        Next

                    End If
                Catch ex As Exception
                End Try

                Try
                    If NameliniiV <> "" Then
                        ' Overhead routes follow the same pattern with DataGridView10 as source.
                        ' They append to the same DataGridView3, after all cable rows.
                        Dim massNamlin() = NameliniiV.Split("^")
                        For inadz = 0 To massNamlin.Length - 1
                            ' estStroka records that this route has opened a sheet row, and
                            ' oporyNaideny that it has at least one main-line row.
                            Dim estStroka = 0
                            Dim perechislvet As String = ""
                            Dim oporyNaideny = 0
                            Dim perechislvet1 As String = ""
                            ' The code below reads this route's rows from DataGridView10. A
                            ' failure of this call is not caught here, so it ends the whole
                            ' overhead section through the outer Catch.
                            MASSIVPAM(massNamlin(inadz))
                            Try
                                ' Here the duplicate check compares and lists the same column 3
                                ' value, so two rows with equal column 3 list that value once.
                                For i = 0 To DataGridView10.RowCount - 2
                                    If perechislvet.Contains(" " + DataGridView10(3, i).Value + " ") = False Then
                                        For is1 = i + 1 To DataGridView10.RowCount - 1
                                            If DataGridView10(3, i).Value = DataGridView10(3, is1).Value Then
                                                perechislvet = perechislvet + " " + DataGridView10(3, i).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                                If perechislvet <> "" Then
                                    perechislvet = "На трассе: " + massNamlin(inadz) + "-одинаковые опоры №:" + perechislvet
                                    vopros = perechislvet + vbCr + "Продолжить???"
                                    zagolovok = "Сообщение"
                                    otvet = MsgBox(vopros, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
                                    ' Refusing skips this route through pp5, which still clears
                                    ' DataGridView10 and fills the progress bar.
                                    If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then GoTo pp5
                                End If
                            Catch ex As Exception
                            End Try

                            If DataGridView10.RowCount <> 0 Then
                                For i = 0 To DataGridView10.RowCount - 1
                                    Form4.ProgressBar1.PerformStep()
                                    Dim naydeno = 0
                                    ' Range mode compares column 38 with the same bounds, and no
                                    ' ToolStripComboBox4 filter applies here. In coupling mode,
                                    ' flagvib and the bounds are set only inside the cable loop,
                                    ' so overhead routes use the last values set there, or no
                                    ' range when that search never ran.
                                    If flagvib = 1 Then
                                        If DataGridView10(3, i).Value <> "-//-" Then
                                            If numposz <= DataGridView10(38, i).Value And numposk >= DataGridView10(38, i).Value Then
                                                naydeno = 1
                                            End If
                                        End If
                                    Else
                                        naydeno = 1
                                    End If

                                    If naydeno = 1 Then
                                        ' Only rows typed "Магистральная линия" in column 7
                                        ' contribute, and their column 11 start updates the
                                        ' bounds.
                                        If DataGridView10(7, i).Value = "Магистральная линия" Then
                                            Dim masspov As Object = Nothing
                                            masspov = DataGridView10(11, i).Value
                                            If masspov(0) > maxX Then maxX = masspov(0)
                                            If masspov(0) < minX Then minX = masspov(0)
                                            If masspov(1) > maxY Then maxY = masspov(1)
                                            If masspov(1) < minY Then minY = masspov(1)
                                            ' Rows of type "2. Только опора", rows of type "8.
                                            ' Дополнительно", and rows whose column 39 contains
                                            ' "только опора" do not open a sheet row. Their label
                                            ' becomes the end label of the previous row of this
                                            ' route; before its first sheet row nothing is added.
                                            If DataGridView10(6, i).Value <> "2. Только опора" And DataGridView10(39, i).Value.ToString.Contains("только опора") = False And DataGridView10(6, i).Value <> "8. Дополнительно" Then
                                                DataGridView3.Rows.Add()
                                                Dim tochkaNach(2) As Double
                                                Dim tochkaKon(2) As Double
                                                tochkaNach = DataGridView10(11, i).Value
                                                tochkaKon = DataGridView10(12, i).Value
                                                DataGridView3(11, DataGridView3.RowCount - 1).Value = Format(tochkaNach(0), "0.00000") + "; " + Format(tochkaNach(1), "0.00000")
                                                DataGridView3(12, DataGridView3.RowCount - 1).Value = Format(tochkaKon(0), "0.00000") + "; " + Format(tochkaKon(1), "0.00000")

                                                ' The sheet label is column 2 and column 3 joined as
                                                ' they stand.
                                                DataGridView3(2, DataGridView3.RowCount - 1).Value = DataGridView10(2, i).Value + DataGridView10(3, i).Value
                                                DataGridView3(3, DataGridView3.RowCount - 1).Value = ""
                                                estStroka = 1
                                            Else
                                                ' Before this route's first sheet row there is
                                                ' nothing to attach a label to, so such a row adds
                                                ' nothing.
                                                If estStroka = 1 Then
                                                    DataGridView3(3, DataGridView3.RowCount - 1).Value = DataGridView10(2, i).Value + DataGridView10(3, i).Value
                                                End If
                                            End If
                                            ' Any main-line row, even one that only attached a
                                            ' label, marks the route as found.
                                            oporyNaideny = 1

                                        End If
                                    End If
                                Next
                            End If

                            If oporyNaideny = 0 Then
                                MsgBox("НЕ обнаружена линия: " + massNamlin(inadz), MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            Else
                                liniyaNaidena = 1
                            End If
' pp5 is reached after every route, skipped or not. Emptying DataGridView10 means the next
' MASSIVPAM call starts from an empty grid.
pp5:
                            DataGridView10.RowCount = 0

                            Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum

                            For i1 = 0 To 100
                                Form4.ProgressBar1.PerformStep()
                            Next

                        Next

                    End If
                Catch ex As Exception
                End Try


                ' DataGridView3 is merged into massiv in the row order it has after
                ' SORTIROVCAKOORD.
                Dim perechislpov2 = ""
                Try
                    SORTIROVCAKOORD()

                    For is1 = 0 To DataGridView3.RowCount - 1
                        ' The column 11 text is split at ";" and converted back to Double; a row
                        ' whose text cannot be converted ends the whole merge through the outer
                        ' Catch.
                        Dim arrstr = DataGridView3(11, is1).Value.ToString.Split(";")
                        Dim x111 As Double = arrstr(0)
                        Dim y111 As Double = arrstr(1)
                        Try
                            ' Each row's start becomes an entry stored as Y, then X, both
                            ' formatted with Первоначальная.OKRUGLENIE. The first entry is added
                            ' unconditionally.
                            If si = 0 Then

                                massiv(si, 1) = DataGridView3(2, is1).Value
                                massiv(si, 2) = Format(y111, Первоначальная.OKRUGLENIE)
                                massiv(si, 3) = Format(x111, Первоначальная.OKRUGLENIE)
                                si += 1
                            Else
                                ' An entry whose formatted Y and X equal the previous entry's is
                                ' not added. If the previous label is "-//-" and this row has a
                                ' real start label, the label is taken over. For example, a
                                ' segment vertex and point т.5 at the same rounded place give one
                                ' entry "т.5". Only adjacent entries are compared.
                                If massiv(si - 1, 2) = Format(y111, Первоначальная.OKRUGLENIE) And massiv(si - 1, 3) = Format(x111, Первоначальная.OKRUGLENIE) Then
                                    If massiv(si - 1, 1) = "-//-" Then
                                        If DataGridView3(2, is1).Value <> "-//-" Then
                                            massiv(si - 1, 1) = DataGridView3(2, is1).Value
                                        End If
                                    End If
                                Else

                                    massiv(si, 1) = DataGridView3(2, is1).Value
                                    massiv(si, 2) = Format(y111, Первоначальная.OKRUGLENIE)
                                    massiv(si, 3) = Format(x111, Первоначальная.OKRUGLENIE)
                                    si += 1
                                End If

                            End If
                        Catch ex As Exception


                        End Try

                        ' A point row that received an end label also adds its column 12 end point
                        ' with that label, under the same adjacency rule.
                        If DataGridView3(3, is1).Value <> "-//-" And DataGridView3(3, is1).Value <> "" Then
                            Dim arrstr1 = DataGridView3(12, is1).Value.ToString.Split(";")
                            Dim x112 As Double = arrstr1(0)
                            Dim y112 As Double = arrstr1(1)
                            Try
                                If si = 0 Then
                                    massiv(si, 1) = DataGridView3(3, is1).Value
                                    massiv(si, 2) = Format(y112, Первоначальная.OKRUGLENIE)
                                    massiv(si, 3) = Format(x112, Первоначальная.OKRUGLENIE)
                                    si += 1
                                Else
                                    If massiv(si - 1, 2) = Format(y112, Первоначальная.OKRUGLENIE) And massiv(si - 1, 3) = Format(x112, Первоначальная.OKRUGLENIE) Then
                                        If massiv(si - 1, 1) = "-//-" Then
                                            If DataGridView3(2, is1).Value <> "-//-" Then
                                                massiv(si - 1, 1) = DataGridView3(2, is1).Value
                                            End If
                                        End If
                                    Else
                                        massiv(si, 1) = DataGridView3(3, is1).Value
                                        massiv(si, 2) = Format(y112, Первоначальная.OKRUGLENIE)
                                        massiv(si, 3) = Format(x112, Первоначальная.OKRUGLENIE)
                                        si += 1
                                    End If

                                End If
                            Catch ex As Exception

                            End Try
                        End If

                        ' Segment rows add only their start, because the next segment begins where
                        ' the current one ends. When the last grid row is a segment, its end is
                        ' added too, so the final vertex is not lost.
                        If is1 = DataGridView3.RowCount - 1 And DataGridView3(2, is1).Value = "-//-" Then
                            Dim arrstr1 = DataGridView3(12, is1).Value.ToString.Split(";")
                            Dim x112 As Double = arrstr1(0)
                            Dim y112 As Double = arrstr1(1)
                            Try
                                If si = 0 Then
                                    massiv(si, 1) = DataGridView3(3, is1).Value
                                    massiv(si, 2) = Format(y112, Первоначальная.OKRUGLENIE)
                                    massiv(si, 3) = Format(x112, Первоначальная.OKRUGLENIE)
                                    si += 1
                                Else
                                    If massiv(si - 1, 2) = Format(y112, Первоначальная.OKRUGLENIE) And massiv(si - 1, 3) = Format(x112, Первоначальная.OKRUGLENIE) Then
                                        If massiv(si - 1, 1) = "-//-" Then
                                            If DataGridView3(2, is1).Value <> "-//-" Then
                                                massiv(si - 1, 1) = DataGridView3(2, is1).Value
                                            End If
                                        End If
                                    Else
                                        massiv(si, 1) = DataGridView3(3, is1).Value
                                        massiv(si, 2) = Format(y112, Первоначальная.OKRUGLENIE)
                                        massiv(si, 3) = Format(x112, Первоначальная.OKRUGLENIE)
                                        si += 1
                                    End If

                                End If
                            Catch ex As Exception

                            End Try
                        End If


                    Next
                Catch ex As Exception
                End Try

                ' Word output happens only when some route was found; the progress bar is stepped
                ' and Form4 closed first.
                If liniyaNaidena = 1 Then
                    For i1 = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next

                    Try
                        Form4.Close()
                    Catch ex As Exception
                    End Try

                    Try
                        ' si > 0 ensures there is at least one entry to write.
                        If si > 0 And liniyaNaidena = 1 Then
                            Dim bookmark6, wrdApp6, wrdDoc6 As New Object
                            Dim wordZapushchen = 0
                            Try
                                ' The template is looked up first under Кабель_основная.put1, then
                                ' in the application's Файлы folder; with neither, the command
                                ' ends at pp4.
                                If IO.File.Exists(Кабель_основная.put1 + "Ведомость координат.docx") Then
                                    Try
                                        ' An already running Word is reused. wordZapushchen = 1 records that
                                        ' Word was started here, so it is quit only in that case.
                                        wrdApp6 = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        ' With no running Word a new instance is created, and
                                        ' wordZapushchen remembers it so it can be quit on cancel.
                                        wrdApp6 = CreateObject("Word.Application")
                                        wordZapushchen = 1
                                    End Try
                                    wrdDoc6 = wrdApp6.Documents.Open(Кабель_основная.put1 + "Ведомость координат.docx")
                                Else

                                    If IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость координат.docx") Then
                                        Try
                                            wrdApp6 = GetObject(, "Word.Application")
                                        Catch ex As Exception
                                            wrdApp6 = CreateObject("Word.Application")
                                            wordZapushchen = 1
                                        End Try
                                        wrdDoc6 = wrdApp6.Documents.Open(Application.StartupPath + "\Файлы\Ведомость координат.docx")
                                    Else
                                        MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo pp4
                                    End If

                                End If
                            Catch ex As Exception
                                ' Any failure while opening the template ends the command without
                                ' output.
                                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo pp4
                            End Try
                            ' Word stays hidden while the table is filled and is shown only after
                            ' saving or cancelling.
                            wrdApp6.Visible = False

                            Кабель_основная.SaveFileDialog1.FileName = "Ведомость координат"

                            Кабель_основная.SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"

                            ' Cancelling the dialog closes the template without saving and quits
                            ' Word only if it was started here.
                            If Кабель_основная.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                                Try
                                    Кабель_основная.thread1 = New Threading.Thread(AddressOf Кабель_основная.startForm1)

                                    Кабель_основная.thread1.Start()
                                Catch ex As Exception

                                End Try
                                Try
                                Dim nomsim = 2
                                ' Row 1 of the template's first table is the header, so entry m
                                ' goes to row m + 2, into the label, Y and X columns. Rows are
                                ' added when the table runs out.
                                bookmark6 = wrdDoc6.Tables(1)
                                bookmark6.Cell(1, 1).Range.Text = "№ точки"
                                Dim m4 = 0
                                Dim mn4 = 0
                                For m = 0 To si - 1
                                    If nomsim > bookmark6.Rows.Count Then
                                        bookmark6.Rows.Add()
                                    End If
                                    bookmark6.Cell(nomsim, 1).Range.Text = massiv(m, 1)
                                    bookmark6.Cell(nomsim, 2).Range.Text = massiv(m, 2)
                                    bookmark6.Cell(nomsim, 3).Range.Text = massiv(m, 3)
                                    nomsim += 1
                                Next

                                ' A failure of SHTAMPZapoln is ignored, so the sheet is still
                                ' saved.
                                Try

                                    Кабель_основная.SHTAMPZapoln(wrdDoc6, 1)
                                Catch ex As Exception
                                End Try


                                ' The document is saved to the path chosen in the dialog, then
                                ' activated and shown; thread1, started when the dialog returned
                                ' OK, is aborted afterwards.
                                wrdDoc6.SaveAs(Кабель_основная.SaveFileDialog1.FileName)
                                wrdDoc6.Activate()
                                wrdApp6.Visible = True
                                Try
                                    Кабель_основная.thread1.Abort()
                                Catch ex As Exception

                                End Try
                                MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                Catch ex As Exception
                                    ' On a failure while filling or saving, CloseWordDoc gets the
                                    ' document, the application and the started-here flag, and the
                                    ' error text is shown.
                                    CloseWordDoc(wrdDoc6, wrdApp6, wordZapushchen)
                                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                End Try

                            Else
                                wrdDoc6.Close()
                                wrdApp6.Visible = True
                                If wordZapushchen = 1 Then wrdApp6.Quit()
                            End If

                        End If
                    Catch ex As Exception
                    End Try
                End If

' pp4 is the common exit for aborts and normal completion.
pp4:
            End If
        End If


        ' This cleanup runs on every path except the early Exit Sub after FunCAD. Its errors are
        ' ignored, for example when Form4 is already closed.
        Try
            Form4.Close()
        Catch ex As Exception
        End Try

        ' Aborting thread1 is also attempted when it was never started in this call; any error
        ' from that is ignored.
        Try
            Кабель_основная.thread1.Abort()
        Catch ex As Exception

        End Try

    End Sub

End Class
