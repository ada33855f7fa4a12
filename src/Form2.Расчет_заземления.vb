' Sizes a grounding system of vertical rods joined by a horizontal conductor, laid either as a
' closed contour (ComboBox36 index 0) or as a single row, from soil and electrode data typed into
' the form. The calculate button handler checks the inputs and then works out, in order: the
' equivalent resistivity of two-layer soil, the resistance of one rod, a first rod count from
' lookup tables, the horizontal conductor's resistance, the resistance the rods must still
' provide, and the final rod count. Each result is written into a label as soon as it is known.
' Intermediate values live only in that handler's local variables. The menu items and the
' ComboBox350 handler only fill input boxes or switch pictures, so their effect shows on the next
' click of the button.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Failures outside the inner calculation block, such as non-numeric input text, reach the
    ''' outer Catch and are reported as input errors. Failures inside the calculation block get
    ''' their own message and end the handler before the completion toast.
    ''' </summary>
    Private Sub ToolStripButton41_Click(sender As Object, e As EventArgs) Handles ToolStripButton41.Click
        Try

            OCHIS()

            Dim rNorm, hSloy, ro1, ro2, dVert, lVert, psi, tGlub, dlinaA, shirB As Double

            Try
                ' Each check rejects only an empty box or the exact text "0". Any other text,
                ' including other spellings of zero or non-numbers, goes on to the conversions
                ' below.
                If TextBox60.Text = "" Or TextBox60.Text = "0" Then
                    MsgBox("Укажите нормируемое сопротивление растеканию тока в землю  (Rн)!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox61.Text = "" Or TextBox61.Text = "0" Then
                    MsgBox("Укажите толщину верхнего слоя грунта (Н)!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox62.Text = "" Or TextBox63.Text = "" Or TextBox62.Text = "0" Or TextBox63.Text = "0" Then
                    MsgBox("Укажите удельное сопротивление грунтов!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox64.Text = "" Or TextBox65.Text = "" Or TextBox70.Text = "" Or TextBox64.Text = "0" Or TextBox65.Text = "0" Or TextBox70.Text = "0" Then
                    MsgBox("Укажите параметры вертикального заземлителя!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox68.Text = "" Or TextBox68.Text = "0" Then
                    MsgBox("Укажите глубину заложения горизонтального заземлителя (t)!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub

                End If
                ' The contour layout needs both sides of the outline and the row layout only its
                ' length, matching how leng is derived later.
                If ComboBox36.SelectedIndex = 0 Then
                    If TextBox71.Text = "" Or TextBox69.Text = "" Or TextBox71.Text = "0" Or TextBox69.Text = "0" Then
                        MsgBox("Укажите размеры контура!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub

                    End If
                Else
                    If TextBox71.Text = "" Or TextBox71.Text = "0" Then
                        MsgBox("Укажите длину контура!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub

                    End If
                End If
                If TextBox67.Text = "" Or TextBox67.Text = "0" Then
                    MsgBox("Укажите размер горизонтального электрода (bг)!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub

                End If
                If TextBox66.Text = "" Or TextBox66.Text = "0" Then
                    MsgBox("Укажите климатический коэффициент (k2)!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub

                End If
            Catch ex As Exception

            End Try

            ' The text is converted to Double implicitly. A non-numeric entry throws here and
            ' lands in the outer Catch.
            rNorm = TextBox60.Text
            hSloy = TextBox61.Text
            ro1 = TextBox62.Text ' р1
            ro2 = TextBox63.Text ' р2
            ' The diameter box is divided by 1000 before it is set against lVert in log10(2l/d)
            ' below.
            dVert = TextBox64.Text / 1000 ' d
            lVert = TextBox70.Text ' l
            psi = TextBox65.Text ' p
            tGlub = TextBox68.Text ' t
            dlinaA = TextBox71.Text
            ' Width stays 0 for the row layout, so only the contour perimeter uses it.
            shirB = 0
            If ComboBox36.SelectedIndex = 0 Then
                shirB = TextBox69.Text
            End If

            Try

                ' находим среднее удельное электрическое сопротивление грунта
                Dim roef As Double = 0
                ' Example: ro1 = 100, ro2 = 50, l = 3, H = 2, t = 0.7 gives 15000 / (100·1.7 +
                ' 50·1.3) = 15000 / 235 ≈ 63.83.
                roef = (ro1 * ro2 * lVert) / (ro1 * (lVert - hSloy + tGlub) + ro2 * (hSloy - tGlub))
                Dim rb As Double = 0
                ' Depth of the rod's midpoint. Since tc = l/2 + t, the term 4tc − l below equals l
                ' + 4t, which stays positive for positive l and t, so the second logarithm has a
                ' valid argument.
                Dim tc As Double = (lVert / 2) + tGlub
                Label237.Text = ": где, tc - расстояние от поверхности земли до середины заземлителя (tc=" & Format(tc, "0.0") & ")"
                ' Index 2 replaces d by 0.95·d in the first logarithm, and every other choice uses
                ' d as entered. Example with d: l = 3, d = 0.016, tc = 2.2, roef = 63.83, psi =
                ' 1.35 gives log10(375) ≈ 2.574, plus 0.5·log10(11.8/5.8) ≈ 0.154, so rb ≈
                ' 31.54·2.728/3 ≈ 28.68 Ω.
                If ComboBox35.SelectedIndex = 2 Then
                    ' вычисляем сопротивление растеканию одиночного вертикального заземлителя
                    rb = (psi * 0.366 * roef * (Math.Log10(2 * lVert / (0.95 * dVert)) + 0.5 * Math.Log10((4 * tc + lVert) / (4 * tc - lVert)))) / lVert
                Else
                    ' вычисляем сопротивление растеканию одиночного вертикального заземлителя
                    rb = (psi * 0.366 * roef * (Math.Log10(2 * lVert / (dVert)) + 0.5 * Math.Log10((4 * tc + lVert) / (4 * tc - lVert)))) / lVert
                End If


                ' определяем число вертикальных электродов
                Dim arrayv0(10, 3) ' контурный
                Dim arrayr0(10, 3) ' раздельный
                Try
                    ' In both tables each row holds a rod count in column 0 and three coefficients
                    ' in columns 1 to 3, rising from left to right. Only rows 0 to 4 are filled or
                    ' read.
                    arrayv0(0, 0) = 4 : arrayv0(0, 1) = 0.69 : arrayv0(0, 2) = 0.78 : arrayv0(0, 3) = 0.85
                    arrayv0(1, 0) = 6 : arrayv0(1, 1) = 0.62 : arrayv0(1, 2) = 0.73 : arrayv0(1, 3) = 0.8
                    arrayv0(2, 0) = 10 : arrayv0(2, 1) = 0.55 : arrayv0(2, 2) = 0.69 : arrayv0(2, 3) = 0.76
                    arrayv0(3, 0) = 20 : arrayv0(3, 1) = 0.47 : arrayv0(3, 2) = 0.64 : arrayv0(3, 3) = 0.71
                    arrayv0(4, 0) = 40 : arrayv0(4, 1) = 0.41 : arrayv0(4, 2) = 0.58 : arrayv0(4, 3) = 0.67

                    arrayr0(0, 0) = 2 : arrayr0(0, 1) = 0.86 : arrayr0(0, 2) = 0.91 : arrayr0(0, 3) = 0.94
                    arrayr0(1, 0) = 3 : arrayr0(1, 1) = 0.78 : arrayr0(1, 2) = 0.87 : arrayr0(1, 3) = 0.91
                    arrayr0(2, 0) = 5 : arrayr0(2, 1) = 0.7 : arrayr0(2, 2) = 0.81 : arrayr0(2, 3) = 0.87
                    arrayr0(3, 0) = 10 : arrayr0(3, 1) = 0.59 : arrayr0(3, 2) = 0.75 : arrayr0(3, 3) = 0.81
                    arrayr0(4, 0) = 15 : arrayr0(4, 1) = 0.54 : arrayr0(4, 2) = 0.71 : arrayr0(4, 3) = 0.78
                Catch ex As Exception

                End Try

                ' This default count stays when no table row passes the test: 4 for the contour, 1
                ' for the row.
                Dim numver As Double = 0
                If ComboBox36.SelectedIndex = 0 Then
                    numver = 4
                Else
                    numver = 1
                End If
                Dim nuv As Double = 1
                Try
                    If ComboBox36.SelectedIndex = 0 Then

                        ' There are three passes, one per coefficient column. Each takes the first
                        ' row where count × coefficient × rNorm exceeds rb, that is, where
                        ' rb/(n·η) falls below the norm, and GoTo leaves after the first hit.
                        ' Example: rb = 28.68, rNorm = 4, column 1 gives 11.04, 14.88, 22.0, then
                        ' 20·0.47·4 = 37.6 > 28.68, so numver = 20 and nuv = 0.47.
                        For gh = 0 To 4
                            If arrayv0(gh, 0) * arrayv0(gh, 1) * rNorm > rb Then
                                numver = arrayv0(gh, 0)
                                nuv = arrayv0(gh, 1)
                                GoTo ShowResult
                            End If
                        Next
                        For gh = 0 To 4
                            If arrayv0(gh, 0) * arrayv0(gh, 2) * rNorm > rb Then
                                numver = arrayv0(gh, 0)
                                nuv = arrayv0(gh, 2)
                                GoTo ShowResult

                            End If
                        Next
                        ' The last pass ends with Exit For and falls through to ShowResult. If it
                        ' finds no row either, numver keeps its default and nuv stays 1.
                        For gh = 0 To 4
                            If arrayv0(gh, 0) * arrayv0(gh, 3) * rNorm > rb Then
                                numver = arrayv0(gh, 0)
                                nuv = arrayv0(gh, 3)
                                Exit For

                            End If
                        Next

                    Else

                        ' The same three passes for the row layout, over arrayr0.
                        For gh = 0 To 4
                            If arrayr0(gh, 0) * arrayr0(gh, 1) * rNorm > rb Then
                                numver = arrayr0(gh, 0)
                                nuv = arrayr0(gh, 1)
                                GoTo ShowResult
                            End If
                        Next
                        For gh = 0 To 4
                            If arrayr0(gh, 0) * arrayr0(gh, 2) * rNorm > rb Then
                                numver = arrayr0(gh, 0)
                                nuv = arrayr0(gh, 2)
                                GoTo ShowResult

                            End If
                        Next
                        For gh = 0 To 4
                            If arrayr0(gh, 0) * arrayr0(gh, 3) * rNorm > rb Then
                                numver = arrayr0(gh, 0)
                                nuv = arrayr0(gh, 3)
                                Exit For

                            End If
                        Next

                    End If
' Both layouts arrive here, by GoTo or by falling through the last pass.
ShowResult:
                    Label239.Text = numver
                    Label239.Visible = True
                    Label240.Text = ": где, nв - коэффициент использования вертикальных заземлителей (nв=" & nuv & ")"
                Catch ex As Exception

                End Try
                ' определение размеров конуртного заземлителя
                ' вычисляем длину горизонтального заземлителя
                Dim leng As Double = 0
                ' k2 and the conductor size are converted inside the calculation Try. A
                ' non-numeric entry in either is therefore reported as a calculation error rather
                ' than an input error.
                Dim koef2f As Double = TextBox66.Text ' климатический к-т из таблицы
                Dim dshir As Double = TextBox67.Text / 1000 'ширина соедин полосы
                ' Contour: the perimeter 2(A + B), so A = 10, B = 5 gives 30. Row: the length A
                ' alone.
                If ComboBox36.SelectedIndex = 0 Then
                    leng = 2 * (dlinaA + shirB)
                Else
                    leng = dlinaA
                End If

                'определяем число горизонтальных электродов
                Dim arrayg0(10, 3)
                Dim arrayg0k(10, 3) ' контурный горизонтальный
                Try
                    ' Horizontal coefficients for the contour layout are kept apart from the rod
                    ' table filled above, which the chisv lookup further down reads.
                    arrayg0k(0, 0) = 4 : arrayg0k(0, 1) = 0.45 : arrayg0k(0, 2) = 0.55 : arrayg0k(0, 3) = 0.65
                    arrayg0k(1, 0) = 5 : arrayg0k(1, 1) = 0.4 : arrayg0k(1, 2) = 0.48 : arrayg0k(1, 3) = 0.64
                    arrayg0k(2, 0) = 8 : arrayg0k(2, 1) = 0.36 : arrayg0k(2, 2) = 0.43 : arrayg0k(2, 3) = 0.6
                    arrayg0k(3, 0) = 10 : arrayg0k(3, 1) = 0.34 : arrayg0k(3, 2) = 0.4 : arrayg0k(3, 3) = 0.56
                    arrayg0k(4, 0) = 20 : arrayg0k(4, 1) = 0.27 : arrayg0k(4, 2) = 0.32 : arrayg0k(4, 3) = 0.45

                    arrayg0(0, 0) = 4 : arrayg0(0, 1) = 0.77 : arrayg0(0, 2) = 0.89 : arrayg0(0, 3) = 0.92
                    arrayg0(1, 0) = 5 : arrayg0(1, 1) = 0.74 : arrayg0(1, 2) = 0.86 : arrayg0(1, 3) = 0.9
                    arrayg0(2, 0) = 8 : arrayg0(2, 1) = 0.67 : arrayg0(2, 2) = 0.79 : arrayg0(2, 3) = 0.85
                    arrayg0(3, 0) = 10 : arrayg0(3, 1) = 0.62 : arrayg0(3, 2) = 0.75 : arrayg0(3, 3) = 0.82
                    arrayg0(4, 0) = 20 : arrayg0(4, 1) = 0.42 : arrayg0(4, 2) = 0.56 : arrayg0(4, 3) = 0.68
                Catch ex As Exception

                End Try
                ' The 0.77 default stays whenever numver falls outside every band tested below,
                ' for example a contour count of 40 or a row count of 1.
                Dim arrayg0v As Double = 0.77
                ' Perimeter per rod divided by rod length. Assigning this Double to an Integer
                ' rounds to the nearest value, ties to even: 30 / 20 / 3 = 0.5 becomes 0, which
                ' the next step lifts to 1, and both 1.5 and 2.5 become 2.
                Dim indexn As Integer = leng / numver / lVert
                If indexn = 0 Then
                    indexn = 1
                End If
                Try
                    ' The coefficient is picked by layout, by indexn (1, 2, or 3 and above), and
                    ' by the band numver falls in. Example: contour, indexn = 1, numver = 20 gives
                    ' 0.27.
                    If ComboBox36.SelectedIndex = 0 Then
                        If indexn = 1 Then
                            If numver >= 4 And numver < 6 Then arrayg0v = 0.45
                            If numver >= 6 And numver < 10 Then arrayg0v = 0.4
                            If numver >= 10 And numver < 20 Then arrayg0v = 0.34
                            If numver >= 20 And numver < 40 Then arrayg0v = 0.27
                        End If
                        If indexn = 2 Then
                            If numver >= 4 And numver < 6 Then arrayg0v = 0.55
                            If numver >= 6 And numver < 10 Then arrayg0v = 0.48
                            If numver >= 10 And numver < 20 Then arrayg0v = 0.4
                            If numver >= 20 And numver < 40 Then arrayg0v = 0.32
                        End If
                        If indexn >= 3 Then
                            If numver >= 4 And numver < 6 Then arrayg0v = 0.7
                            If numver >= 6 And numver < 10 Then arrayg0v = 0.64
                            If numver >= 10 And numver < 20 Then arrayg0v = 0.56
                            If numver >= 20 And numver < 40 Then arrayg0v = 0.45
                        End If
                    Else
                        If indexn = 1 Then
                            If numver >= 2 And numver < 4 Then arrayg0v = 0.85
                            If numver >= 4 And numver < 6 Then arrayg0v = 0.77
                            If numver >= 6 And numver < 10 Then arrayg0v = 0.72
                            If numver >= 10 And numver < 20 Then arrayg0v = 0.62
                        End If
                        If indexn = 2 Then
                            If numver >= 2 And numver < 4 Then arrayg0v = 0.94
                            If numver >= 4 And numver < 6 Then arrayg0v = 0.89
                            If numver >= 6 And numver < 10 Then arrayg0v = 0.84
                            If numver >= 10 And numver < 20 Then arrayg0v = 0.75
                        End If
                        If indexn >= 3 Then
                            If numver >= 2 And numver < 4 Then arrayg0v = 0.96
                            If numver >= 4 And numver < 6 Then arrayg0v = 0.92
                            If numver >= 6 And numver < 10 Then arrayg0v = 0.88
                            If numver >= 10 And numver < 20 Then arrayg0v = 0.82
                        End If
                    End If
                    Label244.Text = ": где, Lг - длина горизонтального заземлителя (Lг=" & leng & ")"
                    Label244.Visible = True
                    Label245.Text = "nг = " & arrayg0v
                    Label245.Visible = True
                Catch ex As Exception

                End Try

                Dim rGoriz As Double = 0
                ' Index 0 uses 2L²/(t·b) and any other index uses L²/(t·d). Example: L = 30, k2 =
                ' 2.25, roef = 63.83, t = 0.7, b = 0.05, nг = 0.27 gives log10(1800/0.035) ≈ 4.711
                ' and 0.366·2.25·63.83·4.711 ≈ 247.6. Dividing by 30·0.27 = 8.1 gives ≈ 30.57 Ω.
                If ComboBox350.SelectedIndex = 0 Then
                    rGoriz = (0.366 * koef2f * roef * Math.Log10((2 * leng * leng) / (tGlub * dshir))) / (leng * arrayg0v)
                Else
                    rGoriz = (0.366 * koef2f * roef * Math.Log10((leng * leng) / (tGlub * dshir))) / (leng * arrayg0v)
                End If
                Label242.Text = Format(rGoriz, "0.00") & " Ом"
                Label242.Visible = True
                Dim robraz As Double = 0
                ' Solves 1/rNorm = 1/rGoriz + 1/R for R, the resistance the rod group must reach
                ' in parallel with the conductor: 30.57·4/26.57 ≈ 4.60 Ω. If rGoriz is below rNorm
                ' the result is negative, and if they are equal the Double division yields
                ' infinity.
                robraz = rGoriz * rNorm / (rGoriz - rNorm) 'требуемое сопротивление одиночного вертикального электрода
                Label247.Text = Format(robraz, "0.00") & " Ом"
                Label247.Visible = True

                ' Выбираем сопротивление одиночного вертикального электрода Rв
                ' и находим число стержней Nв 
                Dim chisv As Double = 1
                Try

                    ' Capping indexn at 3 lets it serve as a coefficient column (1 to 3). The
                    ' loops take only the coefficient, from the first row where count ×
                    ' coefficient × robraz exceeds rb, and keep the first-stage nuv if no row
                    ' qualifies. Example: robraz = 4.60 with column 1 gives 12.7, 17.1, 25.3, then
                    ' 20·0.47·4.60 ≈ 43.2 > 28.68, so nuv = 0.47.
                    If indexn > 3 Then indexn = 3
                    If ComboBox36.SelectedIndex = 0 Then
                        For KLL = 0 To 4 ' контурный
                            If arrayv0(KLL, 0) * arrayv0(KLL, indexn) * robraz > rb Then
                                nuv = arrayv0(KLL, indexn)
                                Exit For
                            End If
                        Next
                    Else
                        For KLL = 0 To 4 ' раздельный
                            If arrayr0(KLL, 0) * arrayr0(KLL, indexn) * robraz > rb Then
                                nuv = arrayr0(KLL, indexn)
                                Exit For
                            End If
                        Next
                    End If

                Catch ex As Exception

                End Try

                ' The rod count is made positive by Abs and rounded up to a whole rod:
                ' 28.68/(4.60·0.47) ≈ 13.27 becomes 14. An exact whole number is kept.
                chisv = Math.Abs(rb / (robraz * nuv))
                If chisv <> Math.Truncate(chisv) Then chisv = Math.Truncate(chisv) + 1
                ' проверка
                Try
                    Dim rasstv As Double = 0
                    ' A contour of chisv rods has chisv gaps and a row has chisv − 1. With L = 30
                    ' and 14 rods the spacing is about 2.14, under the rod length of 3, so
                    ' Label250 is shown. For a single rod in a row the Double division gives
                    ' infinity and the label is left as it was, since this code only ever sets it
                    ' visible.
                    If ComboBox36.SelectedIndex = 0 Then
                        rasstv = leng / chisv
                    Else
                        rasstv = leng / (chisv - 1)
                    End If
                    If rasstv < lVert Then
                        Label250.Visible = True
                    End If
                Catch ex As Exception

                End Try
                Label248.Text = chisv
                Label249.Text = ": где, nв = " & nuv
                Label248.Visible = True
                Label249.Visible = True


                ' среднее удельное электрическое сопротивление грунта

                Label232.Text = Format(roef, "0.00") & " Ом·м"
                Label232.Visible = True
                ' вычисляем сопротивление растеканию одиночного вертикального заземлителя
                Label236.Text = Format(rb, "0.00") & " Ом"
                Label236.Visible = True

            Catch ex As Exception
                ' Exit Sub keeps the completion toast from appearing after a calculation error.
                MsgBox("Ошибка расчета: " & ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim pub As New ToastForm(rng.Next(2000, 2000), "РАСЧЕТ выполнен!!!") With {.Height = rng.Next(100, 100)}
                pub.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Reached mainly by failed text-to-number conversions of the inputs.
            MsgBox("Ошибка в исходных данных: " & ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Shows an information message only and performs no calculation.
    ''' </summary>
    Private Sub ToolStripButton42_Click(sender As Object, e As EventArgs) Handles ToolStripButton42.Click
        Try
            MsgBox("ПЕРСПЕКТИВА!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each of these menu items writes one preset into TextBox65, the psi factor that multiplies
    ''' the single-rod resistance. The comma decimal separator is read by the calculate handler's
    ''' implicit conversion according to the current culture.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem32.Click
        Try
            TextBox65.Text = "1,9"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click
        Try
            TextBox65.Text = "1,35"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        Try
            TextBox65.Text = "1,65"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        Try
            TextBox65.Text = "1,25"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        Try
            TextBox65.Text = "1,5"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        Try
            TextBox65.Text = "1,15"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click
        Try
            TextBox65.Text = "1,75"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        Try
            TextBox65.Text = "1,1"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Presets for TextBox66, the climatic factor k2 that multiplies the horizontal conductor's
    ''' resistance.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        Try
            TextBox66.Text = "5,75"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click
        Try
            TextBox66.Text = "4,0"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        Try
            TextBox66.Text = "2,25"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click
        Try
            TextBox66.Text = "1,75"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Index 0 selects a strip given by width, default 50, whose rGoriz formula uses 2L². Any other
    ''' index selects a round electrode given by diameter, default 10, with L² instead. Each change
    ''' overwrites whatever size was typed.
    ''' </summary>
    Private Sub ComboBox350_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox350.SelectedIndexChanged
        Try
            If ComboBox350.SelectedIndex = 0 Then
                PictureBox68.Visible = True
                PictureBox71.Visible = False
                Label225.Text = "Ширина соединительной полосы, bг:"
                TextBox67.Text = "50"
            Else
                PictureBox68.Visible = False
                PictureBox71.Visible = True
                Label225.Text = "Диаметр стального электрода, dг:"
                TextBox67.Text = "10"
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub DataGridView130_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView130.CellValueChanged
    End Sub


End Class
