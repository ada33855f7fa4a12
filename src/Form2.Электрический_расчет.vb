' Computes per-pole results for the line table in DataGridView1 and writes them back into its
' cells, colours and tooltips, then reports failures in one message. Button1_Click first checks
' the grid, the nominal voltage and the power factors. It then runs three passes over each
' circuit: a bottom-up walk that adds loads into per-phase currents and power-factor mixes, a walk
' from the source that turns those into voltage drops, and another that gives short-circuit
' currents. The first walk hands its results to the other two only as "a^b^c" text in cells 16 and
' 17, so it must run first. When chep is "Все", the same steps repeat over blocks of kol rows, one
' per circuit in ComboBox8, and Form1's wire table supplies each circuit's wire type.
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the line table in DataGridView1. It checks one circuit when chep is not "Все",
    ''' otherwise every circuit block. Each pole row gets currents in cells 11 and 17, a
    ''' cross-section figure in cell 13, power-factor mixes in cell 16, voltage drops in cell 14 and
    ''' short-circuit currents in cell 12. Failing cells are painted red and a summary is shown.
    ''' Most steps sit in a Try with an empty Catch, so a cell that fails to convert skips only that
    ''' step and leaves what it would have written unchanged.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' When Первоначальная.MOZHNO99 equals 1, the click computes nothing. The jump still passes
        ' through label 100, so the grid is made visible and koff returns to 0 just as on any
        ' other exit. No grid cell or colour is touched on this path, because every write comes
        ' later in the method.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo 100
        End If
        ' A green button means the last calculation finished. Clicking it again does nothing.
        If Button1.BackColor = Color.Green Then
            GoTo 100
        End If
        ' koff is 1 while the calculation runs and returns to 0 at label 100.
        koff = 1
        'Проверки на наличие полностью заполненной таблицы, нагрузок на участках, которые можно рассчитать и номинального напряжения
        Try
            ' RowCount includes the head row, so a grid holding only row 0 passes this test. In
            ' the single-circuit path the backward walk then runs no rows, n stays 0, and the
            ' no-load message appears instead of this one. The Try around the test only guards the
            ' RowCount read and the message box.
            If DataGridView1.RowCount = 0 Then
                MsgBox("Перед РАСЧЕТОМ, необходимо заполнить таблицу!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 100
            End If
        Catch ex As Exception
        End Try
        Try
            ' Only an empty box is rejected here. Text that is present but does not convert to a
            ' number passes this test and is caught further down, where nominalVoltage is
            ' converted inside its own Try and the same message is shown.
            If TextBox12.Text = "" Then
                MsgBox("Укажи номинальное напряжение!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 100
            End If
        Catch ex As Exception
        End Try
        Try
            ' Row 0 is the head row and is never checked as a load.
            For i = DataGridView1.RowCount - 1 To 1 Step -1
                ' Rows whose load cell 1 is empty are not checked at all, so a pole without load
                ' needs no power factor. Row 0 is excluded by the loop bounds.
                If DataGridView1.Rows(i).Cells(1).Value <> Nothing Then
                    If DataGridView1.Rows(i).Cells(1).Value <> "" Then
                        ' Rows are checked from the bottom of the grid upward, so the first
                        ' message refers to the lowest failing row and stops the click there
                        ' through label 100. Any exception raised by these checks, for example
                        ' from a cell 2 text that does not convert in the range test, lands in the
                        ' Catch after the loop. That ends validation for all rows above the
                        ' failing one, while the calculation itself still runs.
                        If DataGridView1.Rows(i).Cells(2).Value = "" Or DataGridView1.Rows(i).Cells(2).Value = "0" Then
                            MsgBox("Заполни Cosφ у нагрузки!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 100
                        End If
                        ' The power factor must lie between 0 and 1. Empty and "0" are rejected
                        ' just above.
                        If DataGridView1.Rows(i).Cells(2).Value.ToString.Replace(".", ",") > 1 Or DataGridView1.Rows(i).Cells(2).Value.ToString.Replace(".", ",") < 0 Then
                            MsgBox("Cosφ не соответствует нормативным значениям!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 100
                        End If
                    End If
                    ' Only the exact text "0" is rejected as a zero load.
                    If DataGridView1.Rows(i).Cells(1).Value = "0" Then
                        MsgBox("Нагрузка не может быть нулевой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 100
                    End If
                End If
            Next i
        Catch ex As Exception
        End Try
        Try
            ' amp holds the largest of the three phase currents for the row being written. In the
            ' single-circuit walk it is set back to 0 before each loaded row is compared.
            Dim amp As Double = 0
            ' amp1, amp2 and amp3 are the running currents of phases 1, 2 and 3 in amperes during
            ' the backward walk. The voltage-drop pass reuses the same variables for the currents
            ' it reads back from cell 17.
            Dim amp1 As Double = 0
            Dim amp2 As Double = 0
            Dim amp3 As Double = 0
            ' summp1 to summp3 are the running voltage drops of each phase in volts along the walk
            ' from the source. They start at 0 once per click in the single-circuit path and once
            ' per block in the all-circuits path.
            Dim summp1 As Double = 0
            Dim summp2 As Double = 0
            Dim summp3 As Double = 0
            ' IIIk_help holds the load of the row being processed in kW, after its phase tag has
            ' been removed and its decimal point turned into a comma.
            Dim IIIk_help As Double = 0
            ' summ1 to summ3 are per-phase load sums in kW, used only for the asymmetry section of
            ' the summary.
            Dim summ1 As Double = 0
            Dim summ2 As Double = 0
            Dim summ3 As Double = 0
            ' These strings are the sections of the final summary message. Each stays empty unless
            ' its condition is met, so an empty section adds nothing when they are joined.
            Dim otvetv As String = ""
            Dim proverka_nagr As String = ""
            Dim predupr As String = ""
            Dim normal As String = ""
            Dim proverka As String = ""
            Dim tokNulevogoText As String = ""
            Dim nominalVoltage As Double = 0
            ' sum1lp holds the power factor of the row being processed, read from cell 2 before
            ' any current for that row is computed.
            Dim sum1lp As Double = 0
            ' n stays 0 unless some row with text in its load cell reaches the end of its
            ' processing. It decides between the no-load message and the finished state of
            ' Button1.
            Dim n As Integer = 0
            ' sum2lp is the divisor read from plotnost for the ComboBox7 selection, and sum2lk is
            ' the current divided by it, written to cell 13.
            Dim sum2lp As Double = 0
            Dim sum2lk As Double = 0
            ' maxPhaseDrop holds the largest of the three phase drops in volts for the result row
            ' being written.
            Dim maxPhaseDrop As Double = 0
            ' startIkz is the head-row short-circuit figure times 1000. sourceImpedance, in ohms,
            ' is added to the line impedance in the short-circuit passes. Both branches of the
            ' head-row reading below replace its starting value of 1, unless they leave through
            ' label 100.
            Dim startIkz As Double = 0
            Dim sourceImpedance As Double = 1
            ' Loads are multiplied by 1000 and divided by this nominal voltage to get amperes, so
            ' with loads in kW it is taken in volts. The period is replaced by a comma before each
            ' conversion, here and throughout, so numbers convert under a culture whose decimal
            ' separator is a comma.
            Try
                nominalVoltage = TextBox12.Text.Replace(".", ",")
            Catch ex As Exception
                ' A nominal voltage that fails to convert to Double ends the click here through
                ' label 100. The grid has not been hidden yet and no cell has been written, so it
                ' is left exactly as it was.
                MsgBox("Укажи номинальное напряжение!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 100
            End Try
            ' ks3, ks32 and ks33 sum P·cosφ for phases 1, 2 and 3, while ks3_help, ks32_help and
            ' ks33_help sum P for the same phases. Each ratio of a pair is that phase's mean power
            ' factor over all loads seen so far in the walk.
            Dim ks3 As Double = 0
            Dim ks32 As Double = 0
            Dim ks33 As Double = 0
            Dim ks3_help As Double = 0
            Dim ks32_help As Double = 0
            Dim ks33_help As Double = 0
            ' ssh, ssh2 and ssh3 count how many loads each phase has seen so far in the bottom-up
            ' walk. A three-phase load counts once on each phase. The counts are used only to pick
            ' MASKO factors, and only in the single-circuit path.
            Dim ssh As Integer = 0
            Dim ssh2 As Integer = 0
            Dim ssh3 As Integer = 0
            ' The grid stays hidden while thousands of cell and style writes run. Label 100 shows
            ' it again, so every early exit in this method jumps to 100 instead of returning.
            DataGridView1.Visible = False
            '---------РАСЧЕТ 1ой ЦЕПИ-------------------------------------------------------------------------------------------- 
            If chep <> "Все" Then
                Try
                    Try
                        ' Row 0 is the head row. Cell 12 holds the starting short-circuit current
                        ' with an "Iн=" prefix, and it is multiplied by 1000 here. The computed
                        ' currents written to cell 12 are divided by 1000, so both are in the same
                        ' unit.
                        startIkz = DataGridView1.Rows(0).Cells(12).Value.ToString.Replace(".", ",").Replace("Iн=", "") * 1000
                        ' A head cell that converts to 0 leads to a question to the user rather
                        ' than an error. After Yes, the code goes on to the division below with
                        ' startIkz equal to 0.
                        If startIkz = 0 Then
                            Dim msg As String = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???"
                            Dim title As String
                            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                            title = "Сообщение"
                            Dim response As MsgBoxResult = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                            ' Only Yes continues. Any other answer leaves through label 100
                            ' without computing.
                            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                GoTo 100
                            End If
                        End If
                        ' This is the source impedance in ohms, U/(√3·Iкз). For example, 10000
                        ' with 5 (so startIkz = 5000) gives 10000/(1.732·5000) = 1.155 Ω.
                        sourceImpedance = nominalVoltage / (Math.Sqrt(3) * startIkz)
                    Catch ex As Exception
                        ' This Catch is reached when cell 12 of row 0 holds Nothing, so that
                        ' ToString throws, or holds text that does not convert after "Iн=" is
                        ' removed. The user sees the same question as for a zero value.
                        Dim msg As String = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???"
                        Dim title As String
                        Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        title = "Сообщение"
                        Dim response As MsgBoxResult = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                        ' The same answer check as in the Try above. Only Yes falls through to the
                        ' assignment below. Every other answer ends the click through label 100,
                        ' with the grid already hidden and then shown again there.
                        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                            GoTo 100
                        End If
                        ' When cell 12 of row 0 cannot be converted and the user continues, the
                        ' source impedance is 0.
                        sourceImpedance = 0
                    End Try
                Catch ex As Exception
                End Try
                '---------------------Расчет числа часов использования Imax-----------------------------------
                Try
                    ' sum2lp is the value paired with the ComboBox7 text in plotnost. It stays 0
                    ' when nothing matches.
                    For i = 0 To plotnost.GetUpperBound(0) Step 1
                        ' The match is an exact text comparison with the ComboBox7 text, and the
                        ' first matching row of plotnost wins, so any later row with the same key
                        ' is never read.
                        If ComboBox7.Text = plotnost(i, 0) Then
                            ' Column 1 of plotnost is text. The comma replacement lets it convert
                            ' into the Double sum2lp under a comma-decimal culture, and a failed
                            ' conversion leaves sum2lp at 0 through the Catch below.
                            sum2lp = plotnost(i, 1).Replace(".", ",")
                            Exit For
                        End If
                    Next i
                Catch ex As Exception
                End Try
                ' tip stays 0 unless the wire named in cell 4 of row 1 is found in Form1's wire
                ' table. It selects the current formulas in the backward walk, the factor 2 or √3
                ' in the voltage-drop pass, the extra cell 9 and 10 terms, and whether the
                ' phase-current and neutral sections of the summary are built.
                Dim tip As Integer = 0
                Try
                    ' The grid text is compared with items 1 and 2 of each Провода_Ункомтех row
                    ' joined by one space. A name in cell 4 that differs in spacing or spelling
                    ' finds no match and leaves tip at 0.
                    For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Step 1
                        ' Only the wire on row 1 decides tip for the whole circuit. Item 21 equal
                        ' to "2" gives 2. A non-empty item 25 or 26 gives 4 and takes precedence.
                        ' Otherwise tip stays 0.
                        If DataGridView1.Rows(1).Cells(4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2).ToString Then
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(21).ToString = "2" Then
                                tip = 2
                            End If
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(25).ToString <> "" Or Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(26).ToString <> "" Then
                                tip = 4
                            End If
                            Exit For
                        End If
                    Next i
                Catch ex As Exception
                End Try
                ' Any exception that escapes the per-row Try blocks lands in the Catch at the end
                ' of this walk. It stops the backward pass for all remaining rows, but the
                ' voltage-drop and short-circuit passes still run on whatever cells 16 and 17
                ' hold.
                Try
                    ' Rows are walked from the last pole back to row 1, so every running sum at a
                    ' row holds all loads from that row to the end of the line. That is the
                    ' current the wire feeding the row carries. Reversing the loop would give each
                    ' row only the loads upstream of it.
                    For i = DataGridView1.RowCount - 1 To 1 Step -1
                        ' Colours and tooltips on main-line rows are reset first, so only failures
                        ' from this run are listed in the summary.
                        If DataGridView1.Item(18, i).Value <> "Ответвительная линия" Then
                            DataGridView1.Rows(i).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч"
                            DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.White
                            DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.White
                            DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.White
                            DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.White
                        End If

                        ' Only rows with text in cell 1 add to the running sums and get results
                        ' written. The forward passes write results only on rows whose cell 17
                        ' holds text.
                        If DataGridView1.Rows(i).Cells(1).Value <> Nothing Then
                            If DataGridView1.Rows(i).Cells(1).Value <> "" Then
                                ' A failed conversion anywhere in the load parsing, such as cell 2
                                ' or the stripped load text, jumps to the Catch after all the
                                ' phase branches. The row's remaining phase branches are skipped,
                                ' but the totals written further down still use whatever has been
                                ' summed so far.
                                Try
                                    ' Cell 2 holds the load's power factor.
                                    sum1lp = DataGridView1.Rows(i).Cells(2).Value.ToString.Replace(".", ",")

                                    ' за первую цепь 

                                    If tip = 2 Then
                                        ' Under tip 2, ssh is the only count that grows, because
                                        ' every load is put on phase 1.
                                        ssh = ssh + 1
                                        ' For tip 2 every tag is stripped and the bare number is
                                        ' used.
                                        IIIk_help = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(3ф.)", "").Replace("(1ф.№1)", "").Replace("(1ф.№2)", "").Replace("(1ф.№3)", "").Replace(".", ",")
                                        ' For tip 2 every load is put on phase 1 with I =
                                        ' P·1000/(U·cosφ), because all phase suffixes were
                                        ' stripped above. For example, 2 kW at 220 and cosφ 1
                                        ' gives 9.09 A.
                                        amp1 = amp1 + (IIIk_help * 1000 / (nominalVoltage * sum1lp))
                                        ' summ1 receives the whole load in kW, since tip 2 puts
                                        ' every load on phase 1. summ2 and summ3 stay 0 on this
                                        ' path.
                                        summ1 = summ1 + IIIk_help
                                        Try
                                            ' A branch row shows only its own load's current in
                                            ' cell 11, not the running total, and it is compared
                                            ' with the limit in cell 7.
                                            If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                                DataGridView1.Rows(i).Cells(11).Value = Format(IIIk_help * 1000 / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                If IIIk_help * 1000 / (nominalVoltage * sum1lp) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then
                                                    DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                End If
                                                ' sum2lk is replaced by amp / sum2lp further down
                                                ' for every loaded row that reaches that step, so
                                                ' the value computed here for a branch row is not
                                                ' the one that reaches cell 13.
                                                sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            ' Each phase's power factor is a load-weighted mean,
                                            ' Σ(P·cosφ)/ΣP. For example, 10 kW at 0.9 and 5 kW at
                                            ' 0.8 give (9 + 4)/15 = 0.867.
                                            ks3 = ks3 + IIIk_help * sum1lp
                                            ks3_help = ks3_help + IIIk_help

                                            If ks32_help = 0 And ks33_help = 0 Then
                                                ' Cell 16 holds the load-weighted power factor of
                                                ' each phase as "c1^c2^c3". A phase that has no load
                                                ' yet is written as a literal 0 instead of its
                                                ' ratio, because 0/0 in Double gives NaN and that
                                                ' text would not convert back in the voltage-drop
                                                ' pass.
                                                DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^0"
                                            Else
                                                ' When only one of phases 2 and 3 already has load,
                                                ' exactly one of the first two writes below runs.
                                                ' When both have load, only the last write runs. The
                                                ' text in cell 16 therefore keeps three fields on
                                                ' every path.
                                                If ks32_help = 0 Then
                                                    DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                End If
                                                If ks33_help = 0 Then
                                                    DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                End If
                                                If ks32_help <> 0 And ks33_help <> 0 Then
                                                    DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        ' A load counts as three-phase when it carries "(3ф.)" or
                                        ' none of the three single-phase tags. An untagged number
                                        ' is therefore three-phase.
                                        If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(3ф.)") Or (Not DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№1)") And Not DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№2)") And Not DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№3)")) Then
                                            ' A three-phase load advances all three counts by one,
                                            ' so each phase's MASKO factor sees it as one more
                                            ' load.
                                            ssh = ssh + 1
                                            ssh2 = ssh2 + 1
                                            ssh3 = ssh3 + 1
                                            ' Only "(3ф.)" is stripped here. Any other leftover
                                            ' text makes the conversion throw, and the Catch then
                                            ' skips this row's load.
                                            IIIk_help = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(3ф.)", "").Replace(".", ",")
                                            ' A three-phase load adds I = P·1000/(√3·U·cosφ) to
                                            ' every phase. For example, 10 kW at 380 and cosφ 0.9
                                            ' gives 10000/(1.732·380·0.9) = 16.88 A per phase.
                                            amp1 = amp1 + (IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp))
                                            amp2 = amp2 + (IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp))
                                            amp3 = amp3 + (IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp))
                                            ' The asymmetry report lists kW per phase, so a
                                            ' three-phase load is split into equal thirds.
                                            summ1 = summ1 + (IIIk_help / 3)
                                            summ2 = summ2 + (IIIk_help / 3)
                                            summ3 = summ3 + (IIIk_help / 3)
                                            Try
                                                ' As in the tip 2 case, a branch row with a "-" in
                                                ' its pole number gets only its own three-phase
                                                ' current in cell 11, compared with its own limit in
                                                ' cell 7.
                                                If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                                    DataGridView1.Rows(i).Cells(11).Value = Format(IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                    If IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then
                                                        DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                    End If
                                                    sum2lk = IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp) / sum2lp
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                ' A three-phase load enters all three power-factor
                                                ' means with a third of its power each. After this
                                                ' all three sums are nonzero, so the full "c1^c2^c3"
                                                ' form can be written without the zero checks.
                                                ks3 = ks3 + (IIIk_help / 3 * sum1lp)
                                                ks3_help = ks3_help + (IIIk_help / 3)
                                                ks32 = ks32 + (IIIk_help / 3 * sum1lp)
                                                ks32_help = ks32_help + (IIIk_help / 3)
                                                ks33 = ks33 + (IIIk_help / 3 * sum1lp)
                                                ks33_help = ks33_help + (IIIk_help / 3)
                                                DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' Single-phase loads on phase 1 count toward ssh, and
                                        ' likewise ssh2 and ssh3 for phases 2 and 3.
                                        If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№1)") Then
                                            ssh = ssh + 1
                                            ' Only the "(1ф.№1)" tag is removed here. Text with
                                            ' any other leftover characters fails to convert and
                                            ' sends the row to its Catch, so its load is not
                                            ' added.
                                            IIIk_help = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(1ф.№1)", "").Replace(".", ",")
                                            ' A single-phase load adds P·1000·√3/(U·cosφ) to its
                                            ' own phase only, which equals P over the phase
                                            ' voltage U/√3. For example, 2 kW at 380 and cosφ 1
                                            ' gives 2000·1.732/380 = 9.12 A.
                                            amp1 = amp1 + (IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp))
                                            ' The whole single-phase load is added to summ1, while
                                            ' a three-phase load adds only a third of its power to
                                            ' each phase sum.
                                            summ1 = summ1 + IIIk_help
                                            Try
                                                If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                                    DataGridView1.Rows(i).Cells(11).Value = Format(IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                    If IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then
                                                        DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                    End If
                                                    sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                ks3 = ks3 + IIIk_help * sum1lp
                                                ks3_help = ks3_help + IIIk_help
                                                ' The phase-1 branch picks among the same "c1^c2^c3"
                                                ' shapes as the tip 2 branch, choosing by which of
                                                ' the other two phases already have load further out
                                                ' along the line.
                                                If ks32_help = 0 And ks33_help = 0 Then
                                                    DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^0"
                                                Else
                                                    If ks32_help = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                    If ks33_help = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                    End If
                                                    If ks32_help <> 0 And ks33_help <> 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' Phase 2 mirrors the phase 1 branch, using ssh2, amp2,
                                        ' summ2, ks32 and ks32_help.
                                        If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№2)") Then
                                            ssh2 = ssh2 + 1
                                            IIIk_help = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(1ф.№2)", "").Replace(".", ",")
                                            amp2 = amp2 + (IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp))
                                            summ2 = summ2 + IIIk_help
                                            Try
                                                If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                                    DataGridView1.Rows(i).Cells(11).Value = Format(IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                    If IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then
                                                        DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                    End If
                                                    sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                ks32 = ks32 + IIIk_help * sum1lp
                                                ks32_help = ks32_help + IIIk_help
                                                ' Phase 2's update writes 0 for any phase whose sum
                                                ' is still zero, matching the other branches.
                                                If ks3_help = 0 And ks33_help = 0 Then
                                                    ' Phase 1 may still be empty here, because the walk
                                                    ' is bottom-up and only phase 2 or phase 3 loads may
                                                    ' lie further out. Its field is then the literal 0.
                                                    DataGridView1.Rows(i).Cells(16).Value = "0^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                Else
                                                    If ks3_help = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = "0^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                    If ks33_help = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                    End If
                                                    If ks3_help <> 0 And ks33_help <> 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' Phase 3 mirrors the phase 1 branch, using ssh3, amp3,
                                        ' summ3, ks33 and ks33_help.
                                        If DataGridView1.Rows(i).Cells(1).Value.ToString.Contains("(1ф.№3)") Then
                                            ssh3 = ssh3 + 1
                                            IIIk_help = DataGridView1.Rows(i).Cells(1).Value.ToString.Replace("(1ф.№3)", "").Replace(".", ",")
                                            amp3 = amp3 + (IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp))
                                            summ3 = summ3 + IIIk_help
                                            Try
                                                If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                                    DataGridView1.Rows(i).Cells(11).Value = Format(IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                    If IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then
                                                        DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                                    End If
                                                    sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                ks33 = ks33 + IIIk_help * sum1lp
                                                ks33_help = ks33_help + IIIk_help
                                                If ks3_help = 0 And ks32_help = 0 Then
                                                    DataGridView1.Rows(i).Cells(16).Value = "0^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                Else
                                                    If ks3_help = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = "0^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                    If ks32_help = 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                    If ks3_help <> 0 And ks32_help <> 0 Then
                                                        DataGridView1.Rows(i).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try

                                ' Each factor starts at 1, so with CheckBox5 off the currents are
                                ' shown unscaled. A lookup that throws before assigning also
                                ' leaves its factor at 1, because assignment happens only on a
                                ' successful test.
                                Dim factor1 As Double = 1
                                Dim factor2 As Double = 1
                                Dim factor3 As Double = 1
                                ' With CheckBox5 on, each phase total is scaled by a factor from
                                ' MASKO chosen by how many loads that phase has counted so far
                                ' (ssh, ssh2, ssh3). The factor scales the running sum here, while
                                ' amp1 to amp3 themselves stay unscaled.
                                If CheckBox5.Checked = True Then
                                    Try
                                        ' Column 0 of MASKO holds load counts and column 1 holds
                                        ' factors, both as text converted for the comparisons.
                                        ' Rows are tested in order from j = 0, and the first of
                                        ' the three tests that holds for some j decides the
                                        ' factor. The interpolation step below therefore relies on
                                        ' column 0 rising from row to row.
                                        For j = 0 To 100 Step 1
                                            ' A count at or below the first entry takes the first
                                            ' factor. The scan runs j up to 100, so MASKO is read
                                            ' up to index 101.
                                            If ssh <= MASKO(j, 0) Then
                                                factor1 = MASKO(j, 1)
                                                Exit For
                                            End If
                                            ' The end of MASKO is found by an empty string in
                                            ' column 0 of the next row. A count beyond the last
                                            ' filled entry keeps the last factor.
                                            If ssh >= MASKO(j, 0) And MASKO(j + 1, 0) = "" Then
                                                factor1 = MASKO(j, 1)
                                                Exit For
                                            End If
                                            If ssh > MASKO(j, 0) And ssh < MASKO(j + 1, 0) Then
                                                ' This interpolates linearly between the two MASKO
                                                ' rows whose column 0 counts bracket the load count.
                                                ' For example, rows (2, 0.9) and (5, 0.7) with ssh =
                                                ' 3 give 0.9 + (0.7 − 0.9)·(3 − 2)/(5 − 2) = 0.833.
                                                factor1 = MASKO(j, 1) + ((MASKO(j + 1, 1) - MASKO(j, 1)) * (ssh - MASKO(j, 0)) / (MASKO(j + 1, 0) - MASKO(j, 0)))
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try

                                    ' Phases 2 and 3 repeat the same lookup with ssh2 and ssh3.
                                    ' Each phase has its own Try, so a failed lookup for one phase
                                    ' leaves only that factor at 1 and does not stop the others.
                                    Try
                                        For j = 0 To 100
                                            If ssh2 <= MASKO(j, 0) Then
                                                factor2 = MASKO(j, 1)
                                                Exit For
                                            End If
                                            If ssh2 >= MASKO(j, 0) And MASKO(j + 1, 0) = "" Then
                                                factor2 = MASKO(j, 1)
                                                Exit For
                                            End If
                                            If ssh2 > MASKO(j, 0) And ssh2 < MASKO(j + 1, 0) Then
                                                factor2 = MASKO(j, 1) + ((MASKO(j + 1, 1) - MASKO(j, 1)) * (ssh2 - MASKO(j, 0)) / (MASKO(j + 1, 0) - MASKO(j, 0)))
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        For j = 0 To 100
                                            If ssh3 <= MASKO(j, 0) Then
                                                factor3 = MASKO(j, 1)
                                                Exit For
                                            End If
                                            If ssh3 >= MASKO(j, 0) And MASKO(j + 1, 0) = "" Then
                                                factor3 = MASKO(j, 1)
                                                Exit For
                                            End If
                                            If ssh3 > MASKO(j, 0) And ssh3 < MASKO(j + 1, 0) Then
                                                factor3 = MASKO(j, 1) + ((MASKO(j + 1, 1) - MASKO(j, 1)) * (ssh3 - MASKO(j, 0)) / (MASKO(j + 1, 0) - MASKO(j, 0)))
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                                Try
                                    ' amp is reset for each loaded row, so the current shown is
                                    ' the largest scaled phase current at this row only. In the
                                    ' all-circuits path amp is not reset between rows.
                                    amp = 0
                                    ' The displayed current is the largest of the three scaled
                                    ' phase currents, starting from 0.
                                    If amp1 * factor1 > amp Then amp = amp1 * factor1
                                    If amp2 * factor2 > amp Then amp = amp2 * factor2
                                    If amp3 * factor3 > amp Then amp = amp3 * factor3

                                    ' sum2lk is the current divided by the value read from
                                    ' plotnost for the ComboBox7 selection. For example, 45 A with
                                    ' 1.1 gives 40.91. If no plotnost entry matched, sum2lp is 0.
                                    sum2lk = amp / sum2lp
                                Catch ex As Exception
                                End Try
                                Try
                                    ' At a branch row, the running totals are written to the first
                                    ' non-branch row below it instead of the branch row itself.
                                    ' The cos mix in cell 16 is copied along with them.
                                    If DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, i).Value = "Ответвительная линия" Then
                                        ' The search starts at the row just after the branch row.
                                        ' The walk is bottom-up, so that row has already been
                                        ' written earlier in this loop, and its cells are now
                                        ' overwritten with totals that include the branch load.
                                        For j = i + 1 To DataGridView1.RowCount - 1
                                            ' If no non-branch row follows before the end of the
                                            ' grid, nothing is written for this branch row's
                                            ' totals.
                                            If DataGridView1.Item(18, j).Value <> "Ответвительная линия" Then
                                                DataGridView1.Rows(j).Cells(11).Value = Format(amp, "0.00").Replace(".", ",")
                                                ' The current is written in the same "I1^I2^I3" form
                                                ' the voltage-drop pass expects.
                                                DataGridView1.Rows(j).Cells(17).Value = Format(amp1 * factor1, "0.00").Replace(".", ",") + "^" + Format(amp2 * factor2, "0.00").Replace(".", ",") + "^" + Format(amp3 * factor3, "0.00").Replace(".", ",")
                                                ' Cell 7 text is converted for this comparison. An
                                                ' empty or non-numeric limit throws, and the Catch
                                                ' at the end of this block then skips the rest of
                                                ' its writes: cell 13, the copied cell 16, the
                                                ' colours and the column visibility.
                                                If amp > DataGridView1.Rows(j).Cells(7).Value.Replace(".", ",") Then
                                                    DataGridView1.Rows(j).Cells(11).Style.BackColor = Color.Red
                                                End If
                                                DataGridView1.Rows(j).Cells(13).Value = Format(sum2lk, "0.00").Replace(".", ",")

                                                DataGridView1.Rows(j).Cells(16).Value = DataGridView1.Rows(i).Cells(16).Value
                                                Try
                                                    ' The cell 13 figure is checked against cell 15 only
                                                    ' when the nominal voltage is 1000 or more. Below
                                                    ' that the cell only gets the "ПУЭ" tooltip.
                                                    If TextBox12.Text >= 1000 Then
                                                        If sum2lk > DataGridView1.Rows(j).Cells(15).Value.Replace(".", ",") Then
                                                            DataGridView1.Rows(j).Cells(13).Style.BackColor = Color.Red
                                                        End If
                                                    Else
                                                        DataGridView1.Rows(j).Cells(13).ToolTipText = "ПУЭ"
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                ' A row filled from a branch gets these four cells
                                                ' painted light green, except cells already marked red.
                                                If DataGridView1.Rows(j).Cells(11).Style.BackColor <> Color.Red Then DataGridView1.Rows(j).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                ' Cells 12 and 14 are painted without the red check.
                                                ' The short-circuit and voltage-drop passes run
                                                ' after this one, and the voltage-drop pass may
                                                ' still turn cell 14 red.
                                                DataGridView1.Rows(j).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                If DataGridView1.Rows(j).Cells(13).Style.BackColor <> Color.Red Then DataGridView1.Rows(j).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                DataGridView1.Rows(j).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                Try
                                                    ' The tooltip lists each phase's current after
                                                    ' scaling.
                                                    DataGridView1.Rows(j).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" & Chr(13) & "I1=" & Format(amp1 * factor1, "0.00").Replace(".", ",") & " А" & Chr(13) & "I2=" & Format(amp2 * factor2, "0.00").Replace(".", ",") & " А" & Chr(13) & "I3=" & Format(amp3 * factor3, "0.00").Replace(".", ",") & " А"
                                                Catch ex As Exception
                                                End Try
                                                ' Only the first non-branch row below the branch
                                                ' receives the totals. Rows further down keep their
                                                ' own values.
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        DataGridView1.Rows(i).Cells(11).Value = Format(amp, "0.00").Replace(".", ",")
                                        ' Cell 17 holds the three phase currents as "I1^I2^I3"
                                        ' with comma decimals. The voltage-drop pass below reads
                                        ' it back by splitting on "^", so the separator, the field
                                        ' order and the number of fields must stay as written
                                        ' here.
                                        DataGridView1.Rows(i).Cells(17).Value = Format(amp1 * factor1, "0.00").Replace(".", ",") + "^" + Format(amp2 * factor2, "0.00").Replace(".", ",") + "^" + Format(amp3 * factor3, "0.00").Replace(".", ",")
                                        ' Only a strictly greater current turns the cell red, so a
                                        ' current equal to the limit in cell 7 passes. A limit
                                        ' that fails to convert throws, and the Catch at the end
                                        ' of this block skips cells 13, the tooltip and the column
                                        ' visibility for this row.
                                        If amp > DataGridView1.Rows(i).Cells(7).Value.Replace(".", ",") Then
                                            DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red
                                        End If
                                        DataGridView1.Rows(i).Cells(13).Value = Format(sum2lk, "0.00").Replace(".", ",")
                                        Try
                                            ' At 1000 or more the figure in cell 13 is compared
                                            ' with cell 15, and only a strictly greater value is
                                            ' marked red.
                                            If TextBox12.Text >= 1000 Then
                                                If sum2lk > DataGridView1.Rows(i).Cells(15).Value.Replace(".", ",") Then
                                                    DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red
                                                End If
                                            Else
                                                DataGridView1.Rows(i).Cells(13).ToolTipText = "ПУЭ"
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            DataGridView1.Rows(i).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" & Chr(13) & "I1=" & Format(amp1 * factor1, "0.00").Replace(".", ",") & " А" & Chr(13) & "I2=" & Format(amp2 * factor2, "0.00").Replace(".", ",") & " А" & Chr(13) & "I3=" & Format(amp3 * factor3, "0.00").Replace(".", ",") & " А"
                                        Catch ex As Exception
                                        End Try

                                    End If
                                    ' The result columns are shown once at least one row has been
                                    ' computed.
                                    DataGridView1.Columns(11).Visible = True
                                    DataGridView1.Columns(12).Visible = True
                                    DataGridView1.Columns(13).Visible = True
                                    DataGridView1.Columns(14).Visible = True
                                    ' ToolStripButton3 is painted light green once any result has
                                    ' been written in this click.
                                    ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                                Catch ex As Exception
                                End Try
                                ' n marks that at least one loaded row was processed.
                                n = 1
                            End If
                        End If
                    Next i
                    ' amp1 to amp3 here are the unscaled totals for the whole line, as seen at row
                    ' 1.
                    If tip <> 2 Then
                        ' Any difference between the phase totals adds the per-phase currents to
                        ' the summary. For example, a 10 kW three-phase load and a 2 kW phase-1
                        ' load at 380 and cosφ 1 give I1 = 15.19 + 9.12 = 24.31 A and I2 = I3 =
                        ' 15.19 A. Three-phase loads alone add the same term to every phase, so
                        ' the totals stay equal and this section stays empty.
                        If amp1 <> amp2 Or amp2 <> amp3 Or amp1 <> amp3 Then
                            normal = "Расчетные токи в фазах:" & Chr(13) & "I1=" & Format(amp1, "0.00") & " A" & Chr(13) & "I2=" & Format(amp2, "0.00") & " A" & Chr(13) & "I3=" & Format(amp3, "0.00") & " A" & Chr(13)
                        End If
                        ' The neutral current is computed only for tip 4, the wire whose table row
                        ' has an entry in item 25 or 26.
                        If tip = 4 Then
                            If amp1 <> amp2 Or amp2 <> amp3 Or amp1 <> amp3 Then
                                Try
                                    ' The phasor sum uses the unscaled totals amp1 to amp3, so the
                                    ' MASKO factors have no effect on the neutral current.
                                    Dim tokNulevogo As Double = 0
                                    Dim x_0_0 As Double
                                    Dim x_0 As Double
                                    Dim y_0 As Double
                                    Dim xz_0 As Double
                                    Dim xx_0 As Double
                                    Dim yz_0 As Double
                                    Dim x_sum As Double
                                    Dim y_sum As Double

                                    ' Phase 1 lies on the y axis and adds nothing to x.
                                    x_0_0 = 0
                                    ' The neutral current is the phasor sum of the three phase
                                    ' currents. Phase 1 is on the y axis and phases 2 and 3 sit
                                    ' 120° either side, using cos 30° and cos 60° (π/6 and π/3
                                    ' radians) for their components.
                                    x_0 = amp2 * Math.Cos(0.5235987755982988#)
                                    y_0 = amp3 * Math.Cos(0.5235987755982988#) * -1
                                    ' xz_0 is phase 1's whole current along y. xx_0 and yz_0 are
                                    ' the negative cos 60° parts of phases 2 and 3 along the same
                                    ' axis.
                                    xz_0 = amp1
                                    xx_0 = amp2 * Math.Cos(1.0471975511965976#) * -1
                                    yz_0 = amp3 * Math.Cos(1.0471975511965976#) * -1

                                    x_sum = x_0_0 + x_0 + y_0
                                    y_sum = xz_0 + xx_0 + yz_0
                                    ' For example, phase currents of 10, 10 and 0 A give x = 8.66
                                    ' and y = 10 − 5 = 5, so √(75 + 25) = 10 A. Three equal
                                    ' currents give 0.
                                    tokNulevogo = Math.Sqrt(x_sum * x_sum + y_sum * y_sum)

                                    ' The neutral current is reported only when it is not zero.
                                    If tokNulevogo <> 0 Then tokNulevogoText = "Ток в нулевом проводе:" & Chr(13) & "Iн=" & Format(tokNulevogo, "0.00") & " A" & Chr(13)
                                Catch ex As Exception
                                End Try

                            End If
                        End If

                    End If
                Catch ex As Exception
                End Try
                ' umaxp1 to umaxp3 collect the tip 4 terms built from cells 9 and 10. Like summp1
                ' to summp3, they are not reset inside the walk, so they keep growing with
                ' distance from the source.
                Dim umaxp1 As Double = 0
                Dim umaxp2 As Double = 0
                Dim umaxp3 As Double = 0
                Try
                    ' windowStart marks the first segment row not yet added to the running drops.
                    ' It begins at row 1, just below the head row.
                    Dim windowStart As Integer = 1
                    ' IiK to IiK4 hold the values of one segment and are recomputed for each
                    ' segment row in the window. A cell that fails to convert gives 0 for that
                    ' term, so a blank span adds no drop instead of stopping the pass.
                    Dim IiK As Double = 0
                    Dim IiK2 As Double = 0
                    Dim IiK3 As Double = 0
                    Dim IiK4 As Double = 0
                    ' The voltage-drop pass walks from the source outward, so summp1 to summp3
                    ' keep adding and each row shows the drop from the source to that pole.
                    For i = 1 To DataGridView1.RowCount - 1 Step +1
                        If DataGridView1.Item(18, i).Value <> "Ответвительная линия" Then
                            ' The tooltip is reset to the limit alone before any result is
                            ' written. A row that gets no result in this run therefore keeps only
                            ' this text.
                            DataGridView1.Rows(i).Cells(14).ToolTipText = "ΔU должно быть < " & TextBox57.Text & " %"
                        End If
                        ' Only non-branch rows that hold a current in cell 17 become result rows.
                        ' Rows between them only supply segment data to the window.
                        If DataGridView1.Rows(i).Cells(17).Value <> Nothing Then
                            If DataGridView1.Rows(i).Cells(17).Value <> "" And DataGridView1.Item(18, i).Value <> "Ответвительная линия" Then
                                ' A row whose cell 16 or 17 does not split into three numbers
                                ' throws here. The nearest Catch is outside the row loop, so the
                                ' pass stops for all later rows.
                                Dim strArray15() As String = DataGridView1.Rows(i).Cells(16).Value.ToString.Split("^"c)
                                Dim strArray16() As String = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^"c)
                                ' Cell 16 gives the three phase power factors and cell 17 the
                                ' three phase currents, matched by position: field 0 is phase 1,
                                ' field 1 phase 2 and field 2 phase 3.
                                Dim lpf0 As Double = strArray15(0).ToString.Replace(".", ",")
                                Dim lpf1 As Double = strArray15(1).ToString.Replace(".", ",")
                                Dim lpf2 As Double = strArray15(2).ToString.Replace(".", ",")
                                ' amp1 to amp3 now take the currents read back for this result
                                ' row. The phase-current and neutral-current sections of the
                                ' summary were already built from the line totals before this
                                ' pass, so they keep those totals.
                                amp1 = strArray16(0).ToString.Replace(".", ",")
                                amp2 = strArray16(1).ToString.Replace(".", ",")
                                amp3 = strArray16(2).ToString.Replace(".", ",")
                                Dim lxfn1 As Double
                                Dim lxfn2 As Double
                                Dim lxfn3 As Double
                                ' The segments between the previous result row and this one carry
                                ' this row's current, which already includes every load further
                                ' out.
                                For j = windowStart To i - 1
                                    ' Branch rows inside the window add no segment, so a branch
                                    ' span never counts toward the main line's drop.
                                    If DataGridView1.Item(18, j).Value <> "Ответвительная линия" Then
                                        Try
                                            ' For example, 0.4 in cell 5 with 1500 in cell 3 gives
                                            ' 0.4·1500/1000 = 0.6.
                                            IiK = DataGridView1.Rows(j).Cells(5).Value.ToString.Replace(".", ",") * DataGridView1.Rows(j).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                        Catch ex As Exception
                                            IiK = 0
                                        End Try
                                        Try
                                            IiK2 = DataGridView1.Rows(j).Cells(6).Value.ToString.Replace(".", ",") * DataGridView1.Rows(j).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                        Catch ex As Exception
                                            IiK2 = 0
                                        End Try

                                        ' Cells 9 and 10 are read only for tip 4. For other wire
                                        ' types IiK3 and IiK4 keep their earlier values and are
                                        ' never used.
                                        If tip = 4 Then
                                            Try
                                                IiK3 = DataGridView1.Rows(j).Cells(9).Value.ToString.Replace(".", ",") * DataGridView1.Rows(j).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                            Catch ex As Exception
                                                IiK3 = 0
                                            End Try
                                            Try
                                                IiK4 = DataGridView1.Rows(j).Cells(10).Value.ToString.Replace(".", ",") * DataGridView1.Rows(j).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                            Catch ex As Exception
                                                IiK4 = 0
                                            End Try
                                            Try
                                                ' For tip 4 the terms from cells 9 and 10 are summed
                                                ' per phase in umaxp1 to umaxp3. They are combined
                                                ' below.
                                                umaxp1 += Math.Sqrt(3) * amp1 * (IiK3 * lpf0 + IiK4 * Math.Sqrt(1 - Math.Pow(lpf0, 2)))
                                                umaxp2 += Math.Sqrt(3) * amp2 * (IiK3 * lpf1 + IiK4 * Math.Sqrt(1 - Math.Pow(lpf1, 2)))
                                                umaxp3 += Math.Sqrt(3) * amp3 * (IiK3 * lpf2 + IiK4 * Math.Sqrt(1 - Math.Pow(lpf2, 2)))
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' The tip 2 branch and the √3 branch exclude each other,
                                        ' but tip 4 falls into the √3 branch, so its segments add
                                        ' the ordinary terms to summp as well as the umaxp terms
                                        ' above.
                                        If tip = 2 Then
                                            Try
                                                ' For tip 2 the factor is 2 instead of √3.
                                                summp1 += 2 * amp1 * (IiK * lpf0 + IiK2 * Math.Sqrt(1 - Math.Pow(lpf0, 2)))
                                                summp2 += 2 * amp2 * (IiK * lpf1 + IiK2 * Math.Sqrt(1 - Math.Pow(lpf1, 2)))
                                                summp3 += 2 * amp3 * (IiK * lpf2 + IiK2 * Math.Sqrt(1 - Math.Pow(lpf2, 2)))
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            Try
                                                ' Each segment adds √3·I·(R·cosφ + X·sinφ), with
                                                ' sinφ = √(1 − cos²φ) and R and X taken from cells 5
                                                ' and 6 times cell 3 over 1000. For example, 16.88
                                                ' A, R 0.6, X 0.3 and cosφ 0.9 give
                                                ' 1.732·16.88·(0.54 + 0.131) = 19.6 V, which is 5.16
                                                ' % of 380.
                                                summp1 += Math.Sqrt(3) * amp1 * (IiK * lpf0 + IiK2 * Math.Sqrt(1 - Math.Pow(lpf0, 2)))
                                                summp2 += Math.Sqrt(3) * amp2 * (IiK * lpf1 + IiK2 * Math.Sqrt(1 - Math.Pow(lpf1, 2)))
                                                summp3 += Math.Sqrt(3) * amp3 * (IiK * lpf2 + IiK2 * Math.Sqrt(1 - Math.Pow(lpf2, 2)))
                                            Catch ex As Exception
                                            End Try
                                        End If

                                    End If
                                Next

                                ' lxfn1 to lxfn3 are rebuilt at each result row from the running
                                ' sums, so they always describe the whole path from the source to
                                ' this row.
                                lxfn1 = 0
                                lxfn2 = 0
                                lxfn3 = 0
                                If tip = 4 Then
                                    ' For tip 4, a phase's drop is its own line terms plus its own
                                    ' umaxp term, minus half the umaxp terms of the other two
                                    ' phases.
                                    lxfn1 = summp1 + umaxp1 - (0.5 * (umaxp2 + umaxp3))
                                    lxfn2 = summp2 + umaxp2 - (0.5 * (umaxp1 + umaxp3))
                                    lxfn3 = summp3 + umaxp3 - (0.5 * (umaxp1 + umaxp2))
                                Else
                                    lxfn1 = summp1
                                    lxfn2 = summp2
                                    lxfn3 = summp3
                                End If
                                ' The next window of segments starts at this row.
                                windowStart = i

                                ' The shown drop is the largest phase drop. Because maxPhaseDrop starts at
                                ' 0, a negative result shows as 0.
                                maxPhaseDrop = 0
                                ' If any comparison or conversion below throws, the Catch skips
                                ' the rest of this row's output. The row then keeps whatever cell
                                ' 14 held before, while the running sums carry on to later rows.
                                Try
                                    If lxfn1 > maxPhaseDrop Then
                                        maxPhaseDrop = lxfn1
                                    End If
                                    If lxfn2 > maxPhaseDrop Then
                                        maxPhaseDrop = lxfn2
                                    End If
                                    If lxfn3 > maxPhaseDrop Then
                                        maxPhaseDrop = lxfn3
                                    End If

                                    ' volt is a percentage from the head row added to every
                                    ' displayed drop. For example, 19.6 V at 380 is 5.16 %, and
                                    ' with "ΔUн=1,5" in the head row the cell shows 6.66.
                                    Dim volt As Double = 0
                                    Try
                                        ' The starting drop comes from cell 14 of row 0, without
                                        ' its "ΔUн=" prefix, and is 0 when it cannot be read.
                                        volt = DataGridView1.Rows(0).Cells(14).Value.ToString.Replace("ΔUн=", "").Replace(".", ",")
                                    Catch ex As Exception

                                    End Try

                                    ' The displayed value adds the starting drop, volt.
                                    DataGridView1.Rows(i).Cells(14).Value = Format(maxPhaseDrop / nominalVoltage * 100 + volt, "0.00")
                                    ' The red check compares only the drop along this line with
                                    ' TextBox57, without volt.
                                    If maxPhaseDrop / nominalVoltage * 100 >= TextBox57.Text Then
                                        ' A drop equal to the TextBox57 limit already turns the
                                        ' cell red, since the test is >=. TextBox57.Text is
                                        ' converted for the comparison, and text that fails to
                                        ' convert throws into the Catch, which skips the tooltip.
                                        DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red
                                    End If
                                    Try
                                        ' The tooltip lists the drops of all three phases with
                                        ' volt added, while the cell shows only the largest. A
                                        ' negative phase figure therefore appears in the tooltip
                                        ' even though the cell shows 0 plus volt.
                                        DataGridView1.Rows(i).Cells(14).ToolTipText = "ΔU должно быть < " & TextBox57.Text & " %" & Chr(13) & "ΔU1=" & Format(lxfn1 / nominalVoltage * 100 + volt, "0.00").Replace(".", ",") & " %" & Chr(13) & "ΔU2=" & Format(lxfn2 / nominalVoltage * 100 + volt, "0.00").Replace(".", ",") & " %" & Chr(13) & "ΔU3=" & Format(lxfn3 / nominalVoltage * 100 + volt, "0.00").Replace(".", ",") & " %"
                                    Catch ex As Exception
                                    End Try
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Next i
                Catch ex As Exception
                End Try

                ' i_start plays the same role as windowStart in the drop pass: it marks the first
                ' segment row not yet added to the length from the source.
                Try
                    Dim i_start As Integer = 1
                    ' IDO and IDO2 are the resistance and reactance from the source to the end of
                    ' the latest segment. IDO3 is the resulting short-circuit current in the unit
                    ' of the head-row figure.
                    Dim IDO As Double = 0
                    Dim IDO2 As Double = 0
                    Dim IDO3 As Double = 0
                    Dim lsumm As Double = 0
                    ' The short-circuit pass also walks from the source. It writes a result only
                    ' on non-branch rows that have a current in cell 17.
                    For i = 1 To DataGridView1.RowCount - 1 Step +1
                        If DataGridView1.Rows(i).Cells(17).Value <> Nothing Then
                            If DataGridView1.Rows(i).Cells(17).Value <> "" And DataGridView1.Item(18, i).Value <> "Ответвительная линия" Then
                                ' Each result row adds the span data of the rows before it, from
                                ' i_start to i − 1, and not its own row. The first result row
                                ' therefore has an empty window.
                                For j = i_start To i - 1
                                    If DataGridView1.Item(18, j).Value <> "Ответвительная линия" Then

                                        ' lsumm is the cumulative length from the source in the
                                        ' units of cell 3 divided by 1000. It is never reset
                                        ' within the pass.
                                        lsumm = lsumm + DataGridView1.Rows(j).Cells(3).Value.ToString.Replace(".", ",") / 1000

                                        Try
                                            ' The per-length values of the latest segment are
                                            ' multiplied by the whole length from the source, not
                                            ' summed segment by segment.
                                            IDO = DataGridView1.Rows(j).Cells(5).Value.ToString.Replace(".", ",") * lsumm
                                        Catch ex As Exception
                                            IDO = 0
                                        End Try
                                        ' For example, 0.6 in cell 5 with lsumm 1.2 gives IDO
                                        ' 0.72, and 0.5 in cell 6 gives IDO2 0.6.
                                        Try
                                            IDO2 = DataGridView1.Rows(j).Cells(6).Value.ToString.Replace(".", ",") * lsumm
                                        Catch ex As Exception
                                            IDO2 = 0
                                        End Try
                                        ' Iкз = U/(√3·(Zs + √(R² + X²))), divided by 1000. For
                                        ' example, 10000 with Zs 1.155, R 2 and X 1.5 gives
                                        ' 10000/(1.732·3.655) = 1579, written as 1.58.
                                        IDO3 = nominalVoltage / (Math.Sqrt(3) * (sourceImpedance + Math.Sqrt(IDO * IDO + IDO2 * IDO2))) / 1000

                                    End If

                                Next
                                i_start = i
                                ' A row gets the short-circuit current for the end of its last
                                ' segment.
                                DataGridView1.Rows(i).Cells(12).Value = Format(IDO3, "0.00")
                            End If
                        End If
                    Next i

                Catch ex As Exception
                End Try
                '-----------------------КОНЕЦ РАСЧЕТА ЕДИНИЧНОЙ ЦЕПИ--------------------------------------------------------
                If n = 0 Then
                    ' n is set only after a loaded row has been processed, so a grid without any
                    ' load ends with this message and Button1 keeps its colour and text.
                    MsgBox("На данном участке НЕТ нагрузки!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    ' A green Button1 makes later clicks skip the calculation until something
                    ' resets its colour.
                    Button1.Text = "РАСЧЕТ ВЫПОЛНЕН"
                    Button1.BackColor = Color.Green

                    Try
                        ' The red test does not look at cell 18, so branch rows with a red result
                        ' are listed too. Pole numbers appear from row 1 downward, in grid order.
                        For i = 1 To DataGridView1.RowCount - 1 Step 1
                            ' A pole is listed when any of cells 11 to 14 is red. The list is
                            ' rebuilt on each run from the colours set above.
                            If DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red Or DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.Red Or DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red Or DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red Then
                                otvetv = otvetv + DataGridView1.Rows(i).Cells(0).Value + " , "
                            End If
                        Next i
                        If otvetv <> "" Then
                            ' The Substring drops the trailing " , " left after the last pole
                            ' number.
                            otvetv = "НЕ выполняются условия на опоре №:" & Chr(13) & otvetv.Substring(0, otvetv.Length - 3) & Chr(13)
                        End If
                        For i = 1 To DataGridView1.RowCount - 1 Step 1
                            ' A red cell 4 marks a wire not found in the table. That colour is not
                            ' set in this method.
                            If DataGridView1.Rows(i).Cells(4).Style.BackColor = Color.Red Then
                                ' Pole numbers are joined with " , " in grid order, and the
                                ' Substring below removes the separator left after the last one.
                                proverka_nagr = proverka_nagr + DataGridView1.Rows(i).Cells(0).Value + " , "
                            End If
                        Next i
                        If proverka_nagr <> "" Then

                            proverka_nagr = "В БАЗЕ отсутствует провод на опоре №:" & Chr(13) & proverka_nagr.Substring(0, proverka_nagr.Length - 3) & Chr(13)
                        End If

                        If tip <> 2 Then
                            ' The asymmetry warning uses the kW sums, not the currents, and is
                            ' skipped for tip 2 where every load is on phase 1.
                            If summ1 <> summ2 Or summ2 <> summ3 Or summ1 <> summ3 Then
                                predupr = "Сумма нагрузки на фазах несимметрична:" & Chr(13) & "P1=" & Format(summ1, "0.00") & " кВт" & Chr(13) & "P2=" & Format(summ2, "0.00") & " кВт" & Chr(13) & "P3=" & Format(summ3, "0.00") & " кВт" & Chr(13)
                            End If
                        End If
                        ' At this point summp1 to summp3 hold the totals at the last result row,
                        ' so the reported drops are those at the far end of the line.
                        If summp1 <> summp2 Or summp2 <> summp3 Or summp1 <> summp3 Then
                            ' dU1 to dU3 repeat, for the last values of the running sums, the same
                            ' per-phase combination used at each result row, including the tip 4
                            ' umaxp terms.
                            Dim dU1 As Double = 0
                            Dim dU2 As Double = 0
                            Dim dU3 As Double = 0
                            If tip = 4 Then
                                dU1 = summp1 + umaxp1 - (0.5 * (umaxp2 + umaxp3))
                                dU2 = summp2 + umaxp2 - (0.5 * (umaxp1 + umaxp3))
                                dU3 = summp3 + umaxp3 - (0.5 * (umaxp1 + umaxp2))
                            Else
                                dU1 = summp1
                                dU2 = summp2
                                dU3 = summp3

                            End If
                            ' volt_res is read from the head row in the same way as volt in the
                            ' drop pass, and stays 0 when that cell cannot be read.
                            Dim volt_res As Double = 0
                            Try
                                volt_res = DataGridView1.Rows(0).Cells(14).Value.ToString.Replace("ΔUн=", "").Replace(".", ",")
                            Catch ex As Exception

                            End Try
                            ' For tip 2 the drop section is left out even when the phase sums
                            ' differ.
                            If tip <> 2 Then
                                proverka = "Потери напряжения:" & Chr(13) & "dU1=" & Format(dU1 / nominalVoltage * 100 + volt_res, "0.00") & " %" & Chr(13) & "dU2=" & Format(dU2 / nominalVoltage * 100 + volt_res, "0.00") & " %" & Chr(13) & "dU3=" & Format(dU3 / nominalVoltage * 100 + volt_res, "0.00") & " %" & Chr(13)
                            End If
                        End If
                        ' The summary joins the failing poles, missing wires, asymmetry, phase
                        ' currents, drops and neutral current. Empty parts add nothing.
                        MsgBox("Расчет цепи №" & ComboBox8.Text & " ВЫПОЛНЕН" & Chr(13) & otvetv & proverka_nagr & predupr & normal & proverka & tokNulevogoText, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Catch ex As Exception
                    End Try
                End If
                '------------------РАСЧЕТ ВСЕЙ СХЕМЫ---------------------------------------------------------------------------
            Else
                '---------------------Расчет числа часов использования Imax-----------------------------------
                Try
                    ' The plotnost lookup is the same as for a single circuit. One value of sum2lp
                    ' serves every circuit block.
                    For i = 0 To plotnost.GetUpperBound(0) Step 1
                        If ComboBox7.Text = plotnost(i, 0) Then
                            sum2lp = plotnost(i, 1).Replace(".", ",")
                            Exit For
                        End If
                    Next i
                Catch ex As Exception
                End Try
                ' tip is declared again for this path and looked up once per pole row, from row 1
                ' of the block being walked.
                Dim tip As Integer = 0
                Try
                    ' In this mode the grid holds one block of kol rows per circuit. Circuit d
                    ' starts at row kol·(d − 1), and that head row carries the starting Iкз and
                    ' ΔU. ComboBox8 item 0 is not a circuit.
                    For d = 1 To ComboBox8.Items.Count - 1 Step 1

                        ' All running sums are reset per circuit, so one circuit's loads never add
                        ' to another's.
                        amp = 0
                        amp1 = 0
                        amp2 = 0
                        amp3 = 0
                        ks3 = 0
                        ks32 = 0
                        ks33 = 0
                        ks3_help = 0
                        ks32_help = 0
                        ks33_help = 0
                        summ1 = 0
                        summ2 = 0
                        summ3 = 0
                        ' tip returns to 0, so a circuit whose wire is not found does not keep the
                        ' previous circuit's type. n is not reset, so a load in any block marks
                        ' the whole run as done. The ssh counts and MASKO factors play no part in
                        ' this path.
                        tip = 0

                        ' The row index is o + kol·(d − 1). For example, kol 20 and d 2 give poles
                        ' on rows 21 to 39 under head row 20.
                        For o = kol - 1 To 1 Step -1
                            ' Each pole row of the block is reset before its load is read, as in
                            ' the single-circuit walk. Branch rows keep their colours and
                            ' tooltips.
                            If DataGridView1.Item(18, o + (kol * (d - 1))).Value <> "Ответвительная линия" Then
                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч"
                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Style.BackColor = Color.White
                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(12).Style.BackColor = Color.White
                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(13).Style.BackColor = Color.White
                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(14).Style.BackColor = Color.White
                            End If

                            ' The wire lookup repeats for each pole row of the block, but it reads
                            ' row 1 of the block each time, so tip is the same for every row of
                            ' one circuit.
                            Try
                                For ig = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Step 1
                                    ' Here tip is read from row 1 of the current circuit's block.
                                    If DataGridView1.Rows(1 + (kol * (d - 1))).Cells(4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(2).ToString Then
                                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(21).ToString = "2" Then tip = 2
                                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(25).ToString <> "" Or Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(26).ToString <> "" Then
                                            tip = 4
                                        End If
                                        Exit For
                                    End If

                                Next ig
                            Catch ex As Exception
                            End Try

                            If DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value <> Nothing Then
                                If DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value <> "" Then
                                    Try
                                        sum1lp = DataGridView1.Rows(o + (kol * (d - 1))).Cells(2).Value.ToString.Replace(".", ",")

                                        ' The tip 2 formulas match the single-circuit path: the
                                        ' bare number goes to phase 1 with I = P·1000/(U·cosφ).
                                        If tip = 2 Then
                                            IIIk_help = DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Replace("(3ф.)", "").Replace("(1ф.№1)", "").Replace("(1ф.№2)", "").Replace("(1ф.№3)", "").Replace(".", ",")
                                            amp1 = amp1 + (IIIk_help * 1000 / (nominalVoltage * sum1lp))
                                            summ1 = summ1 + IIIk_help
                                            Try
                                                If DataGridView1.Rows(o + (kol * (d - 1))).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, o + (kol * (d - 1))).Value = "Ответвительная линия" Then
                                                    DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Value = Format(IIIk_help * 1000 / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                    If IIIk_help * 1000 / (nominalVoltage * sum1lp) > DataGridView1.Rows(o + (kol * (d - 1))).Cells(7).Value.Replace(".", ",") Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Style.BackColor = Color.Red
                                                    End If
                                                    sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                ks3 = ks3 + IIIk_help * sum1lp
                                                ks3_help = ks3_help + IIIk_help

                                                If ks32_help = 0 And ks33_help = 0 Then
                                                    DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^0"
                                                Else
                                                    If ks32_help = 0 Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                    If ks33_help = 0 Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                    End If
                                                    If ks32_help <> 0 And ks33_help <> 0 Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            ' In this mode the tags are matched with a leading
                                            ' space, as in " (3ф.)".
                                            If DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Contains(" (3ф.)") Or (Not DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Contains(" (1ф.№1)") And Not DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Contains(" (1ф.№2)") And Not DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Contains(" (1ф.№3)")) Then

                                                ' Only " (3ф.)" with its leading space is removed
                                                ' here. A tag written without that space stays in
                                                ' the text, which then fails to convert and sends
                                                ' the row to its Catch, so its load is not added.
                                                IIIk_help = DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Replace(" (3ф.)", "").Replace(".", ",")
                                                amp1 = amp1 + (IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp))
                                                amp2 = amp2 + (IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp))
                                                amp3 = amp3 + (IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp))
                                                summ1 = summ1 + (IIIk_help / 3)
                                                summ2 = summ2 + (IIIk_help / 3)
                                                summ3 = summ3 + (IIIk_help / 3)
                                                Try
                                                    If DataGridView1.Rows(o + (kol * (d - 1))).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, o + (kol * (d - 1))).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Value = Format(IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                        If IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp) > DataGridView1.Rows(o + (kol * (d - 1))).Cells(7).Value.Replace(".", ",") Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Style.BackColor = Color.Red
                                                        End If
                                                        sum2lk = IIIk_help * 1000 / (Math.Sqrt(3) * nominalVoltage * sum1lp) / sum2lp
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    ks3 = ks3 + (IIIk_help / 3 * sum1lp)
                                                    ks3_help = ks3_help + (IIIk_help / 3)
                                                    ks32 = ks32 + (IIIk_help / 3 * sum1lp)
                                                    ks32_help = ks32_help + (IIIk_help / 3)
                                                    ks33 = ks33 + (IIIk_help / 3 * sum1lp)
                                                    ks33_help = ks33_help + (IIIk_help / 3)
                                                    DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                Catch ex As Exception
                                                End Try
                                            End If
                                            ' The single-phase branches mirror those of the
                                            ' single-circuit path, matched on the tags with a
                                            ' leading space and without any ssh counting.
                                            If DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Contains(" (1ф.№1)") Then
                                                IIIk_help = DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Replace(" (1ф.№1)", "").Replace(".", ",")
                                                amp1 = amp1 + (IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp))
                                                summ1 = summ1 + IIIk_help
                                                Try
                                                    If DataGridView1.Rows(o + (kol * (d - 1))).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, o + (kol * (d - 1))).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Value = Format(IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                        If IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) > DataGridView1.Rows(o + (kol * (d - 1))).Cells(7).Value.Replace(".", ",") Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Style.BackColor = Color.Red
                                                        End If
                                                        sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    ks3 = ks3 + IIIk_help * sum1lp
                                                    ks3_help = ks3_help + IIIk_help
                                                    If ks32_help = 0 And ks33_help = 0 Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^0"
                                                    Else
                                                        If ks32_help = 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                        End If
                                                        If ks33_help = 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                        End If
                                                        If ks32_help <> 0 And ks33_help <> 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            End If
                                            If DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Contains(" (1ф.№2)") Then
                                                IIIk_help = DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Replace(" (1ф.№2)", "").Replace(".", ",")
                                                amp2 = amp2 + (IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp))
                                                summ2 = summ2 + IIIk_help
                                                Try
                                                    If DataGridView1.Rows(o + (kol * (d - 1))).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, o + (kol * (d - 1))).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Value = Format(IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                        If IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) > DataGridView1.Rows(o + (kol * (d - 1))).Cells(7).Value.Replace(".", ",") Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Style.BackColor = Color.Red
                                                        End If
                                                        sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    ks32 = ks32 + IIIk_help * sum1lp
                                                    ks32_help = ks32_help + IIIk_help
                                                    If ks3_help = 0 And ks33_help = 0 Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = "0^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                    Else
                                                        If ks3_help = 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = "0^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                        End If
                                                        If ks33_help = 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^0"
                                                        End If
                                                        If ks3_help <> 0 And ks33_help <> 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                        End If
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            If DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Contains(" (1ф.№3)") Then
                                                IIIk_help = DataGridView1.Rows(o + (kol * (d - 1))).Cells(1).Value.ToString.Replace(" (1ф.№3)", "").Replace(".", ",")
                                                amp3 = amp3 + (IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp))
                                                summ3 = summ3 + IIIk_help
                                                Try
                                                    If DataGridView1.Rows(o + (kol * (d - 1))).Cells(0).Value.ToString.Contains("-") And DataGridView1.Item(18, o + (kol * (d - 1))).Value = "Ответвительная линия" Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Value = Format(IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp), "0.00").Replace(".", ",")
                                                        If IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) > DataGridView1.Rows(o + (kol * (d - 1))).Cells(7).Value.Replace(".", ",") Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Style.BackColor = Color.Red
                                                        End If
                                                        sum2lk = IIIk_help * 1000 * Math.Sqrt(3) / (nominalVoltage * sum1lp) / sum2lp
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    ks33 = ks33 + IIIk_help * sum1lp

                                                    ks33_help = ks33_help + IIIk_help
                                                    If ks3_help = 0 And ks32_help = 0 Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = "0^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                    Else
                                                        If ks3_help = 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = "0^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                        End If
                                                        If ks32_help = 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^0^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                        End If
                                                        If ks3_help <> 0 And ks32_help <> 0 Then
                                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value = Format(ks3 / ks3_help, "0.00").Replace(".", ",") + "^" + Format(ks32 / ks32_help, "0.00").Replace(".", ",") + "^" + Format(ks33 / ks33_help, "0.00").Replace(".", ",")
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' This mode applies no MASKO factors. amp is the largest raw
                                    ' phase current and it only grows along the walk.
                                    Try
                                        If amp1 > amp Then amp = amp1
                                        If amp2 > amp Then amp = amp2
                                        If amp3 > amp Then amp = amp3


                                        ' sum2lk uses the largest phase current so far in the
                                        ' block, divided by the plotnost value. If no plotnost
                                        ' entry matched, sum2lp is 0.
                                        sum2lk = amp / sum2lp
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        ' Here a "-" in the pole number alone sends the totals to
                                        ' the next non-branch row.
                                        If DataGridView1.Rows(o + (kol * (d - 1))).Cells(0).Value.ToString.Contains("-") Then
                                            ' As in the single-circuit walk, the receiving row was
                                            ' visited earlier in this bottom-up loop, and its
                                            ' cells are overwritten with totals that include the
                                            ' branch load.
                                            For ov = o + (kol * (d - 1)) + 1 To DataGridView1.RowCount - 1
                                                If DataGridView1.Item(18, ov).Value <> "Ответвительная линия" Then
                                                    DataGridView1.Rows(ov).Cells(11).Value = Format(amp, "0.00").Replace(".", ",")
                                                    DataGridView1.Rows(ov).Cells(17).Value = Format(amp1, "0.00").Replace(".", ",") + "^" + Format(amp2, "0.00").Replace(".", ",") + "^" + Format(amp3, "0.00").Replace(".", ",")
                                                    If amp > DataGridView1.Rows(ov).Cells(7).Value.Replace(".", ",") Then
                                                        DataGridView1.Rows(ov).Cells(11).Style.BackColor = Color.Red
                                                    End If
                                                    DataGridView1.Rows(ov).Cells(13).Value = Format(sum2lk, "0.00").Replace(".", ",")

                                                    DataGridView1.Rows(ov).Cells(16).Value = DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value
                                                    Try
                                                        If TextBox12.Text >= 1000 Then
                                                            If sum2lk > DataGridView1.Rows(ov).Cells(15).Value.Replace(".", ",") Then
                                                                DataGridView1.Rows(ov).Cells(13).Style.BackColor = Color.Red
                                                            End If
                                                        Else
                                                            DataGridView1.Rows(ov).Cells(13).ToolTipText = "ПУЭ"
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    If DataGridView1.Rows(ov).Cells(11).Style.BackColor <> Color.Red Then DataGridView1.Rows(ov).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    DataGridView1.Rows(ov).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    If DataGridView1.Rows(ov).Cells(13).Style.BackColor <> Color.Red Then DataGridView1.Rows(ov).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    DataGridView1.Rows(ov).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                                    Try
                                                        DataGridView1.Rows(ov).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" & Chr(13) & "I1=" & Format(amp1, "0.00").Replace(".", ",") & " А" & Chr(13) & "I2=" & Format(amp2, "0.00").Replace(".", ",") & " А" & Chr(13) & "I3=" & Format(amp3, "0.00").Replace(".", ",") & " А"
                                                    Catch ex As Exception
                                                    End Try
                                                    Exit For
                                                End If
                                            Next

                                        Else
                                            ' A non-branch row shows amp, which here is the
                                            ' largest raw phase current met anywhere from the
                                            ' block's last pole up to this row.
                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Value = Format(amp, "0.00").Replace(".", ",")
                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(17).Value = Format(amp1, "0.00").Replace(".", ",") + "^" + Format(amp2, "0.00").Replace(".", ",") + "^" + Format(amp3, "0.00").Replace(".", ",")
                                            If amp > DataGridView1.Rows(o + (kol * (d - 1))).Cells(7).Value.Replace(".", ",") Then
                                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).Style.BackColor = Color.Red
                                            End If
                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(13).Value = Format(sum2lk, "0.00").Replace(".", ",")

                                            Try
                                                If TextBox12.Text >= 1000 Then
                                                    If sum2lk > DataGridView1.Rows(o + (kol * (d - 1))).Cells(15).Value.Replace(".", ",") Then
                                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(13).Style.BackColor = Color.Red
                                                    End If
                                                Else
                                                    DataGridView1.Rows(o + (kol * (d - 1))).Cells(13).ToolTipText = "ПУЭ"
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Try
                                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(11).ToolTipText = "Iдоп должно быть > Iрасч" & Chr(13) & "I1=" & Format(amp1, "0.00").Replace(".", ",") & " А" & Chr(13) & "I2=" & Format(amp2, "0.00").Replace(".", ",") & " А" & Chr(13) & "I3=" & Format(amp3, "0.00").Replace(".", ",") & " А"
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        DataGridView1.Columns(11).Visible = True
                                        DataGridView1.Columns(12).Visible = True
                                        DataGridView1.Columns(13).Visible = True
                                        DataGridView1.Columns(14).Visible = True
                                        ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                                    Catch ex As Exception
                                    End Try

                                    ' n is shared by all blocks, so the no-load message appears
                                    ' only when none of the circuits had a loaded row.
                                    n = 1
                                End If
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try
                ' umign1 to umign3 play the role of umaxp1 to umaxp3 for each block, and ls and
                ' lptt the role of IiK3 and IiK4. They are reset at the start of each block.
                Dim umign1 As Double = 0.0
                Dim umign2 As Double = 0.0
                Dim umign3 As Double = 0.0
                Dim ls As Double = 0.0
                Dim lptt As Double = 0.0
                Try
                    Dim windowStart As Integer = 1
                    ' lsp and lsk are a segment's values from cells 5 and 6 times cell 3 over
                    ' 1000, as IiK and IiK2 are in the single-circuit pass. A cell that fails to
                    ' convert gives 0.
                    Dim lsp As Double = 0.0
                    Dim lsk As Double = 0.0
                    ' This is the same voltage-drop walk as for one circuit, repeated per block
                    ' with summp1 to summp3 and umign1 to umign3 reset and tip read again.
                    For d = 1 To ComboBox8.Items.Count - 1
                        maxPhaseDrop = 0
                        ' Each circuit's window starts at the first pole row of its block.
                        windowStart = kol * (d - 1) + 1
                        summp1 = 0
                        summp2 = 0
                        summp3 = 0
                        umign1 = 0
                        umign2 = 0
                        umign3 = 0
                        tip = 0
                        ' tip is looked up once per block from row 1 of that block, as in the
                        ' current pass above, so both passes use the same wire type for a circuit.
                        Try
                            For ig = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Step 1
                                If DataGridView1.Rows(1 + (kol * (d - 1))).Cells(4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(2).ToString Then
                                    If Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(21).ToString = "2" Then tip = 2
                                    If Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(25).ToString <> "" Or Form1.Database1DataSet1.Провода_Ункомтех.Rows(ig).Item(26).ToString <> "" Then tip = 4
                                    Exit For
                                End If
                            Next ig
                        Catch ex As Exception
                        End Try

                        ' o counts pole rows within the block. The grid row is o + kol·(d − 1), so
                        ' the head row at o = 0 is never a result row.
                        For o = 1 To kol - 1
                            If DataGridView1.Item(18, o + (kol * (d - 1))).Value <> "Ответвительная линия" Then
                                DataGridView1.Rows(o + (kol * (d - 1))).Cells(14).ToolTipText = "ΔU должно быть < " & TextBox57.Text & " %"
                            End If
                            If DataGridView1.Rows(o + (kol * (d - 1))).Cells(17).Value <> Nothing Then
                                If DataGridView1.Rows(o + (kol * (d - 1))).Cells(17).Value <> "" And DataGridView1.Item(18, o + (kol * (d - 1))).Value <> "Ответвительная линия" Then

                                    Dim strArray15() As String = DataGridView1.Rows(o + (kol * (d - 1))).Cells(16).Value.ToString.Split("^"c)
                                    Dim strArray16() As String = DataGridView1.Rows(o + (kol * (d - 1))).Cells(17).Value.ToString.Split("^"c)
                                    Dim lpf0 As Double = strArray15(0).ToString.Replace(".", ",")
                                    Dim lpf1 As Double = strArray15(1).ToString.Replace(".", ",")
                                    Dim lpf2 As Double = strArray15(2).ToString.Replace(".", ",")

                                    amp1 = strArray16(0).ToString.Replace(".", ",")
                                    amp2 = strArray16(1).ToString.Replace(".", ",")
                                    amp3 = strArray16(2).ToString.Replace(".", ",")
                                    Dim lxf1 As Double
                                    Dim lxf2 As Double
                                    Dim lxf3 As Double
                                    ' h walks grid rows, from windowStart up to the row just above
                                    ' the current result row, so each result row adds the spans of
                                    ' the rows before it.
                                    For h = windowStart To o + (kol * (d - 1)) - 1
                                        If DataGridView1.Item(18, h).Value <> "Ответвительная линия" Then
                                            Try
                                                lsp = DataGridView1.Rows(h).Cells(5).Value.ToString.Replace(".", ",") * DataGridView1.Rows(h).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                            Catch ex As Exception
                                                lsp = 0
                                            End Try
                                            Try
                                                lsk = DataGridView1.Rows(h).Cells(6).Value.ToString.Replace(".", ",") * DataGridView1.Rows(h).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                            Catch ex As Exception
                                                lsk = 0
                                            End Try

                                            If tip = 4 Then
                                                Try
                                                    ls = DataGridView1.Rows(h).Cells(9).Value.ToString.Replace(".", ",") * DataGridView1.Rows(h).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                Catch ex As Exception
                                                    ls = 0
                                                End Try
                                                Try
                                                    lptt = DataGridView1.Rows(h).Cells(10).Value.ToString.Replace(".", ",") * DataGridView1.Rows(h).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                Catch ex As Exception
                                                    lptt = 0
                                                End Try
                                                Try
                                                    umign1 += Math.Sqrt(3) * amp1 * (ls * lpf0 + lptt * Math.Sqrt(1 - Math.Pow(lpf0, 2)))
                                                    umign2 += Math.Sqrt(3) * amp2 * (ls * lpf1 + lptt * Math.Sqrt(1 - Math.Pow(lpf1, 2)))
                                                    umign3 += Math.Sqrt(3) * amp3 * (ls * lpf2 + lptt * Math.Sqrt(1 - Math.Pow(lpf2, 2)))
                                                Catch ex As Exception
                                                End Try
                                            End If
                                            If tip = 2 Then
                                                Try
                                                    summp1 += 2 * amp1 * (lsp * lpf0 + lsk * Math.Sqrt(1 - Math.Pow(lpf0, 2)))
                                                    summp2 += 2 * amp2 * (lsp * lpf1 + lsk * Math.Sqrt(1 - Math.Pow(lpf1, 2)))
                                                    summp3 += 2 * amp3 * (lsp * lpf2 + lsk * Math.Sqrt(1 - Math.Pow(lpf2, 2)))
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                Try
                                                    summp1 += Math.Sqrt(3) * amp1 * (lsp * lpf0 + lsk * Math.Sqrt(1 - Math.Pow(lpf0, 2)))
                                                    summp2 += Math.Sqrt(3) * amp2 * (lsp * lpf1 + lsk * Math.Sqrt(1 - Math.Pow(lpf1, 2)))
                                                    summp3 += Math.Sqrt(3) * amp3 * (lsp * lpf2 + lsk * Math.Sqrt(1 - Math.Pow(lpf2, 2)))
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    Next

                                    lxf1 = 0.0
                                    lxf2 = 0.0
                                    lxf3 = 0.0
                                    If tip = 4 Then
                                        lxf1 = summp1 + umign1 - (0.5 * (umign2 + umign3))
                                        lxf2 = summp2 + umign2 - (0.5 * (umign1 + umign3))
                                        lxf3 = summp3 + umign3 - (0.5 * (umign1 + umign2))
                                    Else
                                        lxf1 = summp1
                                        lxf2 = summp2
                                        lxf3 = summp3
                                    End If
                                    ' windowStart is set to o here and set again to the grid row o
                                    ' + kol·(d − 1) at the end of this result row, before the next
                                    ' result row reads it.
                                    windowStart = o

                                    maxPhaseDrop = 0
                                    Try
                                        If lxf1 > maxPhaseDrop Then
                                            maxPhaseDrop = lxf1
                                        End If
                                        If lxf2 > maxPhaseDrop Then
                                            maxPhaseDrop = lxf2
                                        End If
                                        If lxf3 > maxPhaseDrop Then
                                            maxPhaseDrop = lxf3
                                        End If
                                        Dim volt As Double = 0
                                        Try
                                            ' The starting drop is read from the circuit's own
                                            ' head row.
                                            volt = DataGridView1.Rows(kol * (d - 1)).Cells(14).Value.ToString.Replace("ΔUн=", "").Replace(".", ",")
                                        Catch ex As Exception

                                        End Try

                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(14).Value = Format(maxPhaseDrop / nominalVoltage * 100 + volt, "0.00")
                                        ' As in the single-circuit pass, the red test uses >= and
                                        ' leaves out the head-row volt.
                                        If maxPhaseDrop / nominalVoltage * 100 >= TextBox57.Text Then
                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(14).Style.BackColor = Color.Red
                                        End If
                                        Try
                                            DataGridView1.Rows(o + (kol * (d - 1))).Cells(14).ToolTipText = "ΔU должно быть < " & TextBox57.Text & " %" & Chr(13) & "ΔU1=" & Format(lxf1 / nominalVoltage * 100 + volt, "0.00").Replace(".", ",") & " %" & Chr(13) & "ΔU2=" & Format(lxf2 / nominalVoltage * 100 + volt, "0.00").Replace(".", ",") & " %" & Chr(13) & "ΔU3=" & Format(lxf3 / nominalVoltage * 100 + volt, "0.00").Replace(".", ",") & " %"
                                        Catch ex As Exception
                                        End Try
                                    Catch ex As Exception

                                    End Try

                                    ' windowStart holds an absolute row index, so the next window starts
                                    ' after this row within the block.
                                    windowStart = o + (kol * (d - 1))
                                End If
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try

                ' The source impedance is computed per circuit from its head row's cell 12.
                ' Declining the prompt for any circuit ends the whole calculation through label
                ' 100.
                Try
                    For d = 1 To ComboBox8.Items.Count - 1
                        Try
                            Try
                                ' Each circuit's head row sits at kol·(d − 1). For example,
                                ' circuit 2 with kol 20 reads row 20, and its "Iн=" text is
                                ' removed before the value is multiplied by 1000.
                                startIkz = DataGridView1.Rows(kol * (d - 1)).Cells(12).Value.ToString.Replace(".", ",").Replace("Iн=", "") * 1000
                                If startIkz = 0 Then
                                    Dim msg As String = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???"
                                    Dim title As String
                                    Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                                    title = "Сообщение"
                                    Dim response As MsgBoxResult = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                                    If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                        GoTo 100
                                    End If
                                End If
                                sourceImpedance = nominalVoltage / (Math.Sqrt(3) * startIkz)
                            Catch ex As Exception
                                ' The same question is asked when the head cell is empty or does
                                ' not convert. Yes sets this circuit's source impedance to 0 and
                                ' the next circuit reads its own head row afresh.
                                Dim msg As String = "Начальный Iкз=0, сопротивление системы принимаем =0 Ом, ПРОДОЛЖИТЬ???"
                                Dim title As String
                                Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                                title = "Сообщение"
                                Dim response As MsgBoxResult = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                    GoTo 100
                                End If
                                sourceImpedance = 0
                            End Try
                        Catch ex As Exception
                        End Try

                        Try
                            ' windowStart begins at the first pole row of the block, and being
                            ' declared inside the loop it starts again for each circuit.
                            Dim windowStart As Integer = kol * (d - 1) + 1
                            Dim lp_pn As Double = 0.0
                            Dim lsk_pn As Double = 0.0
                            Dim end_Iz_pn As Double = 0.0
                            ' Declared with initial values inside the loop, these restart at 0 for
                            ' each circuit.
                            Dim lsum_pn As Double = 0.0
                            For o = 1 To kol - 1
                                If DataGridView1.Rows(o + (kol * (d - 1))).Cells(17).Value <> Nothing Then
                                    If DataGridView1.Rows(o + (kol * (d - 1))).Cells(17).Value <> "" And DataGridView1.Item(18, o + (kol * (d - 1))).Value <> "Ответвительная линия" Then

                                        ' h walks grid rows of the window. Segment rows add to
                                        ' lsum_pn, and the per-length values of the latest one are
                                        ' scaled by the whole length, as in the single-circuit
                                        ' pass.
                                        For h = windowStart To o + (kol * (d - 1)) - 1

                                            If DataGridView1.Item(18, h).Value <> "Ответвительная линия" Then
                                                ' This cumulative length from the circuit's head row
                                                ' is used exactly as lsumm is in the single-circuit
                                                ' pass.
                                                lsum_pn += DataGridView1.Rows(h).Cells(3).Value.ToString.Replace(".", ",") / 1000
                                                Try
                                                    lp_pn = DataGridView1.Rows(h).Cells(5).Value.ToString.Replace(".", ",") * lsum_pn
                                                Catch ex As Exception
                                                    lp_pn = 0
                                                End Try
                                                Try
                                                    lsk_pn = DataGridView1.Rows(h).Cells(6).Value.ToString.Replace(".", ",") * lsum_pn
                                                Catch ex As Exception
                                                    lsk_pn = 0
                                                End Try
                                                ' Same formula as the single-circuit case, with this
                                                ' circuit's source impedance.
                                                end_Iz_pn = nominalVoltage / (Math.Sqrt(3) * (sourceImpedance + Math.Sqrt(lp_pn * lp_pn + lsk_pn * lsk_pn))) / 1000

                                            End If

                                        Next
                                        windowStart = o + (kol * (d - 1))
                                        ' A result row gets the current for the last segment
                                        ' added. A window with only branch rows or no rows leaves
                                        ' end_Iz_pn unchanged, so its earlier value, 0 at the
                                        ' start of a block, is written again.
                                        DataGridView1.Rows(o + (kol * (d - 1))).Cells(12).Value = Format(end_Iz_pn, "0.00")

                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                ' When no row in any block had a load, the button is not turned green, so the
                ' calculation can be run again.
                If n = 0 Then
                    MsgBox("На данном участке НЕТ нагрузки!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Button1.Text = "РАСЧЕТ ВЫПОЛНЕН"
                    Button1.BackColor = Color.Green
                    Try
                        ' Each circuit's section holds only its failing-pole and missing-wire
                        ' lists. The phase-current, drop and neutral sections of the
                        ' single-circuit summary are not built on this path.
                        Dim itogi As String = ""
                        ' One summary section is built per circuit. The pole lists are cleared
                        ' after each section so they do not carry into the next circuit.
                        For l = 1 To ComboBox8.Items.Count - 1
                            For i = 1 To kol - 1

                                ' The red test covers cells 11 to 14 of the block's pole rows,
                                ' from 1 to kol − 1, so head rows are never listed. Branch rows
                                ' are included, since cell 18 is not checked.
                                If DataGridView1.Rows(i + (kol * (l - 1))).Cells(11).Style.BackColor = Color.Red Or DataGridView1.Rows(i + (kol * (l - 1))).Cells(12).Style.BackColor = Color.Red Or DataGridView1.Rows(i + (kol * (l - 1))).Cells(13).Style.BackColor = Color.Red Or DataGridView1.Rows(i + (kol * (l - 1))).Cells(14).Style.BackColor = Color.Red Then
                                    otvetv = otvetv + DataGridView1.Rows(i + (kol * (l - 1))).Cells(0).Value + " , "
                                End If

                            Next i
                            If otvetv <> "" Then
                                otvetv = "НЕ выполняются условия на опоре №:" & Chr(13) & otvetv.Substring(0, otvetv.Length - 3) & Chr(13)
                            End If
                            For i = 1 To kol - 1

                                If DataGridView1.Rows(i + (kol * (l - 1))).Cells(4).Style.BackColor = Color.Red Then
                                    proverka_nagr = proverka_nagr + DataGridView1.Rows(i + (kol * (l - 1))).Cells(0).Value + " , "
                                End If

                            Next i
                            If proverka_nagr <> "" Then
                                proverka_nagr = "В БАЗЕ отсутствует провод на опоре №:" & Chr(13) & proverka_nagr.Substring(0, proverka_nagr.Length - 3) & Chr(13)
                            End If
                            ' predupr is never filled in this mode, so no asymmetry warning
                            ' appears here.
                            itogi = itogi + "Расчет цепи №" & CStr(l) & " ВЫПОЛНЕН" & Chr(13) & otvetv & proverka_nagr & predupr
                            otvetv = ""
                            proverka_nagr = ""
                            predupr = ""
                        Next

                        ' All circuits are reported in one message.
                        MsgBox(itogi, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try

100:    DataGridView1.Visible = True
        ' koff returns to 0 on every path, including the early exits that jump to label 100, which
        ' also shows the grid again.
        koff = 0
    End Sub


End Class
