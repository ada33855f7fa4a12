' Runs the cable-line calculation started by ToolStripButton2. It may first ask for confirmation,
' then checks the required inputs and reads cable data from column 1 of DataGridView1, network and
' laying data from text and combo boxes, and per-section lengths from columns 1–8 of
' DataGridView10. From these it derives diameters, conductor and screen resistances, phase
' reactances, section screen voltages, the dielectric term QL and thermal resistances. It then
' solves fixed-point loops for a surface term, the surface temperature, the heat passed to a tray
' and the conductor temperature, followed by the permissible current FK_ST and the short-circuit
' values Term11 and term15st. Intermediate values go to fixed slots of the rezultat array,
' per-section rows are appended to DataGridView100 and DataGridView101, and summaries go to text
' boxes. The TRAN field controls the prompt, the closing tab switch with its toast, and the error
' message.
Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    'расчет
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Everything below runs inside this Try. A failed conversion or lookup anywhere jumps to
        ' the Catch at the very end, and controls and rezultat slots already filled keep their new
        ' values.
        Try

            ' The confirmation prompt appears only when TRAN is 0. With any other TRAN the run
            ' starts at once, and at the end it neither switches tabs nor shows the toast or the
            ' error message.
            If TRAN = 0 Then
                Dim message01, caption01 As String
                Dim buttons01 As MsgBoxStyle
                Dim response01 As MsgBoxResult
                message01 = "Вы уверены, что хотите ВЫПОЛНИТЬ расчёт???"    ' Define message.
                buttons01 = MsgBoxStyle.YesNoCancel    ' Define buttons.
                caption01 = "Сообщение"     ' Define title.
                ' Only "Yes" lets the calculation continue.
                response01 = MsgBox(message01, buttons01 + MsgBoxStyle.Question + TopMostMsg, caption01)    ' Display message.
                If response01 = vbNo Or response01 = vbCancel Or response01 = vbAbort Or response01 = vbIgnore Then
                    Exit Sub
                End If
            End If

            ' OBNULENIE runs before any input is checked, so it takes effect even on runs that a
            ' check below stops.
            OBNULENIE()
            'заменяем пустые ячейки 0
            'для dataGrtidW10 (вкладка Длины КЛ)
            Me.DataGridView10.CurrentCell = Nothing
            Me.DataGridView10.ClearSelection()
            ' Every cell except column 0 that is empty or Nothing becomes the text "0". The column
            ' sums, the reduced-length and voltage loops and the CDbl reads of row 0 then see a
            ' number. Column 0 holds the section label, which is copied into the result grids.
            For ii = 0 To Me.DataGridView10.RowCount - 1 Step 1
                For zz As Integer = 1 To Me.DataGridView10.ColumnCount - 1
                    If DataGridView10.Item(zz, ii).Value = "" Or DataGridView10.Item(zz, ii).Value = Nothing Then
                        DataGridView10.Item(zz, ii).Value = "0"
                    End If
                Next
            Next
            ' This inner Try has an empty Catch. If any check throws, the remaining checks are
            ' skipped and the calculation goes on as though they had passed.
            Try
                ' Only an empty text or the exact text "0" is rejected. Texts such as "0.0" pass
                ' this check, and a non-number passes too, failing later when it is converted to
                ' Double.
                If Me.TextBox1.Text = "" Or Me.TextBox1.Text = "0" Then
                    MsgBox("Укажите номинальное напряжение сети (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If Me.TextBox4.Text = "" Or Me.TextBox4.Text = "0" Then
                    MsgBox("Укажите ток нормального режима (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If Me.TextBox6.Text = "" Or Me.TextBox6.Text = "0" Then
                    MsgBox("Укажите ток однофазного КЗ (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If Me.TextBox7.Text = "" Or Me.TextBox7.Text = "0" Then
                    MsgBox("Укажите длительность тока КЗ (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If Me.TextBox8.Text = "" Or Me.TextBox8.Text = "0" Then
                    MsgBox("Укажите коэффициент нагрузки (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                'проверка на то, чтобы были указаны конфигурации проложения кабеля
                If Me.ComboBox201.Text = Nothing Or Me.ComboBox202.Text = Nothing Then
                    MsgBox("Укажите конфигурацию расположения кабеля (вкладка параметры прокладки)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If Me.ComboBox203.Text = Nothing Then
                    MsgBox("Укажите способ заземления экранов (вкладка параметры прокладки)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If

                ' SelectedIndex 0–4, 6 and 7 skip the pipe checks. Any other index, including 5
                ' and every index from 8 up, requires the pipe diameter and wall thickness.
                If ((Me.ComboBox202.SelectedIndex >= 0 And Me.ComboBox202.SelectedIndex < 5) Or Me.ComboBox202.SelectedIndex = 6 Or Me.ComboBox202.SelectedIndex = 7) Then
                    ' Jumps to label 99, past the pipe and case checks, straight to the
                    ' micro-tunnel check.
                    GoTo 99
                Else
                    If Me.TextBox204.Text = "" Or Me.TextBox204.Text = "0" Then
                        MsgBox("Укажите диаметр трубы для прокладки в трубах (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                    If Me.TextBox205.Text = "" Or Me.TextBox205.Text = "0" Then
                        MsgBox("Укажите толщину стенки трубы для прокладки в трубах (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                    ' Index 13 alone also requires the case material and the case dimensions.
                    If Me.ComboBox202.SelectedIndex = 13 Then
                        If Me.ComboBox208.Text = Nothing Then
                            MsgBox("Укажите материал футляра для прокладки в трубах в футляре (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                        If Me.TextBox209.Text = "" Or Me.TextBox209.Text = "0" Then
                            MsgBox("Укажите диаметр футляра для прокладки в трубах в футляре (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                        If Me.TextBox210.Text = "" Or Me.TextBox210.Text = "0" Then
                            MsgBox("Укажите толщину стенки футляра для прокладки в трубах в футляре (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If
                End If
99:
                ' For a micro-tunnel the diameter comes from TextBox209, the same box used for the
                ' case diameter. That value later becomes HTO.
                If Me.ComboBox211.Text = "Да" Then
                    If Me.TextBox209.Text = "" Or Me.TextBox209.Text = "0" Then 'диаметр микротоннеля при прокладке кабелей в микротоннелях
                        MsgBox("Укажите диаметр футляра/микротоннеля для прокладки в микротоннеле (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If
                ' When ComboBox212 is "Да" both block dimensions must be set, because they feed
                ' the equivalent diameter HTO computed further down.
                If Me.ComboBox212.Text = "Да" Then
                    If Me.TextBox214.Text = "" Or Me.TextBox214.Text = "0" Or Me.TextBox215.Text = "" Or Me.TextBox215.Text = "0" Then
                        MsgBox("Укажите размеры блока для прокладки в блоке (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If
                ' A tray run is allowed only for ComboBox202 indexes up to 5. It needs the tray
                ' depth and width, which later form DU_PR_VVOD.
                If ComboBox216.Text = "Да" Then
                    If Me.ComboBox202.SelectedIndex > 5 Then
                        MsgBox("Укажите конфигурацию расположения кабелей 1-6 (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                    If Me.TextBox217.Text = "" Or Me.TextBox217.Text = "0" Then
                        MsgBox("Укажите глубину лотка для прокладки в лотке (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                    If Me.TextBox218.Text = "" Or Me.TextBox218.Text = "0" Then
                        MsgBox("Укажите ширину лотка для прокладки в лотке (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If
                ' Only the exact texts "1", "2" or "3" are accepted, so "2.0" or " 2" are refused.
                ' With more than one circuit, TextBox220 must also be set, because the mutual
                ' heating terms below divide by it.
                If Me.TextBox219.Text <> "1" And Me.TextBox219.Text <> "2" And Me.TextBox219.Text <> "3" Then
                    MsgBox("Укажите количество одинаковых нагруженных цепей 1...3 (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Else
                    If Me.TextBox219.Text <> "1" Then
                        If Me.TextBox220.Text = "" Or Me.TextBox220.Text = "0" Then
                            MsgBox("Укажите расстояние между соседними одинаково нагруженными цепями (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If
                End If
                If Me.TextBox221.Text = "" Or Me.TextBox221.Text = "0" Then
                    MsgBox("Укажите среднюю глубину до оси кабельной линии (вкладка параметры сети)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If Me.DataGridView10.RowCount = 0 Then
                    MsgBox("Добавьте длины кабельной линии (вкладка длины КЛ)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If Me.ComboBox203.SelectedIndex = 0 Then
                    ' With ComboBox203 at index 0, the number of sections must be a multiple of
                    ' three. Six rows give 6/3 = 2 = Truncate(2) and pass; four rows give 1.333
                    ' against 1 and stop. Later loops assign rows to phases by row index modulo
                    ' three.
                    If Me.DataGridView10.RowCount / 3 <> Math.Truncate(Me.DataGridView10.RowCount / 3) Then
                        MsgBox("При транспозиции количество секций д.б. кратно трём (вкладка длины КЛ)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If
                If Me.TextBox501.Text = "" Or Me.TextBox501.Text = "0" Then
                    MsgBox("Укажите температуру окружающей среды (вкладка прочее)!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Tunnel temperature is demanded only for a micro-tunnel, yet TextBox502 is
                ' converted to T_tonn on every run.
                If Me.ComboBox211.Text = "Да" Then
                    If (Me.TextBox502.Text = "" Or Me.TextBox502.Text = "0") Then
                        MsgBox("Укажите температуру в тоннеле (вкладка прочее)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If
                'проверка наличия сечения
                Try
                    ' Rows 3–5 and 7–16 of column 1 must be non-empty; a Nothing value also equals
                    ' "". If DataGridView1 has too few rows, the lookup throws, the empty Catch
                    ' swallows it and this check is skipped.
                    If DataGridView1.Item(1, 3).Value = "" Or DataGridView1.Item(1, 4).Value = "" Or DataGridView1.Item(1, 5).Value = "" Or DataGridView1.Item(1, 7).Value = "" Or DataGridView1.Item(1, 8).Value = "" Or DataGridView1.Item(1, 9).Value = "" Or DataGridView1.Item(1, 10).Value = "" Or DataGridView1.Item(1, 11).Value = "" Or DataGridView1.Item(1, 12).Value = "" Or DataGridView1.Item(1, 13).Value = "" Or DataGridView1.Item(1, 14).Value = "" Or DataGridView1.Item(1, 15).Value = "" Or DataGridView1.Item(1, 16).Value = "" Then
                        MsgBox("Укажите параметры кабеля (вкладка параметры кабеля)!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try

            '-----------------------------------------------------------------
            'исходные данные
            Dim d As Double
            ' From here every text box and grid cell is converted to Double implicitly. This
            ' includes boxes validated only for some layouts (tunnel temperature, case, pipe,
            ' block, tray, circuit spacing), so an empty or non-numeric one throws and ends the
            ' run in the outer Catch.
            Dim Npro As Double
            ' Cable data all come from column 1 of DataGridView1, addressed by fixed row number.
            ' The row order of that grid is therefore a precondition of the whole method.
            d = DataGridView1.Item(1, 9).Value
            Npro = TextBox2.Text
            Dim T_jily As Double = DataGridView1.Item(1, 11).Value
            Dim T_okr As Double = TextBox501.Text
            Dim T_tonn As Double = TextBox502.Text
            Dim T_ekr As Double = DataGridView1.Item(1, 17).Value
            Dim D_futl As Double = TextBox209.Text
            Dim S_futl As Double = TextBox210.Text
            Dim D_trub As Double = TextBox204.Text
            Dim S_trub As Double = TextBox205.Text
            Dim D_kab As Double = DataGridView1.Item(1, 10).Value
            Dim S_dist1 As Double = TextBox206.Text
            Dim S_dist2 As Double = TextBox207.Text
            Dim D_jily As Double = DataGridView1.Item(1, 8).Value
            Dim Tol_ekr_jil As Double = DataGridView1.Item(1, 16).Value
            Dim Tol_izol As Double = DataGridView1.Item(1, 20).Value
            Dim Tol_ekr_izol As Double = DataGridView1.Item(1, 21).Value
            Dim Tol_podl As Double = DataGridView1.Item(1, 22).Value
            Dim Tol_ekr As Double = DataGridView1.Item(1, 15).Value
            Dim Tol_obol As Double = DataGridView1.Item(1, 24).Value
            Dim Tol_lenty As Double = DataGridView1.Item(1, 23).Value
            Dim U_nom As Double = DataGridView1.Item(1, 3).Value
            Dim TgDelta As Double = DataGridView1.Item(1, 33).Value
            Dim Eps As Double = DataGridView1.Item(1, 34).Value
            Dim C_zad As Double = 0
            ' Row 19 is optional. Left empty, C_zad stays 0 and the capacitance is computed from
            ' the diameters instead of taken as given.
            If DataGridView1.Item(1, 19).Value <> "" Then C_zad = DataGridView1.Item(1, 19).Value
            Dim Sech_ekr As Double = DataGridView1.Item(1, 12).Value
            Dim I_nom As Double = TextBox4.Text
            Dim Rho_zem As Double = TextBox505.Text
            Dim I_kz As Double = TextBox6.Text
            Dim RhoT_izol As Double = DataGridView1.Item(1, 25).Value
            Dim RhoT_obol As Double = DataGridView1.Item(1, 27).Value
            Dim RhoT_nar As Double = DataGridView1.Item(1, 26).Value
            Dim N_cep As Double = TextBox219.Text
            ' KS starts as the circuit count but is replaced in the thermal part, by N_cep or by 1
            ' depending on ComboBox213.
            Dim KS As Double = TextBox219.Text
            Dim Blok_A As Double = TextBox214.Text
            Dim Blok_B As Double = TextBox215.Text
            Dim H_gl As Double = TextBox221.Text
            Dim RhoT_grunt As Double = TextBox503.Text
            Dim S_cep As Double = TextBox220.Text
            Dim RhoT_zasyp As Double = TextBox504.Text
            Dim RhoT_futl As Double = TextBox507.Text
            Dim RhoT_trub As Double = TextBox506.Text
            Dim K_nagr As Double = TextBox8.Text
            Dim H_lotka As Double = TextBox217.Text
            Dim B_lotka As Double = TextBox218.Text
            Dim Kab_P31 As Double = DataGridView1.Item(1, 31).Value
            Dim Kab_P36 As Double = DataGridView1.Item(1, 36).Value
            Dim T_kz As Double = TextBox7.Text
            Dim Sech_jily As Double = DataGridView1.Item(1, 18).Value
            Dim Kab_P5 As Double = DataGridView1.Item(1, 5).Value
            Dim T_kon_jily As Double = DataGridView1.Item(1, 28).Value
            Dim Kab_P30 As Double = DataGridView1.Item(1, 30).Value
            Dim Kab_P32 As Double = DataGridView1.Item(1, 32).Value
            Dim T_kon_ekr As Double = DataGridView1.Item(1, 29).Value
            Dim D_provod1 As Double = TextBox30.Text
            Dim D_provod2 As Double = TextBox90.Text

            ' Every conductor resistance below (PER1, Rtc1, Rtc3 and the temperature loop) starts
            ' from the row 9 value scaled by 1/1000. Each intermediate result goes to a fixed
            ' rezultat slot. Slots are not filled in numeric order and some hold text, so a
            ' quantity is identified by its slot number, not by where it is computed.
            Dim R20_jily As Double = d / 1000
            rezultat(24) = R20_jily
            Dim alfa_jily As Double = 0
            ' Any conductor material other than the exact text "Медь", including an empty cell,
            ' gets the second coefficient. For example, R20_jily = 7.54e-5 and T_jily = 90 give
            ' PER1 = 7.54e-5 × (1 + 0.00393 × 70) ≈ 9.61e-5 for copper.
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then
                alfa_jily = 0.00393
            Else
                alfa_jily = 0.00403
            End If
            Dim alfa_ekr As Double = 0
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then
                alfa_ekr = 0.00393
            Else
                alfa_ekr = 0.00403
            End If

            'расчет L10, L_WERTH, L_LOW -----------------------------------------------
            Dim L10 As Double = T_jily - T_okr
            ' L10 and L_WERTH are T_jily minus the ambient and the tunnel temperature, for example
            ' 90 − 15 = 75. They are the driving differences in the current equations near the
            ' end.
            rezultat(1) = L10
            Dim L_WERTH As Double = T_jily - T_tonn
            rezultat(2) = L_WERTH
            ' Each inner diameter is the outer one less two walls; a case of 250 with 14.2 walls
            ' gives 221.6.
            Dim L_LOW As Double = D_futl - 2 * S_futl
            rezultat(3) = L_LOW
            Dim L_CROSS As Double = D_trub - 2 * S_trub
            rezultat(4) = L_CROSS
            Dim LPRO As Double = D_kab
            rezultat(5) = LPRO
            ' LL starts as the pipe diameter and falls back to the cable diameter when that is 0,
            ' as do both spacings. As long as LPRO is nonzero, none of the logarithms below takes
            ' log(0).
            Dim LL As Double = D_trub
            rezultat(6) = LL
            'расчет массива Y, Z
            Dim SUM_Y17 As Double = 0
            ' There is one sum per length column of DataGridView10, but the names do not follow
            ' column order. Columns 1, 3, 5 and 7 feed SUM_Y17, SUM_Y15, SUM_Y16 and SUM_Y12,
            ' which use plain distances. Columns 2, 4, 6 and 8 feed SUM_Y13, SUM_Y11, SUM_Y14 and
            ' SUM_Y18, which use distances scaled by 2^(1/3).
            Dim SUM_Y13 As Double = 0
            Dim SUM_Y15 As Double = 0
            Dim SUM_Y11 As Double = 0
            Dim SUM_Y16 As Double = 0
            Dim SUM_Y14 As Double = 0
            Dim SUM_Y12 As Double = 0
            Dim SUM_Y18 As Double = 0
            Dim SUMY As Double
            Dim lastRow As Integer = Me.DataGridView10.RowCount - 1
            For ctr As Integer = 0 To lastRow Step 1
                ' Cell values are added late-bound. The "0" strings written above convert without
                ' trouble, while any non-numeric text throws to the outer Catch.
                SUM_Y17 = SUM_Y17 + DataGridView10.Item(1, ctr).Value
                SUM_Y13 = SUM_Y13 + DataGridView10.Item(2, ctr).Value
                SUM_Y15 = SUM_Y15 + DataGridView10.Item(3, ctr).Value
                SUM_Y11 = SUM_Y11 + DataGridView10.Item(4, ctr).Value
                SUM_Y16 = SUM_Y16 + DataGridView10.Item(5, ctr).Value
                SUM_Y14 = SUM_Y14 + DataGridView10.Item(6, ctr).Value
                SUM_Y12 = SUM_Y12 + DataGridView10.Item(7, ctr).Value
                SUM_Y18 = SUM_Y18 + DataGridView10.Item(8, ctr).Value
            Next
            SUMY = SUM_Y17 + SUM_Y13 + SUM_Y15 + SUM_Y11 + SUM_Y16 + SUM_Y14 + SUM_Y12 + SUM_Y18
            ' If all lengths are zero the run stops. This also keeps SUMY, which divides both the
            ' geometric mean and ixo1, from being 0.
            If SUMY = 0 Then
                MsgBox("Укажите длины кабельной линии (вкладка длины КЛ)!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
            If LL = 0 Then LL = LPRO
            If S_dist1 = 0 Then S_dist1 = LPRO
            If S_dist2 = 0 Then S_dist2 = LPRO

            'среднегеометрическое расстояние
            Dim S_geom As Double = Math.Exp((SUM_Y17 * Math.Log(LPRO) + SUM_Y15 * Math.Log(LL) + SUM_Y16 * Math.Log(S_dist1) + SUM_Y12 * Math.Log(S_dist2) + SUM_Y13 * Math.Log(2 ^ (1 / 3) * LPRO) + SUM_Y11 * Math.Log(2 ^ (1 / 3) * LL) + SUM_Y14 * Math.Log(2 ^ (1 / 3) * S_dist1) + SUM_Y18 * Math.Log(2 ^ (1 / 3) * S_dist2)) / (SUM_Y17 + SUM_Y15 + SUM_Y16 + SUM_Y12 + SUM_Y13 + SUM_Y11 + SUM_Y14 + SUM_Y18))
            rezultat(7) = S_geom

            'расчет массива f
            Dim f1 As Double = D_jily + 2 * Tol_ekr_jil
            ' f1–f5 are successive diameters built outward from D_jily by adding twice each
            ' thickness. For example, D_jily 30, Tol_ekr_jil 1.5, Tol_izol 16, Tol_ekr_izol 1 and
            ' Tol_podl 2 give f1 = 33, f2 = 65, f3 = 67 and f4 = 71.
            rezultat(8) = f1
            Dim f2 As Double = D_jily + 2 * (Tol_ekr_jil + Tol_izol)
            rezultat(9) = f2
            Dim f3 As Double = D_jily + 2 * (Tol_ekr_jil + Tol_izol + Tol_ekr_izol)
            rezultat(10) = f3
            Dim f4 As Double = D_jily + 2 * (Tol_ekr_jil + Tol_izol + Tol_ekr_izol + Tol_podl)
            rezultat(11) = f4
            Dim f5 As Double = f4 + 2 * Tol_ekr
            rezultat(12) = f5

            ' f8 lies midway between f4 and f5. Half of it, R_ekr_sr, is the radius used in every
            ' reactance logarithm below.
            Dim f8 As Double = (f5 + f4) / 2
            rezultat(13) = f8

            ' Tol_ekr is overwritten with (f5 − f4)/2, which equals the input up to rounding.
            ' kdrk, the R*t terms, SJ_2 and DSOB_2 read this variable.
            Tol_ekr = (f5 - f4) / 2
            rezultat(14) = Tol_ekr

            Dim f9 As Double = f5 + 2 * (Tol_lenty + Tol_obol)
            rezultat(15) = f9
            ' f14 is half the difference between D_kab and the built-up diameter f9. It goes
            ' negative if the listed thicknesses add up to more than D_kab.
            Dim f14 As Double = (D_kab - f9) / 2
            rezultat(16) = f14

            ' This is U_nom × 1000 / √3; for example, 110 gives ≈ 63508.5.
            Dim U_phase As Double = U_nom * 1000 / Math.Sqrt(3)
            rezultat(17) = U_phase

            'расчет C0 -----------------------------------------------
            Dim C0 As Double = 0
            ' With no given value, the capacitance comes from the log of f2/f1. For example, Eps
            ' 2.4 and f2/f1 = 65/33 give ln = 0.678 and C0 ≈ 55.63e-12 × 2.4 / 0.678 ≈ 1.97e-10.
            ' Slot 18 stays 0 here, so a nonzero slot 18 marks a given capacitance.
            If C_zad = 0 Then
                C0 = 55.631322709768053 * 10 ^ -12 * Eps / (Math.Log(f2 / f1))
                rezultat(18) = 0
                rezultat(19) = C0
            Else
                ' The given value is scaled by 1e-9 and stored in both slot 18 and slot 19.
                C0 = Val(C_zad) * 0.000000001
                rezultat(18) = C0
                rezultat(19) = C0
            End If
            'расчет C0 закончен -----------------------------------------------
            rezultat(20) = 2 * Math.PI * Npro
            'расчет QL -----------------------------------------------
            Dim QL As Double = 2 * Math.PI * Npro * C0 * U_phase * U_phase * TgDelta
            ' QL = ω·C0·U²·tgδ. With ω = 314.16, C0 = 1.97e-10, U = 63508.5 and TgDelta 0.001, it
            ' is about 0.25. It is added as a heat source in every thermal balance below.
            rezultat(21) = QL
            Dim PER1 As Double = R20_jily * (1 + alfa_jily * (T_jily - 20))
            rezultat(22) = PER1
            rezultat(23) = alfa_jily
            'расчет ks1,ks2,kp,kp2 ------------------------------------------------------

            Dim Ks1 As Double = 0
            Dim Ks2 As Double = 0
            ' The values chosen here from the conductor construction reach only slots 27 and 30.
            ' Ks1 and Ks2 are reset to 0.52 and 0.8 before Kp1 and Kp2 use them, so Kp1 and Kp2
            ' always use that fixed pair.
            If Me.DataGridView1.Item(1, 7).Value = "Сегментированная" Then
                Ks1 = 0.435
                Ks2 = 0.37
            Else
                Ks1 = 1
                Ks2 = 0.8
            End If
            rezultat(30) = Ks2
            rezultat(27) = Ks1
            Ks1 = 0.52
            Ks2 = 0.8
            ' Kp1 = √(25.1327·Npro·1e-7·Ks1/PER1). With Npro = 50, Ks1 = 0.52 and PER1 = 9.61e-5,
            ' this is √0.680 ≈ 0.824. KP1B = 0.824⁴/(192 + 0.8·0.824⁴) ≈ 0.0024.
            Dim Kp1 As Double = Math.Sqrt(25.132741228718345 * Npro * 0.0000001 * Ks1 / PER1)
            rezultat(26) = Kp1
            Dim KP1B As Double = Kp1 ^ 4 / (192 + 0.8 * Kp1 ^ 4)
            rezultat(25) = KP1B

            Dim Kp2 As Double = Math.Sqrt(25.132741228718345 * Npro * 0.0000001 * Ks2 / PER1)
            rezultat(29) = Kp2
            'расчет ks1,ks2,kp,kp2 закончен ------------------------------------------------------

            'расчет S
            Dim S As Double = 0
            ' S is chosen by matching the exact label text of ComboBox202. A text that matches
            ' none of the fourteen labels leaves S at 0, and the ratios over S below become
            ' infinite or NaN instead of throwing.
            If Me.ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then
                S = S_dist1
            End If
            If Me.ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then
                S = D_kab
            End If
            If Me.ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then
                S = S_dist1
            End If
            If Me.ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then
                S = D_kab
            End If
            If Me.ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then
                S = S_dist1
            End If
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                S = D_trub
            End If
            If Me.ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then
                S = D_kab
            End If
            If Me.ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then
                S = D_kab
            End If
            If Me.ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then
                S = D_trub
            End If
            If Me.ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then
                S = D_trub
            End If
            If Me.ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then
                S = S_dist2
            End If
            If Me.ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then
                S = S_dist2
            End If
            If Me.ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then
                S = S_dist2
            End If
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                S = D_trub
            End If
            rezultat(31) = S

            ' The pattern is k·(d/S)²·(0.312(d/S)² + 1.18/(k + 0.27)) with k = Kp2⁴/(192 +
            ' 0.8·Kp2⁴). For example, Kp2 ≈ 1.023 gives k ≈ 0.00567, and D_jily/S = 0.3 then gives
            ' 0.00567 × 0.09 × 4.309 ≈ 0.0022. yqcp3 repeats the pattern with S_geom in place of
            ' S.
            Dim yqcp1 As Double = (Kp2 ^ 4 / (192 + 0.8 * Kp2 ^ 4)) * (D_jily / S) ^ 2 * (0.312 * (D_jily / S) ^ 2 + 1.18 / ((Kp2 ^ 4 / (192 + 0.8 * Kp2 ^ 4)) + 0.27))
            rezultat(28) = yqcp1

            Dim yqcp3 As Double = (Kp2 ^ 4 / (192 + 0.8 * Kp2 ^ 4)) * (D_jily / S_geom) ^ 2 * (0.312 * (D_jily / S_geom) ^ 2 + 1.18 / ((Kp2 ^ 4 / (192 + 0.8 * Kp2 ^ 4)) + 0.27))
            rezultat(32) = yqcp3
            '-----------------------------------
            Dim Rtc1 As Double = PER1 * (1 + KP1B + yqcp1)
            ' Rtc1 and Rtc3 scale PER1 by (1 + KP1B + yqcp1) and (1 + KP1B + yqcp3). Rtc3 feeds
            ' the loss ratios and all thermal and current formulas below, while Rtc1 is used only
            ' by XC_material.
            rezultat(33) = Rtc1
            Dim Rtc3 As Double = PER1 * (1 + KP1B + yqcp3)
            rezultat(34) = Rtc3

            'per20, per80, kper - сопротивление экрана кабеля

            Dim per20 As Double
            ' The screen resistivity depends on the exact text "Медь" in row 13; any other text
            ' takes the second value.
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then
                per20 = 0.000000017241
            Else
                per20 = 0.000000028264
            End If
            rezultat(36) = per20
            Dim kper As Double = 1.05
            rezultat(37) = kper
            ' per80 scales per20 by 1000 and kper and divides by Sech_ekr × 1e-6. per40 takes it
            ' back by 0.001 and corrects it to T_ekr. For copper with Sech_ekr 95 and T_ekr 70:
            ' 1.7241e-8·1000·1.05/9.5e-5 ≈ 0.1906, and per40 ≈ 1.906e-4 × 1.1965 ≈ 2.28e-4.
            Dim per80 As Double = per20 * 1000 * kper / (Sech_ekr * 0.000001)
            rezultat(35) = per80
            Dim per40 As Double = per80 * 0.001 * (1 + alfa_ekr * (T_ekr - 20))
            rezultat(38) = per40

            'расчет d(S-s),dl(эквивалентный диаметр вспомогательного проводника)
            Dim DS_S As Double = 2 * Math.Sqrt((f4 / 2) ^ 2 + Sech_ekr / Math.PI)
            rezultat(42) = DS_S
            Dim DL As Double = ((DS_S - f4) / (DS_S + f4)) * ((DS_S + 2 * f4) / (DS_S + f4)) ^ 2
            rezultat(41) = DL


            'расчет kfi, kad, kz
            Dim Kfi As Double = Math.Sqrt(25.132741228718345 * Npro * 0.0000001 * DL / per40)
            rezultat(40) = Kfi
            Dim Kad As Double = Kfi ^ 4 / (192 + 0.8 * Kfi ^ 4)
            rezultat(39) = Kad
            Dim Kz As Double = 0.8
            rezultat(45) = Kz
            Dim Kfiz As Double = Math.Sqrt(25.132741228718345 * Npro * 0.0000001 * Kz / per40)
            rezultat(44) = Kfiz
            Dim kzS1 As Double = (Kfiz ^ 4 / (192 + 0.8 * Kfiz ^ 4)) * (f5 / S) ^ 2 * (0.312 * (f5 / S) ^ 2 + 1.18 / ((Kfiz ^ 4 / (192 + 0.8 * Kfiz ^ 4)) + 0.27))
            rezultat(43) = kzS1
            Dim kzs3 As Double = (Kfiz ^ 4 / (192 + 0.8 * Kfiz ^ 4)) * (f5 / S_geom) ^ 2 * (0.312 * (f5 / S_geom) ^ 2 + 1.18 / ((Kfiz ^ 4 / (192 + 0.8 * Kfiz ^ 4)) + 0.27))
            rezultat(46) = kzs3
            Dim Rt_1 As Double = per40 * (1 + Kad + kzS1)
            rezultat(47) = Rt_1
            Dim Rt_3 As Double = per40 * (1 + Kad + kzs3)
            rezultat(48) = Rt_3
            'расчет kfi, kad, kz закончен -------------------------------------

            'расчет mu, x(fase1...3), x(fase0)
            Dim Ww As Double = 2 * Math.PI * Npro ' 2pi*f
            Dim MU0 As Double = 1.2566370614359173E-06
            Dim R_jily As Double = D_jily / 2
            Dim R_ekr_vn As Double = f4 / 2
            Dim R_ekr_sr As Double = f8 / 2
            Dim R_ekr_nar As Double = f5 / 2
            Dim R_kab As Double = D_kab / 2

            ' There is one reactance per length column: the plain distance for A1, B1, C1 and C3,
            ' and the distance times 2^(1/3) for the 01 variants. For example, Npro 50, LPRO = 100
            ' and R_ekr_sr = 36 give 6.283e-5·ln 2.778 ≈ 6.42e-5; the 01 form adds ln 2^(1/3) ≈
            ' 0.231 inside the log, giving ≈ 7.87e-5.
            Dim X_Fazn_A1 As Double = Ww * MU0 * Math.Log(LPRO / R_ekr_sr) / (2 * Math.PI)
            Dim X_Fazn_A01 As Double = Ww * MU0 * Math.Log(2 ^ (1 / 3) * LPRO / R_ekr_sr) / (2 * Math.PI)
            rezultat(49) = X_Fazn_A1
            rezultat(50) = X_Fazn_A01

            Dim X_Fazn_B1 As Double = Ww * MU0 * Math.Log(LL / R_ekr_sr) / (2 * Math.PI)
            Dim X_Fazn_B01 As Double = Ww * MU0 * Math.Log(2 ^ (1 / 3) * LL / R_ekr_sr) / (2 * Math.PI)
            rezultat(51) = X_Fazn_B1
            rezultat(52) = X_Fazn_B01

            Dim X_Fazn_C1 As Double = Ww * MU0 * Math.Log(S_dist1 / R_ekr_sr) / (2 * Math.PI)
            Dim X_Fazn_C01 As Double = Ww * MU0 * Math.Log(2 ^ (1 / 3) * S_dist1 / R_ekr_sr) / (2 * Math.PI)
            rezultat(53) = X_Fazn_C1
            rezultat(54) = X_Fazn_C01

            Dim X_Fazn_C3 As Double = 0
            If Me.ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then
                ' Only label 11 scales S_dist2 by 2^(1/6) for the seventh column; every other
                ' label uses S_dist2 unchanged.
                X_Fazn_C3 = Ww * MU0 * Math.Log(2 ^ (1 / 6) * S_dist2 / R_ekr_sr) / (2 * Math.PI)
            Else
                X_Fazn_C3 = Ww * MU0 * Math.Log(S_dist2 / R_ekr_sr) / (2 * Math.PI)
            End If
            Dim X_Fazn_D01 As Double = Ww * MU0 * Math.Log(2 ^ (1 / 3) * S_dist2 / R_ekr_sr) / (2 * Math.PI)
            rezultat(55) = X_Fazn_C3
            rezultat(56) = X_Fazn_D01

            ' Each reactance is multiplied by I_nom·1000; for example, 6.42e-5 × 800 × 1000 ≈
            ' 51.4. Slots 57–60 receive "plain/01" text pairs rounded to whole numbers, not
            ' numbers.
            Dim xA1 As Double = X_Fazn_A1 * I_nom * 1000
            Dim xB1 As Double = X_Fazn_B1 * I_nom * 1000
            Dim xc1 As Double = X_Fazn_C1 * I_nom * 1000
            Dim xd1 As Double = X_Fazn_C3 * I_nom * 1000
            Dim xA01 As Double = X_Fazn_A01 * I_nom * 1000
            Dim xB01 As Double = X_Fazn_B01 * I_nom * 1000
            Dim xc01 As Double = X_Fazn_C01 * I_nom * 1000
            Dim xd01 As Double = X_Fazn_D01 * I_nom * 1000
            rezultat(57) = Format((xA1), "0.") + "/" + Format((xA01), "0.")
            rezultat(58) = Format((xB1), "0.") + "/" + Format((xB01), "0.")
            rezultat(59) = Format((xc1), "0.") + "/" + Format((xc01), "0.")
            rezultat(60) = Format((xd1), "0.") + "/" + Format((xd01), "0.")
            'расчет abcdf1  f01
            Dim a1 As Double = xA1 / xA1
            Dim f1_1 As Double = xA01 / xA1
            Dim b1 As Double = xB1 / xA1
            Dim f2_1 As Double = xB01 / xA1
            Dim c1 As Double = xc1 / xA1
            Dim f3_1 As Double = xc01 / xA1
            Dim d1 As Double = xd1 / xA1
            Dim f4_1 As Double = xd01 / xA1
            ' LL, S_dist1 and S_dist2 were replaced by LPRO when zero, so the three later zero
            ' branches can only fire together with this one, when LPRO (D_kab) is 0. Zeroing the
            ' factors and reactances drops those columns from the reduced lengths and the screen
            ' voltages.
            If LPRO = 0 Then
                Me.TextBox301.Text = "---"
                Me.TextBox305.Text = "---"
                a1 = 0
                f1_1 = 0
                X_Fazn_A1 = 0
                X_Fazn_A01 = 0
            Else
                Me.TextBox301.Text = Format(a1, "0.000")
                Me.TextBox305.Text = Format(f1_1, "0.000")
            End If
            If LL = 0 Then
                Me.TextBox302.Text = "---"
                Me.TextBox306.Text = "---"
                b1 = 0
                f2_1 = 0
                X_Fazn_B1 = 0
                X_Fazn_B01 = 0
            Else
                Me.TextBox302.Text = Format(b1, "0.000")
                Me.TextBox306.Text = Format(f2_1, "0.000")
            End If
            If S_dist1 = 0 Then
                Me.TextBox303.Text = "---"
                Me.TextBox307.Text = "---"
                c1 = 0
                f3_1 = 0
                X_Fazn_C1 = 0
                X_Fazn_C01 = 0
            Else
                Me.TextBox303.Text = Format(c1, "0.000")
                Me.TextBox307.Text = Format(f3_1, "0.000")
            End If
            If S_dist2 = 0 Then
                Me.TextBox304.Text = "---"
                Me.TextBox308.Text = "---"
                d1 = 0
                f4_1 = 0
                X_Fazn_C3 = 0
                X_Fazn_D01 = 0
            Else
                Me.TextBox304.Text = Format(d1, "0.000")
                Me.TextBox308.Text = Format(f4_1, "0.000")
            End If
            'расчет abcdf1  f01 закончен, отправляем в ячейки таблицы

            'расчет приведенных длин секций
            Dim Sum_dlin_sekc As Double = 0
            For ctrs = 0 To Me.DataGridView10.RowCount - 1 Step 1
                ' A reduced section length is Σ column length × its ratio. For example, a row with
                ' 500 in column 1 and 300 in column 2 gives 500·1 + 300·1.226 ≈ 868.
                Dim Dlina_sekc As Double = DataGridView10.Item(1, ctrs).Value * a1 _
                                           + DataGridView10.Item(2, ctrs).Value * f1_1 _
                                           + DataGridView10.Item(3, ctrs).Value * b1 _
                                           + DataGridView10.Item(4, ctrs).Value * f2_1 _
                                           + DataGridView10.Item(5, ctrs).Value * c1 _
                                           + DataGridView10.Item(6, ctrs).Value * f3_1 _
                                           + DataGridView10.Item(7, ctrs).Value * d1 _
                                           + DataGridView10.Item(8, ctrs).Value * f4_1
                Sum_dlin_sekc += Dlina_sekc
                ' Rows are appended, so DataGridView100 and DataGridView101 match DataGridView10
                ' row for row only if they are empty when these loops start. The phase sums, the
                ' two-sided grounding test and the short-circuit voltage columns later read them
                ' by that index.
                Me.DataGridView100.Rows.Add()
                Me.DataGridView100.Item(0, DataGridView100.RowCount - 1).Value = DataGridView10.Item(0, ctrs).Value
                Me.DataGridView100.Item(1, DataGridView100.RowCount - 1).Value = Format(Dlina_sekc, "0.")
                Me.DataGridView100.Item(2, DataGridView100.RowCount - 1).Value = "м"
                ' Only the reduced lengths of the first three sections are kept in rezultat.
                If ctrs = 0 Then rezultat(61) = Dlina_sekc
                If ctrs = 1 Then rezultat(62) = Dlina_sekc
                If ctrs = 2 Then rezultat(63) = Dlina_sekc
            Next
            ToolStripLabel6.Text = "Суммарное значение = " + Format(Sum_dlin_sekc, "0.") + " м"
            Me.DataGridView100.CurrentCell = Nothing
            Me.DataGridView100.ClearSelection()

            'напряжение на экранах секций
            Dim U_ekr_sekc As Double = 0
            Dim I2X_SCx As ComplexNumber = New ComplexNumber(0, 0)
            ' AO is the 120° rotation −0.5 + 0.866i, and AO·AO ≈ −0.5 − 0.866i is the 240°
            ' rotation.
            Dim AO As ComplexNumber = New ComplexNumber(-0.5, 0.866)
            Dim Umax As Double = 0
            For ctrx = 0 To Me.DataGridView10.RowCount - 1 Step 1
                ' A section's screen voltage is I_nom times Σ length × reactance over the eight
                ' columns. For example, 500 at 6.42e-5 with I_nom 800 gives ≈ 25.7.
                U_ekr_sekc = (I_nom * (DataGridView10.Item(1, ctrx).Value * X_Fazn_A1 _
                                                        + DataGridView10.Item(2, ctrx).Value * X_Fazn_A01 _
                                                           + DataGridView10.Item(3, ctrx).Value * X_Fazn_B1 _
                                                             + DataGridView10.Item(4, ctrx).Value * X_Fazn_B01 _
                                                           + DataGridView10.Item(5, ctrx).Value * X_Fazn_C1 _
                                                      + DataGridView10.Item(6, ctrx).Value * X_Fazn_C01 _
                                                             + DataGridView10.Item(7, ctrx).Value * X_Fazn_C3 _
                                                             + DataGridView10.Item(8, ctrx).Value * X_Fazn_D01))

                'добавляем строку в таблицу и заполняем ее
                Me.DataGridView101.Rows.Add()
                Me.DataGridView101.Item(0, DataGridView101.RowCount - 1).Value = DataGridView10.Item(0, ctrx).Value
                Me.DataGridView101.Item(1, DataGridView101.RowCount - 1).Value = Format(U_ekr_sekc, "0.000")
                Me.DataGridView101.Item(2, DataGridView101.RowCount - 1).Value = "В"

                ' Umax starts at 0, so it stays 0 if every section voltage is zero or negative.
                If U_ekr_sekc > Umax Then Umax = U_ekr_sekc

                'расчет i2x_scx
                Dim I_temp As ComplexNumber = New ComplexNumber(0, U_ekr_sekc)
                If ctrx = 0 Or ctrx = 3 Or ctrx = 6 Or ctrx = 9 Or ctrx = 12 Or ctrx = 15 Or ctrx = 18 Or ctrx = 21 Or ctrx = 24 Or ctrx = 27 Or ctrx = 30 Or ctrx = 33 Or ctrx = 36 Or ctrx = 39 Then
                    I2X_SCx = I2X_SCx.Add(I_temp) 'сумма токов
                End If

                If ctrx = 1 Or ctrx = 4 Or ctrx = 7 Or ctrx = 10 Or ctrx = 13 Or ctrx = 16 Or ctrx = 19 Or ctrx = 22 Or ctrx = 25 Or ctrx = 28 Or ctrx = 31 Or ctrx = 34 Or ctrx = 37 Or ctrx = 40 Then
                    I2X_SCx = I2X_SCx.Add(I_temp.Multiply(AO))
                End If

                If ctrx = 2 Or ctrx = 5 Or ctrx = 8 Or ctrx = 11 Or ctrx = 14 Or ctrx = 17 Or ctrx = 20 Or ctrx = 23 Or ctrx = 26 Or ctrx = 29 Or ctrx = 32 Or ctrx = 35 Or ctrx = 38 Or ctrx = 41 Then
                    I2X_SCx = I2X_SCx.Add(I_temp.Multiply(AO.Multiply(AO)))
                End If
            Next

            'округление комплексные числа--------------------------------------------
            If (I2X_SCx.Imaginary >= 0) Then
                Me.TextBox107.Text = Format(I2X_SCx.Real, "0.00") + "+" + Format(I2X_SCx.Imaginary, "0.00") + "i"
            Else
                Me.TextBox107.Text = Format(I2X_SCx.Real, "0.00") + Format(I2X_SCx.Imaginary, "0.00") + "i"
            End If
            ' This is the modulus of the summed vector; the same value goes to slot 65 and to
            ' TextBox106.
            Me.TextBox108.Text = Format(Math.Sqrt((I2X_SCx.Real * I2X_SCx.Real + I2X_SCx.Imaginary * I2X_SCx.Imaginary)), "0.00")

            rezultat(64) = Umax

            rezultat(65) = Math.Sqrt((I2X_SCx.Real * I2X_SCx.Real + I2X_SCx.Imaginary * I2X_SCx.Imaginary))
            'расчет ixo1
            Dim Xfazn_C0 As Double = Ww * MU0 * Math.Log(S_geom / R_ekr_sr) / (2 * Math.PI)
            Dim zokoloboc As ComplexNumber = New ComplexNumber(0, Xfazn_C0)
            Dim ixo1 As ComplexNumber = New ComplexNumber(0, 0)
            ' The residual vector is divided by SUMY times the sum of zokoloboc and per40, then
            ' negated. SUMY cannot be 0 here because of the earlier exit.
            ixo1 = I2X_SCx.DivideBy(zokoloboc.Add(per40).Multiply(SUMY)).Multiply(-1)
            If ixo1.Imaginary >= 0 Then
                Me.TextBox109.Text = Format(ixo1.Real, "0.") + "+" + Format(ixo1.Imaginary, "0.") + "i"
            Else
                Me.TextBox109.Text = Format(ixo1.Real, "0.") + Format(ixo1.Imaginary, "0.") + "i"
            End If

            Me.TextBox110.Text = Format(Math.Sqrt((ixo1.Real * ixo1.Real + ixo1.Imaginary * ixo1.Imaginary)), "0.0")
            rezultat(66) = Math.Sqrt((ixo1.Real * ixo1.Real + ixo1.Imaginary * ixo1.Imaginary))
            'расчет dmax dmin
            Dim dmax As Double = 2.24 * Math.Sqrt(Rho_zem / (Ww * MU0))
            rezultat(67) = dmax
            '---------------------------------------------
            Dim X01dmax As Double = Ww * MU0 * Math.Log(1000 * dmax / R_ekr_sr) / (2 * Math.PI)
            rezultat(68) = X01dmax
            '--------------------------------------
            Dim X01dmin As Double = Ww * MU0 * Math.Log(1000 * D_provod1 / R_ekr_sr) / (2 * Math.PI)
            rezultat(69) = X01dmin
            '---------------------------------------
            Dim IArm As Double = Ww * MU0 * Math.Log(1000 * D_provod2 / R_ekr_sr) / (2 * Math.PI)


            Dim UOboc_SR As Double = 0
            ' The section voltage under I_kz depends on the exact ComboBox203 text. Option 1
            ' reuses the phase reactances. Option 2 uses X01dmax for columns 1–4 and X01dmin for
            ' columns 5–8. Option 3 uses IArm everywhere except columns 5 and 6, which use
            ' X01dmin. Any other text leaves the value 0.
            For qq = 0 To Me.DataGridView10.RowCount - 1 Step 1
                Dim UOboc_SR_TEMP As Double = 0
                If Me.ComboBox203.Text = "1. Двухстороннее заземление" Then
                    UOboc_SR_TEMP = I_kz * (DataGridView10.Item(1, qq).Value * X_Fazn_A1 + DataGridView10.Item(2, qq).Value * X_Fazn_A01 + DataGridView10.Item(3, qq).Value * X_Fazn_B1 + DataGridView10.Item(4, qq).Value * X_Fazn_B01 + DataGridView10.Item(5, qq).Value * X_Fazn_C1 + DataGridView10.Item(6, qq).Value * X_Fazn_C01 + DataGridView10.Item(7, qq).Value * X_Fazn_C3 + DataGridView10.Item(8, qq).Value * X_Fazn_D01)
                Else
                    If Me.ComboBox203.Text = "2. Заземление с одной стороны без заземляющего проводника, соединяющего концы КЛ" Then
                        UOboc_SR_TEMP = I_kz * (DataGridView10.Item(1, qq).Value * X01dmax + DataGridView10.Item(2, qq).Value * X01dmax + DataGridView10.Item(3, qq).Value * X01dmax + DataGridView10.Item(4, qq).Value * X01dmax + DataGridView10.Item(5, qq).Value * X01dmin + DataGridView10.Item(6, qq).Value * X01dmin + DataGridView10.Item(7, qq).Value * X01dmin + DataGridView10.Item(8, qq).Value * X01dmin)
                    End If
                    If Me.ComboBox203.Text = "3. Заземление с одной стороны с заземляющим проводником, соединяющим концы КЛ" Then
                        UOboc_SR_TEMP = I_kz * (DataGridView10.Item(1, qq).Value * IArm + DataGridView10.Item(2, qq).Value * IArm + DataGridView10.Item(3, qq).Value * IArm + DataGridView10.Item(4, qq).Value * IArm + DataGridView10.Item(5, qq).Value * X01dmin + DataGridView10.Item(6, qq).Value * X01dmin + DataGridView10.Item(7, qq).Value * IArm + DataGridView10.Item(8, qq).Value * IArm)
                    End If

                    ' Outside option 1, rows 0–41 whose index modulo 3 is 1 or 2 are forced to 0,
                    ' so only every third section carries a voltage.
                    If qq = 1 Or qq = 4 Or qq = 7 Or qq = 10 Or qq = 13 Or qq = 16 Or qq = 19 Or qq = 22 Or qq = 25 Or qq = 28 Or qq = 31 Or qq = 34 Or qq = 37 Or qq = 40 Then
                        UOboc_SR_TEMP = 0
                    End If

                    If qq = 2 Or qq = 5 Or qq = 8 Or qq = 11 Or qq = 14 Or qq = 17 Or qq = 20 Or qq = 23 Or qq = 26 Or qq = 29 Or qq = 32 Or qq = 35 Or qq = 38 Or qq = 41 Then
                        UOboc_SR_TEMP = 0
                    End If
                End If

                ' Columns 3–5 of DataGridView101 are written by index into the rows added by the
                ' screen-voltage loop above.
                Me.DataGridView101.Item(3, qq).Value = DataGridView10.Item(0, qq).Value
                'отправляем в таблицу UOboc_SR
                Me.DataGridView101.Item(4, qq).Value = Format(UOboc_SR_TEMP, "0.")
                Me.DataGridView101.Item(5, qq).Value = "В"

                If UOboc_SR_TEMP > UOboc_SR Then
                    UOboc_SR = UOboc_SR_TEMP
                End If
            Next
            rezultat(70) = UOboc_SR

            Dim Sum_dlina As Double = 0
            Dim Sum1 As Double = 0
            Dim Sum2 As Double = 0
            Dim Sum3 As Double = 0
            Dim Sum4 As Double = 0
            Dim Sum5 As Double = 0
            Dim Sum6 As Double = 0
            Dim Sum7 As Double = 0
            ' These sums repeat SUM_Y17, SUM_Y13, SUM_Y15, SUM_Y11, SUM_Y16, SUM_Y14, SUM_Y12 and
            ' SUM_Y18, in that order, under new names.
            For I23 = 0 To Me.DataGridView10.RowCount - 1 Step 1
                Sum_dlina = Sum_dlina + DataGridView10.Item(1, I23).Value
                Sum1 = Sum1 + DataGridView10.Item(2, I23).Value
                Sum2 = Sum2 + DataGridView10.Item(3, I23).Value
                Sum3 = Sum3 + DataGridView10.Item(4, I23).Value
                Sum4 = Sum4 + DataGridView10.Item(5, I23).Value
                Sum5 = Sum5 + DataGridView10.Item(6, I23).Value
                Sum6 = Sum6 + DataGridView10.Item(7, I23).Value
                Sum7 = Sum7 + DataGridView10.Item(8, I23).Value
            Next
            'начало блока расчета
            Dim SchetTOVij9 As Double = Math.Exp(
               (Sum_dlina * Math.Log(LPRO) _
                + Sum2 * Math.Log(LL) _
                + Sum4 * Math.Log(S_dist1) _
                + Sum6 * Math.Log(S_dist2)) _
                / (Sum_dlina + Sum2 + Sum4 + Sum6))

            Dim SchetTOVij10 As Double = Math.Exp(
              (Sum1 * Math.Log(2 ^ (1 / 3) * LPRO) _
                + Sum3 * Math.Log(2 ^ (1 / 3) * LL) _
                + Sum5 * Math.Log(2 ^ (1 / 3) * S_dist1) _
                + Sum7 * Math.Log(2 ^ (1 / 3) * S_dist2)) _
                / (Sum1 + Sum3 + Sum5 + Sum7))


            ' DLINA_CELI10 sums the plain-distance columns of the first section, and DLINA_CELI9
            ' sums the 2^(1/3) columns. They weight X0izd and KIMMAX in X0smr, which is 0/0 when
            ' both are 0.
            Dim DLINA_CELI10 As Double = CDbl(Me.DataGridView10.Item(1, 0).Value) + CDbl(Me.DataGridView10.Item(3, 0).Value) + CDbl(Me.DataGridView10.Item(5, 0).Value) + CDbl(Me.DataGridView10.Item(7, 0).Value)
            Dim DLINA_CELI9 As Double = CDbl(Me.DataGridView10.Item(2, 0).Value) + CDbl(Me.DataGridView10.Item(4, 0).Value) + CDbl(Me.DataGridView10.Item(6, 0).Value) + CDbl(Me.DataGridView10.Item(8, 0).Value)

            ' The fallback to 1 tests only row 0. A group with no length in row 0 has its mean
            ' replaced by 1 even if later rows have lengths in it.
            If DLINA_CELI10 = 0 Then SchetTOVij9 = 1
            If DLINA_CELI9 = 0 Then SchetTOVij10 = 1

            ' Dividing 2·mean by f8 equals dividing the mean by R_ekr_sr, the same radius used in
            ' the phase reactances.
            Dim Xcyg As Double = Ww * MU0 * Math.Log(2 * SchetTOVij9 / f8) / (2 * Math.PI)
            rezultat(71) = Xcyg

            Dim Xcyg_N As Double = Ww * MU0 * Math.Log(2 * SchetTOVij10 / f8) / (2 * Math.PI)
            rezultat(72) = Xcyg_N


            ' DELX3 = 2ω·1e-7·ln2, about 4.36e-5 at Npro 50. X0DVA adds it to Xcyg_N, and X0ODIN
            ' subtracts a third of it.
            Dim DELX3 As Double = 2 * Ww * 0.0000001 * Math.Log(2)
            rezultat(73) = DELX3

            Dim X0DVA As Double = Xcyg_N + DELX3
            Dim X0ODIN As Double = Xcyg_N - DELX3 / 3

            ' Kim1 and Kimsr differ only in the sign of the cross term, and Kimmin keeps only the
            ' X0ODIN part. The largest is taken, with ties going to Kim1 first and then Kimsr.
            Dim Kim1 As Double = per40 / Rtc3 * (3 / 4 * X0DVA * X0DVA / (per40 * per40 + X0DVA * X0DVA) _
                                               + 1 / 4 * X0ODIN * X0ODIN / (per40 * per40 + X0ODIN * X0ODIN) _
                                               + 2 * per40 * X0DVA * X0ODIN * DELX3 / ((Math.Sqrt(3) * (per40 * per40 + X0ODIN * X0ODIN) * (per40 * per40 + X0DVA * X0DVA))))
            Dim Kimsr As Double = per40 / Rtc3 * (3 / 4 * X0DVA * X0DVA / (per40 * per40 + X0DVA * X0DVA) _
                                                + 1 / 4 * X0ODIN * X0ODIN / (per40 * per40 + X0ODIN * X0ODIN) _
                                                - 2 * per40 * X0DVA * X0ODIN * DELX3 / ((Math.Sqrt(3) * (per40 * per40 + X0ODIN * X0ODIN) * (per40 * per40 + X0DVA * X0DVA))))
            Dim Kimmin As Double = per40 / Rtc3 * X0ODIN * X0ODIN / (per40 * per40 + X0ODIN * X0ODIN)
            'выбираем максимальный из Kim1, Kimsr, Kimmin
            Dim KIMMAX As Double = 0
            If (Kim1 >= Kimsr And Kim1 >= Kimmin) Then
                KIMMAX = Kim1
            Else
                If (Kimsr >= Kimmin) Then
                    KIMMAX = Kimsr
                Else
                    KIMMAX = Kimmin
                End If
            End If
            rezultat(74) = KIMMAX

            'расчет X0-изд

            Dim X0izd As Double = per40 / (Rtc3 * (1 + per40 * per40 / (Xcyg * Xcyg)))
            rezultat(75) = X0izd

            ' X0smr averages KIMMAX and X0izd, weighted by the two first-section length groups;
            ' with DLINA_CELI9 = 0 it equals X0izd.
            Dim X0smr As Double = KIMMAX * DLINA_CELI9 / (DLINA_CELI10 + DLINA_CELI9) + X0izd * DLINA_CELI10 / (DLINA_CELI10 + DLINA_CELI9)

            Dim Xcyg3 As Double = Ww * MU0 * Math.Log(2 * S_geom / f8) / (2 * Math.PI)

            Dim X0z As Double = per40 / (Rtc3 * (1 + per40 * per40 / (Xcyg3 * Xcyg3)))
            rezultat(76) = X0z

            'РАСЧЕТ

            Dim SUM1_RT_86 As Double = 0
            Dim SUM2_RT_86 As Double = 0
            Dim SUM3_RT_86 As Double = 0
            ' Reduced lengths are read back from column 1 of DataGridView100 as the whole-number
            ' text written above. They are grouped by row index modulo 3 into phases A, B and C,
            ' for rows 0–41 only.
            For ctr = 0 To Me.DataGridView100.RowCount - 1 Step 1
                If ctr = 0 Or ctr = 3 Or ctr = 6 Or ctr = 9 Or ctr = 12 Or ctr = 15 Or ctr = 18 Or ctr = 21 Or ctr = 24 Or ctr = 27 Or ctr = 30 Or ctr = 33 Or ctr = 36 Or ctr = 39 Then
                    SUM1_RT_86 = DataGridView100.Item(1, ctr).Value + SUM1_RT_86 'A
                End If

                If ctr = 1 Or ctr = 4 Or ctr = 7 Or ctr = 10 Or ctr = 13 Or ctr = 16 Or ctr = 19 Or ctr = 22 Or ctr = 25 Or ctr = 28 Or ctr = 31 Or ctr = 34 Or ctr = 37 Or ctr = 40 Then
                    SUM2_RT_86 = DataGridView100.Item(1, ctr).Value + SUM2_RT_86 'B
                End If

                If ctr = 2 Or ctr = 5 Or ctr = 8 Or ctr = 11 Or ctr = 14 Or ctr = 17 Or ctr = 20 Or ctr = 23 Or ctr = 26 Or ctr = 29 Or ctr = 32 Or ctr = 35 Or ctr = 38 Or ctr = 41 Then
                    SUM3_RT_86 = DataGridView100.Item(1, ctr).Value + SUM3_RT_86 'C
                End If

            Next
            ' ssa_rt_86_10 = |A + a·B + a²·C|/(A + B + C), where a is the 120° rotation. Equal
            ' sums give 0, and all length in A gives 1. A = 600, B = 500 and C = 400 give √(150² +
            ' 86.6²)/1500 ≈ 0.115. All three sums zero give 0/0.
            Dim ssa_rt_86_10 As Double = Math.Sqrt(((SUM1_RT_86 - 0.5 * (SUM2_RT_86 + SUM3_RT_86)) ^ 2 + (0.5 * Math.Sqrt(3) * (SUM2_RT_86 - SUM3_RT_86)) ^ 2)) / (SUM1_RT_86 + SUM2_RT_86 + SUM3_RT_86)

            Dim RT As Double
            ' Only the exact two-sided grounding text makes RT nonzero. Rows 1 and 2 of
            ' DataGridView100 must exist: if both are zero, RT = X0smr; otherwise RT is X0z times
            ' the squared imbalance. With fewer than three rows, the lookup throws to the outer
            ' Catch.
            If (Me.ComboBox203.Text = "1. Двухстороннее заземление") Then
                If (Me.DataGridView100.Item(1, 1).Value = 0 And Me.DataGridView100.Item(1, 2).Value = 0) Then
                    RT = X0smr

                Else
                    RT = X0z * ssa_rt_86_10 * ssa_rt_86_10
                End If
            Else
                RT = 0
            End If
            rezultat(77) = RT
            '----------------------------------------------------------------------
            Dim PER_50 As Double = per20 * (1 + alfa_ekr * (T_ekr - 20))
            rezultat(78) = PER_50
            ' 12.566…·Ww/1e7 equals ω·μ0, so MU2 = √(ω·μ0/PER_50). For copper at T_ekr 70, this
            ' gives √(3.948e-4/2.063e-8) ≈ 138.
            Dim MU2 As Double = Math.Sqrt(12.566370614359172 * Ww / (10000000 * PER_50))
            rezultat(79) = MU2
            ' kdrk = 1 + (Tol_ekr/f5)^1.74·(MU2·f5·0.001 − 1.6). Tol_ekr 0.5, f5 72 and MU2 138
            ' give 1 + 1.76e-4·8.36 ≈ 1.0015. When MU2·f5·0.001 is below 1.6, the second factor is
            ' negative and kdrk drops below 1.
            Dim kdrk As Double = 1 + (Tol_ekr / f5) ^ 1.74 * (MU2 * f5 * 0.001 - 1.6)
            rezultat(80) = kdrk

            ' ALFA = ω·1e-7/per40, for example 3.1416e-5/2.28e-4 ≈ 0.138. Every fitted factor
            ' below depends only on ALFA and f8/(2S), so an S of 0 makes them infinite.
            Dim ALFA As Double = Ww * 0.0000001 / per40
            rezultat(81) = ALFA

            ' For example, with ALFA 0.138 and f8/(2S) = 0.3575, KDJ1 = 3·0.01899·0.1278/1.01899 ≈
            ' 0.00715.
            Dim KDJ1 As Double = 3 * ALFA * ALFA * (f8 / (2 * S)) ^ 2 / (1 + ALFA * ALFA) 'kadj1
            rezultat(82) = KDJ1

            Dim FIX1A1 As Double = (1.14 * ALFA ^ 2.45 + 0.33) * (f8 / (2 * S)) ^ (0.92 * ALFA + 1.66) 'fix1a1
            rezultat(83) = FIX1A1
            ' FIX1B1 and FIX1B3 are fixed at 0, so R1t and R3t depend only on their A terms.
            Dim FIX1B1 As Double = 0
            Dim KDJ3 As Double = 6 * ALFA * ALFA * (f8 / (2 * S)) ^ 2 / (1 + ALFA * ALFA)
            rezultat(84) = KDJ3
            Dim FIX1A3 As Double = 0.86 * ALFA ^ 3.08 * (f8 / (2 * S)) ^ (1.4 * ALFA + 0.7)
            rezultat(85) = FIX1A3
            Dim FIX1B3 As Double = 0

            Dim FIX2A1 As Double = 1.5 * ALFA * ALFA * (f8 / (2 * S)) ^ 2 / (1 + ALFA * ALFA)
            rezultat(86) = FIX2A1
            Dim FIX2B1 As Double = 4.7 * ALFA ^ 0.7 * (f8 / (2 * S)) ^ (1.6 * ALFA + 2)
            rezultat(87) = FIX2B1
            Dim FIX2A3 As Double = 21 * ALFA ^ 3.3 * (f8 / (2 * S)) ^ (1.47 * ALFA + 5.06)
            rezultat(88) = FIX2A3
            '-----------------------------------------------------------------------------------
            Dim KDD1 As Double = 1.5 * ALFA * ALFA * (f8 / (2 * S)) ^ 2 / (1 + ALFA * ALFA) 'kadd1
            rezultat(89) = KDD1
            Dim FID1 As Double = 0.74 * (ALFA + 2) * ALFA ^ 0.5 * (f8 / (2 * S)) ^ (ALFA + 1) / (2 + (ALFA - 0.3) ^ 2) 'fid1
            rezultat(90) = FID1
            Dim KDD3 As Double = 0.92 * ALFA ^ 3.7 * (f8 / (2 * S)) ^ (ALFA + 2)
            rezultat(91) = KDD3
            '--------------------------------------------------------------------------
            Dim R1t As Double = per40 / Rtc3 * (kdrk * KDJ1 * (1 + FIX1A1 + FIX1B1) + (MU2 * Tol_ekr) ^ 4 / 1.2E+13) 'r1t
            rezultat(92) = R1t
            Dim R3t As Double = per40 / Rtc3 * (kdrk * KDJ3 * (1 + FIX1A3 + FIX1B3) + (MU2 * Tol_ekr) ^ 4 / 1.2E+13) 'r3t
            rezultat(93) = R3t
            Dim R12t As Double = per40 / Rtc3 * (kdrk * FIX2A1 * (1 + FIX2B1 + FIX2A3) + (MU2 * Tol_ekr) ^ 4 / 1.2E+13) 'r12t
            rezultat(94) = R12t
            Dim R32t As Double = per40 / Rtc3 * (kdrk * KDD1 * (1 + FID1 + KDD3) + (MU2 * Tol_ekr) ^ 4 / 1.2E+13) 'r32t
            rezultat(95) = R32t

            ' R13t is the largest of R3t, R12t and R32t, with ties going to R3t first and then
            ' R12t. The flat-label branches below use it.
            Dim R13t As Double = 0
            If (R3t >= R12t And R3t >= R32t) Then
                R13t = R3t
            Else
                If (R12t >= R32t) Then
                    R13t = R12t
                Else
                    R13t = R32t
                End If
            End If
            rezultat(96) = R13t

            Dim X0GEN As Double = 0
            Dim x0sektsij As Double = 0
            Dim X0obd As Double = 0
            ' The label branches set X0GEN and the two ratios only when row 35 is exactly "Нет".
            ' Labels 1, 2, 6, 7, 9, 11, 12 and 14 take R1t and per40/Xcyg3 for both ratios. Labels
            ' 3, 4, 5, 8, 10 and 13 take R13t, with Xcyg3 + DELX3 and Xcyg3 − DELX3/3. Otherwise,
            ' or for an unmatched label, all three stay 0.
            If Me.DataGridView1.Item(1, 35).Value = "Нет" Then
                If Me.ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
                If Me.ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
                If Me.ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then
                    X0GEN = R13t
                    x0sektsij = per40 / (Xcyg3 + DELX3)
                    X0obd = per40 / (Xcyg3 - DELX3 / 3)
                End If
                If Me.ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then
                    X0GEN = R13t
                    x0sektsij = per40 / (Xcyg3 + DELX3)
                    X0obd = per40 / (Xcyg3 - DELX3 / 3)
                End If
                If Me.ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then
                    X0GEN = R13t
                    x0sektsij = per40 / (Xcyg3 + DELX3)
                    X0obd = per40 / (Xcyg3 - DELX3 / 3)
                End If
                If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
                If Me.ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
                If Me.ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then
                    X0GEN = R13t
                    x0sektsij = per40 / (Xcyg3 + DELX3)
                    X0obd = per40 / (Xcyg3 - DELX3 / 3)
                End If
                If Me.ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
                If Me.ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then
                    X0GEN = R13t
                    x0sektsij = per40 / (Xcyg3 + DELX3)
                    X0obd = per40 / (Xcyg3 - DELX3 / 3)
                End If
                If Me.ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
                If Me.ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
                If Me.ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then
                    X0GEN = R13t
                    x0sektsij = per40 / (Xcyg3 + DELX3)
                    X0obd = per40 / (Xcyg3 - DELX3 / 3)
                End If
                If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                    X0GEN = R1t
                    x0sektsij = per40 / Xcyg3
                    X0obd = per40 / Xcyg3
                End If
            Else
                X0GEN = 0
            End If
            rezultat(97) = X0GEN

            Dim KOTN1 As Double

            ' With equal ratios x, KOTN1 reduces to x²/(x² + 1); for example, x = 2 gives 0.8.
            ' With both ratios 0 it is 0/4 = 0.
            KOTN1 = (4 * x0sektsij * x0sektsij * X0obd * X0obd + (x0sektsij + X0obd) * (x0sektsij + X0obd)) / (4 * (x0sektsij * x0sektsij + 1) * (X0obd * X0obd + 1))

            rezultat(98) = KOTN1

            ' Jek = 1 + (KOTN1 − 1)·ssa². For balanced sections (ssa = 0) it is 1 and RT0 = RT +
            ' X0GEN. RT0 then enters every thermal formula below through factors such as (1 + RT0
            ' + XC_material).
            Dim Jek As Double = (KOTN1 - 1) * ssa_rt_86_10 * ssa_rt_86_10 + 1
            Dim RT0 As Double = RT + X0GEN * Jek
            rezultat(99) = RT0

            TextBox111.Text = Format(RT0, "0.000")


            Dim XC_material As Double = 0
            ' XC_material is 0 for "ПЭ" and for any text other than "Сталь". Only steel brings in
            ' the pipe and case diameters, divided by Rtc1.
            If Me.ComboBox208.Text = "ПЭ" Then
                XC_material = 0
            End If
            If Me.ComboBox208.Text = "Сталь" Then
                XC_material = ((0.0115 * D_trub - 0.001485 * (D_futl - 2 * S_futl)) * 0.0000076) / Rtc1
            End If
            rezultat(100) = XC_material


            ' X0tst adds three thickness inputs. X0_K_TP applies ρ/(2π)·ln(1 + 2t/d) to them over
            ' D_jily and to Tol_podl over f3. For example, RhoT_izol 3.5, X0tst 18 and D_jily 30
            ' give 3.5/(2π)·ln 2.2 ≈ 0.439 for the first term.
            Dim X0tst As Double = Tol_izol + Tol_ekr_jil + Tol_ekr_izol
            rezultat(102) = X0tst

            Dim X0_K_TP As Double = RhoT_izol * Math.Log(1 + 2 * X0tst / D_jily) / (2 * Math.PI) + RhoT_obol * Math.Log(1 + 2 * Tol_podl / f3) / (2 * Math.PI)
            rezultat(101) = X0_K_TP

            ' X3_K_TST is fixed at 0, so every term multiplied by it below contributes nothing.
            Dim X3_K_TST As Double = 0
            rezultat(103) = X3_K_TST

            ' X3_k_tp is exactly 1.6 × X4_K_TP. X5_K_TP takes it for labels 6, 7 and 9 and takes
            ' X4_K_TP for every other label.
            Dim X3_k_tp As Double = 1.6 * RhoT_obol * Math.Log(1 + 2 * (Tol_lenty + Tol_obol) / f5) / (2 * Math.PI) + 1.6 * RhoT_nar * Math.Log(1 + 2 * f14 / f9) / (2 * Math.PI)
            rezultat(104) = X3_k_tp

            Dim X4_K_TP As Double = RhoT_obol * Math.Log(1 + 2 * (Tol_lenty + Tol_obol) / f5) / (2 * Math.PI) + RhoT_nar * Math.Log(1 + 2 * f14 / f9) / (2 * Math.PI)
            rezultat(105) = X4_K_TP
            Dim X5_K_TP As Double = 0
            If (Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Or Me.ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Or Me.ComboBox202.Text = "9) Кабели проложены треугольником в трубах") Then
                X5_K_TP = X3_k_tp
            Else
                X5_K_TP = X4_K_TP
            End If
            '-------------------------------------------------------------------------------
            If N_cep > 3 Then
                N_cep = 3
            Else
                N_cep = N_cep
            End If
            If Me.ComboBox213.Text = "Да" Then
                KS = N_cep
            Else
                KS = 1
            End If

            ' For the micro-tunnel HTO is D_futl, which takes precedence over the block, and
            ' D_futl is also the default. For a block, A = B = 1000 give 2·exp(0.5·0.2732·ln2 +
            ' ln500) ≈ 1099.
            Dim HTO As Double = 0
            If Me.ComboBox211.Text = "Да" Then
                HTO = D_futl
            Else
                If Me.ComboBox212.Text = "Да" Then
                    HTO = 2 * Math.Exp(Blok_A / (2 * Blok_B) * (4 / Math.PI - Blok_A / Blok_B) * Math.Log(1 + (Blok_B / Blok_A) ^ 2) + Math.Log(Blok_A / 2))
                Else
                    HTO = D_futl
                End If
            End If
            '---------------------------------------------
            Dim YA As Double = 2 * H_gl * 1000 / D_trub
            Dim YB As Double = 2 * H_gl * 1000 / D_kab
            rezultat(108) = YB

            ' The factor (√(4H² + s²)/s)^(N_cep − 1) adds the other circuits. For N_cep = 1 the
            ' power is 0, so the factor is 1 even when S_cep is 0. For example, YB = 30,
            ' RhoT_grunt 1.2 and one circuit give 3/(2π)·1.2·(ln 59.98 − 0.63) ≈ 1.98.
            Dim X01J14_do As Double = 3 / (2 * Math.PI) * RhoT_grunt * (Math.Log((YB + Math.Sqrt(YB * YB - 1)) * (Math.Sqrt(4 * H_gl * H_gl + S_cep * S_cep) / S_cep) ^ (N_cep - 1)) - 0.63)
            rezultat(106) = X01J14_do
            '-----
            Dim X01J14_posle As Double = 3 / (2 * Math.PI) * RhoT_grunt * (Math.Log((YA + Math.Sqrt(YA * YA - 1)) * (Math.Sqrt(4 * H_gl * H_gl + S_cep * S_cep) / S_cep) ^ (N_cep - 1)) - 0.63)
            Dim X02J14_do As Double = RhoT_grunt * (0.475 * Math.Log((YB + Math.Sqrt(YB * YB - 1)) * (Math.Sqrt(4 * H_gl * H_gl + S_cep * S_cep) / S_cep) ^ (N_cep - 1)) - 0.346)
            rezultat(107) = X02J14_do
            '-------
            Dim X02J14_posle As Double = RhoT_grunt * (0.475 * Math.Log((YA + Math.Sqrt(YA * YA - 1)) * (Math.Sqrt(4 * H_gl * H_gl + S_cep * S_cep) / S_cep) ^ (N_cep - 1)) - 0.142)
            ' S_dist2 is rescaled by 0.001 only now, after all its electrical uses, so the earth
            ' formulas below see it on the same scale as H_gl and S_cep. Moving this line earlier
            ' would change X_Fazn_C3 and X_Fazn_D01.
            S_dist2 *= 0.001
            '----------------------------------------------------------------
            Dim X0_3P_G As Double = 1 / (2 * Math.PI) * RhoT_zasyp * (Math.Log(YA + Math.Sqrt(YA * YA - 1)) + 2 * Math.Log(Math.Sqrt((2 * H_gl + 0.5 * Math.Sqrt(2) * S_dist2) ^ 2 + (0.5 * Math.Sqrt(2) * S_dist2) ^ 2) / S_dist2))
            rezultat(109) = X0_3P_G


            Dim HTO1 As Double = 1 / (2 * Math.PI) * RhoT_zasyp * Math.Log(Math.Sqrt(((2 * H_gl + 0.5 * Math.Sqrt(2) * S_dist2) ^ 2 + (S_cep - 0.5 * Math.Sqrt(2) * S_dist2) ^ 2) / (0.5 * S_dist2 * S_dist2 + (S_cep - 0.5 * Math.Sqrt(2) * S_dist2) ^ 2)))
            '--------------------------------------------------------------------------------------
            Dim HTO2 As Double = 1 / (2 * Math.PI) * RhoT_zasyp * Math.Log(Math.Sqrt((4 * H_gl * H_gl + S_cep * S_cep) / (S_cep * S_cep)))
            Dim HTO3 As Double = 1 / (2 * Math.PI) * RhoT_zasyp * Math.Log(Math.Sqrt(((2 * H_gl + 0.5 * Math.Sqrt(2) * S_dist2) ^ 2 + (S_cep + 0.5 * Math.Sqrt(2) * S_dist2) ^ 2) / (0.5 * S_dist2 * S_dist2 + (S_cep + 0.5 * Math.Sqrt(2) * S_dist2) ^ 2)))
            '------------------------------------------------------------------------------------------------------------
            Dim HTO4 As Double = X0_3P_G
            If N_cep > 1 Then HTO4 += (N_cep - 1) * (HTO1 + HTO2 + HTO3)
            ' XTOVAR with HTO5 repeats the same construction for label 12, with offsets of √3/2
            ' and 1/2 of S_dist2. X0_3D4 with X0_3D4_itog does it for label 13, with neighbours at
            ' S_cep and S_cep ± S_dist2.
            Dim XTOVAR As Double = 1 / (2 * Math.PI) * RhoT_zasyp * (Math.Log(YA + Math.Sqrt(YA * YA - 1)) + 2 * Math.Log(Math.Sqrt((2 * H_gl + 0.5 * Math.Sqrt(3) * S_dist2) ^ 2 + (0.5 * S_dist2) ^ 2) / S_dist2))
            rezultat(110) = XTOVAR
            '----------------------------------------------------
            Dim XTOVAR1 As Double = 1 / (2 * Math.PI) * RhoT_zasyp * Math.Log(Math.Sqrt(((2 * H_gl + 0.5 * Math.Sqrt(3) * S_dist2) ^ 2 + (S_cep - 0.5 * S_dist2) ^ 2) / (0.75 * S_dist2 * S_dist2 + (S_cep - 0.5 * S_dist2) ^ 2)))
            Dim XTOVAR2 As Double = 1 / (2 * Math.PI) * RhoT_zasyp * Math.Log(Math.Sqrt((4 * H_gl * H_gl + S_cep * S_cep) / (S_cep * S_cep)))
            Dim XTOVAR3 As Double = 1 / (2 * Math.PI) * RhoT_zasyp * Math.Log(Math.Sqrt(((2 * H_gl + 0.5 * Math.Sqrt(3) * S_dist2) ^ 2 + (S_cep + 0.5 * S_dist2) ^ 2) / (0.75 * S_dist2 * S_dist2 + (S_cep + 0.5 * S_dist2) ^ 2)))
            Dim HTO5 As Double = XTOVAR
            If N_cep > 1 Then HTO5 += (N_cep - 1) * (XTOVAR1 + XTOVAR2 + XTOVAR3)

            Dim X0_3D4 As Double = 1 / (2 * Math.PI) * RhoT_zasyp * (Math.Log(YA + Math.Sqrt(YA * YA - 1)) + 2 * Math.Log(Math.Sqrt(4 * H_gl * H_gl + S_dist2 * S_dist2) / S_dist2))
            Dim X0_3D4_sos As Double = 1 / (2 * Math.PI) * RhoT_zasyp * (Math.Log(Math.Sqrt(4 * H_gl * H_gl + (S_cep - S_dist2) * (S_cep - S_dist2)) / (S_cep - S_dist2)) + Math.Log(Math.Sqrt(4 * H_gl * H_gl + S_cep * S_cep) / S_cep) + Math.Log(Math.Sqrt(4 * H_gl * H_gl + (S_cep + S_dist2) * (S_cep + S_dist2)) / (S_cep + S_dist2)))
            Dim X0_3D4_itog As Double = X0_3D4
            If N_cep > 1 Then X0_3D4_itog += (N_cep - 1) * X0_3D4_sos
            rezultat(111) = X0_3D4_itog
            '--------------------------------------------------------------------------------
            Dim A_2Uk_Tg_AP As Double = 2 * H_gl * 1000 / HTO
            Dim Zt_TO As Double = 3 / (2 * Math.PI) * KS * (RhoT_zasyp - RhoT_grunt) * Math.Log(A_2Uk_Tg_AP + Math.Sqrt(A_2Uk_Tg_AP * A_2Uk_Tg_AP - 1))
            If HTO = 0 Then Zt_TO = 0
            rezultat(112) = Zt_TO
            rezultat(113) = A_2Uk_Tg_AP

            '-----------
            Dim Zt_Tg_TO As Double = 0
            ' The enclosure wall term exists only for the micro-tunnel, and it is set back to 0
            ' when the case material is "Сталь".
            If Me.ComboBox211.Text = "Да" Then
                Zt_Tg_TO = 3 / (2 * Math.PI) * KS * RhoT_futl * Math.Log(HTO / (HTO - 2 * S_futl))
            Else
                Zt_Tg_TO = 0
            End If
            If Me.ComboBox208.Text = "Сталь" Then
                Zt_Tg_TO = 0
            End If
            rezultat(114) = HTO
            rezultat(115) = KS
            rezultat(116) = Zt_Tg_TO
            'расчет тоннеля закончен ----------------------------------------------
            Dim Tc As Double = 70
            Dim TebP As Double = 0
            Dim Lambda As Double = 0
            Dim beta As Double = 0

            If Me.ComboBox509.Text = "1. В металлическом трубопроводе" Then
                TebP = 5.2
                Lambda = 1.4
                beta = 0.011
            End If
            If Me.ComboBox509.Text = "2. В волокнистом канале в воздухе" Then
                TebP = 5.2
                Lambda = 0.83
                beta = 0.006
            End If
            If Me.ComboBox509.Text = "3. В волокнистом канале в бетоне" Then
                TebP = 5.2
                Lambda = 0.91
                beta = 0.01
            End If
            If Me.ComboBox509.Text = "4. В асбоцементе: канал в воздухе" Then
                TebP = 5.2
                Lambda = 1.2
                beta = 0.006
            End If
            If Me.ComboBox509.Text = "5. В асбоцементе: канал в бетоне" Then
                TebP = 5.2
                Lambda = 1.1
                beta = 0.011
            End If
            If Me.ComboBox509.Text = "6. Газонаполненный кабель в трубе" Then
                TebP = 0.95
                Lambda = 0.46
                beta = 0.0021
            End If
            If Me.ComboBox509.Text = "7. Маслонаполненный кабель в трубе" Then
                TebP = 0.26
                Lambda = 0
                beta = 0.0026
            End If
            If Me.ComboBox509.Text = "8. Пластмассовые каналы" Then
                TebP = 1.87
                Lambda = 0.312
                beta = 0.0037
            End If
            If Me.ComboBox509.Text = "9. Керамические каналы" Then
                TebP = 1.87
                Lambda = 0.28
                beta = 0.0036
            End If
            ' The diameter l used in bct is capped at 100.
            Dim l As Double = 0
            If D_kab > 100 Then
                l = 100
            Else
                l = D_kab
            End If

            rezultat(118) = TebP
            rezultat(119) = Lambda
            rezultat(120) = beta
            rezultat(121) = Tc

            ' bct = TebP/(1 + 0.1·(Lambda + beta·Tc)·l). For the first label with l = 100 and Tc =
            ' 70, this gives 5.2/(1 + 0.1·2.17·100) ≈ 0.229.
            Dim bct As Double = TebP / (1 + 0.1 * (Lambda + beta * Tc) * l)

            rezultat(117) = bct
            '----------------------------------------------------------
            Dim X3P_TR As Double = RhoT_trub / (2 * Math.PI) * Math.Log(D_trub / L_CROSS)
            rezultat(122) = X3P_TR
            '------------------------------------------------------------

            Dim a_r_bp, E_R_BP, B_R_BP As Double
            ' In a single-line If, every colon-separated assignment belongs to Then, so each label
            ' sets all three coefficients. Labels 7–13 get 1000/1000/100. An unmatched label
            ' leaves all three at 0, which makes Brp 0.
            If Me.ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then a_r_bp = 1.31 : E_R_BP = 2 : B_R_BP = 0.2
            If Me.ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then a_r_bp = 0.96 : E_R_BP = 1.25 : B_R_BP = 0.2
            If Me.ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then a_r_bp = 0.21 : E_R_BP = 3.94 : B_R_BP = 0.6
            If Me.ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then a_r_bp = 0.62 : E_R_BP = 1.95 : B_R_BP = 0.25
            If Me.ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then a_r_bp = 1.31 : E_R_BP = 2 : B_R_BP = 0.2
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then a_r_bp = 0.96 : E_R_BP = 1.25 : B_R_BP = 0.2
            If Me.ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then a_r_bp = 1000 : E_R_BP = 1000 : B_R_BP = 100
            If Me.ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then a_r_bp = 1000 : E_R_BP = 1000 : B_R_BP = 100
            If Me.ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then a_r_bp = 1000 : E_R_BP = 1000 : B_R_BP = 100
            If Me.ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then a_r_bp = 1000 : E_R_BP = 1000 : B_R_BP = 100
            If Me.ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then a_r_bp = 1000 : E_R_BP = 1000 : B_R_BP = 100
            If Me.ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then a_r_bp = 1000 : E_R_BP = 1000 : B_R_BP = 100
            If Me.ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then a_r_bp = 1000 : E_R_BP = 1000 : B_R_BP = 100
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then a_r_bp = 0.21 : E_R_BP = 3.94 : B_R_BP = 0.6

            ' Brp = a/(D·0.001)^B + E, where D is D_kab, D_trub for label 6, or HTO for label 14.
            ' For label 2 with D_kab 100: 0.96/0.1^0.2 + 1.25 ≈ 2.77.
            Dim Brp As Double = a_r_bp / ((D_kab * 0.001) ^ B_R_BP) + E_R_BP
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                Brp = a_r_bp / ((D_trub * 0.001) ^ B_R_BP) + E_R_BP
            End If

            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                Brp = a_r_bp / ((HTO * 0.001) ^ B_R_BP) + E_R_BP
            End If

            rezultat(123) = Brp
            rezultat(124) = a_r_bp
            rezultat(125) = E_R_BP
            rezultat(126) = B_R_BP

            ' Uk_t is used only for label 14.
            Dim Uk_t As Double = 3 * RhoT_grunt / (2 * Math.PI) * Math.Log(HTO / (2.15 * D_trub))

            '-----------------------------------
            Dim V_Fk_T As Double = Math.PI * D_kab * 0.001 * Brp / (1 + RT0 + XC_material) * (X0_K_TP + X3_K_TST * (1 + RT0) + X4_K_TP * (1 + RT0 + XC_material))
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                V_Fk_T = Math.PI * HTO * 0.001 * Brp / (1 + RT0 + XC_material) * (X0_K_TP / 3 + X3_K_TST * (1 + RT0) + (X4_K_TP + X3P_TR + bct + Uk_t) * (1 + RT0 + XC_material))
            End If
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                V_Fk_T = Math.PI * D_trub * 0.001 * Brp / (1 + RT0 + XC_material) * (X0_K_TP + X3_K_TST * (1 + RT0) + (X4_K_TP + X3P_TR + bct) * (1 + RT0 + XC_material))
            End If
            rezultat(127) = V_Fk_T

            rezultat(128) = Uk_t
            Dim D_Fp_T As Double = QL * (X0_K_TP * (1 / (1 + RT0 + XC_material) - 0.5) - XC_material * X3_K_TST / (1 + RT0 + XC_material))
            rezultat(129) = D_Fp_T

            Dim X01_PR As Double = 2
            ' This is a fixed-point solve of X = (L_WERTH + D_Fp_T)/(1 + V_Fk_T·X^0.25), starting
            ' at 2, until successive fourth roots differ by less than 0.001. With 60, 0 and 0.5,
            ' the iterates run 37.6, 26.8, 28.1, 27.9 and 27.9. A negative value gives NaN, which
            ' makes the comparison false and stops the loop at once.
            Dim X0_YSL_Predv_Schet As Double = (L_WERTH + D_Fp_T) / (1 + V_Fk_T * (X01_PR ^ 0.25))
            Do While (Math.Abs(X0_YSL_Predv_Schet ^ 0.25 - X01_PR ^ 0.25) >= 0.001)
                X01_PR = X0_YSL_Predv_Schet
                X0_YSL_Predv_Schet = (L_WERTH + D_Fp_T) / (1 + V_Fk_T * (X01_PR ^ 0.25))
            Loop
            rezultat(130) = X01_PR

            ' The surface term 1/(π·D·0.001·Brp·X^0.25) uses the same diameter choice as Brp. X =
            ' 0 would divide by zero, so Y_fp_p is then set to 0.
            Dim Y_fp_p As Double = 1 / (Math.PI * D_kab * 0.001 * Brp * (X01_PR ^ 0.25))
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                Y_fp_p = 1 / (Math.PI * D_trub * 0.001 * Brp * (X01_PR ^ 0.25))
            End If
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                Y_fp_p = 1 / (Math.PI * HTO * 0.001 * Brp * (X01_PR ^ 0.25))
            End If
            If X01_PR = 0 Then
                Y_fp_p = 0
            End If
            rezultat(131) = Y_fp_p

            ' Labels 1–5 keep the surface term, and labels 7–13 replace it with the earth terms
            ' for their geometry. The pipe labels add bct and X3P_TR, here still with bct at Tc =
            ' 70.
            Dim Y_FP_TST As Double = Y_fp_p
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                Y_FP_TST = Y_fp_p + bct + X3P_TR
            End If
            If Me.ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then
                Y_FP_TST = X01J14_do + Zt_TO
            End If
            If Me.ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then
                Y_FP_TST = X02J14_do + Zt_TO
            End If
            If Me.ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then
                Y_FP_TST = X01J14_posle + Zt_Tg_TO + Zt_TO + bct + X3P_TR
            End If
            If Me.ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then
                Y_FP_TST = X02J14_posle + Zt_Tg_TO + Zt_TO + bct + X3P_TR
            End If
            If Me.ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then
                Y_FP_TST = HTO4 + bct + X3P_TR
            End If
            If Me.ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then
                Y_FP_TST = HTO5 + bct + X3P_TR
            End If
            If Me.ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then
                Y_FP_TST = X0_3D4_itog + bct + X3P_TR
            End If
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                Y_FP_TST = Y_fp_p + bct + X3P_TR + Uk_t
            End If
            rezultat(132) = Y_FP_TST

            ' XKOMP keeps the value at Tc = 70. Inside the loop only the change bct1 − bct is
            ' added, and only for the pipe labels, where K_bct = 1.
            Dim XKOMP As Double = Y_FP_TST

            Tc = 70
            Dim bct1 As Double = TebP / (1 + 0.1 * (Lambda + beta * Tc) * l)
            ' I_dop_tmp solves the L10 heat balance for the current, and T_pov is the resulting
            ' surface temperature. The loop sets Tc to T_pov until it moves by no more than 0.001.
            ' A negative radicand gives NaN, which makes the comparison false and ends the loop
            ' with Tc unchanged.
            Dim I_dop_tmp As Double = Math.Sqrt((L10 - QL * (0.5 * X0_K_TP + 1 * (X3_K_TST + X4_K_TP + Y_FP_TST))) / (Rtc3 * X0_K_TP + 1 * Rtc3 * X3_K_TST * (1 + RT0) + 1 * Rtc3 * (1 + RT0 + XC_material) * (X4_K_TP + Y_FP_TST)))
            Dim T_pov As Double = T_okr + (I_dop_tmp * I_dop_tmp * Rtc3 * (1 + RT0 + XC_material) + QL) * 1 * Y_FP_TST
            Dim K_bct As Double = 0
            If (Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Or Me.ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Or Me.ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Or Me.ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Or Me.ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Or Me.ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Or Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе") Then K_bct = 1
            Do While (Math.Abs(Tc - T_pov) > 0.001)
                Tc = T_pov
                bct1 = TebP / (1 + 0.1 * (Lambda + beta * Tc) * l)
                Y_FP_TST = XKOMP + K_bct * (bct1 - bct)
                I_dop_tmp = Math.Sqrt((L10 - QL * (0.5 * X0_K_TP + 1 * (X3_K_TST + X4_K_TP + Y_FP_TST))) / (Rtc3 * X0_K_TP + 1 * Rtc3 * X3_K_TST * (1 + RT0) + 1 * Rtc3 * (1 + RT0 + XC_material) * (X4_K_TP + Y_FP_TST)))
                T_pov = T_okr + (I_dop_tmp * I_dop_tmp * Rtc3 * (1 + RT0 + XC_material) + QL) * 1 * Y_FP_TST
            Loop
            rezultat(133) = Tc
            ' bct1 is recomputed at the final Tc, and the Y_FP_TST selection is repeated with it,
            ' replacing the Tc = 70 version.
            bct1 = TebP / (1 + 0.1 * (Lambda + beta * Tc) * l)
            rezultat(134) = bct1

            Y_FP_TST = Y_fp_p
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                Y_FP_TST = Y_fp_p + bct1 + X3P_TR
            End If
            If Me.ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then
                Y_FP_TST = X01J14_do + Zt_TO
            End If
            If Me.ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then
                Y_FP_TST = X02J14_do + Zt_TO
            End If
            If Me.ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then
                Y_FP_TST = X01J14_posle + Zt_Tg_TO + Zt_TO + bct1 + X3P_TR
            End If
            If Me.ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then
                Y_FP_TST = X02J14_posle + Zt_Tg_TO + Zt_TO + bct1 + X3P_TR
            End If
            If Me.ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then
                Y_FP_TST = HTO4 + bct1 + X3P_TR
            End If
            If Me.ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then
                Y_FP_TST = HTO5 + bct1 + X3P_TR
            End If
            If Me.ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then
                Y_FP_TST = X0_3D4_itog + bct1 + X3P_TR
            End If
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                Y_FP_TST = Y_fp_p + bct1 + X3P_TR + Uk_t
            End If

            rezultat(135) = Y_FP_TST
            '-----------------------------------------------------------------------------


            Dim Q_123 As Double = 3 * I_nom * I_nom * Rtc3 * (1 + RT0 + XC_material) * K_nagr * K_nagr + 3 * QL
            Dim DU_PR_VVOD As Double = (2 * H_lotka + B_lotka) * 0.001
            For i17 = 0 To Me.DataGridView20.RowCount - 1 Step 1
                For zcx = 1 To 5 Step 1
                    ' Nothing cells in columns 1–5 of DataGridView20 become "0", so every
                    ' neighbour row has a value in each column the loops below read.
                    If Me.DataGridView20.Item(zcx, i17).Value = Nothing Then Me.DataGridView20.Item(zcx, i17).Value = "0"

                Next
            Next
            Dim Sum_Men_Kits_Ust As Double = 0
            For i18 = 0 To Me.DataGridView20.RowCount - 1 Step 1
                ' Points are turned into the current culture's decimal separator before CDbl.
                ' Empty cells were set to the string "0"
                ' above, so Replace always has a String to work on.
                Sum_Men_Kits_Ust += CDbl(Me.DataGridView20.Item(1, i18).Value.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            Next


            ' This is a fixed point on the heat passed to the tray. It starts with Q_123 per
            ' circuit, solves TRR4 from L_WERTH less the tray rise, recomputes the heat from TRR4,
            ' and repeats until two heats differ by at most 0.001.
            Dim PERED_CH_UD As Double = Q_123 * N_cep + Sum_Men_Kits_Ust
            Dim PRIYEM_CH_UD As Double = PERED_CH_UD / (3 * DU_PR_VVOD)
            Dim TRR4 As Double = Math.Sqrt((L_WERTH - PRIYEM_CH_UD - QL * (0.5 * X0_K_TP + 1 * (X3_K_TST + X4_K_TP + XKOMP))) / (Rtc3 * X0_K_TP + 1 * Rtc3 * X3_K_TST * K_nagr * K_nagr * (1 + RT0) + 1 * Rtc3 * K_nagr * K_nagr * (1 + RT0 + XC_material) * (X4_K_TP + XKOMP)))
            Dim PERED_CH_UD_NEXT As Double = Sum_Men_Kits_Ust + (3 * TRR4 * TRR4 * Rtc3 * (1 + RT0 + XC_material) * K_nagr * K_nagr + 3 * QL) * N_cep
            Do While (Math.Abs(PERED_CH_UD - PERED_CH_UD_NEXT) > 0.001)
                PERED_CH_UD = PERED_CH_UD_NEXT
                PRIYEM_CH_UD = PERED_CH_UD / (3 * DU_PR_VVOD)
                TRR4 = Math.Sqrt((L_WERTH - PRIYEM_CH_UD - QL * (0.5 * X0_K_TP + 1 * (X3_K_TST + X4_K_TP + XKOMP))) / (Rtc3 * X0_K_TP + 1 * Rtc3 * X3_K_TST * K_nagr * K_nagr * (1 + RT0) + 1 * Rtc3 * K_nagr * K_nagr * (1 + RT0 + XC_material) * (X4_K_TP + XKOMP)))
                PERED_CH_UD_NEXT = Sum_Men_Kits_Ust + (3 * TRR4 * TRR4 * Rtc3 * (1 + RT0 + XC_material) * K_nagr * K_nagr + 3 * QL) * N_cep
            Loop
            Dim PRIYEM_CH_UD_ITOG As Double = PERED_CH_UD / (3 * DU_PR_VVOD)

            'влияние соседних источников тепла
            Dim Nagr_sos As Double = 0
            Dim Sos_Q As Double = 0
            Dim Sos_Y As Double = 0
            Dim Sos_X As Double = 0
            Dim Sos_D As Double = 0
            Dim Sos_Rho As Double = 0
            ' Each neighbour row adds RhoT_zasyp/(2π)·Q·ln of √((H_gl+Sos_Y)²+Sos_X²) over
            ' √((H_gl−Sos_Y)²+Sos_X²). Both distances get the same HTO and Sos_D corrections,
            ' which vanish when RhoT_grunt or Sos_Rho equals RhoT_zasyp. For example, H_gl 1.5,
            ' Sos_Y 1 and Sos_X 0 with no corrections give ln(2.5/0.5) ≈ 1.61.
            For i19 As Integer = 0 To Me.DataGridView20.RowCount - 1 Step 1
                Sos_Q = Me.DataGridView20.Item(1, i19).Value
                Sos_Y = Me.DataGridView20.Item(3, i19).Value
                Sos_X = Me.DataGridView20.Item(2, i19).Value
                Sos_D = Me.DataGridView20.Item(4, i19).Value
                Sos_Rho = Me.DataGridView20.Item(5, i19).Value
                ' An exception inside this Try is swallowed and drops only that row's
                ' contribution. The cell reads just above are outside the Try, so a non-numeric
                ' cell ends the whole run.
                Try
                    Nagr_sos += RhoT_zasyp / (2 * Math.PI) * Sos_Q * Math.Log((Math.Sqrt((H_gl + Sos_Y) * (H_gl + Sos_Y) + Sos_X * Sos_X) + HTO / (2000 * 2.718282) * (2.718282 ^ (RhoT_grunt / RhoT_zasyp) - 2.718282) + Sos_D / (2000 * 2.718282) * (2.718282 ^ (Sos_Rho / RhoT_zasyp) - 2.718282)) / (Math.Sqrt((H_gl - Sos_Y) * (H_gl - Sos_Y) + Sos_X * Sos_X) + HTO / (2000 * 2.718282) * (2.718282 ^ (RhoT_grunt / RhoT_zasyp) - 2.718282) + Sos_D / (2000 * 2.718282) * (2.718282 ^ (Sos_Rho / RhoT_zasyp) - 2.718282)))
                Catch ex As Exception
                End Try
            Next
            rezultat(136) = Nagr_sos

            Dim PERED_CH_UD2 As Double = Q_123 * N_cep + Sum_Men_Kits_Ust
            Dim PRIYEM_CH_UD2 As Double = PERED_CH_UD2 / (3 * DU_PR_VVOD)
            ' T_dop_vvod is T_tonn for labels 1–6, plus PRIYEM_CH_UD2 when ComboBox216 is "Да".
            ' For label 14 it is T_tonn without the tray rise. Labels 7–13 leave it 0.
            Dim T_dop_vvod As Double = 0
            If Me.ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then
                T_dop_vvod = T_tonn
                If Me.ComboBox216.Text = "Да" Then
                    T_dop_vvod += PRIYEM_CH_UD2
                End If
            End If
            If Me.ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then
                T_dop_vvod = T_tonn
                If Me.ComboBox216.Text = "Да" Then
                    T_dop_vvod += PRIYEM_CH_UD2
                End If
            End If
            If Me.ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then
                T_dop_vvod = T_tonn
                If Me.ComboBox216.Text = "Да" Then
                    T_dop_vvod += PRIYEM_CH_UD2
                End If
            End If
            If Me.ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then
                T_dop_vvod = T_tonn
                If Me.ComboBox216.Text = "Да" Then
                    T_dop_vvod += PRIYEM_CH_UD2
                End If
            End If
            If Me.ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then
                T_dop_vvod = T_tonn
                If Me.ComboBox216.Text = "Да" Then
                    T_dop_vvod += PRIYEM_CH_UD2
                End If
            End If
            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                T_dop_vvod = T_tonn
                If Me.ComboBox216.Text = "Да" Then
                    T_dop_vvod += PRIYEM_CH_UD2
                End If
            End If
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                T_dop_vvod = T_tonn
            End If
            rezultat(137) = T_dop_vvod

            ' T_nach is T_dop_vvod plus the QL heat through the thermal resistances. R_tepl_sum
            ' collects the resistances that multiply the current-dependent heat.
            Dim T_nach As Double = T_dop_vvod + 0.5 * QL * X0_K_TP + QL * X3_K_TST + QL * (X5_K_TP + Y_FP_TST)
            Dim R_tepl_sum As Double = X0_K_TP + (1 + RT0) * K_nagr * K_nagr * X3_K_TST + (1 + RT0 + XC_material) * K_nagr * K_nagr * (X5_K_TP + Y_FP_TST)
            ' This fixed point solves T = T_nach + I_nom²·R(T)·R_tepl_sum, where R(T) is R20_jily
            ' corrected to T and scaled by (1 + KP1B + yqcp3); it starts from 30. For example,
            ' T_nach 20, I_nom 500, R20_jily 7.54e-5 (copper) and R_tepl_sum 1.5 give 49.5 after
            ' one step and converge near 52.
            Dim T_jily_nom As Double = 30
            Dim TEMP_PRIEM_CH_TEPL_UD As Double = R20_jily * (1 + alfa_jily * (T_jily_nom - 20)) * (1 + KP1B + yqcp3)
            Dim PRIEM_CH_IZOL_UD_BT0 As Double = T_nach + I_nom * I_nom * TEMP_PRIEM_CH_TEPL_UD * R_tepl_sum

            Do While (Math.Abs(PRIEM_CH_IZOL_UD_BT0 - T_jily_nom) >= 0.001)
                T_jily_nom = PRIEM_CH_IZOL_UD_BT0
                TEMP_PRIEM_CH_TEPL_UD = R20_jily * (1 + alfa_jily * (T_jily_nom - 20)) * (1 + KP1B + yqcp3)
                PRIEM_CH_IZOL_UD_BT0 = T_nach + I_nom * I_nom * TEMP_PRIEM_CH_TEPL_UD * R_tepl_sum
            Loop
            rezultat(138) = T_jily_nom
            TEMP_PRIEM_CH_TEPL_UD = R20_jily * (1 + alfa_jily * (T_jily_nom - 20)) * (1 + KP1B + yqcp3)
            rezultat(139) = TEMP_PRIEM_CH_TEPL_UD
            ' This value becomes the initial temperature in the screen logarithm of TERM14st, so
            ' it must be computed before that part.
            Dim ALL_PERED_CH_UD As Double = T_dop_vvod + (I_nom * I_nom * TEMP_PRIEM_CH_TEPL_UD * (1 + RT0) * K_nagr * K_nagr + QL) * X3_K_TST + (I_nom * I_nom * TEMP_PRIEM_CH_TEPL_UD * (1 + RT0 + XC_material) * K_nagr * K_nagr + QL) * (X5_K_TP + Y_FP_TST)
            rezultat(140) = ALL_PERED_CH_UD

            ' I_KZ_ALL is the three-phase heat at I_nom plus 3·QL, and I_KZ_ALL1 is the same with
            ' the current part scaled by K_nagr².
            Dim I_KZ_ALL As Double = 3 * I_nom * I_nom * TEMP_PRIEM_CH_TEPL_UD * (1 + RT0 + XC_material) + 3 * QL
            rezultat(141) = I_KZ_ALL

            Dim I_KZ_ALL1 As Double = 3 * I_nom * I_nom * TEMP_PRIEM_CH_TEPL_UD * (1 + RT0 + XC_material) * K_nagr * K_nagr + 3 * QL
            rezultat(142) = I_KZ_ALL1

            '---------------------------------------------------------------------------------------------------------------
            Dim d1my1 As Double = L10 - Nagr_sos


            If Me.ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then
                d1my1 = L_WERTH
                If Me.ComboBox216.Text = "Да" Then
                    d1my1 = d1my1 - PRIYEM_CH_UD2
                End If
            End If

            If Me.ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then
                d1my1 = L_WERTH
                If Me.ComboBox216.Text = "Да" Then
                    d1my1 = d1my1 - PRIYEM_CH_UD2
                End If
            End If

            If Me.ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then
                d1my1 = L_WERTH
                If Me.ComboBox216.Text = "Да" Then
                    d1my1 = d1my1 - PRIYEM_CH_UD2
                End If
            End If

            If Me.ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then
                d1my1 = L_WERTH
                If Me.ComboBox216.Text = "Да" Then
                    d1my1 = d1my1 - PRIYEM_CH_UD2
                End If
            End If

            If Me.ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then
                d1my1 = L_WERTH
                If Me.ComboBox216.Text = "Да" Then
                    d1my1 = d1my1 - PRIYEM_CH_UD2
                End If
            End If

            If Me.ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                d1my1 = L_WERTH
                If Me.ComboBox216.Text = "Да" Then
                    d1my1 = d1my1 - PRIYEM_CH_UD2
                End If

            End If
            If Me.ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then
                d1my1 = T_tonn
            End If
            rezultat(143) = d1my1

            ' FK_ST solves the same heat balance for the current, with d1my1 as the driving
            ' difference and K_nagr² on the load-dependent terms. It is the value displayed next
            ' to I_nom.
            Dim FK_ST As Double = Math.Sqrt((d1my1 - QL * (0.5 * X0_K_TP + 1 * (X3_K_TST + X5_K_TP + Y_FP_TST))) _
               / (Rtc3 * X0_K_TP + 1 * Rtc3 * X3_K_TST * (1 + RT0) * K_nagr * K_nagr + K_nagr * K_nagr * 1 * Rtc3 * (1 + RT0 + XC_material) * (X5_K_TP + Y_FP_TST)))
            rezultat(144) = FK_ST

            Me.TextBox100.Text = Format((I_nom), "0.")
            Me.TextBox101.Text = Format((FK_ST), "0.")
            ' The text is black only when FK_ST strictly exceeds I_nom; an equal or lower value is
            ' shown in red.
            If (FK_ST > I_nom) Then
                Me.TextBox101.ForeColor = System.Drawing.Color.Black
            Else
                Me.TextBox101.ForeColor = System.Drawing.Color.Red
            End If

            '--------------------------------------расчет материала жилы кабеля ----------------------------------------

            Dim PER_20 As Double = 0
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then
                PER_20 = 0.000000017241 'удельное сопротивление меди  Ом.м
            Else
                PER_20 = 0.000000028264 ' удельное сопротивление алюминия Ом.м
            End If
            rezultat(147) = PER_20

            ' TK is 234.5 for "Медь" and 228 otherwise, using the same material test as alfa_jily,
            ' so any other text takes the non-copper values.
            Dim TK As Double = 0
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then
                TK = 234.5
            Else
                TK = 228
            End If

            Dim PT As Double = 0

            '----------- по материалу жилы кабеля-----------
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then
                PT = 3450000 'удельная теплоемкость меди
            Else
                PT = 2500000
            End If
            rezultat(146) = PT

            ' KP defaults to 0.7, and only the three exact ComboBox510 labels change it.
            Dim KP As Double = 0.7
            If Me.ComboBox510.Text = "1. Для маслонаполненных кабелей" Then
                KP = 1
            End If
            If Me.ComboBox510.Text = "2. Если провода(экрана) помещены в эструдированную трубку" Then
                KP = 0.5
            End If
            If Me.ComboBox510.Text = "3. Для остальных случаев" Then
                KP = 0.7
            End If
            rezultat(149) = KP

            '----------
            Dim RTEP As Double = Math.Sqrt((PT * (TK + 20) * 0.000000000001) / PER_20)
            rezultat(145) = RTEP
            Dim A_min1 As Double = 2464
            Dim b_min1 As Double = 1.22
            rezultat(152) = A_min1
            rezultat(153) = b_min1
            ' a1_1 and b1_1 scale the fixed constants by √(Kab_P32/Kab_P36) and Kab_P32/Kab_P36,
            ' divided by PT. Term11st = √(1 + KP·a·√(T_kz/S) + KP²·b·T_kz/S) is at least 1 when
            ' the inputs are positive.
            Dim a1_1 As Double = A_min1 * Math.Sqrt(Kab_P32 / Kab_P36) / PT
            rezultat(150) = a1_1
            Dim b1_1 As Double = b_min1 * (Kab_P32 / Kab_P36) / PT
            rezultat(151) = b1_1

            Dim Term11st As Double = Math.Sqrt(1 + KP * a1_1 * Math.Sqrt(T_kz / Sech_jily) + KP * KP * b1_1 * (T_kz / Sech_jily))
            rezultat(148) = Term11st

            Dim Term12st As Double = Sech_jily / Kab_P5
            rezultat(155) = Term12st

            ' Term13st starts from T_jily_nom as found by the conductor loop, so it must stay
            ' after that loop. For copper with Sech_jily 500, T_kon_jily 250, T_jily_nom 52 and
            ' T_kz 1: 225.7·500·√ln(484.5/286.5) ≈ 81,800 before the Term12st factor. Term11 then
            ' applies Term11st and 0.001.
            Dim Term13st As Double = Math.Sqrt((RTEP * RTEP * Sech_jily * Sech_jily * Math.Log((T_kon_jily + TK) / (T_jily_nom + TK))) / T_kz) * Term12st
            rezultat(154) = Term13st

            Dim Term11 As Double = Term11st * Term13st * 0.001
            rezultat(156) = Term11
            '-------------------------------------- расчет для экрана -----------------
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then
                ' per20 is reassigned for the screen part, with copper now 1.724e-8 instead of
                ' 1.7241e-8. Everything that used the earlier value has already been computed.
                per20 = 0.00000001724 'удельное сопротивление меди, Ом*м
            Else
                per20 = 0.000000028264
            End If
            Dim RT_2 As Double = 0
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then
                RT_2 = 3450000 'удельная теплоемкость меди
            Else
                RT_2 = 2500000
            End If
            rezultat(158) = RT_2

            Dim TK_2 As Double = 0
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then
                TK_2 = 234.5 ' материал медь
            Else
                TK_2 = 228
            End If
            rezultat(159) = TK_2
            '--------------------------
            Dim Rtep2 As Double = Math.Sqrt((RT_2 * (TK_2 + 20) * 0.000000000001) / per20)
            rezultat(157) = Rtep2
            ' SJ_2 is the area of a round wire of diameter Tol_ekr, and AL_HOTN_2 is Sech_ekr
            ' divided by it. For example, Tol_ekr 1 and Sech_ekr 95 give 0.785 and ≈ 121.
            Dim SJ_2 As Double = Math.PI / 4 * Tol_ekr * Tol_ekr
            Dim DSO_2 As Double = (Math.PI * f8)
            Dim AL_HOTN_2 As Double = Sech_ekr / SJ_2
            Dim DC_Soped_2 As Double = ((DSO_2 - AL_HOTN_2 * Tol_ekr) / (AL_HOTN_2 + Kab_P30))
            Dim DSOB_2 As Double = 0
            Dim FI_2 As Double = 0
            ' For separate wires, the thickness is the wire diameter and FI_2 is 0.5. Otherwise it
            ' is the thickness of a ring of area Sech_ekr around f4, (√(4·95/π + 71²) − 71)/2 ≈
            ' 0.42, and FI_2 is 0.7.
            If Me.DataGridView1.Item(1, 14).Value = "Отдельные проволоки" Then
                DSOB_2 = Tol_ekr
                FI_2 = 0.5
            Else
                DSOB_2 = (Math.Sqrt(4 * Sech_ekr / Math.PI + f4 * f4) - f4) / 2
                FI_2 = 0.7
            End If
            rezultat(162) = DSOB_2
            ' MUF_2 drives the non-wire polynomial 1 + 0.61·M·√t − 0.069·M²·t + 0.0043·M³·t^1.5.
            ' Wire screens instead use the conductor's correction form, with SJ_2 as the section.
            Dim MUF_2 As Double = (Math.Sqrt(Kab_P31 / RhoT_obol) / (RT_2 * DSOB_2 * 0.001) * FI_2)
            rezultat(161) = MUF_2
            Dim A2_2 As Double = A_min1 * Math.Sqrt(Kab_P32 / Kab_P36) / RT_2
            Dim B2_2 As Double = b_min1 * (Kab_P32 / Kab_P36) / RT_2
            Dim KPROC_2 As Double = 0
            If Me.DataGridView1.Item(1, 14).Value = "Отдельные проволоки" Then
                KPROC_2 = Math.Sqrt(1 + FI_2 * A2_2 * Math.Sqrt(T_kz / SJ_2) + FI_2 * FI_2 * B2_2 * (T_kz / SJ_2))
            Else
                KPROC_2 = 1 + 0.61 * MUF_2 * Math.Sqrt(T_kz) - 0.069 * MUF_2 * MUF_2 * T_kz + 0.0043 * MUF_2 * MUF_2 * MUF_2 * (T_kz ^ 1.5)
            End If
            rezultat(160) = KPROC_2

            Dim TERM14st As Double = 0
            If Me.DataGridView1.Item(1, 14).Value = "Отдельные проволоки" Then
                ' For wire screens, one wire's value is multiplied by the wire count; other
                ' screens use the whole Sech_ekr at once. Both use ALL_PERED_CH_UD as the starting
                ' temperature.
                TERM14st = Math.Sqrt(((Rtep2 * Rtep2 * SJ_2 * SJ_2 * Math.Log((T_kon_ekr + TK_2) / (ALL_PERED_CH_UD + TK_2))) / T_kz)) * AL_HOTN_2
            Else
                TERM14st = Math.Sqrt((Rtep2 * Rtep2 * Sech_ekr * Sech_ekr * Math.Log((T_kon_ekr + TK_2) / (ALL_PERED_CH_UD + TK_2))) / T_kz)
            End If
            rezultat(163) = TERM14st
            Dim term15st As Double = KPROC_2 * TERM14st * 0.001
            rezultat(164) = term15st

            TextBox102.Text = Format(T_jily_nom, "0.000")
            TextBox103.Text = Format(ALL_PERED_CH_UD, "0.000")
            TextBox104.Text = Format(Term11, "0.000")
            TextBox105.Text = Format((term15st), "0.000")

            TextBox106.Text = Format(Math.Sqrt((I2X_SCx.Real * I2X_SCx.Real + I2X_SCx.Imaginary * I2X_SCx.Imaginary)), "0.00")
            TextBox112.Text = Format(I_KZ_ALL, "0.00")
            TextBox113.Text = Format(I_KZ_ALL1, "0.00")

            Me.DataGridView100.CurrentCell = Nothing
            Me.DataGridView100.ClearSelection()
            Me.DataGridView101.CurrentCell = Nothing
            Me.DataGridView101.ClearSelection()
            ' Only with TRAN = 0 does the form switch to the result tabs and show a toast.
            ' rng.Next(2000, 2000) and rng.Next(100, 100) always return their lower bound, so the
            ' toast gets 2000 and height 100. A failure while creating or showing the toast is
            ' swallowed here and never reaches the outer Catch.
            If TRAN = 0 Then
                Me.TabControl1.SelectedIndex = 1
                Me.TabControl3.SelectedIndex = 0
                Try
                    Dim ToastQuestion As New ToastForm(rng.Next(2000, 2000), "РАСЧЕТ ВЫПОЛНЕН!!!") With {.Height = rng.Next(100, 100)}
                    ToastQuestion.Show()
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
            ' With TRAN other than 0, a failed run is silent. Controls, grid rows and rezultat
            ' slots filled before the exception keep their values.
            If TRAN = 0 Then MsgBox("Заполните параметры для расчёта!!!", vbCritical + vbSystemModal, "Ошибка")
        End Try

    End Sub

End Class
