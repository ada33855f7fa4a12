' Checks the chosen line fittings and the pole against wind loads when a toolbar button is
' pressed. It reads inputs from text boxes, combo boxes and grid cells on the form and writes each
' step of the calculation back as label text with pass or fail icons. The fitting check compares
' four loads already shown in labels with the two fitting capacities. The pole check runs one
' moment calculation twice, first with wind on ice-coated conductors at a quarter of the pressure
' (at least 200), then with full pressure on bare conductors, and each run makes two passes over
' the conductor rows: one sums forces and moments to find the height of the resultant, the next
' uses that height for per-point displacement factors. Per-point text and vertical forces go into
' masgor, masver, masgor1 and masver1 in the same order as the names added to the suspension point
' combo boxes, and a closing message combines the three pass flags.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

''' <summary>
''' Runs the stages in sequence: fittings, pole with ice, pole without ice, summary. Most steps sit
''' in their own Try, so an exception in one is dropped and the next step still runs; only the
''' explicit Exit Sub paths end the handler early.
''' </summary>
Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
'проверка арматуры и опоры на ветровые нагрузки
        'Проверка арматуры на ветровые нагрузки
        Dim armaturaOk As Double = 0
        ' Pass flags for the two pole cases; each becomes 1 only when its bending moment stays
        ' under the allowed value, and the summary at the end reads them together with armaturaOk.
        Dim stoikaOkGololed As Double = 0
        Dim stoikaOkBezGololeda As Double = 0
        Try
            ' Both capacities must be filled before any comparison; an empty box stops the whole
            ' handler here, before the pole check runs.
            If TextBox24.Text = "" Then
                MsgBox("Выбери поддерживающую арматуру!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                TextBox24.Focus()
                Exit Sub
            End If
            If TextBox33.Text = "" Then
                MsgBox("Выбери натяжную арматуру!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                TextBox33.Focus()
                Exit Sub
            End If


            ' Stripping " Н" and " = " from the label text leaves only the number for CDbl, e.g. "
            ' = 1520,00 Н" becomes "1520,00". Equality passes: a load equal to the capacity shows
            ' the pass icon PictureBox8.
            If CDbl(Label64.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) Then
                PictureBox8.Visible = True
                PictureBox10.Visible = False
            Else
                PictureBox8.Visible = False
                PictureBox10.Visible = True
            End If
            ' This second load is also compared with the supporting fitting capacity in TextBox24;
            ' Label67 and Label66 below are compared with the tension fitting capacity in
            ' TextBox33.
            If CDbl(Label65.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) Then
                PictureBox13.Visible = True
                PictureBox12.Visible = False
            Else
                PictureBox13.Visible = False
                PictureBox12.Visible = True
            End If
            If CDbl(Label67.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                PictureBox15.Visible = True
                PictureBox14.Visible = False
            Else
                PictureBox15.Visible = False
                PictureBox14.Visible = True
            End If
            If CDbl(Label66.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                PictureBox11.Visible = True
                PictureBox9.Visible = False
            Else
                PictureBox11.Visible = False
                PictureBox9.Visible = True
            End If

            ' armaturaOk becomes 1 only when all four loads pass. A parse failure anywhere in this
            ' block jumps to the Catch and leaves armaturaOk at 0.
            If CDbl(Label64.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) And CDbl(Label65.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox24.Text) And CDbl(Label67.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) And CDbl(Label66.Text.Replace(" Н", "").Replace(" = ", "")) <= CDbl(TextBox33.Text) Then
                Label63.Text = "УСЛОВИЯ ВЫПОЛНЯЮТСЯ!!!"
                Label63.ForeColor = Color.Green
                armaturaOk = 1
            Else
                Label63.Text = "УСЛОВИЯ НЕ ВЫПОЛНЯЮТСЯ!!!"
                Label63.ForeColor = Color.Red
            End If
        Catch ex As Exception

        End Try


        'Проверка опоры на ветровые нагрузки
        Try
            ' The rt values are the intermediate results, all starting at 0, so a step whose input
            ' is skipped or fails to parse leaves 0 in every product built from it. sn is fixed at
            ' 0.9 and enters only the ice load rt13.
            Dim rt1 As Double = 0
            Dim rt2 As Double = 0
            Dim rt3 As Double = 0
            Dim rt4 As Double = 0
            Dim rt5 As Double = 0
            Dim rt6 As Double = 0
            Dim rt7 As Double = 0
            Dim rt8 As Double = 0
            Dim rt9 As Double = 0
            Dim rt10 As Double = 0
            Dim rt11 As Double = 0 'коэф. надежности
            Dim rt12 As Double = 0
            Dim rt13 As Double = 0
            Dim rt14 As Double = 0
            Dim rt15 As Double = 0
            Dim rt16 As Double = 0
            Dim rt17 As Double = 0
            Dim rts17 As Double = 0
            Dim rt18 As Double = 0
            Dim sn As Double = 0.9
            Dim rtp As Double = 0 'коэф. Kl60
            Dim rt19 As Double = 0
            Dim rt20 As Double = 0
            Dim rt21 As Double = 0
            Dim rt22 As Double = 0
            Dim rt23 As Double = 0
            Dim rt24 As Double = 0
            Dim rt25 As Double = 0
            Dim rt26 As Double = 0
            Dim rt27 As Double = 0
            Dim rt28 As Double = 0
            Dim rt29 As Double = 0
            Dim rt30 As Double = 0
            Dim rt31 As Double = 0
            Dim rt32 As Double = 0
            Dim rt33 As Double = 0
            Dim rt34 As Double = 0
            Dim rt35 As Double = 0
            Dim rt36 As Double = 0
            Dim rt37 As Double = 0
            Dim rt38 As Double = 0
            Dim rt39 As Double = 0

            ' Both cases below add one item per suspension point on every click, so these lists
            ' are emptied first; otherwise repeated runs would append duplicates and shift item
            ' positions away from the array rows.
            ComboBox15.Items.Clear() 'комбобокс под горизонтальные точки подвеса
            ComboBox16.Items.Clear() 'комбобокс под вертикальные точки подвеса
            ComboBox17.Items.Clear() 'комбобокс под точки подвеса
            ComboBox18.Items.Clear() 'комбобокс под вертикальные точки подвеса
            ComboBox19.Items.Clear() 'комбобокс под горизонтальные точки подвеса
            ComboBox23.Items.Clear() 'комбобокс под точки подвеса

            Dim i As Integer = 0
            ' Resets entries 0 to 100 of the per-point arrays and both columns of the text arrays,
            ' so no value from an earlier run with more points survives into this one.
            Do While i <= 100
                masf(i) = 0
                masf1(i) = 0
                Dim j As Integer = 0
                Do While j <= 1
                    masgor(i, j) = ""
                    masver(i, j) = ""
                    masgor1(i, j) = ""
                    masver1(i, j) = ""
                    j = j + 1
                Loop
                i = i + 1
            Loop
            'ветровая нагрузка на пучок проводов из qgp 
            Try
                ' A filled pressure in TextBox5 takes priority; the speed in TextBox4 is used only
                ' when TextBox5 is empty.
                If TextBox5.Text = "" Then
                    If TextBox4.Text = "" Then
                        MsgBox("Заполни ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TextBox5.Focus()
                        Exit Sub
                    Else
                        ' Squares the speed and divides by 1.6: a speed of 25 gives 625 / 1.6 =
                        ' 390.625. A non-numeric entry in either box makes CDbl throw, and the
                        ' Catch below stops the run.
                        rt2 = CDbl(TextBox4.Text) * CDbl(TextBox4.Text) / 1.6
                    End If
                Else
                    rt2 = CDbl(TextBox5.Text)
                End If
            Catch ex As Exception
                MsgBox("Неверное ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                TextBox5.Focus()
                Exit Sub

            End Try

            'ветровая нагрузка на пучок проводов с учетом льда из qvp 
            Try
                ' The ice case uses a quarter of the pressure with a floor of 200: rt2 = 500 gives
                ' 125, which is raised to 200, while rt2 = 1000 gives 250.
                rt4 = rt2 / 4
                If rt4 < 200 Then
                    rt4 = 200
                End If
            Catch ex As Exception

            End Try

            'коэф. условий работы ZENTATIX Km
            Try
                ' Only an empty text stops the run. A typed value that matches no list item leaves
                ' SelectedIndex at -1, so rt1 stays 0 and every wind term built from it becomes 0.
                If ComboBox1.Text = "" Then
                    MsgBox("Заполни тип местности!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    If ComboBox1.SelectedIndex = 0 Then rt1 = 1
                    If ComboBox1.SelectedIndex = 1 Then rt1 = 0.65
                    If ComboBox1.SelectedIndex = 2 Then rt1 = 0.4
                End If

            Catch ex As Exception

            End Try

            'площадь проекции опоры
            Try
                ' A cell whose Value is Nothing also compares equal to "" in Visual Basic, so a
                ' never-filled cell triggers the message as well; the other DataGridView14
                ' parameters checked below follow the same pattern.
                If DataGridView14.Item(1, 13).Value = "" Then
                    MsgBox("Заполни площадь проекции!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' A value that is not a number throws on the implicit conversion. The Catch
                    ' shows a message and stops the run.
                    rt5 = DataGridView14.Item(1, 13).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception
                MsgBox("Неверная площадь проекции!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub

            End Try

            'аэродинамический коэф. опоры Cx
            Try
                ' Unlike the projection area above, a value here that will not convert is caught
                ' silently and leaves rt6 at 0, which zeroes the pole's own wind load rt10.
                If DataGridView14.Item(1, 14).Value = "" Then
                    MsgBox("Заполни аэродинамический коэффициент опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' Dots are replaced with commas before the implicit conversion to Double, so a
                    ' value typed with either separator arrives with a comma.
                    rt6 = DataGridView14.Item(1, 14).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try


            'коэф. условий работы ПУЭ Kr
            Try
                ' Index 5 gives 0, meaning no added pole load (rt21 = 0). With nothing selected,
                ' index -1 matches no branch and rt7 also stays 0.
                If ComboBox14.SelectedIndex = 0 Then rt7 = 0.8
                If ComboBox14.SelectedIndex = 1 Then rt7 = 0.5
                If ComboBox14.SelectedIndex = 2 Then rt7 = 0.6
                If ComboBox14.SelectedIndex = 3 Then rt7 = 0.5
                If ComboBox14.SelectedIndex = 4 Then rt7 = 0.6
                If ComboBox14.SelectedIndex = 5 Then rt7 = 0
            Catch ex As Exception

            End Try

            'коэф. увеличения побочных нагрузок Ki и Kin
            Try
                ' Both cells must be filled. rt19 comes from row 5 and rt20 from row 4, and both
                ' multiply the pole load rt22 and the conductor ice load rt13.
                If DataGridView14.Item(1, 5).Value = "" Or DataGridView14.Item(1, 4).Value = "" Then
                    MsgBox("Заполни коэффициенты ПУЭ п.2.5.54!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    rt19 = DataGridView14.Item(1, 5).Value.ToString.Replace(".", ",")
                    rt20 = DataGridView14.Item(1, 4).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try

            'коэф. надежности по ветровой нагрузке Kp
            Try
                If TextBox21.Text = "" Then
                    MsgBox("Заполни коэффициент надежности по ветровой нагрузке ПУЭ п.2.5.63!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' rt23 multiplies the pole wind load rt22 and each conductor wind resistance,
                    ' rt3 and rt18.
                    rt23 = TextBox21.Text.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try


            'толщина стенки льда
            Try
                If TextBox6.Text = "" Then
                    MsgBox("Заполни толщину стенки льда!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    TabControl6.SelectedIndex = 0
                    TextBox6.Focus()
                    Exit Sub
                Else
                    ' rts17 is the ice wall thickness used in rt13, in the widened diameter qr +
                    ' 2·rts17 of rt18, and in the display strings.
                    rts17 = TextBox6.Text.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try

            ' Pairs of pressure and coefficient, sorted by rising pressure; the coefficient
            ' strings use a comma as decimal separator, like the inputs after Replace(".", ",").
            Dim proverka60(,) As String = {{"200", "1"}, {"240", "0,94"}, {"280", "0,88"}, {"300", "0,85"}, {"320", "0,83"}, {"360", "0,8"}, {"400", "0,76"}, {"500", "0,71"}, {"580", "0,70" _
                            }}
            'коэф. Kl60 из табл.7.2.16 стр.296 методики №36808-ТМ-15 для Qо=60 мм
            'значение интерполируется
            Try
                Dim ql60 As Double = 0
                If TextBox5.Text = "" Then
                    If TextBox4.Text = "" Then
                        MsgBox("Заполни ветровое давление или скорость ветра!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        TextBox5.Focus()
                        TabControl6.SelectedIndex = 0
                        DataGridView11.Rows.Clear()
                        DataGridView12.Rows.Clear()
                        DataGridView15.Rows.Clear()
                        Try
                            Dim col As Integer = DataGridView15.Columns.Count - 1
                            For kj As Integer = 1 To col
                                DataGridView15.Columns.RemoveAt(kj)
                                kj = 0
                                If DataGridView15.Columns.Count = 1 Then Exit For
                            Next
                        Catch ex As Exception

                        End Try
                        Exit Sub
                    Else
                        ' Repeats the derivation of rt2, so the lookup key ql60 equals the
                        ' pressure used elsewhere; the error branch above is reached only when
                        ' both boxes are empty.
                        ql60 = CDbl(TextBox4.Text) * CDbl(TextBox4.Text) / 1.6
                    End If
                Else
                    ql60 = CDbl(TextBox5.Text)
                End If
                ' Finds the first row whose pressure is not below ql60 and interpolates linearly
                ' from the row before it. Below the first row (200) rtp is 1; at or above the last
                ' row (580) it is 0.70. Example: ql60 = 450 stops at row 500 with previous row
                ' 400, so rtp = 0.71 + (450 − 500)·(0.76 − 0.71)/(400 − 500) = 0.735.
                For i1 = 0 To proverka60.GetUpperBound(0)
                    Dim q1 As Double = 0
                    q1 = CDbl(proverka60(i1, 0))

                    If i1 = 0 And ql60 < q1 Then
                        rtp = CDbl(proverka60(i1, 1))
                        Exit For
                    ElseIf i1 <> 0 And ql60 <= q1 Then
                        Dim q2 As Double = 0
                        q2 = CDbl(proverka60(i1 - 1, 0))
                        ' At a row boundary the formula returns that row's coefficient exactly:
                        ' ql60 = 200 stops at row 240, and 0.94 + (200 − 240)·(1 − 0.94)/(200 −
                        ' 240) = 1.
                        rtp = CDbl(proverka60(i1, 1)) + ((ql60 - q1) * (CDbl(proverka60(i1 - 1, 1)) - CDbl(proverka60(i1, 1)))) / (q2 - q1)
                        Exit For
                    ElseIf i1 = proverka60.GetUpperBound(0) And ql60 >= q1 Then
                        rtp = CDbl(proverka60(i1, 1))
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try


            'коэф. Kl75 из табл.7.2.17 стр.297 методики №36808-ТМ-15 по длине пролета
            'значение интерполируется
            Dim proverkal75(,) As String = {{"50", "1,2"}, {"100", "1,1"}, {"150", "1,05"}, {"250", "1"}}
            ' Same interpolation as for rtp, keyed on the span in TextBox32: 120 gives 1.05 + (120
            ' − 150)·(1.1 − 1.05)/(100 − 150) = 1.08, under 50 gives 1.2, and 250 or more gives 1.
            ' The span is parsed here before its emptiness check below, so an empty box makes CDbl
            ' throw, rt24 stays 0, and the run then stops at that check.
            Try
                Dim ll75 As Double = 0
                ll75 = CDbl(TextBox32.Text)
                For i1 = 0 To proverkal75.GetUpperBound(0)
                    Dim l1 As Double = 0
                    l1 = CDbl(proverkal75(i1, 0))

                    If i1 = 0 And ll75 < l1 Then
                        rt24 = CDbl(proverkal75(i1, 1))
                        Exit For
                    ElseIf i1 <> 0 And ll75 <= l1 Then
                        Dim l2 As Double = 0
                        l2 = CDbl(proverkal75(i1 - 1, 0))
                        rt24 = CDbl(proverkal75(i1, 1)) + ((ll75 - l1) * (CDbl(proverkal75(i1 - 1, 1)) - CDbl(proverkal75(i1, 1)))) / (l2 - l1)
                        Exit For
                    ElseIf i1 = proverkal75.GetUpperBound(0) And ll75 >= l1 Then
                        rt24 = CDbl(proverkal75(i1, 1))
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try


            'проверка заполнения длины пролета
            Try
                If TextBox32.Text = "" Then
                    MsgBox("Заполни длину пролета (ветрового)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            'коэф. условий работы опоры Ko 
            Try
                ' TextBox29 is only tested for content here; its value is parsed later as l0k
                ' inside the conductor loops, where a non-number in the ice case ends the run with
                ' the conductor data message.
                If TextBox29.Text = "" Then
                    MsgBox("Заполни коэффициент условий работы ПУЭ п.2.5.65!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            'высота надземной части опоры Hop
            Try
                If DataGridView14.Item(1, 10).Value = "" Then
                    MsgBox("Заполни высоту надземной части опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    ' rt36 is the above-ground height; the pole's distributed wind load rt22 is
                    ' applied at half of it in rt32.
                    rt36 = DataGridView14.Item(1, 10).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try

            'проверка заполнении таблицы расположения провод
            Try
                ' Clearing the current cells ends any edit still open in the two geometry grids,
                ' so the last typed values are in the cells when they are checked and read.
                DataGridView50.ClearSelection()
                DataGridView50.CurrentCell = Nothing
                DataGridView51.ClearSelection()
                DataGridView51.CurrentCell = Nothing
                ' Every conductor row must find its suspension type (column 3) in DataGridView50
                ' column 3 or DataGridView51 column 0 with both coordinate cells filled; proverka2
                ' records a filled match, and a row with no match stops the run. Exit For leaves
                ' only the inner search, so a filled match in DataGridView50 does not skip the
                ' DataGridView51 search.
                For kg = 0 To DataGridView8.RowCount - 1
                    Dim proverka1 As String = ""
                    proverka1 = DataGridView8.Item(3, kg).Value
                    Dim proverka2 As Integer = 0
                    For kv = 0 To DataGridView50.Rows.Count - 1
                        If proverka1 = DataGridView50.Item(3, kv).Value Then
                            If DataGridView50.Item(1, kv).Value = "" Or DataGridView50.Item(2, kv).Value = "" Then
                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            Else
                                proverka2 = 1
                                Exit For
                            End If
                        End If

                    Next
                    For ku = 0 To DataGridView51.Rows.Count - 1
                        If proverka1 = DataGridView51.Item(0, ku).Value Then
                            If DataGridView51.Item(2, ku).Value = "" Or DataGridView51.Item(3, ku).Value = "" Then
                                MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            Else
                                proverka2 = 1
                                Exit For
                            End If
                        End If
                    Next
                    If proverka2 = 0 Then
                        MsgBox("Не заполнена геометрия расположения провода относительно опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception

            End Try

            'кривизна в опорном сечении V0
            Try
                ' rt39 here, together with rt31 and rt34 below, feeds only the displacement
                ' factors masf, masf1 and rt37.
                If DataGridView14.Item(1, 15).Value = "" Then
                    MsgBox("Заполни кривизну в опорном сечении!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    rt39 = DataGridView14.Item(1, 15).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try

            'угол поворота стойки в заделке T0
            Try
                If DataGridView14.Item(1, 16).Value = "" Then
                    MsgBox("Заполни угол поворота стойки в заделке!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    rt31 = DataGridView14.Item(1, 16).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try

            'высота центра тяжести всей стойки Rss
            Try
                If DataGridView14.Item(1, 17).Value = "" Then
                    MsgBox("Заполни высоту центра тяжести стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    rt33 = DataGridView14.Item(1, 17).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try


            'глубина заделки стойки Hz
            Try
                If DataGridView14.Item(1, 11).Value = "" Then
                    MsgBox("Заполни глубину заделки стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    rt34 = DataGridView14.Item(1, 11).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try


            'масса надземной части опоры Gop
            Try
                ' rt35 enters rt8 as a weight, rt35·9.81, multiplied by the displacement factor
                ' rt37.
                If DataGridView14.Item(1, 18).Value = "" Then
                    MsgBox("Заполни массу надземной части стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    rt35 = DataGridView14.Item(1, 18).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try


            'Максимальный изгибающий момент опоры Mz
            Try
                ' rt38 is multiplied by 1000 before it is compared with the computed moment rt28
                ' in both cases.
                If DataGridView14.Item(1, 9).Value = "" Then
                    MsgBox("Заполни максимальный изгибающий момент стойки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Else
                    rt38 = DataGridView14.Item(1, 9).Value.ToString.Replace(".", ",")
                End If
            Catch ex As Exception

            End Try


            ' Running sums for the ice case: Mgor collects horizontal force times coordinate, Fgor
            ' the horizontal force, Mver vertical force times displacement factor. They are reset
            ' before the bare-conductor case reuses them.
            Dim Mgor As Double = 0
            Dim Fgor As Double = 0
            Dim Mver As Double = 0

            Try
                ' The ice case uses the reduced pressure rt4 for the pole's own wind load; the
                ' second case repeats this with rt2.
                rt10 = rt1 * rt4 * rt6 * rt5 'нормативная ветровая нагрузка на единицу длины опоры ветровой
                rt21 = rt7 * rt10 'увеличение нагрузки на опору
                ' Example: rt10 = 100 and rt7 = 0.5 give rt21 = 50, and with rt20 = rt19 = rt23 =
                ' 1 the result is rt22 = 150.
                rt22 = (rt10 + rt21) * rt20 * rt19 * rt23 'нормативная ветровая нагрузка на единицу длины опоры ветровой с учетом увеличения

                Try
                    'пересчет не основных вверху координат на основные нижние
                    Dim kp As Integer = 0
                    ' First pass: for each conductor row it collects the suspension points, adds
                    ' each point's name to the combo boxes and accumulates forces and moments. kp
                    ' counts points across all rows, so it indexes masgor and masver in the same
                    ' order as the combo box items.
                    For i3 = 0 To DataGridView8.RowCount - 1
                        ' Holds up to three points per conductor: name, horizontal coordinate,
                        ' vertical coordinate. The array is String, so the Doubles assigned below
                        ' are stored as text and converted back when read into rt26 and rt27.
                        Dim pointproverka60(2, 2) As String 'массив точек подвеса
                        Dim kk1 As Integer = 0
                        Dim protradd60 As String = ""
                        protradd60 = DataGridView8.Item(3, i3).Value 'проверка на тип подвеса
                        Try
                            ' Searches both geometry grids; the horizontal coordinate is TextBox20
                            ' plus the grid value divided by 1000, the vertical one the grid value
                            ' divided by 1000. A fourth match would index past the array, and the
                            ' general Catch then ends the search with the three points already
                            ' stored.
                            For k = 0 To DataGridView50.Rows.Count - 1
                                If protradd60 = DataGridView50.Item(3, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView50.Item(2, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            For k = 0 To DataGridView51.Rows.Count - 1
                                If protradd60 = DataGridView51.Item(0, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView51.Item(3, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            ' Exactly three points on one conductor are named with the suffixes
                            ' (ф.1), (ф.2), (ф.3) so the combo entries stay distinct; one or two
                            ' points keep the plain conductor name.
                            If kk1 = 3 Then
                                For k = 0 To 2
                                    pointproverka60(k, 0) = pointproverka60(k, 0) + " (ф." & k + 1 & ")"
                                Next
                            End If
                        Catch ex As InvalidCastException
                            Throw
                        Catch ex As Exception
                        End Try


                        For j = 0 To kk1 - 1
                            ComboBox15.Items.Add(pointproverka60(j, 0))
                            ComboBox16.Items.Add(pointproverka60(j, 0))
                            ComboBox17.Items.Add(pointproverka60(j, 0))

                            ' MASPROVOD is indexed by conductor row, so its order must follow
                            ' DataGridView8 rows; field 0 is the linear mass and field 1 the
                            ' diameter. An entry with fewer than two fields throws, and the
                            ' general Catch ends this case.
                            Dim proverkap = MASPROVOD(i3).Split("^"c)
                            Dim gg As Double = CDbl(proverkap(0)) 'погонная нагрузка провода кг на м

                            rt26 = pointproverka60(j, 1) 'неосновная координата точки подвеса по оси х расстояние до точки опоры
                            rt27 = pointproverka60(j, 2) 'неосновная координата точки подвеса по оси у высоты подвеса

                            ' Example: gg = 300 gives rt12 = 9.81·300/1000 = 2.943.
                            rt12 = 9.81 * gg / 1000 'нормативная нагрузка на единицу длины провода от собственного веса (в проекте)
                            Dim qr As Double = CDbl(proverkap(1)) 'диаметр провода мм
                            Dim kkl As Integer = 1
                            Dim kkl1 As Integer = 1
                            Dim hh As Double = CDbl(DataGridView14.Item(1, 6).Value.ToString.Replace(".", ","))
                            Dim l0k As Double = CDbl(TextBox29.Text.Replace(".", ","))
                            ' With kkl = kkl1 = 1 this is π·0.9·b·(d + b)·9.81·0.001 times rt20,
                            ' rt19, hh and l0k. Example: b = 20, d = 10 and those four equal to 1
                            ' give π·0.9·20·30·9.81·0.001 ≈ 16.64.
                            rt13 = Math.PI * sn * rts17 * kkl * kkl1 * (qr + (kkl * kkl1) * rts17) * 9.81 * 0.001 * rt20 * rt19 * hh * l0k 'нормативная гололедная нагрузка на единицу длины провода (в проекте)
                            rt14 = rt12 + rt13

                            ' Chooses rt11 for the bare-conductor resistance rt3: PROEKT 1 gives
                            ' 1.1; PROEKT 2 gives 1.1 for diameters of 20 or more, else 1.2;
                            ' PROEKT 3 gives 1.1 for names containing СИП-1, СИП-2 or СИП-4 and
                            ' otherwise the diameter rule. Any other PROEKT value leaves rt11 as
                            ' it was, 0 on the first point.
                            If PROEKT = 1 Then rt11 = 1.1
                            If PROEKT = 2 Then
                                If qr >= 20 Then rt11 = 1.1 Else rt11 = 1.2
                            End If

                            If PROEKT = 3 Then
                                If DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-1") Or DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-2") Or DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-4") Then
                                    rt11 = 1.1
                                Else
                                    If qr >= 20 Then rt11 = 1.1 Else rt11 = 1.2
                                End If
                            End If

                            ' These grid cells are read for each point without an emptiness check;
                            ' a value that will not convert to a number ends the run with the
                            ' conductor data message.
                            rt17 = DataGridView14.Item(1, 3).Value.ToString.Replace(".", ",") 'высота точек подвеса к оси опоры d3
                            rt29 = DataGridView14.Item(1, 2).Value.ToString.Replace(".", ",") 'расстояние между осями опор Lef.o.
                            rt16 = DataGridView14.Item(1, 1).Value.ToString.Replace(".", ",") 'высота опоры
                            rt3 = rtp * rt24 * rt1 * rt11 * rt2 * qr * rt16 * rt29 * rt23 * 0.001 'сопротивление от влияния давления на провод

                            ' rt11 is chosen again for the ice-coated resistance rt18, this time
                            ' without the diameter rule: PROEKT 2 always gives 1.2, and PROEKT 3
                            ' gives 1.2 for any name without СИП-1, СИП-2 or СИП-4.
                            If PROEKT = 1 Then rt11 = 1.1
                            If PROEKT = 2 Then rt11 = 1.2
                            If PROEKT = 3 Then
                                If DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-1") Or DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-2") Or DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-4") Then rt11 = 1.1 Else rt11 = 1.2
                            End If
                            ' Same product as rt3, but with the reduced pressure rt4 and the
                            ' diameter grown by ice on both sides, qr + 2·rts17: a 10 mm conductor
                            ' with 20 mm of ice uses 50.
                            rt18 = rtp * rt24 * rt1 * rt11 * rt4 * (qr + 2 * kkl * kkl1 * rts17) * rt16 * rt29 * rt23 * 0.001 'сопротивление от комбинированного воздействия давления и стенки льда

                            Dim qvk = CDbl(TextBox32.Text.Replace(".", ",")) 'длина пролета метры ветрового
                            ' The display strings repeat the formulas with the numbers filled in
                            ' and the span multiplied in; masver writes π and sn·0.001 as 3,14 and
                            ' 0,0009, while the value itself uses Math.PI. Column 1 of masver
                            ' keeps the numeric vertical force for the Mver sum.
                            masgor(kp, 0) = " = " & rtp & " · " & rt24 & " · " & rt1 & " · " & rt11 & " · " & rt4 & " · (" & qr & " + 2 · " & kkl & " · " & kkl1 & " · " & rts17 & ") · " & rt16 & " · " & rt29 & " · " & rt23 & " · " & qvk & " · " & 0.001 & " = " & Format(rt18 * qvk, "0.00") & " Н"
                            masver(kp, 0) = " = (0,0009 · 9,81 · 3,14 · " & rts17 & " · " & kkl & " · " & kkl1 & " · (" & qr & " + " & kkl & " · " & kkl1 & " · " & rts17 & ") · " & rt20 & " · " & rt19 & " · " & hh & " · " & l0k & " + 9,81 · " & Format(gg / 1000, "0.000") & ") · " & qvk & " = " & Format(rt14 * qvk, "0.00") & " Н"
                            masver(kp, 1) = rt14 * qvk

                            ' Horizontal force per point is resistance times span, and its moment
                            ' uses the horizontal coordinate rt26; the vertical force rt14·span
                            ' contributes to rt9 through the vertical coordinate rt27.
                            Mgor = Mgor + rt18 * qvk * rt26
                            Fgor = Fgor + rt18 * qvk
                            rt9 = rt9 + rt14 * qvk * rt27
                            kp = kp + 1
                        Next

                    Next

                    ' rt32 adds the pole's distributed load at half the above-ground height, rt30
                    ' adds the vertical moment rt9, and rt25 is the total horizontal force.
                    rt32 = Mgor + rt22 * rt36 / 2 'TO
                    rt30 = rt32 + rt9 'My
                    rt25 = Fgor + rt22 'Fy
                    ' Height of the resultant: rt30 = 12000 and rt25 = 1500 give rt15 = 8. With
                    ' rt25 = 0, Double division gives NaN or infinity instead of throwing, and
                    ' that value flows into the factors below.
                    rt15 = rt30 / rt25 'центр приложения действия на стойку

                    ' Second pass rebuilds the same points in the same order, so kp again matches
                    ' the masver rows; it needs rt15, which exists only once the first pass is
                    ' done. Cast errors are not rethrown here because the first pass already read
                    ' the same cells.
                    kp = 0
                    For i3 = 0 To DataGridView8.RowCount - 1
                        Dim pointproverka60(2, 2) As String 'массив точек подвеса
                        Dim kk1 As Integer = 0
                        Dim protradd60 As String = ""
                        protradd60 = DataGridView8.Item(3, i3).Value 'проверка на тип подвеса
                        Try
                            For k = 0 To DataGridView50.Rows.Count - 1
                                If protradd60 = DataGridView50.Item(3, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView50.Item(2, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            For k = 0 To DataGridView51.Rows.Count - 1
                                If protradd60 = DataGridView51.Item(0, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView51.Item(3, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            If kk1 = 3 Then
                                For k = 0 To 2
                                    pointproverka60(k, 0) = pointproverka60(k, 0) + " (ф." & k + 1 & ")"
                                Next
                            End If
                        Catch ex As Exception
                        End Try


                        For j = 0 To kk1 - 1
                            Dim proverkap = MASPROVOD(i3).Split("^"c)
                            rt26 = pointproverka60(j, 1)
                            ' Displacement factor at coordinate rt26: a curvature term in rt39
                            ' that branches at rt15, plus the rotation term rt31·(rt26 +
                            ' 2·rt34/3). Example: rt15 = 8, rt26 = 9, rt39 = 0.001, rt31 = 0.002
                            ' and rt34 = 2 give 64·0.001/3·(1.6875 − 0.5) + 0.002·(9 + 1.333) ≈
                            ' 0.0253 + 0.0207 = 0.046.
                            If rt26 > rt15 Then
                                masf(kp) = rt15 * rt15 * rt39 / 3 * (1.5 * rt26 / rt15 - 0.5) + rt31 * (rt26 + 2 * rt34 / 3)
                            Else
                                ' At rt26 = rt15 both branches give rt15²·rt39/3, so the factor is
                                ' continuous across the switch.
                                masf(kp) = rt26 * rt26 * rt39 / 3 * (1.5 - 0.5 * rt26 / rt15) + rt31 * (rt26 + 2 * rt34 / 3)
                            End If
                            kp = kp + 1
                        Next
                    Next

                    ' The same factor evaluated at the centre-of-gravity height rt33 gives rt37,
                    ' used for the pole's own weight.
                    If rt33 > rt15 Then
                        rt37 = rt15 * rt15 * rt39 / 3 * (1.5 * rt33 / rt15 - 0.5) + rt31 * (rt33 + 2 * rt34 / 3)
                    Else
                        rt37 = rt33 * rt33 * rt39 / 3 * (1.5 - 0.5 * rt33 / rt15) + rt31 * (rt33 + 2 * rt34 / 3)
                    End If
                    ' Sums vertical force times displacement factor over the kp points of this
                    ' case, reading the numeric value kept in masver column 1.
                    For i4 = 0 To kp - 1
                        Mver = Mver + masver(i4, 1) * masf(i4) 'Fmax*masf(i) ' fmax*sum(pi*m1i)
                    Next

                    ' Example: Mver = 50, rt35 = 1000 and rt37 = 0.046 give rt8 = 50 +
                    ' 1000·9.81·0.046 ≈ 501.3, which is then added to rt30 to give rt28.
                    rt8 = Mver + rt35 * 9.81 * rt37
                    rt28 = rt30 + rt8 'Mv
                    ' Shows the first point in each combo box. With no points, setting index 0
                    ' throws, the general Catch takes it, and the labels below still show the
                    ' partial sums.
                    ComboBox15.SelectedIndex = 0
                    ComboBox16.SelectedIndex = 0
                    ComboBox17.SelectedIndex = 0
                Catch ex As InvalidCastException
                    MsgBox("Неверные данные провода или точек подвеса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            Try
                ' The labels repeat each formula of the ice case with its numbers, formatted to
                ' two decimals, three for rt37.
                Label92.Text = " = " & rt1 & " · " & rt4 & " · " & rt6 & " · " & rt5 & " = " & Format(rt10, "0.00") & " Н"
                Label97.Text = " = " & rt7 & " · " & Format(rt10, "0.00") & " = " & Format(rt21, "0.00") & " Н"
                Label98.Text = " = (" & Format(rt10, "0.00") & " + " & Format(rt21, "0.00") & ") · " & rt20 & " · " & rt19 & " · " & rt23 & " = " & Format(rt22, "0.00") & " Н"
                Label109.Text = "итого, Mгор = " & Format(Mgor, "0.00") & " + " & Format(rt22, "0.00") & " · " & rt36 & " / 2 = " & Format(rt32, "0.00") & " Н·м"
                Label112.Text = "итого, Mверт = " & Format(rt9, "0.00") & " Н·м"
                Label114.Text = " = " & Format(rt32, "0.00") & " + " & Format(rt9, "0.00") & " = " & Format(rt30, "0.00") & " Н·м"
                Label116.Text = " = " & Format(Fgor, "0.00") & " + " & Format(rt22, "0.00") & " = " & Format(rt25, "0.00") & " Н"
                Label118.Text = " = " & Format(rt30, "0.00") & " / " & Format(rt25, "0.00") & " = " & Format(rt15, "0.00") & " м"
                Label130.Text = " = " & Format(rt37, "0.000") & " м"
                Label134.Text = " = " & Format(Mver, "0.00") & " + " & rt35 & " · 9.81  · " & Format(rt37, "0.000") & " = " & Format(rt8, "0.00") & " Н·м"
                Label135.Text = " = " & Format(rt30, "0.00") & " + " & Format(rt8, "0.00") & " = " & Format(rt28, "0.00") & " Н·м"
                ' The comparison is strict: a moment equal to the allowed value fails, while the
                ' fitting checks pass on equality. Example: rt38 = 25 accepts only moments below
                ' 25000.
                If rt28 < rt38 * 1000 Then
                    Label137.Text = " = " & Format(rt28, "0.00") & " < " & Format(rt38 * 1000, "0.00") & " - УСЛОВИЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label137.ForeColor = Color.Green
                    PictureBox39.Visible = True
                    PictureBox38.Visible = False
                    stoikaOkGololed = 1
                Else
                    Label137.Text = " = " & Format(rt28, "0.00") & " > " & Format(rt38 * 1000, "0.00") & " - УСЛОВИЕ НЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label137.ForeColor = Color.Red
                    PictureBox39.Visible = False
                    PictureBox38.Visible = True
                End If
            Catch ex As Exception

            End Try


            'ветровая нагрузка на провода qgp при минимальной толщине стенки льда
            Mgor = 0
            ' Together with Mgor just above, these resets clear every sum the ice case built up,
            ' since each is accumulated by adding to its previous value.
            Fgor = 0
            Mver = 0
            rt9 = 0
            Try
                ' The second case uses the full pressure rt2 for the pole and the conductors, and
                ' the conductors' own weight without ice for the vertical loads.
                rt10 = rt1 * rt2 * rt6 * rt5 'нормативная ветровая нагрузка на единицу длины опоры ветровой
                rt21 = rt7 * rt10 'увеличение нагрузки на опору
                rt22 = (rt10 + rt21) * rt20 * rt19 * rt23 'нормативная ветровая нагрузка на единицу длины опоры ветровой с учетом увеличения

                Try
                    'пересчет не основных вверху координат на основные нижние
                    Dim kp As Integer = 0
                    ' Same first pass as in the ice case, filling ComboBox19, 18 and 23 and the
                    ' masgor1 and masver1 rows. Cast errors are neither rethrown nor given a
                    ' message here, so bad coordinates end this case silently.
                    For i3 = 0 To DataGridView8.RowCount - 1
                        Dim pointproverka60(2, 2) As String 'массив точек подвеса
                        Dim kk1 As Integer = 0
                        Dim protradd60 As String = ""
                        protradd60 = DataGridView8.Item(3, i3).Value 'проверка на тип подвеса
                        Try
                            For k = 0 To DataGridView50.Rows.Count - 1
                                If protradd60 = DataGridView50.Item(3, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView50.Item(2, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            For k = 0 To DataGridView51.Rows.Count - 1
                                If protradd60 = DataGridView51.Item(0, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView51.Item(3, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            If kk1 = 3 Then
                                For k = 0 To 2
                                    pointproverka60(k, 0) = pointproverka60(k, 0) + " (ф." & k + 1 & ")"
                                Next
                            End If
                        Catch ex As Exception
                        End Try


                        For j = 0 To kk1 - 1
                            ComboBox19.Items.Add(pointproverka60(j, 0))
                            ComboBox18.Items.Add(pointproverka60(j, 0))
                            ComboBox23.Items.Add(pointproverka60(j, 0))

                            Dim proverkap = MASPROVOD(i3).Split("^"c)
                            Dim gg As Double = CDbl(proverkap(0)) 'погонная нагрузка провода кг на м

                            rt26 = pointproverka60(j, 1) 'неосновная координата точки подвеса по оси х расстояние до точки опоры
                            rt27 = pointproverka60(j, 2) 'неосновная координата точки подвеса по оси у высоты подвеса

                            rt12 = 9.81 * gg / 1000 'нормативная нагрузка на единицу длины провода от собственного веса (в проекте)
                            Dim qr As Double = CDbl(proverkap(1)) 'диаметр провода мм
                            Dim kkl As Integer = 1
                            Dim kkl1 As Integer = 1
                            Dim hh As Double = CDbl(DataGridView14.Item(1, 6).Value.ToString.Replace(".", ","))
                            Dim l0k As Double = CDbl(TextBox29.Text.Replace(".", ","))
                            rt13 = Math.PI * sn * rts17 * kkl * kkl1 * (qr + (kkl * kkl1) * rts17) * 9.81 * 0.001 * rt20 * rt19 * hh * l0k 'нормативная гололедная нагрузка на единицу длины провода (в проекте)
                            rt14 = rt12 + rt13

                            If PROEKT = 1 Then rt11 = 1.1
                            If PROEKT = 2 Then
                                If qr >= 20 Then rt11 = 1.1 Else rt11 = 1.2
                            End If

                            If PROEKT = 3 Then
                                If DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-1") Or DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-2") Or DataGridView8.Item(0, i3).Value.ToString.Contains("СИП-4") Then
                                    rt11 = 1.1
                                Else
                                    If qr >= 20 Then rt11 = 1.1 Else rt11 = 1.2
                                End If
                            End If

                            rt17 = DataGridView14.Item(1, 3).Value.ToString.Replace(".", ",") 'высота точек подвеса к оси опоры d3
                            rt29 = DataGridView14.Item(1, 2).Value.ToString.Replace(".", ",") 'расстояние между осями опор Lef.o.
                            rt16 = DataGridView14.Item(1, 1).Value.ToString.Replace(".", ",") 'высота опоры
                            ' rt11 keeps the value chosen by the diameter rule just above; this
                            ' case makes no second selection.
                            rt3 = rtp * rt24 * rt1 * rt11 * rt2 * qr * rt16 * rt29 * rt23 * 0.001 'сопротивление от влияния давления на провод

                            Dim qvk = CDbl(TextBox32.Text.Replace(".", ",")) 'длина пролета метры ветрового
                            masgor1(kp, 0) = " = " & rtp & " · " & rt24 & " · " & rt1 & " · " & rt11 & " · " & rt2 & " · " & qr & " · " & rt16 & " · " & rt29 & " · " & rt23 & " · " & qvk & " · " & 0.001 & " = " & Format(rt3 * qvk, "0.00") & " Н"
                            ' The vertical force here is the own weight rt12 times the span, with
                            ' no ice term.
                            masver1(kp, 0) = " = 9,81 · " & Format(gg / 1000, "0.000") & " · " & qvk & " = " & Format(rt12 * qvk, "0.00") & " Н"
                            masver1(kp, 1) = rt12 * qvk

                            ' Sums use the bare-conductor resistance rt3 and the own-weight load
                            ' rt12 in place of rt18 and rt14.
                            Mgor = Mgor + rt3 * qvk * rt26
                            Fgor = Fgor + rt3 * qvk
                            rt9 = rt9 + rt12 * qvk * rt27
                            kp = kp + 1
                        Next

                    Next

                    ' Same combination as in the ice case, now from the bare-conductor sums; rt15
                    ' is recomputed before the displacement pass below.
                    rt32 = Mgor + rt22 * rt36 / 2 'TO
                    rt30 = rt32 + rt9 'My
                    rt25 = Fgor + rt22 'Fy
                    rt15 = rt30 / rt25 'центр приложения действия на стойку

                    kp = 0
                    For i3 = 0 To DataGridView8.RowCount - 1
                        Dim pointproverka60(2, 2) As String 'массив точек подвеса
                        Dim kk1 As Integer = 0
                        Dim protradd60 As String = ""
                        protradd60 = DataGridView8.Item(3, i3).Value 'проверка на тип подвеса
                        Try
                            For k = 0 To DataGridView50.Rows.Count - 1
                                If protradd60 = DataGridView50.Item(3, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView50.Item(1, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView50.Item(2, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            For k = 0 To DataGridView51.Rows.Count - 1
                                If protradd60 = DataGridView51.Item(0, k).Value Then
                                    pointproverka60(kk1, 0) = DataGridView8.Item(0, i3).Value
                                    pointproverka60(kk1, 1) = CDbl(TextBox20.Text) + CDbl(DataGridView51.Item(2, k).Value) / 1000
                                    pointproverka60(kk1, 2) = CDbl(DataGridView51.Item(3, k).Value) / 1000
                                    kk1 = kk1 + 1
                                End If
                            Next

                            If kk1 = 3 Then
                                For k = 0 To 2
                                    pointproverka60(k, 0) = pointproverka60(k, 0) + " (ф." & k + 1 & ")"
                                Next
                            End If
                        Catch ex As Exception
                        End Try


                        ' Factors go into masf1, so the ice-case values in masf stay intact.
                        For j = 0 To kk1 - 1
                            Dim proverkap = MASPROVOD(i3).Split("^"c)
                            rt26 = pointproverka60(j, 1)
                            If rt26 > rt15 Then
                                masf1(kp) = rt15 * rt15 * rt39 / 3 * (1.5 * rt26 / rt15 - 0.5) + rt31 * (rt26 + 2 * rt34 / 3)
                            Else
                                masf1(kp) = rt26 * rt26 * rt39 / 3 * (1.5 - 0.5 * rt26 / rt15) + rt31 * (rt26 + 2 * rt34 / 3)
                            End If
                            kp = kp + 1
                        Next
                    Next

                    If rt33 > rt15 Then
                        rt37 = rt15 * rt15 * rt39 / 3 * (1.5 * rt33 / rt15 - 0.5) + rt31 * (rt33 + 2 * rt34 / 3)
                    Else
                        rt37 = rt33 * rt33 * rt39 / 3 * (1.5 - 0.5 * rt33 / rt15) + rt31 * (rt33 + 2 * rt34 / 3)
                    End If
                    ' Uses masver1 and masf1, which are filled in the same kp order.
                    For i4 = 0 To kp - 1
                        Mver = Mver + masver1(i4, 1) * masf1(i4) 'Fmax*masf(i) ' fmax*sum(pi*m1i)
                    Next

                    rt8 = Mver + rt35 * 9.81 * rt37
                    rt28 = rt30 + rt8 'Mv
                    ComboBox19.SelectedIndex = 0
                    ComboBox18.SelectedIndex = 0
                    ComboBox23.SelectedIndex = 0
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            Try
                Label153.Text = " = " & rt1 & " · " & rt2 & " · " & rt6 & " · " & rt5 & " = " & Format(rt10, "0.00") & " Н"
                Label148.Text = " = " & rt7 & " · " & Format(rt10, "0.00") & " = " & Format(rt21, "0.00") & " Н"
                Label146.Text = " = (" & Format(rt10, "0.00") & " + " & Format(rt21, "0.00") & ") · " & rt20 & " · " & rt19 & " · " & rt23 & " = " & Format(rt22, "0.00") & " Н"
                Label168.Text = "итого, Mгор = " & Format(Mgor, "0.00") & " + " & Format(rt22, "0.00") & " · " & rt36 & " / 2 = " & Format(rt32, "0.00") & " Н·м"
                Label165.Text = "итого, Mверт = " & Format(rt9, "0.00") & " Н·м"
                Label163.Text = " = " & Format(rt32, "0.00") & " + " & Format(rt9, "0.00") & " = " & Format(rt30, "0.00") & " Н·м"
                Label161.Text = " = " & Format(Fgor, "0.00") & " + " & Format(rt22, "0.00") & " = " & Format(rt25, "0.00") & " Н"
                Label159.Text = " = " & Format(rt30, "0.00") & " / " & Format(rt25, "0.00") & " = " & Format(rt15, "0.00") & " м"
                Label178.Text = " = " & Format(rt37, "0.000") & " м"
                Label174.Text = " = " & Format(Mver, "0.00") & " + " & rt35 & " · 9.81  · " & Format(rt37, "0.000") & " = " & Format(rt8, "0.00") & " Н·м"
                Label173.Text = " = " & Format(rt30, "0.00") & " + " & Format(rt8, "0.00") & " = " & Format(rt28, "0.00") & " Н·м"
                ' Same strict test as in the ice case, against the same allowed moment rt38·1000.
                If rt28 < rt38 * 1000 Then
                    Label171.Text = " = " & Format(rt28, "0.00") & " < " & Format(rt38 * 1000, "0.00") & " - УСЛОВИЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label171.ForeColor = Color.Green
                    PictureBox51.Visible = True
                    PictureBox50.Visible = False
                    stoikaOkBezGololeda = 1
                Else
                    Label171.Text = " = " & Format(rt28, "0.00") & " > " & Format(rt38 * 1000, "0.00") & " - УСЛОВИЕ НЕ ВЫПОЛНЯЕТСЯ!!!"
                    Label171.ForeColor = Color.Red
                    PictureBox51.Visible = False
                    PictureBox50.Visible = True
                End If
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try


        'Формируем сообщение об окончании проверки варианта
        Try
            ' The four branches cover every flag combination exactly once. The pole passes only
            ' when stoikaOkGololed and stoikaOkBezGololeda are both 1.
            If armaturaOk = 1 And stoikaOkGololed = 1 And stoikaOkBezGololeda = 1 Then
                ' Every Exit Sub above returns before this block, so a run stopped by a missing or
                ' invalid input ends with its own error message and shows no summary.
                MsgBox("Проверка окончена!!!" & Chr(13) & "Выбранная арматура и стойка соответствуют!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
            If armaturaOk = 0 And (stoikaOkGololed = 0 Or stoikaOkBezGololeda = 0) Then
                MsgBox("Проверка окончена!!!" & Chr(13) & "Выбранная арматура и стойка не соответствуют!!!" & Chr(13) & "Уменьши пролёт или замени арматуру и стойку!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
            If armaturaOk = 1 And (stoikaOkGololed = 0 Or stoikaOkBezGololeda = 0) Then
                MsgBox("Проверка окончена!!!" & Chr(13) & "Выбранная арматура соответствуют, а стойка нет!!!" & Chr(13) & "Уменьши пролёт или замени стойку!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
            If armaturaOk = 0 And stoikaOkGololed = 1 And stoikaOkBezGololeda = 1 Then
                MsgBox("Проверка окончена!!!" & Chr(13) & "Выбранная стойка соответствуют, а арматура нет!!!" & Chr(13) & "Уменьши пролёт или замени арматуру!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
