' Finds the smallest clearance for the rows of DataGridView17, and supports editing of the wire
' tables that hang off those rows. OPRGabar goes through each computed DataGridView17 row. For
' each one it builds a parabolic sag curve from the row's e and alfa columns and a span derived
' from Hp and the row's width difference. It samples clearance along that curve and folds every
' row minimum into TextBox54, with the matching sag in TextBox154. OPRGabarK runs the same search
' for each wire row in DataGridView50 and DataGridView51 that names a DataGridView17 row by its
' 1-based number, and writes TextBox49 and TextBox149. The remaining handlers add and delete wire
' rows from menu items and strip disallowed characters from numeric grid cells while they are
' edited.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Math
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets TextBox54 and TextBox154 and rebuilds them from the current grid and text boxes, so
    ''' repeated calls on unchanged inputs give the same result. A conversion failure outside the
    ''' inner sampling loops lands in one of the two outer Catch blocks, which swallow it and keep
    ''' whatever was written up to that point.
    ''' </summary>
    Private Sub OPRGabar()
        Try
            ' Each row overwrites dTddH from its own widths before B_H uses it. Still, these four
            ' CDbl conversions throw if any of the boxes is not numeric, and that ends the method
            ' before the output boxes are reset.
            Dim dTddH As Double = Math.Abs(CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - (CDbl(TextBox28.Text) + CDbl(TextBox27.Text)))  'T*dTddH - абс значение разности общей ширины свободной от шахтной крепи со свободной от породы со стороны коробки. Для штрека это dTdd
            Dim B_H As Double = 0
            Dim Y As Double = 0
            ' Swaps the dot for a comma before the implicit String-to-Double conversion, so a
            ' height typed with a dot parses under a culture whose decimal separator is the comma.
            ' None of the other boxes get this swap.
            Dim Hp As Double = TextBox32.Text.Replace(".", ",")
            Dim L As Double = 0
            Dim bnd As Double = 0
            Dim alfa As Double = 0
            Dim e As Double = 0
            Dim S As Double = 0
            Try
                Dim bx As Double = TextBox26.Text   '*************то тоже самое для минбйлов 
                Dim by As Double = TextBox27.Text
                Dim Max As Double = 0
                ' A bare "0" marks that no result has been written yet. Every later write goes
                ' through Format with two decimals, which never produces the bare "0", so the
                ' marker cannot be confused with a real result.
                TextBox54.Text = "0"
                TextBox154.Text = "0"
                ' Each row is one line with its own geometry. A row not computed yet (column 1
                ' empty) is passed over; another empty cell (Nothing) converts to 0. A non-numeric
                ' cell throws and ends the loop for all remaining rows.
                For i = 0 To DataGridView17.Rows.Count - 1
                    If CStr(DataGridView17.Item(1, i).Value) = "" Then Continue For
                    Dim b1 As Double = DataGridView17.Item(1, i).Value  'db
                    Dim b2 As Double = DataGridView17.Item(2, i).Value
                    ' Recomputed for each row from that row's widths. For example, bx=0.5, b1=6,
                    ' by=0.5, b2=5 gives |0.5+6-0.5-5| = 1.
                    dTddH = Math.Abs(bx + b1 - by - b2)   ' - абс значение разности общей ширины свободной от шахтной крепи со свободной от породы со стороны коробки. Для штрека это dTdd
                    ' RadioButton4 chooses which three columns supply bnd, e and alfa: columns 4
                    ' to 6 when it is checked, columns 7 to 9 otherwise.
                    If RadioButton4.Checked = True Then
                        bnd = DataGridView17.Item(4, i).Value
                        e = DataGridView17.Item(5, i).Value
                        alfa = DataGridView17.Item(6, i).Value
                    Else
                        bnd = DataGridView17.Item(7, i).Value
                        e = DataGridView17.Item(8, i).Value
                        alfa = DataGridView17.Item(9, i).Value
                    End If
                    ' Index 0 samples the whole height from 0 to Hp. Indices 1 and 2 use the band
                    ' from TextBox48 further down. Any other index leaves the row with no effect
                    ' on the outputs.
                    If ComboBox28.SelectedIndex = 0 Then

                        ' B_H extends the sag span past Hp in proportion to the width difference.
                        ' With Hp=10, alfa=5, dTddH=1 and e=1 it is 10 + 2·5·1/(10·1) = 11; with
                        ' dTddH=0 it equals Hp. Double division by a zero Hp or e gives Infinity
                        ' or NaN rather than an exception.
                        B_H = Hp + 2 * alfa * dTddH / (Hp * e)

                        ' In VB, And binds tighter than Or, so this reads (B_H = Hp And bx = by)
                        ' Or (b1 = b2 And bx = by). Both cases therefore require bx to equal by.
                        If B_H = Hp And bx = by Or b1 = b2 And bx = by Then '****************2 случая из 1 и 2 трапеции из 4 случаев при Дриффе-0. Справа или слева Форма.Выпуклая под углом.
                            Y = Hp / 2
                            B_H = Hp
                            ' The level case needs no sampling: the clearance is simply b1 - bnd.
                            ' For example, b1=6 and bnd=1.2 write 4.80 to TextBox54 and 1.20 to
                            ' TextBox154.
                            Max = b1
                            '*********выпуклая**********
                            If TextBox54.Text = "0" Then
                                TextBox54.Text = Format(Max - bnd, "0.00")
                                TextBox154.Text = Format((bnd), "0.00")
                            Else
                                ' String > Double converts the box text to a number first, and
                                ' text written by Format in the same culture reads back. A smaller
                                ' value replaces the stored one, so TextBox54 ends up holding the
                                ' minimum over all rows.
                                If TextBox54.Text > Max - bnd Then
                                    TextBox54.Text = Format(Max - bnd, "0.00")
                                    TextBox154.Text = Format((bnd), "0.00")
                                End If
                            End If
                        Else 'выпуклая под углом
                            ' Picks the side whose total width is larger; on a tie, the side with
                            ' the larger of bx and by wins. The same And-before-Or precedence as
                            ' above applies.
                            If b1 + bx > b2 + by Or b1 + bx = b2 + by And bx > by Then
                                ' Starts at 1000 so that the first sample below 1000 replaces it.
                                ' If the loop never runs, for instance because Hp is negative,
                                ' 1000 is the value that reaches TextBox54.
                                Dim Sechenia_soedineni As Double = 1000
                                Y = 0
                                Try
                                    ' Samples Y1 from 0 to Hp in steps of 0.1, which is about 101
                                    ' points when Hp=10.
                                    For Y1 As Double = 0 To Hp Step 0.1
                                        L = 0
                                        If bx > by Then
                                            ' Spreads the bx-by difference linearly over the
                                            ' height. With bx-by=0.4 and Hp=10, L is 0.4 at Y1=0,
                                            ' 0.2 at Y1=5 and 0 at Y1=10. Max starts from this
                                            ' side's total width less by.
                                            L = (bx - by) * (Hp - Y1) / Hp
                                            Max = b1 + bx - (by)
                                        Else
                                            ' When by is the larger, the offset instead grows with
                                            ' Y1, from 0 at Y1=0 to by-bx at Hp, and Max is just
                                            ' b1.
                                            L = (by - bx) * Y1 / Hp
                                            Max = b1
                                        End If
                                        ' Parabolic sag, zero at Y1=0 and at Y1=B_H and largest at
                                        ' B_H/2. With e=1, alfa=5, B_H=11 and Y1=5 it is 0.1·5·6 =
                                        ' 3, so Max=6 with L=0 gives a clearance of 3 at that
                                        ' point.
                                        Dim hTT As Double = e / (2 * alfa) * Y1 * (B_H - Y1)
                                        ' Keeps this row's lowest clearance Max - L - hTT, and
                                        ' TextBox154 receives the sag at that same sample when it
                                        ' is also below the overall minimum.
                                        If Sechenia_soedineni > Max - L - hTT Then
                                            Sechenia_soedineni = Max - L - hTT
                                            Y = Y1
                                            S = L
                                            If TextBox54.Text = "0" OrElse TextBox54.Text > Max - L - hTT Then TextBox154.Text = Format((hTT), "0.00")
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                ' The row's minimum is folded into TextBox54 as in the level case.
                                ' Because the empty Catch above swallows a failure part-way
                                ' through the scan, the minimum found up to that point is still
                                ' written.
                                If TextBox54.Text = "0" Then
                                    TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                                Else
                                    If TextBox54.Text > Sechenia_soedineni Then
                                        TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                                    End If
                                End If
                            Else
                                ' Mirror of the branch above for the other side. Max starts from
                                ' b2 when bx is wider, or from by + b2 - bx otherwise, and the sag
                                ' is measured from the Hp end.
                                Dim Sechenia_soedineni As Double = 1000
                                Y = 0
                                Max = 0
                                Try
                                    For Y2 As Double = 0 To Hp Step 0.1
                                        L = 0
                                        If bx > by Then
                                            L = (bx - by) * (Hp - Y2) / Hp
                                            Max = b2
                                        Else
                                            L = (by - bx) * Y2 / Hp
                                            Max = (by) + b2 - (bx)
                                        End If
                                        ' Using Hp - Y2 flips the parabola so the sag is zero at
                                        ' Y2 = Hp. With Hp=10, B_H=11, e=1, alfa=5 and Y2=4 it is
                                        ' 0.1·6·5 = 3.
                                        Dim hTT As Double = e / (2 * alfa) * (Hp - Y2) * (B_H - (Hp - Y2))
                                        If Sechenia_soedineni > Max - L - hTT Then
                                            Sechenia_soedineni = Max - L - hTT
                                            Y = Y2
                                            S = L
                                            If TextBox54.Text = "0" OrElse TextBox54.Text > Max - L - hTT Then TextBox154.Text = Format((hTT), "0.00")
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                If TextBox54.Text = "0" Then
                                    TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                                Else
                                    If TextBox54.Text > Sechenia_soedineni Then
                                        TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Indices 1 and 2 scan only the band from TextBox48 to TextBox48+TextBox52 and
                    ' subtract hp1 from Max. There is no width offset here, so L stays 0.
                    If ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2 Then '*************************
                        B_H = Hp + 2 * alfa * dTddH / (Hp * e)
                        ' Parsed outside the inner Try, so a non-numeric TextBox47 falls to the
                        ' outer Catch and stops all remaining rows rather than taking the Exit Sub
                        ' path below.
                        Dim hp1 As Double = TextBox47.Text
                        ' With equal totals and bx equal to by, the row takes the Else branch.
                        If b1 + bx > b2 + by Or b1 + bx = b2 + by And bx > by Then
                            Dim Sechenia_soedineni As Double = 1000
                            Y = 0
                            Try
                                Dim hp0 As Double = TextBox48.Text
                                Dim hp_ As Double = CDbl(TextBox48.Text) + CDbl(TextBox52.Text)
                                ' With TextBox48=2 and TextBox52=1 the samples are hy=2.0, 2.1 and
                                ' so on up to about 3.0. A negative TextBox52 produces no samples,
                                ' and the start value 1000 is what gets folded in.
                                For hy As Double = hp0 To hp_ Step 0.1
                                    L = 0
                                    ' Max is the same for every sample in the band: with b1=6,
                                    ' bx=0.5 and hp1=1 it is 5.5. The clearance at hy is then 5.5
                                    ' minus the sag there.
                                    Max = b1 + bx - (hp1) 'выделил красным которое
                                    Dim hTT As Double = e / (2 * alfa) * hy * (B_H - hy)
                                    If Sechenia_soedineni > Max - L - hTT Then
                                        Sechenia_soedineni = Max - L - hTT
                                        Y = hy
                                        S = L
                                        If TextBox54.Text = "0" OrElse TextBox54.Text > Max - L - hTT Then TextBox154.Text = Format((hTT), "0.00")
                                    End If
                                Next
                            Catch ex As Exception
                                ' TextBox48 or TextBox52 is not a number yet (for example "-" or
                                ' "," typed first): there is no clearance, so TextBox54 and
                                ' TextBox154 keep the "0" set above instead of the start value 1000.
                                Exit Sub
                            End Try
                            If TextBox54.Text = "0" Then
                                TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                            Else
                                If TextBox54.Text > Sechenia_soedineni Then
                                    TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                                End If
                            End If
                        Else
                            Dim Sechenia_soedineni As Double = 1000
                            Y = 0
                            Max = 0
                            Try
                                Dim hy0 As Double = TextBox48.Text
                                Dim hy_ As Double = CDbl(TextBox48.Text) + CDbl(TextBox52.Text)

                                For hy As Double = hy0 To hy_ Step 0.1   'расширение T* один раз по 0.1
                                    L = 0
                                    ' The other side uses Max = by + b2 - hp1 and takes the sag at
                                    ' Hp - hy, as in the mirrored index-0 branch.
                                    Max = (by) + b2 - (hp1)
                                    Dim hTT As Double = e / (2 * alfa) * (Hp - hy) * (B_H - (Hp - hy))
                                    If Sechenia_soedineni > Max - L - hTT Then
                                        Sechenia_soedineni = Max - L - hTT
                                        Y = hy
                                        S = L
                                        If TextBox54.Text = "0" OrElse TextBox54.Text > Max - L - hTT Then TextBox154.Text = Format((hTT), "0.00")
                                    End If
                                Next
                            Catch ex As Exception
                                ' As on the other side, leaving the method also skips every
                                ' DataGridView17 row after this one.
                                Exit Sub
                            End Try
                            If TextBox54.Text = "0" Then
                                TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                            Else
                                If TextBox54.Text > Sechenia_soedineni Then
                                    TextBox54.Text = Format(Sechenia_soedineni, "0.00")
                                End If
                            End If
                        End If
                    End If

                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the OPRGabar search once per wire instead of once per line. Each wire row adds its own
    ''' value, divided by 1000, to both widths of the DataGridView17 row it names. Kn from TextBox55
    ''' is subtracted from Max, and the sag is taken at the single height in TextBox56. The overall
    ''' minimum goes to TextBox49 and the sag at it to TextBox149.
    ''' </summary>
    Private Sub OPRGabarK()
        Try
            Dim dTddH As Double = Math.Abs(CDbl(TextBox20.Text) + CDbl(TextBox26.Text) - (CDbl(TextBox28.Text) + CDbl(TextBox27.Text)))  'T*dTddH - абс сначение разности общей ширины свободной от шахтной крепи со свободной от породы со стороны коробки. Для штрека это dTdd
            Dim B_H As Double = 0
            Dim Y As Double = 0
            ' Same dot-to-comma swap as in OPRGabar; the other inputs are converted without it.
            Dim Hp As Double = TextBox32.Text.Replace(".", ",")
            Dim L As Double = 0
            Dim bnd As Double = 0
            Dim alfa As Double = 0
            Dim e As Double = 0
            Dim S As Double = 0
            Try
                Dim bx1 As Double = TextBox26.Text   '*************то тоже самое для минбйлов 
                Dim by1 As Double = TextBox27.Text
                Dim Max As Double = 0
                ' Reset before the rows so the "0" marker works as it does in OPRGabar.
                TextBox49.Text = "0"
                TextBox149.Text = "0"
                For i = 0 To DataGridView17.Rows.Count - 1
                    ' A DataGridView17 row with no linked wire rows, or not computed yet (column 1
                    ' empty), adds nothing. If no row links at all, TextBox49 stays "0".
                    If CStr(DataGridView17.Item(1, i).Value) = "" Then Continue For
                    For j As Integer = 0 To DataGridView50.Rows.Count - 1
                        ' The link is compared as text: a DataGridView50 row with "2" in column 3
                        ' belongs to the DataGridView17 row at index 1. Several wire rows may
                        ' point at the same line, and each one is evaluated on its own.
                        If DataGridView50.Item(3, j).Value = CStr(i + 1) Then
                            ' The wire value is divided by 1000 and added to both widths. For
                            ' example, 250 in column 1 raises b1 and b2 by 0.25 each, which leaves
                            ' dTddH unchanged.
                            Dim b1 As Double = CDbl(DataGridView17.Item(1, i).Value) + CDbl(DataGridView50.Item(1, j).Value) / 1000   'db
                            Dim b2 As Double = CDbl(DataGridView17.Item(2, i).Value) + CDbl(DataGridView50.Item(1, j).Value) / 1000
                            dTddH = Math.Abs(bx1 + b1 - by1 - b2)   ' - абс значение разности общей ширины свободной от шахтной крепи со свободной от породы со стороны коробки. Для штрека это dTdd
                            If RadioButton4.Checked = True Then
                                bnd = DataGridView17.Item(4, i).Value
                                e = DataGridView17.Item(5, i).Value
                                alfa = DataGridView17.Item(6, i).Value
                            Else
                                bnd = DataGridView17.Item(7, i).Value
                                e = DataGridView17.Item(8, i).Value
                                alfa = DataGridView17.Item(9, i).Value
                            End If
                            ' All three ComboBox32 indices take the same path; any other index
                            ' skips the wire.
                            If ComboBox32.SelectedIndex = 0 Or ComboBox32.SelectedIndex = 1 Or ComboBox32.SelectedIndex = 2 Then
                                B_H = Hp + 2 * alfa * dTddH / (Hp * e)
                                ' Parsed outside the inner Try, so a non-numeric TextBox55 falls
                                ' to the outer Catch and stops every remaining row.
                                Dim Kn As Double = TextBox55.Text
                                If b1 + bx1 > b2 + by1 Or b1 + bx1 = b2 + by1 And bx1 > by1 Then
                                    Dim Sechenia_soedineni As Double = 1000
                                    Y = 0
                                    Try
                                        Dim hK As Double = TextBox56.Text
                                        Dim hK1 As Double = TextBox56.Text
                                        ' hK and hK1 read the same box, so the loop runs exactly
                                        ' once, at hKr = TextBox56; a value of 3 gives a single
                                        ' sample of the sag at height 3. If TextBox56 does not
                                        ' parse, the empty Catch lets the start value 1000 go on
                                        ' to TextBox49 instead of leaving the method as OPRGabar
                                        ' does.
                                        For hKr As Double = hK To hK1 Step 1
                                            L = 0
                                            Max = b1 + bx1 - (Kn)
                                            Dim hTT As Double = e / (2 * alfa) * hKr * (B_H - hKr)
                                            If Sechenia_soedineni > Max - L - hTT Then
                                                Sechenia_soedineni = Max - L - hTT
                                                Y = hKr
                                                S = L
                                                ' Tests against the absolute clearance to match the
                                                ' Math.Abs applied to the row result below. With one
                                                ' sample, the signed minimum is that sample: Max=5.5
                                                ' and hTT=6 give -0.5, which is treated as 0.5.
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(Max - L - hTT) Then TextBox149.Text = Format((hTT), "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' The sign only tells whether the wire passes over or under
                                    ' the crossed line, so it is dropped: the clearance is the
                                    ' distance either way. OPRGabar (ground) keeps the sign.
                                    Sechenia_soedineni = Math.Abs(Sechenia_soedineni)
                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                    Else
                                        If TextBox49.Text > Sechenia_soedineni Then
                                            TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                        End If
                                    End If
                                Else
                                    ' Mirror branch for the other side: Max is by1 + b2 - Kn and
                                    ' the sag is taken at Hp - hKr.
                                    Dim Sechenia_soedineni As Double = 1000
                                    Y = 0
                                    Max = 0
                                    Try
                                        Dim hK As Double = TextBox56.Text
                                        Dim hK1 As Double = TextBox56.Text
                                        For hKr As Double = hK To hK1 Step 1
                                            L = 0
                                            Max = (by1) + b2 - (Kn)
                                            Dim hTT As Double = e / (2 * alfa) * (Hp - hKr) * (B_H - (Hp - hKr))
                                            If Sechenia_soedineni > Max - L - hTT Then
                                                Sechenia_soedineni = Max - L - hTT
                                                Y = hKr
                                                S = L
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(Max - L - hTT) Then TextBox149.Text = Format((hTT), "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    Sechenia_soedineni = Math.Abs(Sechenia_soedineni)
                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                    Else
                                        If TextBox49.Text > Sechenia_soedineni Then
                                            TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' Second pass, over DataGridView51, for the same DataGridView17 row. Here the
                    ' row number sits in column 0 and the added value in column 2; otherwise the
                    ' calculation repeats the DataGridView50 pass and feeds the same TextBox49
                    ' minimum.
                    For i1 As Integer = 0 To DataGridView51.Rows.Count - 1
                        If DataGridView51.Item(0, i1).Value = CStr(i + 1) Then
                            ' Column 2 divided by 1000 is added to both widths, so the width
                            ' difference and dTddH stay as they are for the line itself.
                            Dim b1 As Double = CDbl(DataGridView17.Item(1, i).Value) + CDbl(DataGridView51.Item(2, i1).Value) / 1000   'db
                            Dim b2 As Double = CDbl(DataGridView17.Item(2, i).Value) + CDbl(DataGridView51.Item(2, i1).Value) / 1000
                            dTddH = Math.Abs(bx1 + b1 - by1 - b2)   ' - абс сначение разности общей ширины свободной от шахтной крепи со свободной от породы со стороны коробки. Для штрека это dTdd
                            If RadioButton4.Checked = True Then
                                bnd = DataGridView17.Item(4, i).Value
                                e = DataGridView17.Item(5, i).Value
                                alfa = DataGridView17.Item(6, i).Value
                            Else
                                bnd = DataGridView17.Item(7, i).Value
                                e = DataGridView17.Item(8, i).Value
                                alfa = DataGridView17.Item(9, i).Value
                            End If
                            If ComboBox32.SelectedIndex = 0 Or ComboBox32.SelectedIndex = 1 Or ComboBox32.SelectedIndex = 2 Then
                                B_H = Hp + 2 * alfa * dTddH / (Hp * e)
                                Dim Kn As Double = TextBox55.Text
                                If b1 + bx1 > b2 + by1 Or b1 + bx1 = b2 + by1 And bx1 > by1 Then
                                    Dim Sechenia_soedineni As Double = 1000
                                    Y = 0
                                    Try
                                        Dim hK As Double = TextBox56.Text
                                        Dim hK1 As Double = TextBox56.Text
                                        For hKr As Double = hK To hK1 Step 1
                                            L = 0
                                            Max = b1 + bx1 - (Kn)
                                            Dim hTT As Double = e / (2 * alfa) * hKr * (B_H - hKr)
                                            If Sechenia_soedineni > Max - L - hTT Then
                                                Sechenia_soedineni = Max - L - hTT
                                                Y = hKr
                                                S = L
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(Max - L - hTT) Then TextBox149.Text = Format((hTT), "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    Sechenia_soedineni = Math.Abs(Sechenia_soedineni)
                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                    Else
                                        If TextBox49.Text > Sechenia_soedineni Then
                                            TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                        End If
                                    End If
                                Else
                                    Dim Sechenia_soedineni As Double = 1000
                                    Y = 0
                                    Max = 0
                                    Try
                                        Dim hK As Double = TextBox56.Text
                                        Dim hK1 As Double = TextBox56.Text
                                        For hKr As Double = hK To hK1 Step 1
                                            L = 0
                                            Max = (by1) + b2 - (Kn)
                                            Dim hTT As Double = e / (2 * alfa) * (Hp - hKr) * (B_H - (Hp - hKr))
                                            If Sechenia_soedineni > Max - L - hTT Then
                                                Sechenia_soedineni = Max - L - hTT
                                                Y = hKr
                                                S = L
                                                If TextBox49.Text = "0" OrElse TextBox49.Text > Math.Abs(Max - L - hTT) Then TextBox149.Text = Format((hTT), "0.00")
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    Sechenia_soedineni = Math.Abs(Sechenia_soedineni)
                                    If TextBox49.Text = "0" Then
                                        TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                    Else
                                        If TextBox49.Text > Sechenia_soedineni Then
                                            TextBox49.Text = Format(Sechenia_soedineni, "0.00")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the current cell to the clicked cell for any mouse button, so the delete menu item
    ''' acts on the row under the cursor. A click on a header passes index -1, which throws and is
    ''' ignored.
    ''' </summary>
    Private Sub DataGridView50_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView50.CellMouseDown
        Try
            DataGridView50.CurrentCell = DataGridView50.Item(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click
        Try
            ' The new row has an empty column 3, so it matches no DataGridView17 row and adds
            ' nothing in OPRGabarK until a row number is entered.
            DataGridView50.Rows.Add()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click
        Try
            ' With no current row, CurrentRow is Nothing, the call throws and the Catch shows the
            ' prompt to choose a wire. RemoveAt also throws on the grid's uncommitted new-row
            ' placeholder, which leads to the same prompt.
            If DataGridView50.RowCount > 0 Then DataGridView50.Rows.RemoveAt(DataGridView50.CurrentRow.Index)
        Catch ex As Exception
            MsgBox("Выбери провод для удаления!!!", vbInformation + vbSystemModal, "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' Same as the DataGridView50 handler: the clicked cell becomes current so the delete item
    ''' removes that row.
    ''' </summary>
    Private Sub DataGridView51_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView51.CellMouseDown
        Try
            DataGridView51.CurrentCell = DataGridView51.Item(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        Try
            ' Adds an empty wire row; OPRGabarK ignores it until column 0 holds a DataGridView17
            ' row number.
            DataGridView51.Rows.Add()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        Try
            ' Same as the DataGridView50 delete: a missing or uncommitted current row throws and
            ' shows the prompt.
            If DataGridView51.RowCount > 0 Then DataGridView51.Rows.RemoveAt(DataGridView51.CurrentRow.Index)
        Catch ex As Exception
            MsgBox("Выбери провод для удаления!!!", vbInformation + vbSystemModal, "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses one editing control across cells, so the handler is removed first to keep it
    ''' from being attached twice, then attached again only while column 1 is being edited. Removing
    ''' a handler that is not attached does nothing.
    ''' </summary>
    Sub editStart(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView9.EditingControlShowing
        Try
            If DataGridView9.RowCount > 0 Then
                RemoveHandler DataGridView9.EditingControl.TextChanged, AddressOf CellEditing
                If DataGridView9.CurrentCell.ColumnIndex = 1 Then AddHandler DataGridView9.EditingControl.TextChanged, AddressOf CellEditing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for DataGridView14 column 1, with CellEditing1.
    ''' </summary>
    Sub editStart1(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView14.EditingControlShowing
        Try
            If DataGridView14.RowCount > 0 Then
                RemoveHandler DataGridView14.EditingControl.TextChanged, AddressOf CellEditing1
                If DataGridView14.CurrentCell.ColumnIndex = 1 Then AddHandler DataGridView14.EditingControl.TextChanged, AddressOf CellEditing1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for DataGridView50, attaching CellEditing2 only while column 1, 2 or 3 is being
    ''' edited.
    ''' </summary>
    Sub editStart2(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView50.EditingControlShowing
        Try
            If DataGridView50.RowCount > 0 Then
                RemoveHandler DataGridView50.EditingControl.TextChanged, AddressOf CellEditing2
                If DataGridView50.CurrentCell.ColumnIndex = 1 Or DataGridView50.CurrentCell.ColumnIndex = 2 Or DataGridView50.CurrentCell.ColumnIndex = 3 Then AddHandler DataGridView50.EditingControl.TextChanged, AddressOf CellEditing2
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for DataGridView51, attaching CellEditing4 only while column 0, 2 or 3 is being
    ''' edited.
    ''' </summary>
    Sub editStart3(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView51.EditingControlShowing
        Try
            If DataGridView51.RowCount > 0 Then
                RemoveHandler DataGridView51.EditingControl.TextChanged, AddressOf CellEditing4
                If DataGridView51.CurrentCell.ColumnIndex = 3 Or DataGridView51.CurrentCell.ColumnIndex = 2 Or DataGridView51.CurrentCell.ColumnIndex = 0 Then AddHandler DataGridView51.EditingControl.TextChanged, AddressOf CellEditing4
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Strips every character other than digits, the comma and the minus sign as it is typed. Only
    ''' which characters may appear is limited, not how many or in what order, so "1,2,3" or "5-"
    ''' stay as typed.
    ''' </summary>
    Sub CellEditing(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Guards the edit so the filter only acts on column 1 of DataGridView9.
            If DataGridView9.CurrentCell.ColumnIndex = 1 Then
                Dim TextB As DataGridViewTextBoxEditingControl = sender
                Dim Uh As String = "[^0-9,-]"
                If Regex.IsMatch(TextB.Text, Uh) Then
                    ' Pos counts the kept characters before the caret. For "12a3" with the caret
                    ' after "a" (position 3), the prefix "12a" keeps "12", so Pos=2 and the caret
                    ' lands between 2 and 3 in "123".
                    Dim Pos As Integer = Regex.Replace(TextB.Text.Substring(0, TextB.SelectionStart), Uh, "").Length
                    TextB.Text = Regex.Replace(TextB.Text, Uh, "")
                    ' The caret goes back by the number of rejected characters before it. Setting
                    ' Text raises TextChanged again, and that nested call finds nothing left to
                    ' strip.
                    TextB.SelectionStart = Pos
                    ' The message is placed at half the form's height and width, relative to the
                    ' form, and shown for 3000 ms.
                    Dim TY As Integer = Me.Height / 2
                    Dim TX As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, TX, TY, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same filter and caret handling as CellEditing, applied to column 1 of DataGridView14.
    ''' </summary>
    Sub CellEditing1(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView14.CurrentCell.ColumnIndex = 1 Then
                Dim TextB As DataGridViewTextBoxEditingControl = sender
                Dim Uh As String = "[^0-9,-]"
                If Regex.IsMatch(TextB.Text, Uh) Then
                    Dim Pos As Integer = Regex.Replace(TextB.Text.Substring(0, TextB.SelectionStart), Uh, "").Length
                    TextB.Text = Regex.Replace(TextB.Text, Uh, "")
                    ' Same caret rule as in CellEditing: the caret moves back by the number of
                    ' rejected characters before it.
                    TextB.SelectionStart = Pos
                    Dim TY As Integer = Me.Height / 2
                    Dim TX As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, TX, TY, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
