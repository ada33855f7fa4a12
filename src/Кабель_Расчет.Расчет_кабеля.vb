' Computes, in one pass of RASCHET, a chain of cable quantities from DataGridView1,
' DataGridView10, DataGridView20 and the form's boxes: a voltage-dependent term q,
' temperature-corrected resistances with frequency factors, a phasor sum of weighted voltages,
' screen factors, layout-specific thermal resistances, iterated temperatures and currents, and the
' I_kz currents. Each stage reads locals set by earlier stages, so the statement order is the data
' flow. Intermediate values go into the form's rezultat array at fixed indexes. Selected results
' go to text boxes and to rows appended to DataGridView100 and DataGridView101. The exact text of
' ComboBox202 steers the spacing, the screen branch, the thermal formula and the ambient terms.
Imports System.Math
Imports System.Data.SqlServerCe
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads cable, laying and load inputs from DataGridView1, DataGridView10, DataGridView20 and
    ''' the text boxes. It fills rezultat with intermediate and final values and writes the main
    ''' results to the form. Any exception jumps to the Catch, which ends the run with an error
    ''' message, for example an empty or non-numeric input that cannot become a Double. Everything
    ''' written before that point stays on the form and in rezultat. Dividing a Double by zero does
    ''' not throw, so bad geometry shows up as Infinity or NaN instead.
    ''' </summary>
    Public Sub RASCHET()
        Try

            ' Cell values and text are converted to Double implicitly, so the current culture's
            ' number format applies. A blank cell or box throws, which ends the whole calculation
            ' through the Catch.
            Dim DL As Double = DataGridView1.Item(1, 9).Value
            ' Fs enters only as 2π·Fs or 8π·Fs. Fs = 0 therefore makes every Lnak value 0, the
            ' ratios to mu_nak_1_1 NaN, and the B_ factors, alfa_rabn1 and m_rab 0.
            Dim Fs As Double = TextBox2.Text
            Dim DH_min As Double = DataGridView1.Item(1, 11).Value
            ' DH_min15 and DH_min5 are each subtracted from DH_min below, and each is also used on
            ' its own. DH_min15 starts t_tr_new. DH_min5 sets np for layouts 1 to 6 and 14, and
            ' T_up_OV for layout 14.
            Dim DH_min15 As Double = TextBox501.Text
            Dim DH_min5 As Double = TextBox502.Text
            ' DH_maxmin is used only in the alfa_Pr temperature correction of r_p and ro_ekr.
            Dim DH_maxmin As Double = DataGridView1.Item(1, 17).Value
            Dim DI As Double = TextBox209.Text
            Dim DIC As Double = TextBox210.Text
            Dim DN As Double = TextBox204.Text
            Dim DNC As Double = TextBox205.Text
            ' D_delta is the spacing R3 and the outer diameter in rhd_n_20, t4lo2_izvcm, h_v, KA
            ' and K_p_zfa_m. It is also Dobm_n for layouts 2, 4, 7 and 8, and the source of De_tr.
            Dim D_delta As Double = DataGridView1.Item(1, 10).Value
            Dim WS As Double = TextBox206.Text
            Dim WI As Double = TextBox207.Text
            Dim DW As Double = DataGridView1.Item(1, 8).Value
            Dim d_ins_w As Double = DataGridView1.Item(1, 16).Value
            Dim d_ins_1 As Double = DataGridView1.Item(1, 20).Value
            Dim d_ins_2 As Double = DataGridView1.Item(1, 21).Value
            Dim d_ins_3 As Double = DataGridView1.Item(1, 22).Value
            Dim d_shp As Double = DataGridView1.Item(1, 15).Value
            Dim d_ob_sh_p1 As Double = DataGridView1.Item(1, 24).Value
            Dim d_sh_shp As Double = DataGridView1.Item(1, 23).Value
            Dim In_n As Double = DataGridView1.Item(1, 3).Value
            ' eps_iz multiplies q directly. tg_iz enters only the computed g, which is used when
            ' column 19 is empty.
            Dim eps_iz As Double = DataGridView1.Item(1, 33).Value
            Dim tg_iz As Double = DataGridView1.Item(1, 34).Value
            Dim C_sh As Double
            ' Column 19 may be left empty. The empty string gives 0, and 0 selects the branch that
            ' computes g from the layer diameters.
            If DataGridView1.Item(1, 19).Value <> "" Then C_sh = DataGridView1.Item(1, 19).Value Else C_sh = 0
            Dim Length_K As Double = DataGridView1.Item(1, 12).Value
            Dim Power_U As Double = TextBox4.Text
            Dim Ud As Double = TextBox505.Text
            ' cos_f, read from TextBox6, scales only the per-row values written to column 4 of
            ' DataGridView101. cosfi, read from TextBox8, appears squared in the thermal sums, in
            ' W_kab and in the I_vn and I_dop denominators.
            Dim cos_f As Double = TextBox6.Text
            ' S_jk, Dj_mm and delta_mm are the coefficients of the layer logs in D_vst_cos and the
            ' d_e_ terms. Dj_mm also divides eps_p1 in M_ekr.
            Dim S_jk As Double = DataGridView1.Item(1, 25).Value
            Dim Dj_mm As Double = DataGridView1.Item(1, 27).Value
            Dim delta_mm As Double = DataGridView1.Item(1, 26).Value
            ' Both values come from TextBox219. t4ld_N is reassigned, from t4ld_A or 1, before its
            ' first use in W3_lo7_3_1.
            Dim t4ld_A As Double = TextBox219.Text
            Dim t4ld_N As Double = TextBox219.Text
            Dim t4ln As Double = TextBox214.Text
            Dim t4lAn As Double = TextBox215.Text
            ' t4lr, t4lHr, t4lh_r and t4lh0r feed the lo7_ and W3_ thermal terms. t4lHr also
            ' enters T4_3 and dt_sosed, and t4lh0r enters dt_sosed. Against diameters, t4lr
            ' appears as 2·t4lr·1000; against t4lh_r and WI it appears unscaled.
            Dim t4lr As Double = TextBox221.Text
            Dim t4lHr As Double = TextBox503.Text
            Dim t4lh_r As Double = TextBox220.Text
            Dim t4lh0r As Double = TextBox504.Text
            ' t3r is used only in W3_lo7_3_2, and t2r only in T4_2.
            Dim t3r As Double = TextBox507.Text
            Dim t2r As Double = TextBox506.Text
            Dim cosfi As Double = TextBox8.Text
            ' Restd0_2 and Restd0_1 are used only in L_ov, which divides every W_sum-based rise.
            Dim Restd0_2 As Double = TextBox217.Text
            Dim Restd0_1 As Double = TextBox218.Text
            Dim eps_p1 As Double = DataGridView1.Item(1, 31).Value
            Dim tg_pl As Double = DataGridView1.Item(1, 36).Value
            ' TL1 and hL1 drive the I_kz block at the end. TL1 divides both logs. hL1 gives S_jila
            ' = hL1/k_shp and the ratio TL1/hL1 in eps_kz, so hL1 = 0 or TL1 = 0 produces Infinity
            ' or NaN there.
            Dim TL1 As Double = TextBox7.Text
            Dim hL1 As Double = DataGridView1.Item(1, 18).Value
            Dim k_shp As Double = DataGridView1.Item(1, 5).Value
            ' d_obm and tgd_iz are the upper values in the temperature logs of I_ad and I_ad_e.
            ' tgd_sp enters the X_ and Y_ ratios.
            Dim d_obm As Double = DataGridView1.Item(1, 28).Value
            Dim eps_sp As Double = DataGridView1.Item(1, 30).Value
            Dim tgd_sp As Double = DataGridView1.Item(1, 32).Value
            Dim tgd_iz As Double = DataGridView1.Item(1, 29).Value
            ' tt and uu are used only after scaling by 1000, in rez_izol_50 and d3r_250.
            Dim tt As Double = TextBox30.Text
            Dim uu As Double = TextBox90.Text

            ' eS_u is the base value that t_0 and r_0_2 correct for temperature with alfa. Both
            ' corrections are linear in eS_u, so doubling DL doubles them.
            Dim eS_u As Double = DL / 1000
            rezultat(24) = eS_u

            Dim alfa As Double = 0
            ' Any text other than "Медь", including blank, selects 0.00403.
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then alfa = 0.00393 Else alfa = 0.00403

            Dim alfa_Pr As Double = 0
            ' Column 13 also selects ro_med, sigma_ekr and beta_ekr below, so one text sets every
            ' screen-material constant. alfa_Pr itself is used only for r_p and ro_ekr.
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then alfa_Pr = 0.00393 Else alfa_Pr = 0.00403

            Dim t4lmin As Double
            ' t4lmin and t4lmin5 are the two differences that the current formulas below reduce by
            ' the q and neighbour terms. A difference smaller than those terms gives a negative
            ' square-root argument and NaN.
            t4lmin = DH_min - DH_min15
            rezultat(1) = t4lmin
            Dim t4lmin5 As Double
            t4lmin5 = DH_min - DH_min5
            rezultat(2) = t4lmin5

            Dim R1 As Double
            ' R1 and R2 each subtract twice a wall from a diameter. R2 is the inner diameter in
            ' Log(DN/R2) for T4_2, so DNC of DN/2 or more makes that log Infinity or NaN.
            ' max_karkasa recomputes the R1 expression inline.
            R1 = DI - 2 * DIC
            rezultat(3) = R1
            Dim R2 As Double
            R2 = DN - 2 * DNC
            rezultat(4) = R2

            Dim R3 As Double
            R3 = D_delta
            rezultat(5) = R3
            Dim R4 As Double
            R4 = DN
            rezultat(6) = R4

            Dim S_r_x_0 As Double = 0
            Dim S_r_y_0 As Double = 0
            Dim S_r_z_0 As Double = 0
            Dim S_r_x_2n As Double = 0
            Dim S_r_y_2n As Double = 0
            Dim S_r_z_2n As Double = 0
            Dim S_r_n As Double = 0
            Dim S_r_n2 As Double = 0
            ' Columns 1 to 8 hold weights for R3, scaled R3, R4, scaled R4, WS, scaled WS, WI and
            ' scaled WI, in that order. Only the column totals are used here.
            For i As Integer = 0 To DataGridView10.RowCount - 1
                S_r_x_0 += DataGridView10.Item(1, i).Value
                S_r_y_0 += DataGridView10.Item(2, i).Value
                S_r_z_0 += DataGridView10.Item(3, i).Value
                S_r_x_2n += DataGridView10.Item(4, i).Value
                S_r_y_2n += DataGridView10.Item(5, i).Value
                S_r_z_2n += DataGridView10.Item(6, i).Value
                S_r_n += DataGridView10.Item(7, i).Value
                S_r_n2 += DataGridView10.Item(8, i).Value
            Next
            ' S_Xx_0 is the weight of all eight columns over all rows. It multiplies the
            ' denominator of Total_up_provod_ekran, so an empty grid or all-zero weights leave
            ' that denominator at zero.
            Dim S_Xx_0 As Double = S_r_x_0 + S_r_y_0 + S_r_z_0 + S_r_x_2n + S_r_y_2n + S_r_z_2n + S_r_n + S_r_n2

            ' Zero spacings take R3's value, so the logs of R4, WS and WI below stay finite
            ' whenever R3 is positive. rezultat(6) keeps the R4 read before this substitution.
            If R4 = 0 Then R4 = R3
            If WS = 0 Then WS = R3
            If WI = 0 Then WI = R3

            ' Weighted geometric mean of the phase spacings. Each spacing's log is weighted by its
            ' summed column of DataGridView10. The spacings for columns 2, 4, 6 and 8 are first
            ' multiplied by 2^(1/3) ≈ 1.26. Example: weight 1 on R3 = 100 and weight 1 on the
            ' scaled R3 give exp((ln 100 + ln 126)/2) ≈ 112.2. An empty grid or all-zero weights
            ' give 0/0, NaN.
            Dim r4ln0 As Double = Exp((S_r_x_0 * Log(R3) + S_r_z_0 * Log(R4) + S_r_y_2n * Log(WS) + S_r_n * Log(WI) + S_r_y_0 * Log(2 ^ (1 / 3) * R3) + S_r_x_2n * Log(2 ^ (1 / 3) * R4) + S_r_z_2n * Log(2 ^ (1 / 3) * WS) + S_r_n2 * Log(2 ^ (1 / 3) * WI)) / (S_r_x_0 + S_r_z_0 + S_r_y_2n + S_r_n + S_r_y_0 + S_r_x_2n + S_r_z_2n + S_r_n2))
            rezultat(7) = r4ln0

            ' Each diameter adds twice the next layer thickness to the previous one. Example: DW =
            ' 30, d_ins_w = 1 and d_ins_1 = 16 give r4lmin0 = 32 and r4lmin50 = 30 + 2·17 = 64.
            Dim r4lmin0 As Double = DW + 2 * d_ins_w
            rezultat(8) = r4lmin0

            Dim r4lmin50 As Double = DW + 2 * (d_ins_w + d_ins_1)
            rezultat(9) = r4lmin50

            Dim r4lAn0 As Double = DW + 2 * (d_ins_w + d_ins_1 + d_ins_2)
            rezultat(10) = r4lAn0

            Dim R_pri_r_20 As Double = DW + 2 * (d_ins_w + d_ins_1 + d_ins_2 + d_ins_3)
            rezultat(11) = R_pri_r_20

            Dim Dj_sum_60 As Double = R_pri_r_20 + 2 * d_shp
            rezultat(12) = Dj_sum_60

            ' R_kon_1E is the mean of the diameters inside and outside the d_shp layer, that is
            ' R_pri_r_20 + d_shp. Example: R_pri_r_20 = 60 and d_shp = 3.6 give Dj_sum_60 = 67.2
            ' and R_kon_1E = 63.6. Its half is Dobm_n_2, the reference radius in the Lnak logs.
            Dim R_kon_1E As Double = (Dj_sum_60 + R_pri_r_20) / 2
            rezultat(13) = R_kon_1E

            ' Recomputes d_shp from two diameters derived from it, so it equals the input apart
            ' from rounding.
            d_shp = (Dj_sum_60 - R_pri_r_20) / 2
            rezultat(14) = d_shp

            Dim radius_summ As Double = Dj_sum_60 + 2 * (d_sh_shp + d_ob_sh_p1)
            rezultat(15) = radius_summ

            ' rhd_n_20 is the radial gap from radius_summ out to D_delta. In the later Log(1 +
            ' 2·rhd_n_20/radius_summ) terms this equals Log(D_delta/radius_summ), so a D_delta
            ' below radius_summ makes that log negative.
            Dim rhd_n_20 As Double = (D_delta - radius_summ) / 2
            rezultat(16) = rhd_n_20

            ' Phase-to-earth value from the line-to-line input: 110 gives 110·1000/√3 ≈ 63509.
            Dim l3sum As Double = In_n * 1000 / Sqrt(3)
            rezultat(17) = l3sum

            'параметры изоляции
            Dim g As Double = 0
            If C_sh = 0 Then
                ' The log of the diameter ratio across d_ins_1 is the denominator. d_ins_1 = 0
                ' gives Log(1) = 0, and g becomes Infinity, or NaN when tg_iz is also 0.
                g = 55.63132270976805 * 10 ^ -12 * tg_iz / Log(r4lmin50 / r4lmin0)
                Me.rezultat(18) = 0
                Me.rezultat(19) = g
            Else
                ' rezultat(18) stays 0 on the other branch, so it shows whether the value was
                ' entered or computed.
                g = Val(C_sh) * 0.000000001
                Me.rezultat(18) = g
                Me.rezultat(19) = g
            End If

            Dim omega As Double
            omega = 2 * PI * Fs
            Me.rezultat(20) = omega

            Dim q As Double
            ' q uses the phase value l3sum squared, so it grows with the square of In_n: going
            ' from 110 to 220 quadruples it. q is added into every temperature and current formula
            ' below, usually multiplied by D_vst_cos or by a thermal resistance.
            q = 2 * PI * Fs * g * l3sum * l3sum * eps_iz
            Me.rezultat(21) = q

            Dim t_0 As Double
            ' t_0 corrects eS_u from 20 to DH_min with alfa. Example: eS_u = 0.0001, alfa =
            ' 0.00393 and DH_min = 90 give 1.2751e-4. B_k1 and B_n divide by t_0, so a DH_min
            ' below 20 − 1/alfa makes it negative and their roots NaN.
            t_0 = eS_u * (1 + alfa * (DH_min - 20))
            Me.rezultat(22) = t_0
            Me.rezultat(23) = alfa

            'параметры экранов
            Dim k1 As Double = 0
            Dim k11 As Double = 0
            ' Column 7 text "Сегментированная" selects 0.435 and 0.37; any other text selects 1
            ' and 0.8. These values reach only rezultat(27) and rezultat(30). B_k1 and B_n are
            ' computed from the values assigned on the next two lines.
            If DataGridView1.Item(1, 7).Value = "Сегментированная" Then k1 = 0.435 : k11 = 0.37 Else k1 = 1 : k11 = 0.8
            rezultat(30) = k11
            rezultat(27) = k1

            k1 = 0.52
            k11 = 0.8
            ' Example: Fs = 50, k1 = 0.52 and t_0 = 1.2751e-4 give √(6.535e-5/1.2751e-4) ≈ 0.716.
            ' The factor on the next lines then gives mu_k1 = 0.2628/192.21 ≈ 0.00137, which Ro_s
            ' and Ro_lu_sp add to 1.
            Dim B_k1 As Double = Sqrt(8 * PI * Fs * 0.0000001 * k1 / t_0)
            rezultat(26) = B_k1
            ' Form x^4/(192 + 0.8x^4), reused for every factor below. Example: x = 1.5 gives
            ' 5.0625/196.05 ≈ 0.0258; for large x it tends to 1.25.
            Dim mu_k1 As Double = (B_k1 ^ 4) / (192 + 0.8 * B_k1 ^ 4)
            rezultat(25) = mu_k1
            ' B_n has the same form with k11 = 0.8. It is used only inside muB2_son and muB2_sp,
            ' through the same x^4/(192 + 0.8x^4) factor.
            Dim B_n As Double = Sqrt(8 * PI * Fs * 0.0000001 * k11 / t_0)
            rezultat(29) = B_n

            Dim Dobm_n As Double = 0
            ' Selection is by exact text match on ComboBox202. Any text not listed leaves Dobm_n
            ' at 0, and the divisions by Dobm_n below then give Infinity or NaN instead of an
            ' exception.
            If ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then Dobm_n = WS
            If ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then Dobm_n = D_delta
            If ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then Dobm_n = WS
            If ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then Dobm_n = D_delta
            If ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then Dobm_n = WS
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then Dobm_n = DN
            If ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then Dobm_n = D_delta
            If ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then Dobm_n = D_delta
            If ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then Dobm_n = DN
            If ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then Dobm_n = DN
            If ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then Dobm_n = WI
            If ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then Dobm_n = WI
            If ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then Dobm_n = WI
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then Dobm_n = DN
            rezultat(31) = Dobm_n

            ' The form is F·r²·(0.312·r² + 1.18/(F + 0.27)), with F the B_n factor and r =
            ' DW/Dobm_n. Example: F = 0.01 and r = 0.5 give 0.01·0.25·(0.078 + 4.214) ≈ 0.0107.
            ' Dobm_n = 0 makes it Infinity or NaN.
            Dim muB2_son As Double = ((B_n ^ 4) / (192 + 0.8 * B_n ^ 4)) * ((DW / Dobm_n) ^ 2) * (0.312 * (DW / Dobm_n) ^ 2 + 1.18 / ((B_n ^ 4) / (192 + 0.8 * B_n ^ 4) + 0.27))
            rezultat(28) = muB2_son

            Dim muB2_sp As Double = ((B_n ^ 4) / (192 + 0.8 * B_n ^ 4)) * ((DW / r4ln0) ^ 2) * (0.312 * (DW / r4ln0) ^ 2 + 1.18 / ((B_n ^ 4) / (192 + 0.8 * B_n ^ 4) + 0.27))
            rezultat(32) = muB2_sp

            Dim Ro_s As Double = t_0 * (1 + mu_k1 + muB2_son)
            rezultat(33) = Ro_s

            ' Ro_s uses the Dobm_n version and feeds only max_karkasa. Ro_lu_sp uses the r4ln0
            ' version and is the resistance in every later current, loss and screen-factor
            ' formula.
            Dim Ro_lu_sp As Double = t_0 * (1 + mu_k1 + muB2_sp)
            rezultat(34) = Ro_lu_sp

            Dim ro_med As Double = 0
            ' Any column 13 text other than "Медь" selects 2.8264e-8.
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then ro_med = 0.000000017241 Else ro_med = 0.000000028264
            rezultat(36) = ro_med
            Dim k2 As Double = 1.05
            rezultat(37) = k2
            Dim rp As Double
            ' Length_K is scaled by 1e-6 and the result by 1000. Example: ro_med = 1.7241e-8, k2 =
            ' 1.05 and Length_K = 95 give rp ≈ 0.1906. r_p below takes 0.001 of that and corrects
            ' it to DH_maxmin with alfa_Pr.
            rp = ro_med * 1000 * k2 / (Length_K * 0.000001)
            rezultat(35) = rp
            Dim r_p As Double
            r_p = rp * 0.001 * (1 + alfa_Pr * (DH_maxmin - 20))
            rezultat(38) = r_p

            Dim Dobn_p As Double
            ' Outer diameter of a ring of area Length_K laid on diameter R_pri_r_20. Example: 60
            ' and 95 give 2·√(900 + 30.24) ≈ 61.0.
            Dobn_p = 2 * Sqrt(((R_pri_r_20 / 2) ^ 2) + (Length_K / PI))
            rezultat(42) = Dobn_p
            Dim k3 As Double
            ' k3 depends only on the ratio of Dobn_p to R_pri_r_20. Equal diameters, as with
            ' Length_K = 0, give 0. Example: Dobn_p = 61.0 and R_pri_r_20 = 60 give
            ' (1/121)·(181/121)² ≈ 0.0185.
            k3 = ((Dobn_p - R_pri_r_20) / (Dobn_p + R_pri_r_20)) * ((Dobn_p + 2 * R_pri_r_20) / (Dobn_p + R_pri_r_20)) ^ 2
            rezultat(41) = k3
            Dim B_pr_n As Double
            ' This is the B form over r_p rather than t_0. The screen values use k3 and k4 = 0.8
            ' where the conductor values used k1 and k11.
            B_pr_n = Sqrt(8 * PI * Fs * 0.0000001 * k3 / r_p)
            rezultat(40) = B_pr_n
            Dim muB2_pr_n0 As Double
            muB2_pr_n0 = (B_pr_n ^ 4) / (192 + 0.8 * B_pr_n ^ 4)
            rezultat(39) = muB2_pr_n0

            Dim k4 As Double
            k4 = 0.8
            rezultat(45) = k4
            Dim B_pr_n2 As Double
            B_pr_n2 = Sqrt(8 * PI * Fs * 0.0000001 * k4 / r_p)
            rezultat(44) = B_pr_n2
            Dim muB2_pr_n4 As Double
            ' These two repeat the muB2_son and muB2_sp forms with Dj_sum_60 in place of DW and
            ' B_pr_n2 in the factor. Ro_pr_n and Ro_pr_n2 then add them to r_p, as Ro_s and
            ' Ro_lu_sp do for t_0.
            muB2_pr_n4 = ((B_pr_n2 ^ 4) / (192 + 0.8 * B_pr_n2 ^ 4)) * ((Dj_sum_60 / Dobm_n) ^ 2) * (0.312 * (Dj_sum_60 / Dobm_n) ^ 2 + 1.18 / ((B_pr_n2 ^ 4) / (192 + 0.8 * B_pr_n2 ^ 4) + 0.27))
            rezultat(43) = muB2_pr_n4
            Dim muB2_pr_n5 As Double
            muB2_pr_n5 = ((B_pr_n2 ^ 4) / (192 + 0.8 * B_pr_n2 ^ 4)) * ((Dj_sum_60 / r4ln0) ^ 2) * (0.312 * (Dj_sum_60 / r4ln0) ^ 2 + 1.18 / ((B_pr_n2 ^ 4) / (192 + 0.8 * B_pr_n2 ^ 4) + 0.27))
            rezultat(46) = muB2_pr_n5
            Dim Ro_pr_n As Double
            Ro_pr_n = r_p * (1 + muB2_pr_n0 + muB2_pr_n4)
            rezultat(47) = Ro_pr_n
            Dim Ro_pr_n2 As Double
            Ro_pr_n2 = r_p * (1 + muB2_pr_n0 + muB2_pr_n5)
            rezultat(48) = Ro_pr_n2

            Dim omega_n As Double = 2 * PI * Fs
            Dim mu_0 As Double = 0.0000012566370614359173
            Dim d3r_20 As Double = DW / 2
            Dim Dobm_n_1 As Double = R_pri_r_20 / 2
            ' Dobm_n_2 is the reference radius in every Lnak log. A spacing equal to it gives 0; a
            ' spacing twice as large gives ln 2 times the ω·μ0/(2π) factor.
            Dim Dobm_n_2 As Double = R_kon_1E / 2
            Dim dobm_n_3 As Double = Dj_sum_60 / 2
            Dim d3n2 As Double = D_delta / 2

            Dim Lnak_1_1 As Double
            ' Each Lnak term is ω·μ0·ln(spacing/Dobm_n_2)/(2π). At Fs = 50 the factor ω·μ0/(2π) is
            ' about 6.283e-5, so a spacing of e·Dobm_n_2 gives 6.283e-5. A spacing smaller than
            ' Dobm_n_2 gives a negative value.
            Lnak_1_1 = omega_n * mu_0 * Log(R3 / Dobm_n_2) / (2 * PI)
            Dim Lnak_1_3 As Double
            Lnak_1_3 = omega_n * mu_0 * Log(2 ^ (1 / 3) * R3 / Dobm_n_2) / (2 * PI)
            ' Each pair, unscaled then 2^(1/3)-scaled, goes to consecutive rezultat slots 49 to
            ' 56. The slots follow the order of weight columns 1 to 8 in DataGridView10.
            rezultat(49) = Lnak_1_1
            rezultat(50) = Lnak_1_3

            Dim Lnak_2_1 As Double
            Lnak_2_1 = omega_n * mu_0 * Log(R4 / Dobm_n_2) / (2 * PI)
            Dim Lnak_2_3 As Double
            Lnak_2_3 = omega_n * mu_0 * Log(2 ^ (1 / 3) * R4 / Dobm_n_2) / (2 * PI)
            rezultat(51) = Lnak_2_1
            rezultat(52) = Lnak_2_3

            Dim Lnak_3_1 As Double
            Lnak_3_1 = omega_n * mu_0 * Log(WS / Dobm_n_2) / (2 * PI)
            Dim Lnak_3_3 As Double
            Lnak_3_3 = omega_n * mu_0 * Log(2 ^ (1 / 3) * WS / Dobm_n_2) / (2 * PI)
            rezultat(53) = Lnak_3_1
            rezultat(54) = Lnak_3_3

            Dim Lnak_4_1 As Double = 0
            Dim Lnak_4_3 As Double
            If ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then
                ' Only layout 11 scales WI by 2^(1/6) ≈ 1.12 for the first value. The second value
                ' uses 2^(1/3) for every layout.
                Lnak_4_1 = omega_n * mu_0 * Log(2 ^ (1 / 6) * WI / Dobm_n_2) / (2 * PI)
            Else
                Lnak_4_1 = omega_n * mu_0 * Log(WI / Dobm_n_2) / (2 * PI)
            End If
            Lnak_4_3 = omega_n * mu_0 * Log(2 ^ (1 / 3) * WI / Dobm_n_2) / (2 * PI)
            rezultat(55) = Lnak_4_1
            rezultat(56) = Lnak_4_3

            ' Power_U·1000 scales every mu_nak value alike, so the ratios below and the
            ' DataGridView100 row values do not depend on Power_U. Only the texts in rezultat(57)
            ' to rezultat(60) do. Example: Lnak_1_1 = 6.283e-5 with Power_U = 1000 gives 62.83,
            ' shown as "63". Power_U = 0 makes every ratio NaN.
            Dim mu_nak_1_1 As Double = Lnak_1_1 * Power_U * 1000
            Dim mu_nak_2_1 As Double = Lnak_2_1 * Power_U * 1000
            Dim mu_nak_3_1 As Double = Lnak_3_1 * Power_U * 1000
            Dim mu_nak_4_1 As Double = Lnak_4_1 * Power_U * 1000
            Dim mu_nak_1_3 As Double = Lnak_1_3 * Power_U * 1000
            Dim mu_nak_2_3 As Double = Lnak_2_3 * Power_U * 1000
            Dim mu_nak_3_3 As Double = Lnak_3_3 * Power_U * 1000
            Dim mu_nak_4_3 As Double = Lnak_4_3 * Power_U * 1000

            ' These entries hold text, not numbers: two rounded values joined by "/".
            rezultat(57) = Format(mu_nak_1_1, "0.") & "/" & Format(mu_nak_1_3, "0.")
            rezultat(58) = Format(mu_nak_2_1, "0.") & "/" & Format(mu_nak_2_3, "0.")
            rezultat(59) = Format(mu_nak_3_1, "0.") & "/" & Format(mu_nak_3_3, "0.")
            rezultat(60) = Format(mu_nak_4_1, "0.") & "/" & Format(mu_nak_4_3, "0.")
            'Соотношение потенциалов
            Dim mu_1_1 As Double
            Dim mu_1_3 As Double
            ' All ratios are relative to mu_nak_1_1, so mu_1_1 is 1 whenever mu_nak_1_1 is
            ' non-zero. When mu_nak_1_1 is 0, every ratio becomes NaN or Infinity.
            mu_1_1 = mu_nak_1_1 / mu_nak_1_1
            mu_1_3 = mu_nak_1_3 / mu_nak_1_1

            Dim mu_2_1 As Double
            Dim mu_2_3 As Double
            mu_2_1 = mu_nak_2_1 / mu_nak_1_1
            mu_2_3 = mu_nak_2_3 / mu_nak_1_1

            Dim mu_3_1 As Double
            Dim mu_3_3 As Double
            mu_3_1 = mu_nak_3_1 / mu_nak_1_1
            mu_3_3 = mu_nak_3_3 / mu_nak_1_1

            Dim mu_4_1 As Double
            Dim mu_4_3 As Double
            mu_4_1 = mu_nak_4_1 / mu_nak_1_1
            mu_4_3 = mu_nak_4_3 / mu_nak_1_1

            ' Zeroing the ratios and Lnak values here replaces the NaN or Infinity that Log(0)
            ' produced above. The loops that weight columns 1 and 2 by these values then get 0 for
            ' them.
            If R3 = 0 Then
                Me.TextBox301.Text = "---"
                Me.TextBox305.Text = "---"
                mu_1_1 = 0
                mu_1_3 = 0
                Lnak_1_1 = 0
                Lnak_1_3 = 0
            Else
                Me.TextBox301.Text = Format(mu_1_1, "0.000")
                Me.TextBox305.Text = Format(mu_1_3, "0.000")
            End If

            If R4 = 0 Then
                Me.TextBox302.Text = "---"
                Me.TextBox306.Text = "---"
                mu_2_1 = 0
                mu_2_3 = 0
                Lnak_2_1 = 0
                Lnak_2_3 = 0
            Else
                Me.TextBox302.Text = Format(mu_2_1, "0.000")
                Me.TextBox306.Text = Format(mu_2_3, "0.000")
            End If

            If WS = 0 Then
                Me.TextBox303.Text = "---"
                Me.TextBox307.Text = "---"
                mu_3_1 = 0
                mu_3_3 = 0
                Lnak_3_1 = 0
                Lnak_3_3 = 0
            Else
                Me.TextBox303.Text = Format(mu_3_1, "0.000")
                Me.TextBox307.Text = Format(mu_3_3, "0.000")
            End If

            If WI = 0 Then
                Me.TextBox304.Text = "---"
                Me.TextBox308.Text = "---"
                mu_4_1 = 0
                mu_4_3 = 0
                Lnak_4_1 = 0
                Lnak_4_3 = 0
            Else
                Me.TextBox304.Text = Format(mu_4_1, "0.000")
                Me.TextBox308.Text = Format(mu_4_3, "0.000")
            End If
            Dim Total_up As Double = 0
            For h = 0 To Me.DataGridView10.RowCount - 1
                ' A row weighted only in column 1 gets its weight back, because mu_1_1 is 1; for
                ' example, weight 250 shows "250". Weight in any other column is scaled by that
                ' column's ratio to mu_nak_1_1.
                Dim prov_jgut As Double = DataGridView10.Item(1, h).Value * mu_1_1 + DataGridView10.Item(2, h).Value * mu_1_3 +
                                DataGridView10.Item(3, h).Value * mu_2_1 + DataGridView10.Item(4, h).Value * mu_2_3 +
                                DataGridView10.Item(5, h).Value * mu_3_1 + DataGridView10.Item(6, h).Value * mu_3_3 +
                                DataGridView10.Item(7, h).Value * mu_4_1 + DataGridView10.Item(8, h).Value * mu_4_3

                Total_up += prov_jgut
                ' One row is appended per DataGridView10 row, carrying the label from column 0 and
                ' the unit text "м". S_Xx_2n, S_Xy_2n and S_Xz_2n further down read column 1 of
                ' these rows by index.
                Me.DataGridView100.Rows.Add()
                Me.DataGridView100.Item(0, Me.DataGridView100.RowCount - 1).Value = Me.DataGridView10.Item(0, h).Value
                Me.DataGridView100.Item(1, Me.DataGridView100.RowCount - 1).Value = Format(prov_jgut, "0.")
                Me.DataGridView100.Item(2, Me.DataGridView100.RowCount - 1).Value = "м"
                ' Only the first three rows are stored in rezultat; further rows appear only in
                ' the grid and in the total.
                If h = 0 Then rezultat(61) = prov_jgut
                If h = 1 Then rezultat(62) = prov_jgut
                If h = 2 Then rezultat(63) = prov_jgut

            Next
            Me.ToolStripLabel6.Text = "Суммарное значение = " & Format(Total_up, "0.") & " м"
            ' Clearing the current cell and the selection leaves the newly appended rows
            ' unhighlighted.
            Me.DataGridView100.CurrentCell = Nothing
            Me.DataGridView100.ClearSelection()

            Dim Total_up_provod As New ComplexNumber(0, 0)
            ' a = -0.5 + 0.866i approximates the 120° rotation (cos 120°, sin 120°). Row h is
            ' added as the reference, times a, or times a², according to h Mod 3.
            Dim a As New ComplexNumber(-0.5, 0.866)
            Dim Total_up_provod_dlina As Double = 0

            For h = 0 To Me.DataGridView10.RowCount - 1
                ' Here the Lnak values themselves are weighted and multiplied by Power_U. Example:
                ' weight 250 in column 1, Lnak_1_1 = 6.283e-5 and Power_U = 1000 give 15.708.
                ' Total_up_provod_dlina starts at 0, so all-negative rows leave it at 0.
                Dim prov_jgut As Double = Power_U * (DataGridView10.Item(1, h).Value * Lnak_1_1 + DataGridView10.Item(2, h).Value * Lnak_1_3 +
                                DataGridView10.Item(3, h).Value * Lnak_2_1 + DataGridView10.Item(4, h).Value * Lnak_2_3 +
                                DataGridView10.Item(5, h).Value * Lnak_3_1 + DataGridView10.Item(6, h).Value * Lnak_3_3 +
                                DataGridView10.Item(7, h).Value * Lnak_4_1 + DataGridView10.Item(8, h).Value * Lnak_4_3)
                Me.DataGridView101.Rows.Add()
                Me.DataGridView101.Item(0, Me.DataGridView101.RowCount - 1).Value = Me.DataGridView10.Item(0, h).Value
                Me.DataGridView101.Item(1, Me.DataGridView101.RowCount - 1).Value = Format(prov_jgut, "0.000")
                Me.DataGridView101.Item(2, Me.DataGridView101.RowCount - 1).Value = "В"
                If prov_jgut > Total_up_provod_dlina Then Total_up_provod_dlina = prov_jgut

                ' With a as above, three equal row values v at indexes 0, 1 and 2 add vi, vi·a and
                ' vi·a², which cancel to about 0. For example, v = 15.708 gives 15.708i, −13.603 −
                ' 7.854i and 13.603 − 7.854i. Unequal rows leave a remainder whose magnitude is
                ' shown below.
                Dim re As New ComplexNumber(0, prov_jgut)
                ' The index lists repeat every 3 rows and stop at 41. Rows 42 and beyond are shown
                ' in DataGridView101 and can raise Total_up_provod_dlina, but they never enter the
                ' phasor sum.
                If h = 0 Or h = 3 Or h = 6 Or h = 9 Or h = 12 Or h = 15 Or h = 18 Or h = 21 Or h = 24 Or h = 27 Or h = 30 Or h = 33 Or h = 36 Or h = 39 Then Total_up_provod = Total_up_provod.Add(re)
                If h = 1 Or h = 4 Or h = 7 Or h = 10 Or h = 13 Or h = 16 Or h = 19 Or h = 22 Or h = 25 Or h = 28 Or h = 31 Or h = 34 Or h = 37 Or h = 40 Then Total_up_provod = Total_up_provod.Add(re.Multiply(a))
                If h = 2 Or h = 5 Or h = 8 Or h = 11 Or h = 14 Or h = 17 Or h = 20 Or h = 23 Or h = 26 Or h = 29 Or h = 32 Or h = 35 Or h = 38 Or h = 41 Then Total_up_provod = Total_up_provod.Add(re.Multiply(a.Multiply(a)))
            Next
            ' The "+" is added by hand because Format puts a sign only on negative numbers.
            If Total_up_provod.Imaginary >= 0 Then
                Me.TextBox107.Text = Format(Total_up_provod.Real, "0.00") & "+" & Format(Total_up_provod.Imaginary, "0.00") & "i"
            Else
                Me.TextBox107.Text = Format(Total_up_provod.Real, "0.00") & Format(Total_up_provod.Imaginary, "0.00") & "i"
            End If
            ' The same magnitude is stored in rezultat(65) and shown again in TextBox106 at the
            ' end.
            Me.TextBox108.Text = Format((Sqrt(Total_up_provod.Real * Total_up_provod.Real + Total_up_provod.Imaginary * Total_up_provod.Imaginary)), "0.00")
            rezultat(64) = Total_up_provod_dlina
            rezultat(65) = Sqrt(Total_up_provod.Real * Total_up_provod.Real + Total_up_provod.Imaginary * Total_up_provod.Imaginary)
            ' Lnak_1_2 uses the Lnak log form with the weighted mean spacing r4ln0. j·Lnak_1_2 +
            ' r_p, times S_Xx_0, is the divisor of the screen phasor.
            Dim Lnak_1_2 As Double = omega_n * mu_0 * Log(r4ln0 / Dobm_n_2) / (2 * PI)
            Dim Total_up_provod_oboloch As ComplexNumber
            Total_up_provod_oboloch = New ComplexNumber(0, Lnak_1_2)
            Dim Total_up_provod_ekran As New ComplexNumber(0, 0)
            ' Minus the phasor sum, divided by (j·Lnak_1_2 + r_p) and by S_Xx_0, the total of all
            ' eight weight columns.
            Total_up_provod_ekran = Total_up_provod.DivideBy(Total_up_provod_oboloch.Add(r_p).Multiply(S_Xx_0)).Multiply(-1)

            If Total_up_provod_ekran.Imaginary >= 0 Then
                ' Format "0." rounds to whole numbers here, while TextBox107 uses two decimals.
                ' The sign handling is the same.
                Me.TextBox109.Text = Format(Total_up_provod_ekran.Real, "0.") & "+" & Format(Total_up_provod_ekran.Imaginary, "0.") & "i"
            Else
                Me.TextBox109.Text = Format(Total_up_provod_ekran.Real, "0.") & Format(Total_up_provod_ekran.Imaginary, "0.") & "i"
            End If
            Me.TextBox110.Text = Format((Sqrt(Total_up_provod_ekran.Real * Total_up_provod_ekran.Real + Total_up_provod_ekran.Imaginary * Total_up_provod_ekran.Imaginary)), "0.0")

            rezultat(66) = Sqrt(Total_up_provod_ekran.Real * Total_up_provod_ekran.Real + Total_up_provod_ekran.Imaginary * Total_up_provod_ekran.Imaginary)

            ' Example: Ud = 100 at Fs = 50 gives 2.24·√(100/3.948e-4) ≈ 1127. The factor 1000 in
            ' the next lines brings rez_izol, tt and uu to the scale of Dobm_n_2.
            Dim rez_izol As Double = 2.24 * Sqrt(Ud / (omega_n * mu_0))
            rezultat(67) = rez_izol
            ' Example: rez_izol = 1127 and Dobm_n_2 = 31.8 give ln(1127000/31.8) ≈ ln 35440 ≈
            ' 10.48. At Fs = 50 that is about 6.283e-5·10.48 ≈ 6.59e-4.
            Dim rez_izol_500 As Double = omega_n * mu_0 * Log(1000 * rez_izol / Dobm_n_2) / (2 * PI)
            rezultat(68) = rez_izol_500
            Dim rez_izol_50 As Double = omega_n * mu_0 * Log(1000 * tt / Dobm_n_2) / (2 * PI)
            rezultat(69) = rez_izol_50
            ' d3r_250 follows the same pattern with uu. It is not stored in rezultat and is used
            ' only by the third grounding mode below.
            Dim d3r_250 As Double = omega_n * mu_0 * Log(1000 * uu / Dobm_n_2) / (2 * PI)
            Dim Total_50 As Double = 0
            For m = 0 To Me.DataGridView10.RowCount - 1
                Dim up_rez_50 As Double = 0
                ' Modes 2 and 3 keep only rows with m Mod 3 = 0 (for m up to 41) and zero the rows
                ' in between. Any ComboBox203 text other than the three listed leaves every row at
                ' 0.
                If ComboBox203.Text = "1. Двухстороннее заземление" Then
                    ' Mode 1 weights the eight Lnak values exactly like the phasor loop, but
                    ' multiplies by cos_f instead of Power_U.
                    up_rez_50 = cos_f * (DataGridView10.Item(1, m).Value * Lnak_1_1 + DataGridView10.Item(2, m).Value * Lnak_1_3 + DataGridView10.Item(3, m).Value * Lnak_2_1 + DataGridView10.Item(4, m).Value * Lnak_2_3 +
                                    DataGridView10.Item(5, m).Value * Lnak_3_1 + DataGridView10.Item(6, m).Value * Lnak_3_3 + DataGridView10.Item(7, m).Value * Lnak_4_1 + DataGridView10.Item(8, m).Value * Lnak_4_3)
                Else
                    If ComboBox203.Text = "2. Заземление с одной стороны без заземляющего проводника, соединяющего концы КЛ" Then
                        ' In mode 2, columns 1 to 4 take rez_izol_500 and columns 5 to 8 take
                        ' rez_izol_50, so the spacing layout no longer matters for the row value.
                        up_rez_50 = cos_f * (DataGridView10.Item(1, m).Value * rez_izol_500 + DataGridView10.Item(2, m).Value * rez_izol_500 + DataGridView10.Item(3, m).Value * rez_izol_500 + DataGridView10.Item(4, m).Value * rez_izol_500 +
                                         DataGridView10.Item(5, m).Value * rez_izol_50 + DataGridView10.Item(6, m).Value * rez_izol_50 + DataGridView10.Item(7, m).Value * rez_izol_50 + DataGridView10.Item(8, m).Value * rez_izol_50)
                    End If
                    If ComboBox203.Text = "3. Заземление с одной стороны с заземляющим проводником, соединяющим концы КЛ" Then
                        ' In mode 3, columns 5 and 6 take rez_izol_50, and columns 1 to 4, 7 and 8
                        ' take d3r_250.
                        up_rez_50 = cos_f * (DataGridView10.Item(1, m).Value * d3r_250 + DataGridView10.Item(2, m).Value * d3r_250 + DataGridView10.Item(3, m).Value * d3r_250 + DataGridView10.Item(4, m).Value * d3r_250 +
                                           DataGridView10.Item(5, m).Value * rez_izol_50 + DataGridView10.Item(6, m).Value * rez_izol_50 + DataGridView10.Item(7, m).Value * d3r_250 + DataGridView10.Item(8, m).Value * d3r_250)
                    End If
                    If m = 1 Or m = 4 Or m = 7 Or m = 10 Or m = 13 Or m = 16 Or m = 19 Or m = 22 Or m = 25 Or m = 28 Or m = 31 Or m = 34 Or m = 37 Or m = 40 Then
                        up_rez_50 = 0
                    End If
                    If m = 2 Or m = 5 Or m = 8 Or m = 11 Or m = 14 Or m = 17 Or m = 20 Or m = 23 Or m = 26 Or m = 29 Or m = 32 Or m = 35 Or m = 38 Or m = 41 Then
                        up_rez_50 = 0
                    End If
                End If
                ' Columns 3 to 5 of row m receive the label, the rounded mode value and "В". These
                ' cells sit beside columns 0 to 2, which the phasor loop filled.
                Me.DataGridView101.Item(3, m).Value = Me.DataGridView10.Item(0, m).Value
                Me.DataGridView101.Item(4, m).Value = Format(up_rez_50, "0.")
                Me.DataGridView101.Item(5, m).Value = "В"
                ' The maximum starts at 0, so negative row values never set it.
                If up_rez_50 > Total_50 Then Total_50 = up_rez_50
            Next
            rezultat(70) = Total_50

            Dim R4cp3sl As Double = 0
            Dim R4cp0sl As Double = 0
            Dim R4cp1sl As Double = 0
            Dim R4cp00 As Double = 0
            Dim R4cp01 As Double = 0
            Dim r3lmin0as As Double = 0
            Dim r3lmin5as As Double = 0
            Dim r3lcpsl As Double = 0

            ' These eight totals equal the S_r_ totals of the first loop, column for column. They
            ' are summed again here under other names.
            For i As Integer = 0 To Me.DataGridView10.RowCount - 1
                R4cp3sl += Me.DataGridView10.Item(1, i).Value
                R4cp0sl += Me.DataGridView10.Item(2, i).Value
                R4cp1sl += Me.DataGridView10.Item(3, i).Value
                R4cp00 += Me.DataGridView10.Item(4, i).Value
                R4cp01 += Me.DataGridView10.Item(5, i).Value
                r3lmin0as += Me.DataGridView10.Item(6, i).Value
                r3lmin5as += Me.DataGridView10.Item(7, i).Value
                r3lcpsl += Me.DataGridView10.Item(8, i).Value
            Next

            ' Separate geometric means over the unscaled columns (1, 3, 5, 7) and the
            ' 2^(1/3)-scaled columns (2, 4, 6, 8). A group whose weights sum to zero yields NaN.
            Dim r4lmin As Double = Exp((R4cp3sl * Log(R3) + R4cp1sl * Log(R4) + R4cp01 * Log(WS) + r3lmin5as * Log(WI)) / (R4cp3sl + R4cp1sl + R4cp01 + r3lmin5as))
            Dim r4lmin5 As Double = Exp((R4cp0sl * Log(2 ^ (1 / 3) * R3) + R4cp00 * Log(2 ^ (1 / 3) * R4) + r3lmin0as * Log(2 ^ (1 / 3) * WS) + r3lcpsl * Log(2 ^ (1 / 3) * WI)) / (R4cp0sl + R4cp00 + r3lmin0as + r3lcpsl))
            Dim S_Xy_0 As Double = CDbl(DataGridView10.Item(1, 0).Value) + CDbl(DataGridView10.Item(3, 0).Value) + CDbl(DataGridView10.Item(5, 0).Value) + CDbl(DataGridView10.Item(7, 0).Value)
            Dim S_Xz_0 As Double = CDbl(DataGridView10.Item(2, 0).Value) + CDbl(DataGridView10.Item(4, 0).Value) + CDbl(DataGridView10.Item(6, 0).Value) + CDbl(DataGridView10.Item(8, 0).Value)
            ' The fallback to 1 is decided by row 0 alone, while the means above use the totals of
            ' all rows.
            If S_Xy_0 = 0 Then r4lmin = 1
            If S_Xz_0 = 0 Then r4lmin5 = 1

            ' Because Dobm_n_2 is R_kon_1E/2, Log(2·r4lmin/R_kon_1E) equals Log(r4lmin/Dobm_n_2),
            ' so this is the Lnak form for the group mean. The fallback of 1 gives ln(1/Dobm_n_2),
            ' which is negative whenever Dobm_n_2 exceeds 1.
            Dim r4lmincos As Double = omega_n * mu_0 * Log(2 * r4lmin / R_kon_1E) / (2 * PI)
            rezultat(71) = r4lmincos
            Dim r4lmin5cos As Double = omega_n * mu_0 * Log(2 * r4lmin5 / R_kon_1E) / (2 * PI)
            rezultat(72) = r4lmin5cos

            ' At Fs = 50 this is 2·314.16·1e-7·ln 2 ≈ 4.355e-5.
            Dim alfa_rabn1 As Double = 2 * omega_n * 0.0000001 * Log(2)
            rezultat(73) = alfa_rabn1

            ' alfa_rabn adds alfa_rabn1 to r4lmin5cos, and utech_rabn subtracts a third of it. The
            ' three plan values below scale terms of the form X²/(r_p² + X²) by r_p/Ro_lu_sp; such
            ' a term is 0.5 when X equals r_p.
            Dim alfa_rabn As Double = r4lmin5cos + alfa_rabn1
            Dim utech_rabn As Double = r4lmin5cos - alfa_rabn1 / 3
            Dim utech_rabn_plan As Double = r_p / Ro_lu_sp * (0.75 * alfa_rabn * alfa_rabn / (r_p * r_p + alfa_rabn * alfa_rabn) + 0.25 * utech_rabn * utech_rabn / (r_p * r_p + utech_rabn * utech_rabn) + 2 * r_p * alfa_rabn * utech_rabn * alfa_rabn1 / (Sqrt(3) * (r_p * r_p + utech_rabn * utech_rabn) * (r_p * r_p + alfa_rabn * alfa_rabn)))
            Dim utech_rabn_plan_izr As Double = r_p / Ro_lu_sp * (0.75 * alfa_rabn * alfa_rabn / (r_p * r_p + alfa_rabn * alfa_rabn) + 0.25 * utech_rabn * utech_rabn / (r_p * r_p + utech_rabn * utech_rabn) - 2 * r_p * alfa_rabn * utech_rabn * alfa_rabn1 / (Sqrt(3) * (r_p * r_p + utech_rabn * utech_rabn) * (r_p * r_p + alfa_rabn * alfa_rabn)))
            Dim utech_rabn_plan2 As Double = r_p / Ro_lu_sp * utech_rabn * utech_rabn / (r_p * r_p + utech_rabn * utech_rabn)
            Dim betta_koef As Double = 0
            ' Takes the largest of the three; ties go to the earlier one.
            If utech_rabn_plan >= utech_rabn_plan_izr And utech_rabn_plan >= utech_rabn_plan2 Then
                betta_koef = utech_rabn_plan
            ElseIf utech_rabn_plan_izr >= utech_rabn_plan2 Then
                betta_koef = utech_rabn_plan_izr
            Else
                betta_koef = utech_rabn_plan2
            End If
            rezultat(74) = betta_koef
            ' betta_0 equals r_p/Ro_lu_sp times r4lmincos²/(r4lmincos² + r_p²). With r_p =
            ' Ro_lu_sp and r4lmincos = r_p it is 0.5. With r4lmincos = 0 and r_p positive, the
            ' inner ratio is Infinity and betta_0 is 0.
            Dim betta_0 As Double = r_p / (Ro_lu_sp * (1 + r_p * r_p / (r4lmincos * r4lmincos)))
            rezultat(75) = betta_0
            ' Blends by row 0's two weight groups; if both are zero this is 0/0 and NaN.
            Dim betta_2n As Double = betta_koef * S_Xz_0 / (S_Xy_0 + S_Xz_0) + betta_0 * S_Xy_0 / (S_Xy_0 + S_Xz_0)
            ' Xiz is the r4ln0 counterpart of r4lmincos, and gamaprovod repeats betta_0's form
            ' with it. Xiz also sets the r_p ratios of the layout-dependent screen terms below.
            Dim Xiz As Double = omega_n * mu_0 * Log(2 * r4ln0 / R_kon_1E) / (2 * PI)
            Dim gamaprovod As Double = r_p / (Ro_lu_sp * (1 + r_p * r_p / (Xiz * Xiz)))
            rezultat(76) = gamaprovod

            Dim S_Xx_2n As Double = 0
            Dim S_Xy_2n As Double = 0
            Dim S_Xz_2n As Double = 0
            For c As Integer = 0 To Me.DataGridView100.RowCount - 1
                If c = 0 Or c = 3 Or c = 6 Or c = 9 Or c = 12 Or c = 15 Or c = 18 Or c = 21 Or c = 24 Or c = 27 Or c = 30 Or c = 33 Or c = 36 Or c = 39 Then S_Xx_2n = Me.DataGridView100.Item(1, c).Value + S_Xx_2n
                If c = 1 Or c = 4 Or c = 7 Or c = 10 Or c = 13 Or c = 16 Or c = 19 Or c = 22 Or c = 25 Or c = 28 Or c = 31 Or c = 34 Or c = 37 Or c = 40 Then S_Xy_2n = Me.DataGridView100.Item(1, c).Value + S_Xy_2n
                If c = 2 Or c = 5 Or c = 8 Or c = 11 Or c = 14 Or c = 17 Or c = 20 Or c = 23 Or c = 26 Or c = 29 Or c = 32 Or c = 35 Or c = 38 Or c = 41 Then S_Xz_2n = Me.DataGridView100.Item(1, c).Value + S_Xz_2n
            Next
            ' Magnitude of Sx + a·Sy + a²·Sz divided by Sx + Sy + Sz. The sums collect rows by
            ' index Mod 3 from the rounded text in DataGridView100. Equal sums give 0, Sy = Sz = 0
            ' gives 1, and all zero gives NaN.
            Dim Id_koef As Double = Sqrt((S_Xx_2n - 0.5 * (S_Xy_2n + S_Xz_2n)) ^ 2 + (0.5 * Sqrt(3) * (S_Xy_2n - S_Xz_2n)) ^ 2) / (S_Xx_2n + S_Xy_2n + S_Xz_2n)
            Dim Id_greben As Double
            ' Only mode 1 can give a non-zero Id_greben, so in other modes Kzfa2_4_1_76 is
            ' modi_tekoy_ekran·mod_dan_2_65 alone. In mode 1, rows 1 and 2 of DataGridView100 both
            ' at 0 select betta_2n; otherwise the value is gamaprovod·Id_koef², for example
            ' 0.2·0.5² = 0.05.
            If ComboBox203.Text = "1. Двухстороннее заземление" Then
                ' Needs at least three rows in DataGridView100. With fewer, Item(1, 2) throws and
                ' the run ends in the Catch.
                If Me.DataGridView100.Item(1, 1).Value = 0 And Me.DataGridView100.Item(1, 2).Value = 0 Then Id_greben = betta_2n Else Id_greben = gamaprovod * Id_koef * Id_koef
            Else
                Id_greben = 0
            End If
            rezultat(77) = Id_greben

            ' This is the same temperature correction as in r_p, applied to ro_med itself.
            ' Example: DH_maxmin = 70 with alfa_Pr = 0.00393 multiplies ro_med by 1.1965.
            Dim ro_ekr As Double = ro_med * (1 + alfa_Pr * (DH_maxmin - 20))
            rezultat(78) = ro_ekr
            ' Example: ro_ekr = 1.7241e-8 at 50 Hz gives √(4π·314.16/0.17241) ≈ 151.3.
            Dim B_ekr As Double = Sqrt(4 * PI * omega_n / (10000000.0 * ro_ekr))
            rezultat(79) = B_ekr
            ' k_pov falls below 1 when B_ekr·Dj_sum_60·0.001 is under 1.6. Example: d_shp = 3.6,
            ' Dj_sum_60 = 67.2 and B_ekr = 151.3 give (0.0536)^1.74 ≈ 0.00614 times 8.57, so k_pov
            ' ≈ 1.053.
            Dim k_pov As Double = 1 + (d_shp / Dj_sum_60) ^ 1.74 * (B_ekr * Dj_sum_60 * 0.001 - 1.6)
            rezultat(80) = k_pov
            ' Example: Fs = 50 and r_p = 0.00025 give 3.1416e-5/0.00025 ≈ 0.126. r_p = 0 makes
            ' m_rab Infinity, and every factor below follows it.
            Dim m_rab As Double = omega_n * 0.0000001 / r_p
            rezultat(81) = m_rab
            Dim utech_rabn_plan1 As Double
            ' Every factor below uses R_kon_1E/(2·Dobm_n), that is Dobm_n_2/Dobm_n, for example
            ' 31.8/90 ≈ 0.353. With m_rab = 0.126 this line gives 3·0.01588·0.1248/1.0159 ≈
            ' 0.00585.
            utech_rabn_plan1 = 3 * m_rab * m_rab * (R_kon_1E / (2 * Dobm_n)) ^ 2 / (1 + m_rab * m_rab)
            rezultat(82) = utech_rabn_plan1
            Dim uzfa2_3 As Double
            uzfa2_3 = (1.14 * m_rab ^ 2.45 + 0.33) * (R_kon_1E / (2 * Dobm_n)) ^ (0.92 * m_rab + 1.66)
            rezultat(83) = uzfa2_3
            Dim uzfa2_4 As Double
            ' uzfa2_4 and uzfa2_7 are fixed at 0, so they add nothing to the 1 + ... sums they
            ' enter.
            uzfa2_4 = 0
            Dim utech_rabn_plan_OV2 As Double
            utech_rabn_plan_OV2 = 6 * m_rab * m_rab * (R_kon_1E / (2 * Dobm_n)) ^ 2 / (1 + m_rab * m_rab)
            rezultat(84) = utech_rabn_plan_OV2
            Dim uzfa2_6 As Double
            uzfa2_6 = 0.86 * m_rab ^ 3.08 * (R_kon_1E / (2 * Dobm_n)) ^ (1.4 * m_rab + 0.7)
            rezultat(85) = uzfa2_6
            Dim uzfa2_7 As Double
            uzfa2_7 = 0
            Dim utech_rabn_plan_zem As Double
            utech_rabn_plan_zem = 1.5 * m_rab * m_rab * (R_kon_1E / (2 * Dobm_n)) ^ 2 / (1 + m_rab * m_rab)
            rezultat(86) = utech_rabn_plan_zem
            Dim uzfa2_9 As Double
            uzfa2_9 = 4.7 * m_rab ^ 0.7 * (R_kon_1E / (2 * Dobm_n)) ^ (1.6 * m_rab + 2)
            rezultat(87) = uzfa2_9
            Dim uzf_km As Double
            uzf_km = 21 * m_rab ^ 3.3 * (R_kon_1E / (2 * Dobm_n)) ^ (1.47 * m_rab + 5.06)
            rezultat(88) = uzf_km
            Dim Psi_p As Double
            ' Psi_p uses the same formula as utech_rabn_plan_zem, so rezultat(86) and rezultat(89)
            ' hold the same value.
            Psi_p = 1.5 * m_rab * m_rab * (R_kon_1E / (2 * Dobm_n)) ^ 2 / (1 + m_rab * m_rab)
            rezultat(89) = Psi_p
            Dim uzfa2_11 As Double
            uzfa2_11 = 0.74 * (m_rab + 2) * m_rab ^ 0.5 * (R_kon_1E / (2 * Dobm_n)) ^ (m_rab + 1) / (2 + (m_rab - 0.3) ^ 2)
            rezultat(90) = uzfa2_11
            Dim uzfa2_12 As Double
            uzfa2_12 = 0.92 * m_rab ^ 3.7 * (R_kon_1E / (2 * Dobm_n)) ^ (m_rab + 2)
            rezultat(91) = uzfa2_12

            Dim modi_2n_izol_1_65 As Double
            ' Every alternative is r_p/Ro_lu_sp times k_pov·base·(1 + two corrections), plus
            ' (B_ekr·d_shp)^4/1.2e13. Example: B_ekr·d_shp = 544.7 gives 8.80e10/1.2e13 ≈ 0.0073
            ' for that last term.
            modi_2n_izol_1_65 = r_p / Ro_lu_sp * (k_pov * utech_rabn_plan1 * (1 + uzfa2_3 + uzfa2_4) + (B_ekr * d_shp) ^ 4 / 1.2E+13)
            rezultat(92) = modi_2n_izol_1_65
            Dim modi_2n_izol_1_66 As Double
            modi_2n_izol_1_66 = r_p / Ro_lu_sp * (k_pov * utech_rabn_plan_OV2 * (1 + uzfa2_6 + uzfa2_7) + (B_ekr * d_shp) ^ 4 / 1.2E+13)
            rezultat(93) = modi_2n_izol_1_66
            Dim modi_2n_izol_1_67 As Double
            modi_2n_izol_1_67 = r_p / Ro_lu_sp * (k_pov * utech_rabn_plan_zem * (1 + uzfa2_9 + uzf_km) + (B_ekr * d_shp) ^ 4 / 1.2E+13)
            rezultat(94) = modi_2n_izol_1_67
            Dim modi_2n_izol_1_68 As Double
            modi_2n_izol_1_68 = r_p / Ro_lu_sp * (k_pov * Psi_p * (1 + uzfa2_11 + uzfa2_12) + (B_ekr * d_shp) ^ 4 / 1.2E+13)
            rezultat(95) = modi_2n_izol_1_68
            Dim modi_2n_izol_max As Double = 0
            ' Maximum of the last three alternatives only. modi_2n_izol_1_65 is not compared here
            ' and is used on its own for the triangle layouts.
            If modi_2n_izol_1_66 >= modi_2n_izol_1_67 And modi_2n_izol_1_66 >= modi_2n_izol_1_68 Then
                modi_2n_izol_max = modi_2n_izol_1_66
            ElseIf modi_2n_izol_1_67 >= modi_2n_izol_1_68 Then
                modi_2n_izol_max = modi_2n_izol_1_67
            Else
                modi_2n_izol_max = modi_2n_izol_1_68
            End If
            rezultat(96) = modi_2n_izol_max

            Dim modi_tekoy_ekran As Double = 0
            Dim modi_tekoy_2_65 As Double = 0
            Dim modi_tekoy_ekran2 As Double = 0
            ' Two cases leave modi_tekoy_2_65 and modi_tekoy_ekran2 at 0: column 35 is not "Нет",
            ' or the layout text matches none of these lines. d_parlenie below is then 0 and
            ' mod_dan_2_65 becomes 1 − Id_koef².
            If Me.DataGridView1.Item(1, 35).Value = "Нет" Then
                ' Layouts 1, 2, 6, 7, 9, 11, 12 and 14 use modi_2n_izol_1_65 with r_p/Xiz for both
                ' ratios. Layouts 3, 4, 5, 8, 10 and 13 use modi_2n_izol_max and shift Xiz by
                ' +alfa_rabn1 and −alfa_rabn1/3.
                If ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
                If ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
                If ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then modi_tekoy_ekran = modi_2n_izol_max : modi_tekoy_2_65 = r_p / (Xiz + alfa_rabn1) : modi_tekoy_ekran2 = r_p / (Xiz - alfa_rabn1 / 3)
                If ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then modi_tekoy_ekran = modi_2n_izol_max : modi_tekoy_2_65 = r_p / (Xiz + alfa_rabn1) : modi_tekoy_ekran2 = r_p / (Xiz - alfa_rabn1 / 3)
                If ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then modi_tekoy_ekran = modi_2n_izol_max : modi_tekoy_2_65 = r_p / (Xiz + alfa_rabn1) : modi_tekoy_ekran2 = r_p / (Xiz - alfa_rabn1 / 3)
                If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
                If ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
                If ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then modi_tekoy_ekran = modi_2n_izol_max : modi_tekoy_2_65 = r_p / (Xiz + alfa_rabn1) : modi_tekoy_ekran2 = r_p / (Xiz - alfa_rabn1 / 3)
                If ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
                If ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then modi_tekoy_ekran = modi_2n_izol_max : modi_tekoy_2_65 = r_p / (Xiz + alfa_rabn1) : modi_tekoy_ekran2 = r_p / (Xiz - alfa_rabn1 / 3)
                If ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
                If ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
                If ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then modi_tekoy_ekran = modi_2n_izol_max : modi_tekoy_2_65 = r_p / (Xiz + alfa_rabn1) : modi_tekoy_ekran2 = r_p / (Xiz - alfa_rabn1 / 3)
                If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then modi_tekoy_ekran = modi_2n_izol_1_65 : modi_tekoy_2_65 = r_p / Xiz : modi_tekoy_ekran2 = r_p / Xiz
            Else
                modi_tekoy_ekran = 0
            End If
            rezultat(97) = modi_tekoy_ekran

            Dim d_parlenie As Double
            ' For equal inputs x this reduces to x²/(x² + 1); for example, x = 1 gives 0.5.
            d_parlenie = (4 * modi_tekoy_2_65 * modi_tekoy_2_65 * modi_tekoy_ekran2 * modi_tekoy_ekran2 + (modi_tekoy_2_65 + modi_tekoy_ekran2) * (modi_tekoy_2_65 + modi_tekoy_ekran2)) / (4 * (modi_tekoy_2_65 * modi_tekoy_2_65 + 1) * (modi_tekoy_ekran2 * modi_tekoy_ekran2 + 1))
            rezultat(98) = d_parlenie
            Dim mod_dan_2_65 As Double
            ' mod_dan_2_65 moves from d_parlenie toward 1 as Id_koef falls. Id_koef = 0 gives 1
            ' and Id_koef = 1 gives d_parlenie. Id_koef = 0.5 with d_parlenie = 0.5 gives 0.875.
            mod_dan_2_65 = (d_parlenie - 1) * Id_koef * Id_koef + 1
            Dim Kzfa2_4_1_76 As Double
            ' Kzfa2_4_1_76 is shown in TextBox111. It is also the added term in every 1 +
            ' Kzfa2_4_1_76 (+ max_karkasa) factor: in KA, dTd, W_kab, the I_pr, I_vn and I_dop
            ' denominators, and the temperature sums.
            Kzfa2_4_1_76 = Id_greben + modi_tekoy_ekran * mod_dan_2_65
            rezultat(99) = Kzfa2_4_1_76
            TextBox111.Text = Format(Kzfa2_4_1_76, "0.000")

            ' Any ComboBox208 text other than "Сталь" leaves this at 0.
            Dim max_karkasa As Double = 0
            If ComboBox208.Text = "ПЭ" Then
                max_karkasa = 0
            End If
            If ComboBox208.Text = "Сталь" Then
                ' With "Сталь", the value is (0.0115·DN − 0.001485·R1)·7.6e-6 divided by Ro_s, so
                ' it shrinks as Ro_s grows; Ro_s = 0 gives Infinity.
                max_karkasa = (0.0115 * DN - 0.001485 * (DI - 2 * DIC)) * 0.0000076 / Ro_s
            End If
            rezultat(100) = max_karkasa

            Dim D_vist_son As Double = d_ins_1 + d_ins_w + d_ins_2
            rezultat(102) = D_vist_son
            Dim D_vst_cos As Double
            ' Each term is a coefficient times ln(outer/inner)/(2π). 1 + 2·D_vist_son/DW equals
            ' r4lAn0/DW, and 1 + 2·d_ins_3/r4lAn0 equals R_pri_r_20/r4lAn0. Example: S_jk = 3.5,
            ' DW = 30 and r4lAn0 = 60 give 3.5·ln 2/(2π) ≈ 0.386 for the first term.
            D_vst_cos = S_jk * Log(1 + 2 * D_vist_son / DW) / (2 * PI) + Dj_mm * Log(1 + 2 * d_ins_3 / r4lAn0) / (2 * PI)
            rezultat(101) = D_vst_cos

            Dim D_e_1_son As Double
            D_e_1_son = 0
            rezultat(103) = D_e_1_son

            Dim d_e_otreka_n1_v As Double
            ' Both terms are 1.6 times those of d_e_otekan_n1_n2 below. The first log is
            ' ln(radius_summ/Dj_sum_60) and the second is ln(D_delta/radius_summ).
            d_e_otreka_n1_v = 1.6 * Dj_mm * Log(1 + 2 * (d_sh_shp + d_ob_sh_p1) / Dj_sum_60) / (2 * PI) + 1.6 * delta_mm * Log(1 + 2 * rhd_n_20 / radius_summ) / (2 * PI)
            rezultat(104) = d_e_otreka_n1_v

            Dim d_e_otekan_n1_n2 As Double
            d_e_otekan_n1_n2 = Dj_mm * Log(1 + 2 * (d_sh_shp + d_ob_sh_p1) / Dj_sum_60) / (2 * PI) + delta_mm * Log(1 + 2 * rhd_n_20 / radius_summ) / (2 * PI)
            rezultat(105) = d_e_otekan_n1_n2

            Dim d_e_n1_n2 As Double = 0
            ' The variant with the 1.6 factor is used only for layouts 6, 7 and 9. D_e_1_son is
            ' set to 0 above and never changed, so its terms add nothing.
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Or ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Or ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then
                d_e_n1_n2 = d_e_otreka_n1_v
            Else
                d_e_n1_n2 = d_e_otekan_n1_n2
            End If

            ' t4ld_A is capped at 3. t4ld_N follows it only when ComboBox213 is "Да"; otherwise it
            ' is 1.
            If t4ld_A > 3 Then t4ld_A = 3 Else t4ld_A = t4ld_A
            If ComboBox213.Text = "Да" Then t4ld_N = t4ld_A Else t4ld_N = 1

            Dim K_en_3_7 As Double = 0
            ' ComboBox211 "Да" takes precedence over ComboBox212. The formula is used only when
            ' ComboBox212 alone is "Да"; every other case gives DI.
            If ComboBox211.Text = "Да" Then
                K_en_3_7 = DI
            ElseIf ComboBox212.Text = "Да" Then
                ' Since exp(Log(t4ln/2)) is t4ln/2, this equals t4ln·exp(A), where A is the first
                ' term. With t4ln = t4lAn, A = 0.5·0.2732·ln 2 ≈ 0.0947, so K_en_3_7 ≈ 1.099·t4ln.
                K_en_3_7 = 2 * Exp(t4ln / (2 * t4lAn) * (1.2732395447351628 - t4ln / t4lAn) * Log(1 + (t4lAn / t4ln) ^ 2) + Log(t4ln / 2))
            Else
                K_en_3_7 = DI
            End If
            ' These ratios feed ln(u + √(u² − 1)), which is real only for u ≥ 1. A smaller ratio
            ' gives NaN in every thermal resistance built from it.
            Dim t4lo2_immin_m As Double = 2 * t4lr * 1000 / DN
            Dim t4lo2_izvcm As Double = 2 * t4lr * 1000 / D_delta
            rezultat(108) = t4lo2_izvcm
            ' Log(u + √(u² − 1)) is the inverse hyperbolic cosine of u; for example, u = 10 gives
            ' ln 19.95 ≈ 2.993. The power t4ld_A − 1 adds (t4ld_A − 1)·ln(√(4·t4lr² +
            ' t4lh_r²)/t4lh_r), so t4ld_A = 1 removes it.
            Dim lo7_kz1_6_q1 As Double = 0.477464829275686 * t4lHr * (Log((t4lo2_izvcm + Sqrt(t4lo2_izvcm * t4lo2_izvcm - 1)) * (Sqrt(4 * t4lr * t4lr + t4lh_r * t4lh_r) / t4lh_r) ^ (t4ld_A - 1)) - 0.63)
            rezultat(106) = lo7_kz1_6_q1
            Dim lo7_kz1_6_q2 As Double = 0.477464829275686 * t4lHr * (Log((t4lo2_immin_m + Sqrt(t4lo2_immin_m * t4lo2_immin_m - 1)) * (Sqrt(4 * t4lr * t4lr + t4lh_r * t4lh_r) / t4lh_r) ^ (t4ld_A - 1)) - 0.63)
            ' The four values differ in the diameter ratio (D_delta for q1 and q3, DN for q2 and
            ' q4) and in their constants. K_p_3 uses q1 for layout 7, q3 for 8, q2 for 9 and q4
            ' for 10.
            Dim lo7_kz1_6_q3 As Double = t4lHr * (0.475 * Log((t4lo2_izvcm + Sqrt(t4lo2_izvcm * t4lo2_izvcm - 1)) * (Sqrt(4 * t4lr * t4lr + t4lh_r * t4lh_r) / t4lh_r) ^ (t4ld_A - 1)) - 0.346)
            rezultat(107) = lo7_kz1_6_q3
            Dim lo7_okz16_q4 As Double = t4lHr * (0.475 * Log((t4lo2_immin_m + Sqrt(t4lo2_immin_m * t4lo2_immin_m - 1)) * (Sqrt(4 * t4lr * t4lr + t4lh_r * t4lh_r) / t4lh_r) ^ (t4ld_A - 1)) - 0.142)
            ' From here on WI is scaled by 0.001 to match t4lr in the pipe-group formulas. All
            ' earlier uses of WI, including the spacing means and Dobm_n, used the unscaled value.
            WI *= 0.001
            Dim lo7_kz3_1_1_17_pk_Imin As Double
            ' Layouts 11, 12 and 13 select lo7_kz1_5, lo7_kz3_1_3 and lo7_kz3_1_3ch2_improved, in
            ' that order. Each adds (t4ld_A − 1) times a sum of distance logs to a single-pipe
            ' term. The offsets are 0.5√2·WI here, 0.5√3·WI and 0.5·WI for layout 12, and WI for
            ' layout 13.
            lo7_kz3_1_1_17_pk_Imin = 0.15915494309189535 * t4lh0r * (Log(t4lo2_immin_m + Sqrt(t4lo2_immin_m * t4lo2_immin_m - 1)) + 2 * Log(Sqrt((2 * t4lr + 0.5 * Sqrt(2) * WI) ^ 2 + (0.5 * Sqrt(2) * WI) ^ 2) / WI))
            rezultat(109) = lo7_kz3_1_1_17_pk_Imin
            Dim lo7_kz3_1_16_pk_m As Double
            lo7_kz3_1_16_pk_m = 0.15915494309189535 * t4lh0r * Log(Sqrt(((2 * t4lr + 0.5 * Sqrt(2) * WI) ^ 2 + (t4lh_r - 0.5 * Sqrt(2) * WI) ^ 2) / (0.5 * WI * WI + (t4lh_r - 0.5 * Sqrt(2) * WI) ^ 2)))
            Dim lo7_kz1_4 As Double
            ' lo7_kz3_1_2 below uses the same formula, so the two hold the same value.
            lo7_kz1_4 = 0.15915494309189535 * t4lh0r * Log(Sqrt((4 * t4lr * t4lr + t4lh_r * t4lh_r) / (t4lh_r * t4lh_r)))
            Dim lo7_kz1_3_ppps As Double
            lo7_kz1_3_ppps = 0.15915494309189535 * t4lh0r * Log(Sqrt(((2 * t4lr + 0.5 * Sqrt(2) * WI) ^ 2 + (t4lh_r + 0.5 * Sqrt(2) * WI) ^ 2) / (0.5 * WI * WI + (t4lh_r + 0.5 * Sqrt(2) * WI) ^ 2)))
            Dim lo7_kz1_5 As Double
            lo7_kz1_5 = lo7_kz3_1_1_17_pk_Imin + (t4ld_A - 1) * (lo7_kz3_1_16_pk_m + lo7_kz1_4 + lo7_kz1_3_ppps)
            Dim lo7_kz3_1_1 As Double
            lo7_kz3_1_1 = 0.15915494309189535 * t4lh0r * (Log(t4lo2_immin_m + Sqrt(t4lo2_immin_m * t4lo2_immin_m - 1)) + 2 * Log(Sqrt((2 * t4lr + 0.5 * Sqrt(3) * WI) ^ 2 + (0.5 * WI) ^ 2) / WI))
            rezultat(110) = lo7_kz3_1_1
            Dim lo7_kz3_1_3_PPPS As Double
            lo7_kz3_1_3_PPPS = 0.15915494309189535 * t4lh0r * Log(Sqrt(((2 * t4lr + 0.5 * Sqrt(3) * WI) ^ 2 + (t4lh_r - 0.5 * WI) ^ 2) / (0.75 * WI * WI + (t4lh_r - 0.5 * WI) ^ 2)))
            Dim lo7_kz3_1_2 As Double
            lo7_kz3_1_2 = 0.15915494309189535 * t4lh0r * Log(Sqrt((4 * t4lr * t4lr + t4lh_r * t4lh_r) / (t4lh_r * t4lh_r)))
            Dim lo7_kz3_1_1_vtorzi As Double
            lo7_kz3_1_1_vtorzi = 0.15915494309189535 * t4lh0r * Log(Sqrt(((2 * t4lr + 0.5 * Sqrt(3) * WI) ^ 2 + (t4lh_r + 0.5 * WI) ^ 2) / (0.75 * WI * WI + (t4lh_r + 0.5 * WI) ^ 2)))
            Dim lo7_kz3_1_3 As Double
            lo7_kz3_1_3 = lo7_kz3_1_1 + (t4ld_A - 1) * (lo7_kz3_1_3_PPPS + lo7_kz3_1_2 + lo7_kz3_1_1_vtorzi)
            Dim lo7_kz3_1_1_spvp As Double
            lo7_kz3_1_1_spvp = 0.15915494309189535 * t4lh0r * (Log(t4lo2_immin_m + Sqrt(t4lo2_immin_m * t4lo2_immin_m - 1)) + 2 * Log(Sqrt(4 * t4lr * t4lr + WI * WI) / WI))
            Dim lo7_kz3_1_2s As Double
            ' Requires t4lh_r > WI after the scaling; otherwise the first log gives NaN or
            ' Infinity.
            lo7_kz3_1_2s = 0.15915494309189535 * t4lh0r * (Log(Sqrt(4 * t4lr * t4lr + (t4lh_r - WI) * (t4lh_r - WI)) / (t4lh_r - WI)) + Log(Sqrt(4 * t4lr * t4lr + t4lh_r * t4lh_r) / t4lh_r) + Log(Sqrt(4 * t4lr * t4lr + (t4lh_r + WI) * (t4lh_r + WI)) / (t4lh_r + WI)))
            Dim lo7_kz3_1_3ch2_improved As Double
            lo7_kz3_1_3ch2_improved = lo7_kz3_1_1_spvp + (t4ld_A - 1) * lo7_kz3_1_2s
            rezultat(111) = lo7_kz3_1_3ch2_improved
            Dim t4lo2_fut As Double = 2 * t4lr * 1000 / K_en_3_7
            ' t4lh0r − t4lHr multiplies the log, so equal inputs give 0, and a t4lHr above t4lh0r
            ' gives a negative term. t4ld_N is 1 unless ComboBox213 is "Да".
            Dim W3_lo7_3_1 As Double = 0.477464829275686 * t4ld_N * (t4lh0r - t4lHr) * Log(t4lo2_fut + Sqrt(t4lo2_fut * t4lo2_fut - 1))
            ' The zero check runs after the division and overwrites the Infinity or NaN it
            ' produced.
            If K_en_3_7 = 0 Then W3_lo7_3_1 = 0
            rezultat(112) = W3_lo7_3_1
            rezultat(113) = t4lo2_fut
            Dim W3_lo7_3_2 As Double = 0
            ' K_en_3_7 equals DI when ComboBox211 is "Да", so a 2·DIC of DI or more makes this log
            ' Infinity or NaN.
            If ComboBox211.Text = "Да" Then W3_lo7_3_2 = 0.477464829275686 * t4ld_N * t3r * Log(K_en_3_7 / (K_en_3_7 - 2 * DIC)) Else W3_lo7_3_2 = 0
            If ComboBox208.Text = "Сталь" Then W3_lo7_3_2 = 0
            rezultat(114) = K_en_3_7
            rezultat(115) = t4ld_N
            rezultat(116) = W3_lo7_3_2

            Dim t_tr As Double = 70
            Dim U_tr As Double = 0
            Dim V_tr As Double = 0
            Dim Y_tr As Double = 0
            ' Text that matches none of these lines leaves U_tr, V_tr and Y_tr at 0, so T4_1 and
            ' T4_1t are both 0.
            If ComboBox509.Text = "1. В металлическом трубопроводе" Then U_tr = 5.2 : V_tr = 1.4 : Y_tr = 0.011
            If ComboBox509.Text = "2. В волокнистом канале в воздухе" Then U_tr = 5.2 : V_tr = 0.83 : Y_tr = 0.006
            If ComboBox509.Text = "3. В волокнистом канале в бетоне" Then U_tr = 5.2 : V_tr = 0.91 : Y_tr = 0.01
            If ComboBox509.Text = "4. В асбоцементе: канал в воздухе" Then U_tr = 5.2 : V_tr = 1.2 : Y_tr = 0.006
            If ComboBox509.Text = "5. В асбоцементе: канал в бетоне" Then U_tr = 5.2 : V_tr = 1.1 : Y_tr = 0.011
            If ComboBox509.Text = "6. Газонаполненный кабель в трубе" Then U_tr = 0.95 : V_tr = 0.46 : Y_tr = 0.0021
            If ComboBox509.Text = "7. Маслонаполненный кабель в трубе" Then U_tr = 0.26 : V_tr = 0 : Y_tr = 0.0026
            If ComboBox509.Text = "8. Пластмассовые каналы" Then U_tr = 1.87 : V_tr = 0.312 : Y_tr = 0.0037
            If ComboBox509.Text = "9. Керамические каналы" Then U_tr = 1.87 : V_tr = 0.28 : Y_tr = 0.0036
            Dim De_tr As Double = 0
            If D_delta > 100 Then De_tr = 100 Else De_tr = D_delta
            rezultat(118) = U_tr
            rezultat(119) = V_tr
            rezultat(120) = Y_tr
            rezultat(121) = t_tr
            ' De_tr is D_delta capped at 100. Example: U_tr = 5.2, V_tr = 1.4, Y_tr = 0.011, t_tr
            ' = 70 and De_tr = 90 give 5.2/(1 + 0.1·2.17·90) = 5.2/20.53 ≈ 0.253.
            Dim T4_1 As Double = U_tr / (1 + 0.1 * (V_tr + Y_tr * t_tr) * De_tr)
            rezultat(117) = T4_1
            ' Example: DN = 110 and R2 = 100 give t2r·ln 1.1/(2π) ≈ 0.0152·t2r.
            Dim T4_2 As Double = t2r / (2 * PI) * Log(DN / R2)
            rezultat(122) = T4_2

            Dim Z_v As Double = 0
            Dim E_v As Double = 0
            Dim g_v As Double = 0
            ' Text that matches no layout leaves Z_v, E_v and g_v at 0. h_v is then 0/(…)^0 + 0 =
            ' 0, KA is 0, and K_p_zfa_m divides by 0.
            If ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then Z_v = 1.31 : E_v = 2 : g_v = 0.2
            If ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then Z_v = 0.96 : E_v = 1.25 : g_v = 0.2
            If ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then Z_v = 0.21 : E_v = 3.94 : g_v = 0.6
            If ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then Z_v = 0.62 : E_v = 1.95 : g_v = 0.25
            If ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then Z_v = 1.31 : E_v = 2 : g_v = 0.2
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then Z_v = 0.96 : E_v = 1.25 : g_v = 0.2
            If ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then Z_v = 1000 : E_v = 1000 : g_v = 100
            If ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then Z_v = 1000 : E_v = 1000 : g_v = 100
            If ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then Z_v = 1000 : E_v = 1000 : g_v = 100
            If ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then Z_v = 1000 : E_v = 1000 : g_v = 100
            If ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then Z_v = 1000 : E_v = 1000 : g_v = 100
            If ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then Z_v = 1000 : E_v = 1000 : g_v = 100
            If ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then Z_v = 1000 : E_v = 1000 : g_v = 100
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then Z_v = 0.21 : E_v = 3.94 : g_v = 0.6
            ' D_delta is scaled by 0.001 before the power. Example: D_delta = 90 with Z_v = 0.96,
            ' g_v = 0.2 and E_v = 1.25 gives 0.96/0.09^0.2 + 1.25 ≈ 2.80. Layouts 7 to 13 set
            ' 1000, 1000 and 100 here. Those layouts then take K_p_3 from their own formulas
            ' instead of K_p_zfa_m.
            Dim h_v As Double = Z_v / (D_delta * 0.001) ^ g_v + E_v
            ' Layouts 6 and 14 use DN and K_en_3_7 as the diameter in place of D_delta. KA and
            ' K_p_zfa_m make the same substitution below.
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then h_v = Z_v / (DN * 0.001) ^ g_v + E_v
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then h_v = Z_v / (K_en_3_7 * 0.001) ^ g_v + E_v
            rezultat(123) = h_v
            rezultat(124) = Z_v
            rezultat(125) = E_v
            rezultat(126) = g_v

            ' Only layout 14 adds T4_3. A K_en_3_7 below 2.15·DN makes it negative.
            Dim T4_3 As Double = 3 * t4lHr / (2 * PI) * Log(K_en_3_7 / (2.15 * DN))
            ' KA is π·diameter·0.001·h_v over (1 + Kzfa2_4_1_76 + max_karkasa), times D_vst_cos
            ' plus d_e_otekan_n1_n2·(1 + Kzfa2_4_1_76 + max_karkasa). Layouts 6 and 14 add T4_2
            ' and T4_1, and layout 14 also adds T4_3 and divides D_vst_cos by 3. The D_e_1_son
            ' terms are 0.
            Dim KA As Double = PI * D_delta * 0.001 * h_v / (1 + Kzfa2_4_1_76 + max_karkasa) * (D_vst_cos + D_e_1_son * (1 + Kzfa2_4_1_76) + d_e_otekan_n1_n2 * (1 + Kzfa2_4_1_76 + max_karkasa))
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then KA = PI * K_en_3_7 * 0.001 * h_v / (1 + Kzfa2_4_1_76 + max_karkasa) * (D_vst_cos / 3 + D_e_1_son * (1 + Kzfa2_4_1_76) + (d_e_otekan_n1_n2 + T4_2 + T4_1 + T4_3) * (1 + Kzfa2_4_1_76 + max_karkasa))
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then KA = PI * DN * 0.001 * h_v / (1 + Kzfa2_4_1_76 + max_karkasa) * (D_vst_cos + D_e_1_son * (1 + Kzfa2_4_1_76) + (d_e_otekan_n1_n2 + T4_2 + T4_1) * (1 + Kzfa2_4_1_76 + max_karkasa))
            rezultat(127) = KA
            rezultat(128) = T4_3
            ' dTd is q·D_vst_cos·(1/(1 + Kzfa2_4_1_76 + max_karkasa) − 0.5), because the D_e_1_son
            ' part is 0. With both factors at 0 it is 0.5·q·D_vst_cos.
            Dim dTd As Double = q * (D_vst_cos * (1 / (1 + Kzfa2_4_1_76 + max_karkasa) - 0.5) - max_karkasa * D_e_1_son / (1 + Kzfa2_4_1_76 + max_karkasa))
            rezultat(129) = dTd

            ' Fixed-point iteration on the surface temperature rise, seeded with 2. It stops when
            ' successive fourth roots differ by less than 0.001. A negative iterate makes ^0.25
            ' NaN; the comparison is then False and the loop ends. rezultat(130) keeps the
            ' previous iterate, not the last one computed.
            Dim W5_lo7_3_3_povtor As Double = 2
            Dim W5_lo7_3_3 As Double = (t4lmin5 + dTd) / (1 + KA * W5_lo7_3_3_povtor ^ 0.25)
            While Abs(W5_lo7_3_3 ^ 0.25 - W5_lo7_3_3_povtor ^ 0.25) >= 0.001
                W5_lo7_3_3_povtor = W5_lo7_3_3
                W5_lo7_3_3 = (t4lmin5 + dTd) / (1 + KA * W5_lo7_3_3_povtor ^ 0.25)
            End While
            rezultat(130) = W5_lo7_3_3_povtor

            ' Example: D_delta = 90, h_v = 2.80 and an iterate of 16 give 1/(0.2827·2.80·2) ≈
            ' 0.632.
            Dim K_p_zfa_m As Double = 1 / (PI * D_delta * 0.001 * h_v * W5_lo7_3_3_povtor ^ 0.25)
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then K_p_zfa_m = 1 / (PI * DN * 0.001 * h_v * W5_lo7_3_3_povtor ^ 0.25)
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then K_p_zfa_m = 1 / (PI * K_en_3_7 * 0.001 * h_v * W5_lo7_3_3_povtor ^ 0.25)
            ' Guards the zero case, but it runs after the divisions above and overwrites their
            ' Infinity.
            If W5_lo7_3_3_povtor = 0 Then K_p_zfa_m = 0
            rezultat(131) = K_p_zfa_m

            ' Layouts 1 to 5 keep K_p_zfa_m alone. Layouts 6 and 14 add T4_1 and T4_2 to it, with
            ' T4_3 also for 14. Layouts 7 to 13 use their lo7_ and W3_ values instead.
            Dim K_p_3 As Double = K_p_zfa_m
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then K_p_3 = K_p_zfa_m + T4_1 + T4_2
            If ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then K_p_3 = lo7_kz1_6_q1 + W3_lo7_3_1
            If ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then K_p_3 = lo7_kz1_6_q3 + W3_lo7_3_1
            If ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then K_p_3 = lo7_kz1_6_q2 + W3_lo7_3_2 + W3_lo7_3_1 + T4_1 + T4_2
            If ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then K_p_3 = lo7_okz16_q4 + W3_lo7_3_2 + W3_lo7_3_1 + T4_1 + T4_2
            If ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then K_p_3 = lo7_kz1_5 + T4_1 + T4_2
            If ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then K_p_3 = lo7_kz3_1_3 + T4_1 + T4_2
            If ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then K_p_3 = lo7_kz3_1_3ch2_improved + T4_1 + T4_2
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then K_p_3 = K_p_zfa_m + T4_1 + T4_2 + T4_3
            rezultat(132) = K_p_3
            ' K_o_5 keeps this first value, computed with T4_1 at 70, for the W_sum iteration. The
            ' K_p_3 rebuilt after the t_tr loop does not reach that iteration.
            Dim K_o_5 As Double = K_p_3

            t_tr = 70
            Dim T4_1t As Double = U_tr / (1 + 0.1 * (V_tr + Y_tr * t_tr) * De_tr)
            ' I_pr is the square root of t4lmin less the q terms, over Ro_lu_sp times the
            ' resistance terms. t_tr_new is DH_min15 plus (I_pr²·Ro_lu_sp·(1 + Kzfa2_4_1_76 +
            ' max_karkasa) + q)·K_p_3, and it sets T4_1t on the next pass.
            Dim I_pr As Double = Sqrt((t4lmin - q * (0.5 * D_vst_cos + 1 * (D_e_1_son + d_e_otekan_n1_n2 + K_p_3))) / (Ro_lu_sp * D_vst_cos + 1 * Ro_lu_sp * D_e_1_son * (1 + Kzfa2_4_1_76) + 1 * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) * (d_e_otekan_n1_n2 + K_p_3)))
            Dim t_tr_new As Double = DH_min15 + (I_pr * I_pr * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) + q) * 1 * K_p_3
            ' Stops when successive temperatures differ by no more than 0.001. A NaN temperature
            ' also ends it, since the comparison is then False.
            Dim n_T4_1 As Double = 0
            ' n_T4_1 is 1 only for layouts 6 and 9 to 14. For the others K_p_3_tr stays at K_p_3,
            ' t_tr_new repeats the same value, and the loop ends after one pass.
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Or ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Or ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Or ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Or ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Or ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Or ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then n_T4_1 = 1
            Dim K_p_3_tr As Double = K_p_3
            While Abs(t_tr - t_tr_new) > 0.001
                t_tr = t_tr_new
                T4_1t = U_tr / (1 + 0.1 * (V_tr + Y_tr * t_tr) * De_tr)
                K_p_3_tr = K_p_3 + n_T4_1 * (T4_1t - T4_1)
                I_pr = Sqrt((t4lmin - q * (0.5 * D_vst_cos + 1 * (D_e_1_son + d_e_otekan_n1_n2 + K_p_3_tr))) / (Ro_lu_sp * D_vst_cos + 1 * Ro_lu_sp * D_e_1_son * (1 + Kzfa2_4_1_76) + 1 * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) * (d_e_otekan_n1_n2 + K_p_3_tr)))
                t_tr_new = DH_min15 + (I_pr * I_pr * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) + q) * 1 * K_p_3_tr
            End While
            rezultat(133) = t_tr
            ' T4_1t is recomputed from the final t_tr, the last value compared rather than
            ' t_tr_new, and stored in rezultat(134).
            T4_1t = U_tr / (1 + 0.1 * (V_tr + Y_tr * t_tr) * De_tr)
            rezultat(134) = T4_1t

            ' Rebuilt with T4_1t at the converged t_tr. Only the layouts whose sum contains T4_1
            ' change, so rezultat(132) and rezultat(135) match for layouts 1 to 5, 7 and 8.
            K_p_3 = K_p_zfa_m
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then K_p_3 = K_p_zfa_m + T4_1t + T4_2
            If ComboBox202.Text = "7) Кабели проложены треугольником вплотную без труб" Then K_p_3 = lo7_kz1_6_q1 + W3_lo7_3_1
            If ComboBox202.Text = "8) Кабели проложены в плоскости вплотную без труб" Then K_p_3 = lo7_kz1_6_q3 + W3_lo7_3_1
            If ComboBox202.Text = "9) Кабели проложены треугольником в трубах" Then K_p_3 = lo7_kz1_6_q2 + W3_lo7_3_2 + W3_lo7_3_1 + T4_1t + T4_2
            If ComboBox202.Text = "10) Кабели проложены в плоскости в трубах" Then K_p_3 = lo7_okz16_q4 + W3_lo7_3_2 + W3_lo7_3_1 + T4_1t + T4_2
            If ComboBox202.Text = "11) Кабели проложены ромбом в трубах (резервная труба нижняя) на расстоянии друг от друга" Then K_p_3 = lo7_kz1_5 + T4_1t + T4_2
            If ComboBox202.Text = "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга" Then K_p_3 = lo7_kz3_1_3 + T4_1t + T4_2
            If ComboBox202.Text = "13) Кабели проложены в плоскости в трубах на расстоянии друг от друга" Then K_p_3 = lo7_kz3_1_3ch2_improved + T4_1t + T4_2
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then K_p_3 = K_p_zfa_m + T4_1t + T4_2 + T4_3
            rezultat(135) = K_p_3

            ' W_kab is the same expression as W_sum_new with Power_U in place of I_vn. It seeds
            ' W_sum and is also used by W_sum2.
            Dim W_kab As Double = 3 * Power_U * Power_U * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) * cosfi * cosfi + 3 * q
            ' Example: Restd0_2 = 2000 and Restd0_1 = 1500 give (4000 + 1500)·0.001 = 5.5.
            Dim L_ov As Double = (2 * Restd0_2 + Restd0_1) * 0.001
            For r As Integer = 0 To DataGridView20.RowCount - 1
                For c As Integer = 1 To 5
                    ' Empty cells in columns 1 to 5 are written back as "0". CDbl and the
                    ' conversions below then read 0, and the neighbour loop skips such rows.
                    If DataGridView20.Item(c, r).Value = Nothing Then DataGridView20.Item(c, r).Value = "0"
                Next
            Next
            Dim W_vn As Double = 0
            For r As Integer = 0 To DataGridView20.RowCount - 1
                ' Column 1 is summed here and is also the N_s multiplier in the neighbour loop.
                W_vn += CDbl(DataGridView20.Item(1, r).Value)
            Next
            ' W_sum starts from the load Power_U. It is then rebuilt from I_vn until two
            ' successive totals differ by at most 0.001. A zero L_ov makes every rise Infinity.
            Dim W_sum As Double = W_kab * t4ld_A + W_vn
            Dim t4stb_t4_sum As Double = W_sum / (3 * L_ov)
            ' I_vn has I_pr's form, but subtracts t4stb_t4_sum from t4lmin5 and weights the
            ' resistance terms by cosfi². A larger W_sum lowers I_vn, which lowers W_sum_new, so
            ' the loop feeds back against itself.
            Dim I_vn As Double = Sqrt((t4lmin5 - t4stb_t4_sum - q * (0.5 * D_vst_cos + 1 * (D_e_1_son + d_e_otekan_n1_n2 + K_o_5))) / (Ro_lu_sp * D_vst_cos + 1 * Ro_lu_sp * D_e_1_son * cosfi * cosfi * (1 + Kzfa2_4_1_76) + 1 * Ro_lu_sp * cosfi * cosfi * (1 + Kzfa2_4_1_76 + max_karkasa) * (d_e_otekan_n1_n2 + K_o_5)))
            Dim W_sum_new As Double = W_vn + (3 * I_vn * I_vn * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) * cosfi * cosfi + 3 * q) * t4ld_A
            While Abs(W_sum - W_sum_new) > 0.001
                W_sum = W_sum_new
                t4stb_t4_sum = W_sum / (3 * L_ov)
                I_vn = Sqrt((t4lmin5 - t4stb_t4_sum - q * (0.5 * D_vst_cos + 1 * (D_e_1_son + d_e_otekan_n1_n2 + K_o_5))) / (Ro_lu_sp * D_vst_cos + 1 * Ro_lu_sp * D_e_1_son * cosfi * cosfi * (1 + Kzfa2_4_1_76) + 1 * Ro_lu_sp * cosfi * cosfi * (1 + Kzfa2_4_1_76 + max_karkasa) * (d_e_otekan_n1_n2 + K_o_5)))
                W_sum_new = W_vn + (3 * I_vn * I_vn * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) * cosfi * cosfi + 3 * q) * t4ld_A
            End While
            Dim dt_vn As Double = W_sum / (3 * L_ov)

            Dim dt_sosed As Double = 0
            Dim N_s As Double = 0
            Dim x_s As Double = 0
            Dim y_s As Double = 0
            Dim L_s As Double = 0
            Dim H_s As Double = 0
            For r As Integer = 0 To DataGridView20.RowCount - 1
                ' Column 3 feeds x_s and column 2 feeds y_s. x_s enters as t4lr ± x_s, while y_s
                ' is only squared, so its sign has no effect.
                N_s = DataGridView20.Item(1, r).Value
                x_s = DataGridView20.Item(3, r).Value
                y_s = DataGridView20.Item(2, r).Value
                L_s = DataGridView20.Item(4, r).Value
                H_s = DataGridView20.Item(5, r).Value
                ' Only rows with all five values non-zero contribute. 5436.563999… equals 2000 ×
                ' 2.718282, the same e approximation used as the base of the powers.
                If Not N_s = 0 And Not x_s = 0 And Not y_s = 0 And Not L_s = 0 And Not H_s = 0 Then dt_sosed += t4lh0r / (2 * PI) * Val(N_s) * Log((Sqrt((t4lr + Val(x_s)) * (t4lr + Val(x_s)) + Val(y_s) * Val(y_s)) + K_en_3_7 / 5436.563999999999 * (2.718282 ^ (t4lHr / t4lh0r) - 2.718282) + Val(L_s) / 5436.563999999999 * (2.718282 ^ (Val(H_s) / t4lh0r) - 2.718282)) / (Sqrt((t4lr - Val(x_s)) * (t4lr - Val(x_s)) + Val(y_s) * Val(y_s)) + K_en_3_7 / 5436.563999999999 * (2.718282 ^ (t4lHr / t4lh0r) - 2.718282) + Val(L_s) / 5436.563999999999 * (2.718282 ^ (Val(H_s) / t4lh0r) - 2.718282)))
            Next
            rezultat(136) = dt_sosed

            ' Unlike W_sum above, this total uses the original load, not the iterated one.
            Dim W_sum2 As Double = W_kab * t4ld_A + W_vn
            Dim dt_vn2 As Double = W_sum2 / (3 * L_ov)
            Dim np As Double = 0
            ' Only layouts 1 to 6 and 14 set np; every other layout leaves it at 0. For layout 14
            ' the ComboBox216 choice has no effect.
            If ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then
                np = DH_min5
                If ComboBox216.Text = "Да" Then np += dt_vn2
            End If
            If ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then
                np = DH_min5
                If ComboBox216.Text = "Да" Then np += dt_vn2
            End If
            If ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then
                np = DH_min5
                If ComboBox216.Text = "Да" Then np += dt_vn2
            End If
            If ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then
                np = DH_min5
                If ComboBox216.Text = "Да" Then np += dt_vn2
            End If
            If ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then
                np = DH_min5
                If ComboBox216.Text = "Да" Then np += dt_vn2
            End If
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                np = DH_min5
                If ComboBox216.Text = "Да" Then np += dt_vn2
            End If
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then np = DH_min5
            rezultat(137) = np

            ' R_p_sum gathers every term of the conductor temperature that does not depend on
            ' r_0_2. Xp is the factor that Power_U²·r_0_2 multiplies in the loop.
            Dim R_p_sum As Double = np + 0.5 * q * D_vst_cos + q * D_e_1_son + q * (d_e_n1_n2 + K_p_3)
            Dim Xp As Double = D_vst_cos + (1 + Kzfa2_4_1_76) * cosfi * cosfi * D_e_1_son + (1 + Kzfa2_4_1_76 + max_karkasa) * cosfi * cosfi * (d_e_n1_n2 + K_p_3)
            ' Resistance depends on temperature, and temperature depends on resistance. The
            ' iteration starts at 30 and stops when successive values differ by less than 0.001.
            ' Each step multiplies the change by Power_U²·eS_u·alfa·(1 + mu_k1 + muB2_sp)·Xp, so
            ' the differences shrink only while that product is below 1 in magnitude.
            Dim t_2_proveloki_start As Double = 30
            Dim r_0_2 As Double = eS_u * (1 + alfa * (t_2_proveloki_start - 20)) * (1 + mu_k1 + muB2_sp)
            Dim t_2_OV_proveloki As Double = R_p_sum + Power_U * Power_U * r_0_2 * Xp
            While Abs(t_2_OV_proveloki - t_2_proveloki_start) >= 0.001
                t_2_proveloki_start = t_2_OV_proveloki
                r_0_2 = eS_u * (1 + alfa * (t_2_proveloki_start - 20)) * (1 + mu_k1 + muB2_sp)
                t_2_OV_proveloki = R_p_sum + Power_U * Power_U * r_0_2 * Xp
            End While
            rezultat(138) = t_2_proveloki_start
            ' Recomputed at the last accepted temperature, so r_0_2 matches rezultat(138) rather
            ' than the final iterate.
            r_0_2 = eS_u * (1 + alfa * (t_2_proveloki_start - 20)) * (1 + mu_k1 + muB2_sp)
            rezultat(139) = r_0_2

            Dim t_2_OV_zashitnogo_perem_obolochki As Double
            ' This uses the same np start as the loop but leaves out the D_vst_cos terms, both
            ' P²·r_0_2·D_vst_cos and 0.5·q·D_vst_cos. It therefore sits below rezultat(138) by
            ' about that amount.
            t_2_OV_zashitnogo_perem_obolochki = np + (Power_U * Power_U * r_0_2 * (1 + Kzfa2_4_1_76) * cosfi * cosfi + q) * D_e_1_son + (Power_U * Power_U * r_0_2 * (1 + Kzfa2_4_1_76 + max_karkasa) * cosfi * cosfi + q) * (d_e_n1_n2 + K_p_3)
            rezultat(140) = t_2_OV_zashitnogo_perem_obolochki
            Dim t_2_OV_z_parlen6 As Double
            ' The two totals differ only by the factor cosfi², so cosfi = 1 makes them equal.
            t_2_OV_z_parlen6 = 3 * Power_U * Power_U * r_0_2 * (1 + Kzfa2_4_1_76 + max_karkasa) + 3 * q
            rezultat(141) = t_2_OV_z_parlen6
            Dim T_p_OV_z_parlen As Double
            T_p_OV_z_parlen = 3 * Power_U * Power_U * r_0_2 * (1 + Kzfa2_4_1_76 + max_karkasa) * cosfi * cosfi + 3 * q
            rezultat(142) = T_p_OV_z_parlen

            Dim T_up_OV As Double
            ' This default, t4lmin less the neighbour heating, applies to layouts 7 to 13 and to
            ' unmatched text. Layouts 1 to 6 use t4lmin5 less the optional rise, and layout 14
            ' takes DH_min5 itself.
            T_up_OV = t4lmin - dt_sosed
            If ComboBox202.Text = "1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между собой" Then
                T_up_OV = t4lmin5
                If ComboBox216.Text = "Да" Then T_up_OV -= dt_vn2
            End If
            If ComboBox202.Text = "2) Кабели проложены треугольником вплотную, >=0.5D от стены" Then
                T_up_OV = t4lmin5
                If ComboBox216.Text = "Да" Then T_up_OV -= dt_vn2
            End If
            If ComboBox202.Text = "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между собой" Then
                T_up_OV = t4lmin5
                If ComboBox216.Text = "Да" Then T_up_OV -= dt_vn2
            End If
            If ComboBox202.Text = "4) Кабели проложены в плоскости вплотную, >=0.5D от стены" Then
                T_up_OV = t4lmin5
                If ComboBox216.Text = "Да" Then T_up_OV -= dt_vn2
            End If
            If ComboBox202.Text = "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой" Then
                T_up_OV = t4lmin5
                If ComboBox216.Text = "Да" Then T_up_OV -= dt_vn2
            End If
            If ComboBox202.Text = "6) Кабели проложены в трубах треугольником вплотную, >=0.5D от стены" Then
                T_up_OV = t4lmin5
                If ComboBox216.Text = "Да" Then T_up_OV -= dt_vn2
            End If
            If ComboBox202.Text = "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе" Then T_up_OV = DH_min5
            rezultat(143) = T_up_OV

            ' A negative numerator gives NaN. Format shows NaN as text, and it makes the
            ' comparison below False.
            Dim I_dop As Double = Sqrt((T_up_OV - q * (0.5 * D_vst_cos + 1 * (D_e_1_son + d_e_n1_n2 + K_p_3))) / (Ro_lu_sp * D_vst_cos + 1 * Ro_lu_sp * D_e_1_son * (1 + Kzfa2_4_1_76) * cosfi * cosfi + cosfi * cosfi * 1 * Ro_lu_sp * (1 + Kzfa2_4_1_76 + max_karkasa) * (d_e_n1_n2 + K_p_3)))
            rezultat(144) = I_dop
            ' TextBox100 echoes Power_U beside TextBox101's I_dop, the same pair that the colour
            ' rule compares.
            TextBox100.Text = Format(Power_U, "0.")
            TextBox101.Text = Format(I_dop, "0.")
            ' Red whenever I_dop does not exceed Power_U, including NaN.
            If I_dop > Power_U Then TextBox101.ForeColor = Color.Black Else TextBox101.ForeColor = Color.Red

            Dim ro_jila As Double = 0
            ' The conductor constants ro_jila, beta_jila and sigma_jila follow column 4, the same
            ' text that set alfa. The screen constants below follow column 13.
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then ro_jila = 0.000000017241 Else ro_jila = 0.000000028264
            rezultat(147) = ro_jila
            Dim beta_jila As Double = 0
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then beta_jila = 234.5 Else beta_jila = 228
            Dim sigma_jila As Double = 0
            If Me.DataGridView1.Item(1, 4).Value = "Медь" Then sigma_jila = 3450000.0 Else sigma_jila = 2500000.0
            rezultat(146) = sigma_jila
            Dim F_k As Double = 0.7
            ' Unmatched text keeps the default of 0.7.
            If ComboBox510.Text = "1. Для маслонаполненных кабелей" Then F_k = 1
            If ComboBox510.Text = "2. Если провода(экрана) помещены в эструдированную трубку" Then F_k = 0.5
            If ComboBox510.Text = "3. Для остальных случаев" Then F_k = 0.7
            rezultat(149) = F_k
            ' Example with the "Медь" values: √(3.45e6·254.5·1e-12/1.7241e-8) ≈ 225.7.
            Dim K_jila As Double = Sqrt(sigma_jila * (beta_jila + 20) * 0.000000000001 / ro_jila)
            rezultat(145) = K_jila
            Dim C1_k As Double = 2464
            Dim C2_k As Double = 1.22
            rezultat(152) = C1_k
            rezultat(153) = C2_k
            ' X_k and Y_k depend on tgd_sp/tg_pl. Equal inputs give 2464/sigma_jila and
            ' 1.22/sigma_jila, which for "Медь" are about 7.14e-4 and 3.54e-7.
            Dim X_k As Double = C1_k * Sqrt(tgd_sp / tg_pl) / sigma_jila
            rezultat(150) = X_k
            Dim Y_k As Double = C2_k * (tgd_sp / tg_pl) / sigma_jila
            rezultat(151) = Y_k
            ' Example: those X_k and Y_k with F_k = 0.7, TL1 = 1 and hL1 = 95 give √(1 + 5.13e-5 +
            ' 1.8e-9) ≈ 1.00003.
            Dim eps_kz As Double = Sqrt(1 + F_k * X_k * Sqrt(TL1 / hL1) + F_k * F_k * Y_k * (TL1 / hL1))
            rezultat(148) = eps_kz
            Dim S_jila As Double = hL1 / k_shp
            rezultat(155) = S_jila
            ' The log is positive only when d_obm exceeds the converged temperature; otherwise the
            ' root is NaN. Example: d_obm = 250 and 90 with beta_jila = 234.5 give ln(484.5/324.5)
            ' ≈ 0.401.
            Dim I_ad As Double = Sqrt(K_jila * K_jila * hL1 * hL1 * Log((d_obm + beta_jila) / (t_2_proveloki_start + beta_jila)) / TL1) * S_jila
            rezultat(154) = I_ad
            Dim I_kz_jila As Double = eps_kz * I_ad * 0.001
            rezultat(156) = I_kz_jila

            ' ro_med is set again here, with 1.724e-8 for "Медь", and only K_ekr uses this value.
            ' r_p and ro_ekr above used the first assignment.
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then ro_med = 0.00000001724 Else ro_med = 0.000000028264
            Dim sigma_ekr As Double = 0
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then sigma_ekr = 3450000.0 Else sigma_ekr = 2500000.0
            rezultat(158) = sigma_ekr
            Dim beta_ekr As Double = 0
            If Me.DataGridView1.Item(1, 13).Value = "Медь" Then beta_ekr = 234.5 Else beta_ekr = 228
            rezultat(159) = beta_ekr
            Dim K_ekr As Double = Sqrt(sigma_ekr * (beta_ekr + 20) * 0.000000000001 / ro_med)
            rezultat(157) = K_ekr
            Dim S_pr As Double = PI / 4 * d_shp * d_shp
            Dim L_okr As Double = PI * R_kon_1E
            ' Number of wires as total area over one wire's area, not rounded. Example: Length_K =
            ' 95 and d_shp = 1.8 give S_pr ≈ 2.545 and n_pr ≈ 37.3.
            Dim n_pr As Double = Length_K / S_pr
            Dim s_shag As Double = (L_okr - n_pr * d_shp) / (n_pr + eps_sp)
            Dim d_ekr As Double = 0
            Dim F_e As Double = 0
            ' Any column 14 text other than "Отдельные проволоки" uses the ring thickness and F_e
            ' = 0.7.
            If Me.DataGridView1.Item(1, 14).Value = "Отдельные проволоки" Then
                ' For separate wires d_ekr is the wire diameter and F_e is 0.5. M_ekr is still
                ' computed, but eps_e then uses X_e and Y_e.
                d_ekr = d_shp
                F_e = 0.5
            Else
                ' Thickness of a ring of area Length_K on diameter R_pri_r_20. Example: 60 and 95
                ' give (√(120.96 + 3600) − 60)/2 ≈ 0.50.
                d_ekr = (Sqrt(4 * Length_K / PI + R_pri_r_20 * R_pri_r_20) - R_pri_r_20) / 2
                F_e = 0.7
            End If
            rezultat(162) = d_ekr
            ' M_ekr reaches only the non-wire eps_e branch. It divides by d_ekr, so d_ekr = 0
            ' gives Infinity.
            Dim M_ekr As Double = Sqrt(eps_p1 / Dj_mm) / (sigma_ekr * d_ekr * 0.001) * F_e
            rezultat(161) = M_ekr
            Dim X_e As Double = C1_k * Sqrt(tgd_sp / tg_pl) / sigma_ekr
            Dim Y_e As Double = C2_k * (tgd_sp / tg_pl) / sigma_ekr
            Dim eps_e As Double = 0
            If Me.DataGridView1.Item(1, 14).Value = "Отдельные проволоки" Then
                ' The wire branch uses one wire's area S_pr where the conductor formula used hL1.
                eps_e = Sqrt(1 + F_e * X_e * Sqrt(TL1 / S_pr) + F_e * F_e * Y_e * (TL1 / S_pr))
            Else
                ' Example: M_ekr·√TL1 = 1 gives 1 + 0.61 − 0.069 + 0.0043 = 1.5453.
                eps_e = 1 + 0.61 * M_ekr * Sqrt(TL1) - 0.069 * M_ekr * M_ekr * TL1 + 0.0043 * M_ekr * M_ekr * M_ekr * TL1 ^ 1.5
            End If
            rezultat(160) = eps_e
            Dim I_ad_e As Double = 0
            If Me.DataGridView1.Item(1, 14).Value = "Отдельные проволоки" Then
                ' Since n_pr·S_pr equals Length_K, both branches give the same I_ad_e; only eps_e
                ' differs between them. The log needs tgd_iz above the value stored in
                ' rezultat(140), or the root is NaN.
                I_ad_e = Sqrt(K_ekr * K_ekr * S_pr * S_pr * Log((tgd_iz + beta_ekr) / (t_2_OV_zashitnogo_perem_obolochki + beta_ekr)) / TL1) * n_pr
            Else
                I_ad_e = Sqrt(K_ekr * K_ekr * Length_K * Length_K * Log((tgd_iz + beta_ekr) / (t_2_OV_zashitnogo_perem_obolochki + beta_ekr)) / TL1)
            End If
            rezultat(163) = I_ad_e
            Dim I_kz_ekr As Double = eps_e * I_ad_e * 0.001
            rezultat(164) = I_kz_ekr

            ' TextBox102 and TextBox103 show rezultat(138) and rezultat(140), and TextBox112 and
            ' TextBox113 show the two totals that differ by cosfi².
            TextBox102.Text = Format(t_2_proveloki_start, "0.000")
            TextBox103.Text = Format(t_2_OV_zashitnogo_perem_obolochki, "0.000")
            TextBox104.Text = Format(I_kz_jila, "0.000")
            TextBox105.Text = Format(I_kz_ekr, "0.000")
            TextBox106.Text = Format(Sqrt(Total_up_provod.Real * Total_up_provod.Real + Total_up_provod.Imaginary * Total_up_provod.Imaginary), "0.00")
            TextBox112.Text = Format(t_2_OV_z_parlen6, "0.00")
            TextBox113.Text = Format(T_p_OV_z_parlen, "0.00")
        Catch ex As Exception
            ' vbSystemModal keeps the message in front of other windows until the user dismisses
            ' it.
            MsgBox("Заполните параметры для расчёта!!!", vbCritical + vbSystemModal, "Ошибка")
        End Try

    End Sub
End Class
