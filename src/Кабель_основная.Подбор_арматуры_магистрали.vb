' Rewrites the '*'-separated specification passed in specif, replacing each listed item with one
' or more analogue items taken from DataGridView2 of Первоначальная_База. Each item is matched to
' a grid row by the text of column 1, a space and column DISTANCE. That row's column 14 lists
' analogues, column 22 the marks it fits, and columns 16 and 17 hold text that entries of otvet
' and prov are searched for. When an item needs other items, their names, piece counts and units
' are built into a new '*'-joined list, equal names are merged, and the list takes the item's
' place. DataGridView5 supplies core sections for the four-piece СИП-2 case, and any escaping
' exception is swallowed.
Imports System.Data.SqlServerCe
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.IO.File
Imports System.Reflection.Assembly
Imports System.Reflection.Emit
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' specif is read as a string and reassigned at the end, so the caller sees the rewritten list;
    ''' prov and otvet are ';'-separated lists. When marcaOPOR is empty the mark check is skipped.
    ''' </summary>
    Sub SPECmag(ByRef [specif] As Object, prov As String, otvet As String)
        Try


            ' Fields come in triples after a three-field head: index i*3+3 holds the item name,
            ' i*3+4 its quantity and i*3+5 a third field. The head fields are never changed.
            Dim oldspec() As String
            oldspec = specif.ToString.Split("*")
            ' The bound uses floating division; for 12 fields it is (12-3)/3-1 = 2, so triples 0
            ' to 2 are visited.
            For i = 0 To (oldspec.Length - 3) / 3 - 1
                Dim disst = oldspec(i * 3 + 3)
                ' Only the first row whose name matches is used, since the GoTo at the end of the
                ' match leaves this loop.
                For h = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                    ' The same key, column 1 plus a space plus column DISTANCE, is used throughout
                    ' to find rows for items and analogues.
                    If Первоначальная_База.DataGridView2.Item(1, h).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, h).Value = disst Then
                        ' Mark check: if row h's column 22 lacks marcaOPOR as an exact
                        ' '^'-separated element, the first analogue that has it replaces the item
                        ' name.
                        If marcaOPOR <> "" Then
                            Try
                                If Первоначальная_База.DataGridView2.Item(22, h).Value IsNot DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(22, h).Value <> "" Then
                                        Dim zz = 0
                                        Dim marktest() = Первоначальная_База.DataGridView2.Item(22, h).Value.ToString.Split("^")
                                        For uu = 0 To marktest.Length - 1
                                            If marktest(uu) = marcaOPOR Then
                                                zz = 1
                                                Exit For
                                            End If
                                        Next
                                        ' zz stays 0 only when no element equals marcaOPOR; if one
                                        ' does, the row already fits and nothing is swapped.
                                        If zz = 0 Then
                                            If Первоначальная_База.DataGridView2.Item(14, h).Value <> "" And Первоначальная_База.DataGridView2.Item(14, h).Value <> Nothing Then
                                                ' Column 14 lists analogue names separated by '^',
                                                ' each in the same column 1, space, DISTANCE form.
                                                Dim analogi() = Первоначальная_База.DataGridView2.Item(14, h).Value.ToString.Split("^")
                                                Try
                                                    For u = 0 To analogi.Length - 1
                                                        For j = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                            ' Only the first row named like the analogue is
                                                            ' inspected; the Exit For below leaves the row scan
                                                            ' whether or not that row carries the mark, and the
                                                            ' next analogue is tried.
                                                            If Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value = analogi(u) Then
                                                                If Первоначальная_База.DataGridView2.Item(22, j).Value IsNot DBNull.Value Then
                                                                    ' Contains only pre-filters; the split below demands
                                                                    ' an exact element, so a value 'AB' does not pass
                                                                    ' for the mark 'A'.
                                                                    If Первоначальная_База.DataGridView2.Item(22, j).Value.ToString.Contains(marcaOPOR) = True Then
                                                                        Dim maark() = Первоначальная_База.DataGridView2.Item(22, j).Value.ToString.Split("^")
                                                                        For kk = 0 To maark.Length - 1
                                                                            If marcaOPOR = maark(kk) Then
                                                                                oldspec(i * 3 + 3) = analogi(u)
                                                                                ' Jumping to www ends both loops at once. Later
                                                                                ' steps still read columns 14, 16 and 17 of row h,
                                                                                ' not of the analogue just chosen.
                                                                                GoTo www
                                                                            End If
                                                                        Next
                                                                    End If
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
                                End If
                            Catch ex As Exception

                            End Try
                        End If
www:
                        ' zametka gathers replacement triples 'name*quantity*шт.' joined by '*'.
                        ' When neither case below applies it stays empty and the item is left as
                        ' it is.
                        Dim zametka As String = ""
                        ' Case with only column 16 filled: each otvet entry gets an equal share of
                        ' the quantity. For quantity '6' and otvet 'A; B', each entry yields 6/2 =
                        ' 3 pieces.
                        If Первоначальная_База.DataGridView2.Item(16, h).Value <> "" And Первоначальная_База.DataGridView2.Item(16, h).Value <> "0" And (Первоначальная_База.DataGridView2.Item(17, h).Value = "" Or Первоначальная_База.DataGridView2.Item(17, h).Value = "0") Then
                            Dim prrv() = otvet.Split(";")
                            For t = 0 To prrv.Length - 1
                                Dim t1 = prrv(t)
                                ' Only one leading space is dropped, which suits lists written
                                ' with '; ' between entries.
                                If t1.StartsWith(" ") Then
                                    t1 = t1.Remove(0, 1)
                                End If
                                ' If row h's column 16 already contains the entry, the item itself
                                ' keeps that share; otherwise an analogue whose column 16 contains
                                ' it is sought.
                                If Первоначальная_База.DataGridView2.Item(16, h).Value.ToString.Contains(t1) = False Then
                                    If Первоначальная_База.DataGridView2.Item(14, h).Value <> "" And Первоначальная_База.DataGridView2.Item(14, h).Value <> Nothing Then
                                        Dim analogi() = Первоначальная_База.DataGridView2.Item(14, h).Value.ToString.Split("^")
                                        Try
                                            For u = 0 To analogi.Length - 1
                                                For osf = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView2.Item(1, osf).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, osf).Value = analogi(u) Then
                                                        If Первоначальная_База.DataGridView2.Item(16, osf).Value.ToString.Contains(t1) Then
                                                            If zametka = "" Then
                                                                ' CInt throws on non-numeric quantity text; the Try
                                                                ' then ends only this analogue search, and the share
                                                                ' may get no triple.
                                                                zametka = zametka + Первоначальная_База.DataGridView2.Item(1, osf).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, osf).Value + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*" + "шт."
                                                            Else
                                                                zametka = zametka + "*" + Первоначальная_База.DataGridView2.Item(1, osf).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, osf).Value + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*" + "шт."
                                                            End If
                                                            ' Setting u to the last index makes Next end the
                                                            ' analogue loop, so only the first suitable analogue
                                                            ' receives the share.
                                                            u = analogi.Length - 1
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Else
                                    If zametka = "" Then
                                        ' The row already fits this entry, so the item's own name
                                        ' is booked for its share.
                                        zametka = zametka + oldspec(i * 3 + 3) + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*шт."
                                    Else
                                        zametka = zametka + "*" + oldspec(i * 3 + 3) + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*шт."
                                    End If
                                End If
                            Next
                        End If
                        ' Case with both columns filled: prov and otvet are walked in step, entry
                        ' t of one paired with entry t of the other, and each pair gets quantity/n
                        ' where n is the count of prov entries.
                        If Первоначальная_База.DataGridView2.Item(17, h).Value <> "" And Первоначальная_База.DataGridView2.Item(17, h).Value <> "0" And Первоначальная_База.DataGridView2.Item(16, h).Value <> "" And Первоначальная_База.DataGridView2.Item(16, h).Value <> "0" Then
                            Dim prrv() = prov.Split(";")
                            Dim otvv() = otvet.Split(";")
                            For t As Integer = 0 To prrv.Length - 1
                                Dim t1 = prrv(t)
                                ' otvet must have at least as many entries as prov; a shorter
                                ' otvet raises an error that the outer Try swallows, leaving
                                ' specif unchanged.
                                Dim otv1 = otvv(t)
                                If t1.StartsWith(" ") Then
                                    t1 = t1.Remove(0, 1)
                                End If
                                If otv1.StartsWith(" ") Then
                                    otv1 = otv1.Remove(0, 1)
                                End If
                                ' Special case for exactly "4" pieces on a СИП-2 main line: 3
                                ' clamps for the phase cores and 1 for the neutral, shared over
                                ' the entries of prov as below, which sums back to 4.
                                If oldspec(i * 3 + 4) = "4" And t1.Contains("СИП-2") Then
                                    Try
                                        ' kolNaidennyh counts roles filled in the single-section
                                        ' branch; fazaNaidena and neitralNaiden become 1 once the
                                        ' 3-piece and 1-piece shares are assigned.
                                        Dim kolNaidennyh = 0
                                        Dim fazaNaidena = 0
                                        Dim neitralNaiden = 0
                                        Dim magsips = ""
                                        Dim magsipsneutr = ""
                                        Dim otvsips = ""
                                        Dim otvneutr = ""
                                        Try
                                            ' The DataGridView5 row named like t1 gives the phase
                                            ' section from column 11 and the neutral section from
                                            ' column 15; if no row matches, both stay empty.
                                            For xd = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5.Item(1, xd).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, xd).Value.ToString = t1 Then
                                                    magsips = Первоначальная_База.DataGridView5.Item(11, xd).Value.ToString
                                                    magsipsneutr = Первоначальная_База.DataGridView5.Item(15, xd).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' Same lookup for otv1, giving the branch sections
                                            ' used only by the range test below.
                                            For xd = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                If Первоначальная_База.DataGridView5.Item(1, xd).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, xd).Value.ToString = otv1 Then
                                                    otvsips = Первоначальная_База.DataGridView5.Item(11, xd).Value.ToString
                                                    otvneutr = Первоначальная_База.DataGridView5.Item(15, xd).Value.ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        ' Unlike the other branches, column 14 is not checked for
                                        ' emptiness here; an error in this block goes to the
                                        ' Catch, which books the item itself for the full share.
                                        Dim analogi() = Первоначальная_База.DataGridView2.Item(14, h).Value.ToString.Split("^")
                                        kolNaidennyh = 0
                                        For u = 0 To analogi.Length - 1
                                            For j = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                If Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value = analogi(u) Then
                                                    ' Column 8 holds '^'-separated property names and
                                                    ' column 9 the values at the same positions; a
                                                    ' shorter column 9 raises and goes to the Catch.
                                                    Dim provj() = Первоначальная_База.DataGridView2.Item(8, j).Value.ToString.Split("^")
                                                    Dim value() = Первоначальная_База.DataGridView2.Item(9, j).Value.ToString.Split("^")
                                                    Dim magf = ""
                                                    Dim magf1 = ""
                                                    Dim magf2 = ""
                                                    ' A single-section property ends the scan at once,
                                                    ' while the main and branch section properties are
                                                    ' both collected when present.
                                                    For wf = 0 To provj.Length - 1
                                                        If provj(wf) = "Сечение жилы, мм2" Then
                                                            magf = value(wf)
                                                            Exit For
                                                        ElseIf provj(wf) = "Сечение жил магистрали, мм2" Then
                                                            magf1 = value(wf)
                                                        ElseIf provj(wf) = "Сечение жил ответвления, мм2" Then
                                                            magf2 = value(wf)
                                                        End If
                                                    Next
                                                    If magf <> "" Then
                                                        ' The phase section is compared as raw text, so '70'
                                                        ' and '70.0' differ; the neutral test below turns
                                                        ' dots into commas on both sides first.
                                                        If magsips = magf And fazaNaidena = 0 Then
                                                            If zametka = "" Then
                                                                zametka = zametka + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(3 / prrv.Length) + "*" + "шт."
                                                            Else
                                                                zametka = zametka + "*" + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(3 / prrv.Length) + "*" + "шт."
                                                            End If
                                                            kolNaidennyh = kolNaidennyh + 1
                                                            fazaNaidena = 1
                                                        End If
                                                        ' If phase and neutral sections are equal, one
                                                        ' analogue receives both shares (3 and 1 for one
                                                        ' entry). The merge below then sums them to 4.
                                                        If magsipsneutr.Replace(".", ",") = magf.Replace(".", ",") And neitralNaiden = 0 Then
                                                            If zametka = "" Then
                                                                zametka = zametka + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(1 / prrv.Length) + "*" + "шт."
                                                            Else
                                                                zametka = zametka + "*" + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(1 / prrv.Length) + "*" + "шт."
                                                            End If
                                                            kolNaidennyh = kolNaidennyh + 1
                                                            neitralNaiden = 1
                                                        End If
                                                        ' Two filled roles end the analogue loop. One
                                                        ' analogue matching both phase and neutral fills
                                                        ' both, reaching kolNaidennyh = 2 at once.
                                                        If kolNaidennyh = 2 Then
                                                            u = analogi.Length - 1
                                                        End If
                                                    End If
                                                    ' Range analogues: each value has the form
                                                    ' 'low-high'. With a main range 50-95, a phase
                                                    ' section 70 lies inside, and the branch section
                                                    ' must also lie inside the branch range.
                                                    If magf1 <> "" And magf2 <> "" Then
                                                        Dim magf11() = magf1.Split("-")
                                                        Dim magf22() = magf2.Split("-")
                                                        ' Values not splitting into exactly two parts are
                                                        ' skipped without error; CDbl on an empty or
                                                        ' non-numeric section raises and goes to the Catch.
                                                        If magf11.Length = 2 And magf22.Length = 2 Then
                                                            ' fazaNaidena and neitralNaiden make sure each role, phase or neutral,
                                                            ' is filled by one analogue only.
                                                            If CDbl(magsips) >= CDbl(magf11(0)) And CDbl(magsips) <= CDbl(magf11(1)) And CDbl(otvsips) >= CDbl(magf22(0)) And CDbl(otvsips) <= CDbl(magf22(1)) And fazaNaidena = 0 Then
                                                                If zametka = "" Then
                                                                    zametka = zametka + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(3 / prrv.Length) + "*" + "шт."
                                                                Else
                                                                    zametka = zametka + "*" + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(3 / prrv.Length) + "*" + "шт."
                                                                End If
                                                                fazaNaidena = 1
                                                            End If
                                                            If CDbl(magsipsneutr) >= CDbl(magf11(0)) And CDbl(magsipsneutr) <= CDbl(magf11(1)) And CDbl(otvneutr) >= CDbl(magf22(0)) And CDbl(otvneutr) <= CDbl(magf22(1)) And neitralNaiden = 0 Then
                                                                If zametka = "" Then
                                                                    zametka = zametka + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(1 / prrv.Length) + "*" + "шт."
                                                                Else
                                                                    zametka = zametka + "*" + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(1 / prrv.Length) + "*" + "шт."
                                                                End If
                                                                neitralNaiden = 1
                                                            End If
                                                        End If
                                                        ' The loop stops only once both roles are filled; if
                                                        ' one stays empty, fewer than 4 pieces are booked
                                                        ' for this pair.
                                                        If fazaNaidena = 1 And neitralNaiden = 1 Then
                                                            u = analogi.Length - 1
                                                        Else

                                                        End If
                                                    End If
                                                    ' Only the first grid row named like the analogue is
                                                    ' examined before the next analogue is tried.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                        ' Fallback on any error in the special case: the item's
                                        ' own name is booked for 4/n pieces, after any triples
                                        ' already added before the error.
                                        If zametka = "" Then
                                            zametka = zametka + oldspec(i * 3 + 3) + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*шт."
                                        Else
                                            zametka = zametka + "*" + oldspec(i * 3 + 3) + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*шт."
                                        End If
                                    End Try
                                Else
                                    ' General pair case: the item stays only if row h's column 16
                                    ' contains the prov entry and column 17 the otvet entry;
                                    ' otherwise the first analogue containing both takes the
                                    ' share.
                                    If Первоначальная_База.DataGridView2.Item(16, h).Value.ToString.Contains(t1) = False Or Первоначальная_База.DataGridView2.Item(17, h).Value.ToString.Contains(otv1) = False Then
                                        If Первоначальная_База.DataGridView2.Item(14, h).Value <> "" And Первоначальная_База.DataGridView2.Item(14, h).Value <> Nothing Then
                                            Dim analogi() = Первоначальная_База.DataGridView2.Item(14, h).Value.ToString.Split("^")
                                            Try
                                                For u = 0 To analogi.Length - 1
                                                    For j = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value = analogi(u) Then
                                                            If Первоначальная_База.DataGridView2.Item(16, j).Value.ToString.Contains(t1) = True And Первоначальная_База.DataGridView2.Item(17, j).Value.ToString.Contains(otv1) = True Then
                                                                If zametka = "" Then
                                                                    zametka = zametka + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*" + "шт."
                                                                Else
                                                                    zametka = zametka + "*" + Первоначальная_База.DataGridView2.Item(1, j).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, j).Value + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*" + "шт."
                                                                End If
                                                                u = analogi.Length - 1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Else
                                        If zametka = "" Then
                                            zametka = zametka + oldspec(i * 3 + 3) + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*шт."
                                        Else
                                            zametka = zametka + "*" + oldspec(i * 3 + 3) + "*" + CStr(CInt(oldspec(i * 3 + 4)) / prrv.Length) + "*шт."
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' Merge: triples with equal names are summed into the first of them, and
                        ' later ones are blanked with '-0' so they drop out.
                        ' 'A*1.5*шт.*B*0.5*шт.*A*1.5*шт.' becomes 'A*3*шт.*B*0.5*шт.'.
                        If zametka <> "" Then
                            Try
                                Dim polyaZametki() = zametka.Split("*")
                                For oip = 0 To polyaZametki.Length / 3 - 1
                                    For yui = 0 To polyaZametki.Length / 3 - 1
                                        If oip <> yui Then
                                            ' The '-0' test skips triples already merged; a
                                            ' blanked oip never matches, because its name '-0' is
                                            ' refused on the other side.
                                            If polyaZametki(oip * 3) = polyaZametki(yui * 3) And polyaZametki(yui * 3) <> "-0" Then
                                                If polyaZametki(oip * 3 + 2) = "шт." Then
                                                    ' Pieces ("шт.") are summed as they are, without
                                                    ' rounding. Other units are summed as decimals with
                                                    ' two places, for example 1.5 + 2.25 gives "3.75".
                                                    polyaZametki(oip * 3 + 1) = CDbl(polyaZametki(oip * 3 + 1)) + CDbl(polyaZametki(yui * 3 + 1))
                                                Else
                                                    polyaZametki(oip * 3 + 1) = Strings.Format(CDbl(polyaZametki(oip * 3 + 1)) + CDbl(polyaZametki(yui * 3 + 1)), "0.00")
                                                End If
                                                polyaZametki(yui * 3) = "-0"
                                                polyaZametki(yui * 3 + 1) = "-0"
                                                polyaZametki(yui * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next
                                Next
                                ' The rebuild keeps every field not equal to '-0', joined by '*',
                                ' then trims the trailing separator.
                                zametka = ""
                                For kk = 0 To polyaZametki.Length - 1
                                    If polyaZametki(kk) <> "-0" Then
                                        zametka = zametka + polyaZametki(kk) + "*"
                                    End If
                                Next
                                If zametka.EndsWith("*") Then
                                    zametka = zametka.Remove(zametka.Length - 1, 1)
                                End If
                            Catch ex As Exception

                            End Try
                            ' The triples take the item's place as one element, and its quantity
                            ' and third field become '&' so the final join drops them; the item
                            ' thus grows into several triples in specif.
                            oldspec(i * 3 + 3) = zametka
                            oldspec(i * 3 + 4) = "&"
                            oldspec(i * 3 + 5) = "&"
                        End If
                        ' Jumping to vvv ends the row scan for this item, so each item is
                        ' rewritten at most once.
                        GoTo vvv
                    End If
                Next
vvv:
            Next
            ' specif is rebuilt from oldspec, skipping '&' fields; each kept field is followed by
            ' '*' except the last array element.
            specif = ""
            For tt = 0 To oldspec.Length - 1
                If oldspec(tt) <> "&" Then
                    If tt = oldspec.Length - 1 Then
                        specif = specif + oldspec(tt)
                    Else
                        specif = specif + oldspec(tt) + "*"
                    End If
                End If
            Next
            ' A trailing '*' is left when the last array element is '&', as after rewriting the
            ' final item, and it is cut here.
            If specif.ToString.EndsWith("*") Then
                specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
