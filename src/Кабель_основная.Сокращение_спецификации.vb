' Rewrites a "*"-delimited cable specification so that each item suits the chosen support brand
' and the given check list, using the grid of Первоначальная_База to swap designations for
' alternatives and to split quantities among them. SPEC walks each designation/quantity/unit
' triple and finds its grid row by column 1 plus the DISTANCE column. It then consults column 22
' for brands, column 14 for alternatives and column 16 against the ";"-separated prov entries. A
' replaced item is written as complete triples into its designation slot, and its old quantity and
' unit slots are marked "&" so the final join drops them. The parallel Razdel list is expanded to
' keep one section entry per resulting triple, and the shared marcaOPOR and zavodOPOR fields are
' latched once and written back into the first two fields whenever the rebuild runs.
Imports System.Data.SqlServerCe

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both specif and Razdel are ByRef and are replaced by their rebuilt forms. Every failure is
    ''' caught and swallowed, so an exception before the rebuild leaves both arguments as they came
    ''' in.
    ''' </summary>
    Sub SPEC(ByRef specif As String, prov As String, otvet As String, ByRef Razdel As String) 'сокращение спецификации и проверка последовательности
        Try
            ' Indices 0 and 1 hold the brand and plant, and indices 2 and 3 pass through
            ' untouched. From index 4 on, each item takes three slots: designation, quantity and
            ' unit.
            Dim Mass() = specif.ToString.Split("*")
            ' Razdel runs parallel to the items: Mass5(b + 1) belongs to item b, so Mass5(0) is
            ' never changed.
            Dim Mass5() As String = Razdel.ToString.Split("*")
            ' The brand and plant are latched from the first specification processed while
            ' marcaOPOR is empty, and later calls keep the stored pair.
            If marcaOPOR = "" Then
                marcaOPOR = Mass(0)
                zavodOPOR = Mass(1)
            End If
            ' The item count is (Length − 4) / 3. For example, 10 fields give (10 − 4) / 3 − 1 =
            ' 1, so b runs 0 and 1, covering the triples at 4–6 and 7–9.
            For b = 0 To (Mass.Length - 4) / 3 - 1 'перебираем все поумолчанию до Пров
                Dim OpoznProverka As String = Mass(b * 3 + 4)
                ' A linear scan matches column 1 plus a space plus the DISTANCE column against the
                ' designation. Items without a matching row stay as they are.
                For r = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 ' ищем номер строки по ГЭЩУ
                    If Первоначальная_База.DataGridView2(1, r).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, r).Value = OpoznProverka Then
                        'сначала ищем не внесли ли данное обозначение в резерв или в пров
                        Try
                            ' Column 22 holds a "^"-separated list of brands the row is valid for.
                            ' An empty or null cell skips the brand check and goes straight to the
                            ' check-list logic at the label.
                            If Первоначальная_База.DataGridView2(22, r).Value IsNot DBNull.Value Then
                                If Первоначальная_База.DataGridView2(22, r).Value <> "" Then
                                    Dim Provtak2 As Integer = 0
                                    ' An exact element match, not a substring match, decides
                                    ' whether the row already suits marcaOPOR.
                                    Dim armatureMassProverki1() As String = Первоначальная_База.DataGridView2(22, r).Value.Split("^")
                                    For q = 0 To armatureMassProverki1.Length - 1
                                        If armatureMassProverki1(q) = marcaOPOR Then
                                            Provtak2 = 1
                                            Exit For
                                        End If
                                    Next
                                    ' When the row does not list the brand, column 14 (a
                                    ' "^"-separated list of alternative designations) is searched
                                    ' for the first alternative whose own column 22 lists the
                                    ' brand exactly. That alternative replaces the designation in
                                    ' Mass.
                                    If Provtak2 = 0 Then
                                        If Первоначальная_База.DataGridView2(14, r).Value <> "" And Первоначальная_База.DataGridView2(14, r).Value <> Nothing Then
                                            Dim Alter() As String = Первоначальная_База.DataGridView2(14, r).Value.Split("^")
                                            Try
                                                For p = 0 To Alter.Length - 1 ' ищем номер строки по ГЭЩУ
                                                    For a1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        ' Each alternative is resolved to its grid row the
                                                        ' same way as the item itself. The Contains test is
                                                        ' only a quick filter before the exact element
                                                        ' comparison.
                                                        If Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value = Alter(p) Then
                                                            If Первоначальная_База.DataGridView2(22, a1).Value IsNot DBNull.Value Then
                                                                If Первоначальная_База.DataGridView2(22, a1).Value.Contains(marcaOPOR) = True Then
                                                                    Dim armatureMassProverki() As String = Первоначальная_База.DataGridView2(22, a1).Value.Split("^")
                                                                    For q = 0 To armatureMassProverki.Length - 1
                                                                        If marcaOPOR = armatureMassProverki(q) Then
                                                                            Mass(b * 3 + 4) = Alter(p)
                                                                            ' The jump leaves both loops as soon as a suitable
                                                                            ' alternative is written. r still points at the
                                                                            ' original row, so the column 16 tests below use the
                                                                            ' original row's data.
                                                                            GoTo TAK
                                                                        End If
                                                                    Next
                                                                End If
                                                            End If
                                                            ' Only the first row matching an alternative is
                                                            ' examined, whether or not it lists the brand. If no
                                                            ' alternative fits, execution falls through to the
                                                            ' label with the designation unchanged.
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    Else
                                        GoTo TAK
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
' Column 16 lists the check values the row supports. An empty cell or "0" leaves the item
' untouched.
TAK:                    If Первоначальная_База.DataGridView2(16, r).Value <> "" And Первоначальная_База.DataGridView2(16, r).Value <> "0" Then
                            Dim OpoznProverkaAnalog As String = ""
                            ' Example: prov "A; B; A" splits into three entries, which become "A",
                            ' "B" and "A" once one leading space is removed.
                            Dim prov1() = prov.Split(";")
                            Dim Provtak1 As Integer = 0
                            Dim OpoznProverkaZz As String = ""
                            Try
                                ' Provtak1 becomes 1 as soon as any entry differs from the first,
                                ' so a list of identical entries takes the single-value branch
                                ' further down.
                                For q = 0 To prov1.Length - 1
                                    Dim Prov2 As String = prov1(q)
                                    If Prov2.StartsWith(" ") Then
                                        Prov2 = Prov2.Remove(0, 1)
                                    End If
                                    If OpoznProverkaZz = "" Then
                                        OpoznProverkaZz = Prov2
                                    Else
                                        If OpoznProverkaZz <> Prov2 Then
                                            Provtak1 = 1
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            If Provtak1 = 1 Then
                                ' vm counts entries that neither this row nor any alternative in
                                ' column 14 supports. Those entries get no share, so each share is
                                ' the quantity divided by prov1.Length − vm.
                                Dim vm As Integer = 0
                                Try
                                    For q1 = 0 To prov1.Length - 1
                                        Dim gg As String = prov1(q1)
                                        If gg.StartsWith(" ") Then
                                            gg = gg.Remove(0, 1)
                                        End If
                                        ' Entries that the row's column 16 already contains need
                                        ' no alternative and are skipped.
                                        If Первоначальная_База.DataGridView2(16, r).Value.Contains(gg) = False Then
                                            If Первоначальная_База.DataGridView2(14, r).Value <> "" And Первоначальная_База.DataGridView2(14, r).Value <> Nothing Then
                                                Dim Alter() As String = Первоначальная_База.DataGridView2(14, r).Value.Split("^")
                                                Try
                                                    Dim tak As Integer = 0
                                                    For p = 0 To Alter.Length - 1 ' ищем номер строки по ГЭЩУ
                                                        For a1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            If Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value = Alter(p) Then
                                                                If Первоначальная_База.DataGridView2(16, a1).Value.Contains(gg) = True Then
                                                                    ' Setting the loop counter to its last value ends
                                                                    ' the alternative loop after this pass. tak = 1
                                                                    ' keeps the test after the inner loop from counting
                                                                    ' the entry as unsupported.
                                                                    p = Alter.Length - 1
                                                                    tak = 1
                                                                End If
                                                                Exit For
                                                            End If
                                                        Next
                                                        ' p reaches its last value either naturally or by
                                                        ' the forced jump, and the entry is counted only
                                                        ' when no alternative matched. No entry is counted
                                                        ' when column 14 is empty.
                                                        If p = Alter.Length - 1 And tak = 0 Then
                                                            vm = vm + 1
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Else
                                            Continue For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                ' i accumulates the quantity already handed out, and each share is
                                ' appended only while the projected total stays within the item's
                                ' quantity.
                                Dim i As Double = 0
                                Dim StrokaOs As String = ""
                                For q = 0 To prov1.Length - 1
                                    Dim Prov2 As String = prov1(q)
                                    If Prov2.StartsWith(" ") Then
                                        Prov2 = Prov2.Remove(0, 1)
                                    End If
                                    ' Each entry adds one share. It is labelled with the first
                                    ' alternative that supports the entry, or with the current
                                    ' designation when the row itself supports it.
                                    If Первоначальная_База.DataGridView2(16, r).Value.Contains(Prov2) = False Then
                                        If Первоначальная_База.DataGridView2(14, r).Value <> "" And Первоначальная_База.DataGridView2(14, r).Value <> Nothing Then
                                            Dim BoxAnalog() As String = Первоначальная_База.DataGridView2(14, r).Value.Split("^")
                                            Try
                                                Dim tak As Integer = 0
                                                For p = 0 To BoxAnalog.Length - 1 ' ищем номер строки по ГЭЩУ
                                                    For a1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value = BoxAnalog(p) Then
                                                            If Первоначальная_База.DataGridView2(16, a1).Value.Contains(Prov2) = True Then
                                                                If OpoznProverkaAnalog = "" Then
                                                                    ' Rounding the projected total to 9 places keeps
                                                                    ' floating error from rejecting the last share. For
                                                                    ' example, quantity 6 over three entries gives
                                                                    ' shares of 2, and the totals 2, 4 and 6 all stay
                                                                    ' within 6.
                                                                    If Math.Round(CInt(Mass(b * 3 + 5)) / (prov1.Length) + i, 9) <= CInt(Mass(b * 3 + 5)) Then
                                                                        ' Each share is written as a full triple
                                                                        ' "designation*share*шт.". The share is a Double
                                                                        ' passed through CStr, so 7 over two entries gives
                                                                        ' 3.5, and the unit becomes pieces whatever the
                                                                        ' item's original unit was.
                                                                        OpoznProverkaAnalog = OpoznProverkaAnalog + Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value + "*" + CStr(CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)) + "*шт."
                                                                        i = i + CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)
                                                                    End If
                                                                Else
                                                                    If Math.Round(CInt(Mass(b * 3 + 5)) / (prov1.Length) + i, 9) <= CInt(Mass(b * 3 + 5)) Then
                                                                        OpoznProverkaAnalog = OpoznProverkaAnalog + "*" + Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value + "*" + CStr(CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)) + "*шт."
                                                                        i = i + CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)
                                                                    End If
                                                                End If
                                                                tak = 1
                                                                p = BoxAnalog.Length - 1
                                                                StrokaOs = Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    Else
                                        ' Here the row itself supports the entry, so the share is
                                        ' labelled with Mass(b * 3 + 4), which may already be the
                                        ' brand alternative chosen above.
                                        If OpoznProverkaAnalog = "" Then
                                            If Math.Round(CInt(Mass(b * 3 + 5)) / (prov1.Length - vm) + i, 9) <= CInt(Mass(b * 3 + 5)) Then
                                                OpoznProverkaAnalog = OpoznProverkaAnalog + Mass(b * 3 + 4) + "*" + CStr(CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)) + "*шт."
                                                i = i + CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)
                                            End If
                                        Else
                                            If Math.Round(CInt(Mass(b * 3 + 5)) / (prov1.Length - vm) + i, 9) <= CInt(Mass(b * 3 + 5)) Then
                                                OpoznProverkaAnalog = OpoznProverkaAnalog + "*" + Mass(b * 3 + 4) + "*" + CStr(CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)) + "*шт."
                                                i = i + CInt(Mass(b * 3 + 5)) / (prov1.Length - vm)
                                            End If
                                        End If
                                    End If
                                Next
                            Else
                                ' For a uniform list, the first entry stands for all and is used
                                ' as split, without removing a leading space. If the row supports
                                ' it, nothing changes; otherwise the first supporting alternative
                                ' takes the whole quantity as one triple.
                                Dim Prov0 As String = prov1(0)
                                If Первоначальная_База.DataGridView2(16, r).Value.Contains(Prov0) = False Then
                                    If Первоначальная_База.DataGridView2(14, r).Value <> "" And Первоначальная_База.DataGridView2(14, r).Value <> Nothing Then
                                        Dim BoxAnalog() As String = Первоначальная_База.DataGridView2(14, r).Value.Split("^")
                                        Try
                                            For p = 0 To BoxAnalog.Length - 1 ' ищем номер строки по ГЭЩУ
                                                For a1 = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value = BoxAnalog(p) Then
                                                        If Первоначальная_База.DataGridView2(16, a1).Value.Contains(Prov0) = True Then
                                                            ' The quantity string is copied unchanged rather
                                                            ' than divided, and the unit again becomes "шт.".
                                                            OpoznProverkaAnalog = Первоначальная_База.DataGridView2(1, a1).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, a1).Value + "*" + Mass(b * 3 + 5) + "*шт."
                                                            p = BoxAnalog.Length - 1
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            End If
                            ' An empty result means no replacement was needed, so the quantity and
                            ' unit slots stay as they are. A designation already swapped for the
                            ' brand above remains in Mass.
                            If OpoznProverkaAnalog <> "" Then

                                Try
                                    Dim massiv() As String = OpoznProverkaAnalog.Split("*")
                                    ' Example: "D*2*шт.*X*2*шт.*D*2*шт." gives band1 = 9 / 3 − 1 =
                                    ' 2. When u = 0 meets w = 2 with the same designation D, its
                                    ' quantity becomes 4 and w's three slots are marked "-0", so
                                    ' the rebuild yields "D*4*шт.*X*2*шт.".
                                    Dim band1 As Double = massiv.Length / 3 - 1
                                    Dim u As Double = 0
                                    Do While u <= band1
                                        Dim band2 As Double = massiv.Length / 3 - 1
                                        Dim w As Double = 0
                                        Do While w <= band2
                                            If u <> w Then
                                                ' "-0" marks a consumed triple, so it is neither
                                                ' merged again nor matched as a designation. The
                                                ' Double counters index the array through implicit
                                                ' conversion.
                                                If massiv(u * 3) = massiv(w * 3) And massiv(w * 3) <> "-0" Then
                                                    If massiv(u * 3 + 2) = "шт." Then
                                                        ' Piece quantities are summed as they are, so a
                                                        ' fractional share such as 3.5 is not rounded; other
                                                        ' units are summed to two decimals.
                                                        massiv(u * 3 + 1) = CDbl(massiv(u * 3 + 1)) + CDbl(massiv(w * 3 + 1))
                                                    Else
                                                        massiv(u * 3 + 1) = Format(CDbl(massiv(u * 3 + 1)) + CDbl(massiv(w * 3 + 1)), "0.00")
                                                    End If
                                                    massiv(w * 3) = "-0"
                                                    massiv(w * 3 + 1) = "-0"
                                                    massiv(w * 3 + 2) = "-0"
                                                End If
                                            End If
                                            w = w + 1
                                        Loop
                                        u = u + 1
                                    Loop
                                    ' The string is rebuilt from the surviving slots, and the
                                    ' trailing "*" left by the loop is trimmed next.
                                    OpoznProverkaAnalog = ""
                                    For c As Integer = 0 To massiv.Length - 1
                                        If massiv(c) <> "-0" Then
                                            OpoznProverkaAnalog = OpoznProverkaAnalog + massiv(c) + "*"
                                        End If
                                    Next
                                    If OpoznProverkaAnalog.EndsWith("*") Then
                                        OpoznProverkaAnalog = OpoznProverkaAnalog.Remove(OpoznProverkaAnalog.Length - 1, 1)
                                    End If

                                Catch ex As Exception
                                End Try
                                ' The designation slot now holds one or more complete triples,
                                ' which is why the quantity and unit slots are blanked below.
                                Mass(b * 3 + 4) = OpoznProverkaAnalog
                                Try
                                    ' The item's section entry is repeated once per resulting
                                    ' triple, so Razdel stays aligned with the items after the
                                    ' final join. For example, two triples turn "S" into "S*S".
                                    If Razdel <> "" Then
                                        Dim Sbor() As String = OpoznProverkaAnalog.Split("*")
                                        Dim SborRazdel As String = ""
                                        For m As Double = 0 To Sbor.Length / 3 - 1
                                            If m = 0 Then
                                                SborRazdel = Mass5(b + 1)
                                            Else
                                                SborRazdel = SborRazdel + "*" + Mass5(b + 1)
                                            End If
                                        Next
                                        Mass5(b + 1) = SborRazdel
                                    End If

                                Catch ex As Exception
                                End Try
                                ' "&" marks slots that the final join skips, so the triples
                                ' written into the designation slot take their place in the
                                ' output.
                                Mass(b * 3 + 5) = "&"
                                Mass(b * 3 + 6) = "&"
                            End If
                        End If
                        ' Only the first grid row matching the designation is processed.
                        Exit For
                    End If
                Next
            Next
            ' In the rebuild, the stored brand and plant replace the first two fields, and every
            ' slot that is not "&" is joined with "*".
            specif = ""
            Mass(0) = marcaOPOR
            Mass(1) = zavodOPOR
            For v = 0 To Mass.Length - 1
                If Mass(v) <> "&" Then
                    If v = Mass.Length - 1 Then
                        specif = specif + Mass(v)
                    Else
                        specif = specif + Mass(v) + "*"
                    End If

                End If
            Next
            ' A trailing "*" appears when the last slot was "&", and it is removed here.
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
            Try
                ' Razdel is rejoined only when it was non-empty on entry, and the expanded Mass5
                ' entries are reassembled in order.
                If Razdel <> "" Then
                    Razdel = ""
                    For rr = 0 To Mass5.Length - 1
                        If rr = 0 Then
                            Razdel = Mass5(rr)
                        Else
                            Razdel = Razdel + "*" + Mass5(rr)
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
