' Expands the fitting items of a '*'-separated specification into the fittings that suit the
' support type in marcaOPOR and the conductors in prov and otvet. DataGridView2 of
' Первоначальная_База serves as the fittings catalogue and DataGridView5 as the conductor
' catalogue. For each item, its catalogue row may swap the name for a column-14 alternative. One
' of three branches, chosen by columns 16 and 17 and by otvet, then builds otv3 as
' name*quantity*шт. triplets. Duplicate names are summed, and otv3 replaces the item's name cell.
' marcaOPOR is a form field that SPECtolkoSTOIKA also writes, so its value at call time decides
' the support check.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites specif in place. specif is an optional "#" suffix after '*'-separated fields. prov
    ''' and otvet are ';'-separated conductor lists. An item matches a catalogue row when column 1 +
    ''' " " + column DISTANCE equals its name. Each item becomes the fittings suited to the
    ''' conductors and to marcaOPOR. Every exception is swallowed.
    ''' </summary>
    Public Sub SPECdop(ByRef specif As String, ByVal prov As String, ByVal otvet As String)
        ' The whole body sits in this Try with an empty Catch, so any error not caught further in
        ' simply ends the method. specif is cut at '#' before the items are processed. An early
        ' exit therefore hands the caller the text before '#' without its suffix, while a finished
        ' run rebuilds specif from a.
        Try
            ' marka stays '' when specif has no '#', and also when nothing follows the first '#'.
            ' In both cases no '#' is written back at the end.
            Dim marka As String = ""
            ' Only the text between the first and second "#" is kept as marka. It is re-appended
            ' after the rebuild.
            If specif.Contains("#") Then
                Dim k() As String
                k = specif.Split("#")
                specif = k(0)
                marka = k(1)
            End If
            Dim a() As String
            ' Example: 'P*A*4*шт.' gives a = {P, A, 4, шт.}, one triplet at indices 1 to 3. An
            ' empty specif gives a single empty cell, the item loop makes no passes and the
            ' rebuild returns ''.
            a = specif.ToString.Split("*")
            ' a(0) is passed through untouched, and triplets (name, quantity, unit) start at index
            ' 1. The bound uses floating division. With 10 elements it is 9/3-1 = 2, so there are
            ' three triplets. With 9 elements it is 8/3-1 ≈ 1.67, so the trailing partial triplet
            ' is skipped.
            For k As Double = 0 To ((a.Length - 1) / 3) - 1
                ' k is a Double, so k * 3 + 1 is converted to an Integer index. The loop only
                ' produces whole values of k, so no rounding changes the index.
                Dim marca As String = a(k * 3 + 1)
                ' If no catalogue row has this name, nothing below runs for the item, and its
                ' triplet is rejoined unchanged.
                For i As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    ' The comparison is made on the joined text, so a name that differs from the
                    ' catalogue by even one space misses every row.
                    If Первоначальная_База.DataGridView2(1, i).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, i).Value = marca Then
                        ' An empty marcaOPOR skips the support-type check.
                        If marcaOPOR <> "" Then
                            ' This inner Try covers only the support check. An error there
                            ' abandons the swap, and the conductor matching below goes on with
                            ' whatever name a(k * 3 + 1) holds at that moment.
                            Try
                                ' Column 22 is a '^'-separated list of support types, matched as
                                ' whole tokens.
                                If Первоначальная_База.DataGridView2(22, i).Value IsNot DBNull.Value Then
                                    ' A null or empty column 22 places no restriction on the
                                    ' support type. The item then keeps its name without looking
                                    ' at alternatives.
                                    If Первоначальная_База.DataGridView2(22, i).Value <> "" Then
                                        ' naidenaOpora becomes 1 only when a token equals
                                        ' marcaOPOR exactly. A token that merely contains it, such
                                        ' as a longer type name, does not count.
                                        Dim naidenaOpora As Integer = 0
                                        Dim opr() As String = Первоначальная_База.DataGridView2(22, i).Value.ToString.Split("^")
                                        For zzz = 0 To opr.Length - 1
                                            If opr(zzz) = marcaOPOR Then
                                                naidenaOpora = 1
                                                Exit For
                                            End If
                                        Next
                                        If naidenaOpora = 0 Then
                                            ' Column 14 is a '^'-separated list of alternative
                                            ' item names.
                                            If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then
                                                ' Suppose no alternative both exists as a row and
                                                ' lists marcaOPOR as a whole token. The loops then
                                                ' finish without a change, and the item keeps its
                                                ' own name even though its row does not list the
                                                ' support type.
                                                Dim promez As String() = Первоначальная_База.DataGridView2(14, i).Value.ToString.Split("^")
                                                Try
                                                    For zzz = 0 To promez.Length - 1
                                                        For j As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value = promez(zzz) Then
                                                                ' An alternative whose column 22 is null cannot list
                                                                ' the support type and is passed over.
                                                                If Первоначальная_База.DataGridView2(22, j).Value IsNot DBNull.Value Then
                                                                    'если совпадение найдено, то записываем это в массив
                                                                    If Первоначальная_База.DataGridView2(22, j).Value.ToString.Contains(marcaOPOR) Then
                                                                        Dim opr2() As String = Первоначальная_База.DataGridView2(22, j).Value.ToString.Split("^")
                                                                        For zzz1 = 0 To opr2.Length - 1
                                                                            ' The split tokens decide, so marcaOPOR must equal
                                                                            ' one whole '^' entry of the alternative's column
                                                                            ' 22.
                                                                            If marcaOPOR = opr2(zzz1) Then
                                                                                ' Only the name in the specification is replaced.
                                                                                ' Columns 14, 16 and 17 are still read from row i of
                                                                                ' the original item. The fallback entries below emit
                                                                                ' this replaced name.
                                                                                a(k * 3 + 1) = promez(zzz)
                                                                                ' Exit Try leaves both loops at once, so the first
                                                                                ' alternative in column-14 order that lists
                                                                                ' marcaOPOR wins.
                                                                                Exit Try
                                                                            End If
                                                                        Next

                                                                    End If
                                                                End If
                                                                ' Only the first row with the alternative's name is
                                                                ' checked, whether or not it fits.
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    End If
                                End If
                            Catch exx As Exception
                            End Try
                        End If
                        ' The three blocks below exclude one another, so at most one runs. The
                        ' first needs column 16 set and column 17 or otvet empty. The second needs
                        ' columns 16 and 17 and otvet all set. The third needs column 17 set,
                        ' column 16 empty and otvet empty. If columns 16 and 17 are both empty or
                        ' "0", otv3 stays "" and the item is kept as it is.
                        Dim otv3 As String = ""
                        ' This block is still entered when otvet is set but column 17 is empty or
                        ' "0". In that case the test just below takes the conductors from otvet
                        ' rather than prov, and they are checked against column 16 alone.
                        If Первоначальная_База.DataGridView2(16, i).Value <> "" And Первоначальная_База.DataGridView2(16, i).Value <> "0" And (Первоначальная_База.DataGridView2(17, i).Value = "" Or Первоначальная_База.DataGridView2(17, i).Value = "0" Or otvet = "") Then
                            Dim otvet1() As String
                            ' Either list is split on ';' alone. An empty list gives one empty
                            ' entry, and column 16 Contains('') is true. That entry therefore
                            ' emits the item itself with its whole quantity divided by 1.
                            If otvet = "" Then
                                ' Without otvet, the conductors come from prov.
                                otvet1 = prov.Split(";")
                            Else
                                otvet1 = otvet.Split(";")
                            End If
                            ' Each conductor adds its own lines to otv3, with the count divided by
                            ' otvet1.Length, and the merge further down adds them back up.
                            ' Example: quantity 6 with two conductors that column 16 supports
                            ' gives 'A*3*шт.' twice, which merges to 'A*6*шт.'.
                            For c1 = 0 To otvet1.Length - 1
                                Dim otv1 As String = otvet1(c1)

                                ' Removes just one leading space, as left by a "; " separator.
                                If otv1.StartsWith(" ") Then otv1 = otv1.Remove(0, 1)
                                ' Quantities 4 and 5 for СИП-2 conductors are matched by
                                ' cross-section, each piece count split evenly over the conductors.
                                If (a(k * 3 + 2) = "5" Or a(k * 3 + 2) = "4") And otv1.Contains("СИП-2") = True Then
                                    ' If an error occurs, lines already added for this conductor
                                    ' stay in otv3, and the Catch fallback entry is appended after
                                    ' them.
                                    Try
                                        Dim kolprov = 0
                                        Dim oom1 As String = ""
                                        Dim oom11 As String = ""
                                        ' otv3start is a snapshot of otv3 taken before this
                                        ' conductor. A rollback below therefore removes only this
                                        ' conductor's partial lines and keeps what earlier
                                        ' conductors added.
                                        Dim otv3start As String = otv3
                                        Try
                                            ' Each conductor name is looked up as column 1 and
                                            ' column 2 of DataGridView5 joined by one space.
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                ' Columns 11 and 15 of the matched conductor row are
                                                ' used. If no row matches, both stay "".
                                                If Первоначальная_База.DataGridView5(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString = otv1 Then
                                                    ' Column 11 is later compared in the 3-piece or
                                                    ' 4-piece test, and column 15 in the 1-piece test.
                                                    oom1 = Первоначальная_База.DataGridView5(11, j).Value.ToString
                                                    oom11 = Первоначальная_База.DataGridView5(15, j).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        ' An empty or null column 14 splits into one empty name.
                                        ' It matches no row, because every joined catalogue name
                                        ' contains the space between its two columns. This
                                        ' conductor then adds nothing, and no fallback runs for
                                        ' it.
                                        Dim promez As String() = Первоначальная_База.DataGridView2(14, i).Value.ToString.Split("^")
                                        kolprov = 0
                                        ' For evaluates its bound once. Setting zzz to
                                        ' promez.Length - 1 inside the body therefore makes the
                                        ' following Next step past the end instead of extending
                                        ' the loop.
                                        For zzz = 0 To promez.Length - 1
                                            For j As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                If Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value = promez(zzz) Then
                                                    ' If column 9 has fewer '^' entries than column 8,
                                                    ' reading znachParam(i1) throws, and the Catch
                                                    ' further down emits the fallback line for this
                                                    ' conductor.
                                                    Dim imenaParam As String() = Первоначальная_База.DataGridView2(8, j).Value.ToString.Split("^")
                                                    Dim znachParam As String() = Первоначальная_База.DataGridView2(9, j).Value.ToString.Split("^")
                                                    Dim sechenie As String = ""
                                                    Dim sechenieMag As String = ""
                                                    Dim sechenieOtv As String = ""
                                                    ' Columns 8 and 9 are parallel '^' lists of property
                                                    ' names and values. A single-section entry ends the
                                                    ' scan.
                                                    For i1 = 0 To imenaParam.Length - 1
                                                        ' Only the first 'Сечение жилы, мм2' entry counts,
                                                        ' because the scan stops on it. Main or branch
                                                        ' entries placed after it are never read.
                                                        If imenaParam(i1) = "Сечение жилы, мм2" Then
                                                            sechenie = znachParam(i1)
                                                            Exit For
                                                        ElseIf imenaParam(i1) = "Сечение жил магистрали, мм2" Then
                                                            sechenieMag = znachParam(i1)
                                                        ElseIf imenaParam(i1) = "Сечение жил ответвления, мм2" Then
                                                            sechenieOtv = znachParam(i1)
                                                        End If
                                                    Next
                                                    ' The piece counts, each shared over the conductors,
                                                    ' add up to the item quantity.
                                                    ' Quantity 4 yields 3 pieces for the column-11 value
                                                    ' plus 1 for the column-15 value. Quantity 5 yields
                                                    ' 4 plus 1.
                                                    If (a(k * 3 + 2) = "4") Then
                                                        If sechenie <> "" Then
                                                            ' A "lo-hi" value is an inclusive range. For
                                                            ' example, "16-95" accepts 50. The values go through
                                                            ' CDbl, so their decimal separator must suit the
                                                            ' current culture. An empty or non-numeric value
                                                            ' throws, and the Catch below falls back to the item
                                                            ' itself.
                                                            If sechenie.Contains("-") Then
                                                                Dim diapazon = sechenie.Split("-")
                                                                ' A value with more than one '-', such as
                                                                ' '16-50-95', splits into three parts. Neither range
                                                                ' test runs, kolprov stays 0 for this alternative,
                                                                ' and the rollback below applies.
                                                                If diapazon.Length = 2 Then
                                                                    ' Example: oom1 '50' against '16-95' passes both 50
                                                                    ' >= 16 and 50 <= 95. The 3-piece line is then added
                                                                    ' with 3 / otvet1.Length, which is 1.5 for two
                                                                    ' conductors and 1 for three.
                                                                    If CDbl(oom1) >= CDbl(diapazon(0)) And CDbl(oom1) <= CDbl(diapazon(1)) Then
                                                                        ' The '*' separator is written only after an
                                                                        ' existing triplet, so none is placed before the
                                                                        ' first one. Every append in this method follows the
                                                                        ' same pattern.
                                                                        If otv3 = "" Then
                                                                            otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                        Else
                                                                            otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                        End If
                                                                        kolprov += 1
                                                                    End If
                                                                    ' Example: oom11 '120' against '16-95' fails.
                                                                    ' kolprov stays 1, and the rollback below removes
                                                                    ' the 3-piece line just added for this alternative.
                                                                    If CDbl(oom11) >= CDbl(diapazon(0)) And CDbl(oom11) <= CDbl(diapazon(1)) Then
                                                                        If otv3 = "" Then
                                                                            otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                        Else
                                                                            otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                        End If
                                                                        kolprov += 1
                                                                    End If
                                                                End If
                                                            Else
                                                                ' oom1 is compared character for character. Only the
                                                                ' column-15 value has "." mapped to "," before
                                                                ' comparing.
                                                                If oom1 = sechenie Then
                                                                    If otv3 = "" Then
                                                                        otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                    Else
                                                                        otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                    End If
                                                                    kolprov += 1
                                                                End If
                                                                ' Example: oom11 '2.5' and sechenie '2,5' both
                                                                ' become '2,5' and match. oom1 '2.5' against the
                                                                ' same sechenie would not match.
                                                                If oom11.Replace(".", ",") = sechenie.Replace(".", ",") Then
                                                                    If otv3 = "" Then
                                                                        otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                    Else
                                                                        otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                    End If
                                                                    kolprov += 1
                                                                End If
                                                            End If
                                                            ' In a single-line If, both statements after Else
                                                            ' belong to the Else. For quantity 4, the column-11
                                                            ' and column-15 values must both be matched by the
                                                            ' same alternative. Otherwise otv3 returns to what it
                                                            ' held before this conductor, the count is cleared
                                                            ' and the next alternative is tried. Setting
                                                            ' zzz to its last value ends the outer loop after
                                                            ' this pass.
                                                            If kolprov = 2 Then zzz = promez.Length - 1 Else otv3 = otv3start : kolprov = 0
                                                        End If
                                                        ' The main and branch ranges are used only when both
                                                        ' are present. An alternative with just one of them
                                                        ' adds nothing through this test.
                                                        If sechenieMag <> "" And sechenieOtv <> "" Then
                                                            Dim snach = sechenieMag.Split("-")
                                                            Dim snach1 = sechenieOtv.Split("-")
                                                            ' If either value is not a two-part 'lo-hi' form,
                                                            ' both range tests are skipped. kolprov is left as
                                                            ' it was, so the rollback runs unless the exact test
                                                            ' above already reached 2.
                                                            If snach.Length = 2 And snach1.Length = 2 Then
                                                                ' The same value must lie inside both the main and
                                                                ' the branch range.
                                                                If CDbl(oom1) >= CDbl(snach(0)) And CDbl(oom1) <= CDbl(snach(1)) And CDbl(oom1) >= CDbl(snach1(0)) And CDbl(oom1) <= CDbl(snach1(1)) Then
                                                                    If otv3 = "" Then
                                                                        otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                    Else
                                                                        otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                    End If
                                                                    kolprov += 1
                                                                End If
                                                                If CDbl(oom11) >= CDbl(snach(0)) And CDbl(oom11) <= CDbl(snach(1)) And CDbl(oom11) >= CDbl(snach1(0)) And CDbl(oom11) <= CDbl(snach1(1)) Then
                                                                    If otv3 = "" Then
                                                                        otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                    Else
                                                                        otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                    End If
                                                                    kolprov += 1
                                                                End If
                                                            End If
                                                            ' kolprov must be exactly 2 after both range tests.
                                                            ' Any other count restores otv3start and clears
                                                            ' kolprov before the next alternative.
                                                            If kolprov = 2 Then zzz = promez.Length - 1 Else otv3 = otv3start : kolprov = 0
                                                        End If

                                                    End If
                                                    ' Example: with two conductors, the quantity-5 lines
                                                    ' are 4 / 2 = 2 pieces and 1 / 2 = 0.5 pieces per
                                                    ' conductor. The merge sums these back to 4 and 1.
                                                    If (a(k * 3 + 2) = "5") Then
                                                        If sechenie <> "" Then
                                                            ' Here oom1 is matched as literal text only. A
                                                            ' 'lo-hi' value in sechenie has no range form for
                                                            ' quantity 5 and matches only identical text.
                                                            If oom1 = sechenie And (kolprov And 1) = 0 Then
                                                                If otv3 = "" Then
                                                                    otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(4 / otvet1.Length) + "*" + "шт."
                                                                Else
                                                                    otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(4 / otvet1.Length) + "*" + "шт."
                                                                End If
                                                                kolprov += 1
                                                            End If
                                                            If oom11.Replace(".", ",") = sechenie.Replace(".", ",") And (kolprov And 2) = 0 Then
                                                                If otv3 = "" Then
                                                                    otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                Else
                                                                    otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                End If
                                                                kolprov += 2
                                                            End If
                                                            ' Unlike the quantity-4 branches, a single match is
                                                            ' kept here and the search continues. kolprov bit 1
                                                            ' marks the 4-piece line and bit 2 the 1-piece line,
                                                            ' so each is taken once, from the first alternative
                                                            ' that fits it.
                                                            If kolprov = 3 Then zzz = promez.Length - 1
                                                        End If
                                                        ' The quantity-5 range pair follows the quantity-4
                                                        ' rule. Each line adds 1 to kolprov, and the lines
                                                        ' are kept only when the count is exactly 2.
                                                        If sechenieMag <> "" And sechenieOtv <> "" Then
                                                            Dim snach = sechenieMag.Split("-")
                                                            Dim snach1 = sechenieOtv.Split("-")
                                                            If snach.Length = 2 And snach1.Length = 2 Then
                                                                If CDbl(oom1) >= CDbl(snach(0)) And CDbl(oom1) <= CDbl(snach(1)) And CDbl(oom1) >= CDbl(snach1(0)) And CDbl(oom1) <= CDbl(snach1(1)) Then
                                                                    If otv3 = "" Then
                                                                        otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(4 / otvet1.Length) + "*" + "шт."
                                                                    Else
                                                                        otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(4 / otvet1.Length) + "*" + "шт."
                                                                    End If
                                                                    kolprov += 1
                                                                End If
                                                                If CDbl(oom11) >= CDbl(snach(0)) And CDbl(oom11) <= CDbl(snach(1)) And CDbl(oom11) >= CDbl(snach1(0)) And CDbl(oom11) <= CDbl(snach1(1)) Then
                                                                    If otv3 = "" Then
                                                                        otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                    Else
                                                                        otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                    End If
                                                                    kolprov += 1
                                                                End If
                                                            End If
                                                            If kolprov = 2 Then zzz = promez.Length - 1 Else otv3 = otv3start : kolprov = 0
                                                        End If
                                                    End If
                                                    Try
                                                        ' An alternative with none of the three
                                                        ' cross-section properties sends this conductor to
                                                        ' the generic matching by column 16.
                                                        If sechenie = "" And sechenieMag = "" And sechenieOtv = "" Then
                                                            ' The jump leaves the Try and both the zzz and j
                                                            ' loops, so alternatives after this one are not
                                                            ' examined. Lines added for this conductor so far
                                                            ' stay in otv3, and the generic matching then adds
                                                            ' its own.
                                                            GoTo obrabotka
                                                        End If
                                                    Catch
                                                    End Try
                                                    ' Only the first row whose name equals the
                                                    ' alternative is examined.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch
                                        If otv3 = "" Then
                                            ' Any failure in the cross-section matching emits the
                                            ' item itself with an equal share of the quantity. For
                                            ' example, 6 with 2 conductors gives 3, and 6 with 4
                                            ' gives 1.5, formatted in the current culture.
                                            otv3 = otv3 + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                        Else
                                            otv3 = otv3 + "*" + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                        End If
                                    End Try
                                    ' Skips the generic matching for this conductor, which is
                                    ' already handled above.
                                    Continue For
                                End If
obrabotka:
                                ' Column 16 is tested with Contains, so any substring of the
                                ' listed text counts as supported. An unsupported conductor takes
                                ' the first alternative that supports it. If none does, nothing is
                                ' added for that conductor.
                                If Первоначальная_База.DataGridView2(16, i).Value.ToString.Contains(otv1) = False Then
                                    If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then
                                        Dim promez As String() = Первоначальная_База.DataGridView2(14, i).Value.ToString.Split("^")
                                        Try
                                            For zzz = 0 To promez.Length - 1
                                                For j As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value = promez(zzz) Then
                                                        ' The alternative is judged on column 16 of its own
                                                        ' row j, but the share still uses the original item
                                                        ' quantity. Example: quantity 4 with three
                                                        ' conductors gives 4 / 3, about 1.333, per
                                                        ' conductor.
                                                        If Первоначальная_База.DataGridView2(16, j).Value.ToString.Contains(otv1) = True Then
                                                            If otv3 = "" Then
                                                                otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                                            Else
                                                                otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                                            End If
                                                            ' Setting zzz to its last value ends the outer loop
                                                            ' once an alternative is taken.
                                                            zzz = promez.Length - 1
                                                        End If
                                                        ' This Exit For leaves only the j loop. When an
                                                        ' alternative does not support otv1, the next one is
                                                        ' tried.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch
                                        End Try
                                    End If
                                Else
                                    ' A conductor found in column 16 keeps the item under its
                                    ' current name, which may already be the support-type
                                    ' alternative chosen above.
                                    If otv3 = "" Then
                                        otv3 = otv3 + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                    Else
                                        otv3 = otv3 + "*" + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                    End If
                                End If
                            Next
                        End If
                        ' In this block, prov entries are tested against the main range and otvet
                        ' entries against the branch range. Every share is divided by the number
                        ' of prov entries.
                        If (Первоначальная_База.DataGridView2(17, i).Value <> "" And Первоначальная_База.DataGridView2(17, i).Value <> "0") And Первоначальная_База.DataGridView2(16, i).Value <> "" And Первоначальная_База.DataGridView2(16, i).Value <> "0" And otvet <> "" Then
                            Dim otvet1() As String = prov.Split(";")
                            Dim otvet2() As String = otvet.Split(";")
                            ' A shorter otvet makes otvet2(c1) throw outside any inner Try. The
                            ' outermost Catch then ends the whole method, and specif keeps only
                            ' its text before '#'. Extra otvet entries are ignored.
                            For c1 = 0 To otvet1.Length - 1
                                Dim otv1 As String = otvet1(c1)
                                ' otvet is paired with prov by position, so it needs at least as
                                ' many ";" entries as prov. Each loses one leading space.
                                Dim otv2 As String = otvet2(c1)
                                If otv1.StartsWith(" ") Then otv1 = otv1.Remove(0, 1)
                                If otv2.StartsWith(" ") Then otv2 = otv2.Remove(0, 1)
                                ' One СИП-2 conductor in the pair is enough to take the
                                ' cross-section path. The catalogue values of both conductors then
                                ' enter the tests.
                                If (a(k * 3 + 2) = "5" Or a(k * 3 + 2) = "4") And (otv1.Contains("СИП-2") = True Or otv2.Contains("СИП-2") = True) Then
                                    ' This path keeps no snapshot to roll back to, so a line added
                                    ' by an alternative that fits only partly stays in otv3.
                                    Try
                                        Dim kolprov = 0
                                        Dim ber1 As String = ""
                                        Dim ber11 As String = ""
                                        Dim ber2 As String = ""
                                        Dim ber22 As String = ""
                                        Try
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString = otv1 Then
                                                    ber1 = Первоначальная_База.DataGridView5(11, j).Value.ToString
                                                    ' For "АС" conductors the column-11 value also
                                                    ' serves as the second value.
                                                    If otv1.Contains("АС") Then ber11 = ber1 Else ber11 = Первоначальная_База.DataGridView5(15, j).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        Try
                                            For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                ' otv2 supplies ber2 and ber22, which pair with ber1
                                                ' and ber11 in the range tests. If the conductor is
                                                ' missing from DataGridView5, they stay '', and CDbl
                                                ' on them makes any range test throw into the
                                                ' fallback.
                                                If Первоначальная_База.DataGridView5(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString = otv2 Then
                                                    ber2 = Первоначальная_База.DataGridView5(11, j).Value.ToString
                                                    ber22 = Первоначальная_База.DataGridView5(15, j).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        ' Alternatives are tried in column-14 order until a zzz
                                        ' assignment ends the search. That happens at kolprov 3
                                        ' after the exact tests or at 2 after the range tests.
                                        Dim promez As String() = Первоначальная_База.DataGridView2(14, i).Value.ToString.Split("^")
                                        kolprov = 0
                                        For zzz = 0 To promez.Length - 1
                                            For j As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                If Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value = promez(zzz) Then
                                                    Dim imenaParam As String() = Первоначальная_База.DataGridView2(8, j).Value.ToString.Split("^")
                                                    Dim znachParam As String() = Первоначальная_База.DataGridView2(9, j).Value.ToString.Split("^")
                                                    Dim sechenie As String = ""
                                                    Dim sechenieMag As String = ""
                                                    Dim sechenieOtv As String = ""
                                                    For i1 = 0 To imenaParam.Length - 1
                                                        If imenaParam(i1) = "Сечение жилы, мм2" Then
                                                            sechenie = znachParam(i1)
                                                            Exit For
                                                        ElseIf imenaParam(i1) = "Сечение жил магистрали, мм2" Then
                                                            sechenieMag = znachParam(i1)
                                                        ElseIf imenaParam(i1) = "Сечение жил ответвления, мм2" Then
                                                            sechenieOtv = znachParam(i1)
                                                        End If
                                                    Next
                                                    If sechenie <> "" Then
                                                        ' On an exact match the counts are always 3 and 1,
                                                        ' shared over the pairs, whatever the item quantity.
                                                        ' kolprov bit 1 marks the 3-piece entry and bit 2 the 1-piece entry, so each
                                                        ' is taken once, from the first alternative that fits it.
                                                        If ber1 = sechenie And (kolprov And 1) = 0 Then
                                                            If otv3 = "" Then
                                                                otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                            Else
                                                                otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                            End If
                                                            kolprov += 1
                                                        End If
                                                        If ber11.Replace(".", ",") = sechenie.Replace(".", ",") And (kolprov And 2) = 0 Then
                                                            If otv3 = "" Then
                                                                otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                            Else
                                                                otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                            End If
                                                            kolprov += 2
                                                        End If
                                                        ' A count of 3 means both bits are set, so the
                                                        ' 3-piece and 1-piece lines are in place and no
                                                        ' further alternative is tried.
                                                        If kolprov = 3 Then zzz = promez.Length - 1
                                                    End If
                                                    If sechenieMag <> "" And sechenieOtv <> "" Then
                                                        Dim snach = sechenieMag.Split("-")
                                                        Dim snach1 = sechenieOtv.Split("-")
                                                        If snach.Length = 2 And snach1.Length = 2 Then
                                                            ' The kolprov = 0 guard keeps a range match from
                                                            ' adding a second 3-piece entry after an exact
                                                            ' match. The kolprov = 1 guard below adds the
                                                            ' 1-piece entry only after the 3-piece one.
                                                            If CDbl(ber1) >= CDbl(snach(0)) And CDbl(ber1) <= CDbl(snach(1)) And CDbl(ber2) >= CDbl(snach1(0)) And CDbl(ber2) <= CDbl(snach1(1)) And kolprov = 0 Then
                                                                If otv3 = "" Then
                                                                    otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                Else
                                                                    otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(3 / otvet1.Length) + "*" + "шт."
                                                                End If
                                                                kolprov += 1
                                                            End If
                                                            ' Example: ber1 '70' and ber2 '35' against main
                                                            ' '50-120' and branch '16-95' pass the test above
                                                            ' and add the 3-piece line. This test adds the
                                                            ' 1-piece line only if ber11 and ber22 fall in the
                                                            ' same two ranges.
                                                            If CDbl(ber11) >= CDbl(snach(0)) And CDbl(ber11) <= CDbl(snach(1)) And CDbl(ber22) >= CDbl(snach1(0)) And CDbl(ber22) <= CDbl(snach1(1)) And kolprov = 1 Then
                                                                If otv3 = "" Then
                                                                    otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                Else
                                                                    otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(1 / otvet1.Length) + "*" + "шт."
                                                                End If
                                                                kolprov += 1
                                                            End If
                                                        End If
                                                        If kolprov = 2 Then zzz = promez.Length - 1
                                                    End If
                                                    ' Only the first row with the alternative's name is
                                                    ' examined.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch
                                        ' Any failure emits the item itself with an equal share of
                                        ' the quantity.
                                        If otv3 = "" Then
                                            otv3 = otv3 + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                        Else
                                            otv3 = otv3 + "*" + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                        End If
                                    End Try
                                Else
                                    ' An alternative is sought when either conductor is
                                    ' unsupported. It must support both: otv1 through column 16
                                    ' and otv2 through column 17.
                                    If (Первоначальная_База.DataGridView2(16, i).Value.ToString.Contains(otv1) = False Or Первоначальная_База.DataGridView2(17, i).Value.ToString.Contains(otv2) = False) Then
                                        ' Without alternatives in column 14, a pair that is not
                                        ' fully supported adds nothing to otv3.
                                        If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then
                                            Dim promez As String() = Первоначальная_База.DataGridView2(14, i).Value.ToString.Split("^")
                                            Try
                                                For zzz = 0 To promez.Length - 1
                                                    For j As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value = promez(zzz) Then
                                                            If Первоначальная_База.DataGridView2(16, j).Value.ToString.Contains(otv1) = True And Первоначальная_База.DataGridView2(17, j).Value.ToString.Contains(otv2) = True Then
                                                                If otv3 = "" Then
                                                                    otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                                                Else
                                                                    otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                                                End If
                                                                zzz = promez.Length - 1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch
                                            End Try
                                        End If
                                    Else
                                        ' When column 16 lists otv1 and column 17 lists otv2, the
                                        ' item itself is kept for this pair, with the share
                                        ' divided by the prov count.
                                        If otv3 = "" Then
                                            otv3 = otv3 + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                        Else
                                            otv3 = otv3 + "*" + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                        End If
                                    End If
                                End If
                            Next

                        End If
                        ' Only the column-17 list is consulted here, against prov.
                        If (Первоначальная_База.DataGridView2(17, i).Value <> "" And Первоначальная_База.DataGridView2(17, i).Value <> "0") And otvet = "" And (Первоначальная_База.DataGridView2(16, i).Value = "" Or Первоначальная_База.DataGridView2(16, i).Value = "0") Then
                            ' Each prov conductor is tested against column 17 of the item and,
                            ' failing that, against column 17 of each alternative. Shares are
                            ' divided by the prov count.
                            Dim otvet1() As String = prov.Split(";")
                            For c1 = 0 To otvet1.Length - 1
                                Dim otv1 As String = otvet1(c1)

                                If otv1.StartsWith(" ") Then otv1 = otv1.Remove(0, 1)
                                If Первоначальная_База.DataGridView2(17, i).Value.ToString.Contains(otv1) = False Then
                                    If Первоначальная_База.DataGridView2(14, i).Value <> "" And Первоначальная_База.DataGridView2(14, i).Value <> Nothing Then
                                        Dim promez As String() = Первоначальная_База.DataGridView2(14, i).Value.ToString.Split("^")
                                        Try
                                            For zzz = 0 To promez.Length - 1
                                                For j As Integer = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value = promez(zzz) Then
                                                        If Первоначальная_База.DataGridView2(17, j).Value.ToString.Contains(otv1) = True Then
                                                            If otv3 = "" Then
                                                                otv3 = otv3 + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                                            Else
                                                                otv3 = otv3 + "*" + Первоначальная_База.DataGridView2(1, j).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, j).Value + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                                            End If
                                                            zzz = promez.Length - 1
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch
                                        End Try
                                    End If
                                Else
                                    If otv3 = "" Then
                                        otv3 = otv3 + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                    Else
                                        otv3 = otv3 + "*" + a(k * 3 + 1) + "*" + CStr(CInt(a(k * 3 + 2)) / otvet1.Length) + "*" + "шт."
                                    End If
                                End If
                            Next
                        End If
                        ' An empty otv3 leaves the item's triplet untouched. An item for which no
                        ' conductor found a fitting keeps its own name and quantity instead of
                        ' disappearing.
                        If otv3 <> "" Then
                            Try
                                ' Each append to otv3 is one name*quantity*шт. triplet. The split
                                ' therefore yields three cells per entry, as long as no name
                                ' itself contains '*'.
                                Dim polyaOtv3 As String() = otv3.Split("*")
                                ' A polyaOtv3 of 9 elements gives dl = 2, so x runs 0 to 2.
                                Dim dl As Double = ((polyaOtv3.Length) / 3) - 1
                                ' Every ordered pair of entries is compared, so n entries cost n
                                ' times (n - 1) tests. An entry already merged away has the name
                                ' '-0' and cannot match again, because the test also excludes '-0'
                                ' at x1.
                                For x = 0 To dl

                                    Dim dl1 As Double = ((polyaOtv3.Length) / 3) - 1
                                    For x1 = 0 To dl1
                                        If x <> x1 Then
                                            ' "-0" marks a merged-away entry, so a real name or
                                            ' quantity of "-0" would be dropped in the rebuild.
                                            ' Checking polyaOtv3(x1*3) stops an already merged entry
                                            ' from being added twice.
                                            If polyaOtv3(x * 3) = polyaOtv3(x1 * 3) And polyaOtv3(x1 * 3) <> "-0" Then
                                                If polyaOtv3(x * 3 + 2) = "шт." Then
                                                    ' Quantities are summed into the first occurrence.
                                                    ' Example: "A*3*шт.*B*1*шт.*A*1*шт." becomes
                                                    ' "A*4*шт.*B*1*шт.". Fractional shares are added
                                                    ' as they are, without rounding.
                                                    polyaOtv3(x * 3 + 1) = CStr(CDbl(polyaOtv3(x * 3 + 1)) + CDbl(polyaOtv3(x1 * 3 + 1)))
                                                Else
                                                    polyaOtv3(x * 3 + 1) = Format(CDbl(polyaOtv3(x * 3 + 1)) + CDbl(polyaOtv3(x1 * 3 + 1)), "0.00")
                                                End If
                                                polyaOtv3(x1 * 3) = ("-0")
                                                polyaOtv3(x1 * 3 + 1) = "-0"
                                                polyaOtv3(x1 * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next
                                Next
                                otv3 = ""
                                ' Cells are copied in order, so each name stays at its first
                                ' position and carries the summed quantity.
                                For xx = 0 To polyaOtv3.Length - 1
                                    If polyaOtv3(xx) <> "-0" Then
                                        otv3 += polyaOtv3(xx) + "*"
                                    End If
                                Next
                                ' This removes the separator left after the last kept element.
                                If otv3.EndsWith("*") Then otv3 = otv3.Remove(otv3.Length - 1, 1)
                            Catch
                            End Try
                            ' Setting the two following cells to "&" instead of removing them
                            ' keeps every later triplet at the index the loop expects. otv3 holds
                            ' whole name*qty*unit triplets, so one cell can expand into several
                            ' items when rejoined. Example: {P, A, 4, шт., B, 2, м} with A
                            ' resolved to "X*3*шт.*Y*1*шт." becomes {P, "X*3*шт.*Y*1*шт.", &, &,
                            ' B, 2, м}.
                            a(k * 3 + 1) = otv3
                            a(k * 3 + 2) = "&"
                            a(k * 3 + 3) = "&"
                        End If
                        ' Only the first catalogue row with the item's name is used.
                        Exit For
                    End If
                Next
            Next
            ' specif is cleared only here, so all rewriting above happens in a. The caller's
            ' string changes just at the '#' cut and in this rebuild.
            specif = ""
            For k As Integer = 0 To a.Length - 1
                ' Cells marked "&" are skipped. The last element is written without a trailing
                ' "*".
                If a(k) <> "&" And k <> a.Length - 1 Then
                    specif += a(k) + "*"
                ElseIf a(k) <> "&" Then
                    specif += a(k)
                End If
            Next
            ' A trailing "*" remains only when the last element was "&".
            If specif.ToString.EndsWith("*") Then specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            ' The suffix returns with a single '#', placed after the trailing '*' of the body has
            ' been removed.
            If marka <> "" Then specif += "#" + marka
        Catch
        End Try

    End Sub

End Class
