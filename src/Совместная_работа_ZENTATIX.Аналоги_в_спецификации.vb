' Replaces each item of a "*"-separated specification with catalog analogs that fit the chosen
' pole brand and the wires in use, then writes the rebuilt string back through the ByRef argument.
' SPECdop splits the string into a leading element followed by name*quantity*unit triples and
' finds each name in the Каталог table of Database1DataSet1. Analog names come from column 14 of
' that row, wire cross-sections come from the Провода_Ункомтех table, and quantities are shared
' out over the wires. Lines for the same analog are merged, and the item's triple is replaced in
' place. The method reads the class fields marcaOPOR and DISTANCE and the dataset tables, so these
' must be filled before it is called.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb

Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' prov and otvet are ";"-separated lists of wire names; otvet may be empty, and in the second
    ''' block below it pairs with prov by position. specif is ByRef, and the caller's variable
    ''' receives the rebuilt string. The variable is first assigned only after all triples are
    ''' processed, so an exception that escapes the inner Try blocks ends the method through the
    ''' outer Catch with specif unchanged.
    ''' </summary>
    Public Sub SPECdop(ByRef specif As Object, ByVal prov As String, ByVal otvet As String)
        Try
            Dim speclist() As String
            ' Element 0 is a leading element that is carried through untouched. Triple k then
            ' takes elements 3k+1 (name), 3k+2 (quantity) and 3k+3 (unit). For example,
            ' "H*X*4*шт." gives four elements and one triple, named X, with quantity 4 and unit
            ' шт.
            speclist = specif.ToString.Split("*")

            ' The bound counts whole triples after the leading element. Seven elements give
            ' (7-1)/3-1 = 1, so the loop visits triples 0 and 1.
            For i = 0 To (speclist.Length - 1) / 3 - 1
                Dim vid = speclist(i * 3 + 1)
                ' Only the first catalog row whose name matches the item is handled, because GoTo
                ' inter leaves this scan afterwards. When no row matches, the triple is kept
                ' exactly as it was.
                For s = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                    ' A catalog row's name is column 1, a space, and the column at index DISTANCE.
                    ' Each name comparison in this method joins a row's columns in this same way.
                    If Database1DataSet1.Каталог.Rows(s).Item(1) + " " + Database1DataSet1.Каталог.Rows(s).Item(DISTANCE) = vid Then
                        ' marcaOPOR is a class field. When it is empty the pole-brand step is
                        ' skipped and the item keeps its own name.
                        If marcaOPOR <> "" Then
                            '+++++++++++++++++++++++++Определяем аналог по установленному нами значению марки опоры++++++++++++++++++++++++++++++++++++++
                            Try
                                If Database1DataSet1.Каталог.Rows(s).Item(22) IsNot DBNull.Value Then
                                    If Database1DataSet1.Каталог.Rows(s).Item(22) <> "" Then
                                        Dim qq1 As Integer = 0
                                        ' Column 22 holds a "^"-separated list of pole brands. If
                                        ' marcaOPOR equals one of its elements exactly, qq1
                                        ' becomes 1 and the item is not renamed.
                                        Dim markiOpor() As String = Database1DataSet1.Каталог.Rows(s).Item(22).ToString.Split("^")
                                        For gg = 0 To markiOpor.Length - 1
                                            If markiOpor(gg) = marcaOPOR Then
                                                qq1 = 1
                                                Exit For
                                            End If
                                        Next
                                        ' The row's own brand list does not include marcaOPOR, so
                                        ' the analogs in column 14 are searched in order for one
                                        ' whose brand list does.
                                        If qq1 = 0 Then
                                            If Database1DataSet1.Каталог.Rows(s).Item(14) <> "" And Database1DataSet1.Каталог.Rows(s).Item(14) <> Nothing Then
                                                Dim analogs() As String = Database1DataSet1.Каталог.Rows(s).Item(14).ToString.Split("^")
                                                Try
                                                    For zn = 0 To analogs.Length - 1
                                                        For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                            ' Only the first catalog row named like this analog
                                                            ' is examined; the Exit For below runs whether or
                                                            ' not that row fits the brand.
                                                            If Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) = analogs(zn) Then
                                                                If Database1DataSet1.Каталог.Rows(j).Item(22) IsNot DBNull.Value Then
                                                                    ' Contains works only as a quick filter. The exact
                                                                    ' comparison against the split list decides, so
                                                                    ' marcaOPOR "A1" is not accepted from a list holding
                                                                    ' only "A10".
                                                                    If Database1DataSet1.Каталог.Rows(j).Item(22).ToString.Contains(marcaOPOR) Then
                                                                        Dim ot() As String = Database1DataSet1.Каталог.Rows(j).Item(22).ToString.Split("^")
                                                                        For sd = 0 To ot.Length - 1
                                                                            If marcaOPOR = ot(sd) Then
                                                                                ' The rename changes only the name in speclist, and
                                                                                ' the blocks below still read row s. The new name
                                                                                ' survives when analogi_spec stays empty, and it is
                                                                                ' also what the fallback lines copy from speclist.
                                                                                speclist(i * 3 + 1) = analogs(zn)
                                                                                ' The first analog whose brand list holds marcaOPOR
                                                                                ' ends the search, leaving every loop and Try block
                                                                                ' at once.
                                                                                GoTo 66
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
66:
                        '++++++++++++++++=Конец определения аналога по установленному-+++++++++++++++++++++++++++++++++++
                        Dim analogi_spec As String = ""
                        ' Three blocks follow and at most one of them runs. This one needs a
                        ' column-16 list and either no column-17 list or no otvet. The next needs
                        ' both lists and otvet. The third needs only a column-17 list and no
                        ' otvet. With neither list, analogi_spec stays empty and the item is left as it
                        ' is.
                        If Database1DataSet1.Каталог.Rows(s).Item(16) <> "" And Database1DataSet1.Каталог.Rows(s).Item(16) <> "0" And (Database1DataSet1.Каталог.Rows(s).Item(17) = "" Or Database1DataSet1.Каталог.Rows(s).Item(17) = "0" Or otvet = "") Then
                            ' The block's condition also lets it run when otvet is set but column
                            ' 17 is empty or "0", and then the branch wires in otvet are matched
                            ' against column 16 instead of the main wires.
                            Dim prov1() As String
                            If otvet = "" Then
                                ' Each element of the chosen list is one wire, and its length
                                ' becomes the divisor that shares every quantity. With two wires,
                                ' quantity 4 gives lines of 3/2 and 1/2.
                                prov1 = prov.Split(";")
                            Else
                                prov1 = otvet.Split(";")
                            End If

                            For pr = 0 To prov1.Length - 1
                                Dim pr1 As String = prov1(pr)
                                ' Only one leading space is removed, so "A; B" yields "B", but an
                                ' element with two leading spaces keeps one and will not match by
                                ' equality.
                                If pr1.StartsWith(" ") Then pr1 = pr1.Remove(0, 1)
                                ' Quantities 4 and 5, compared as text, are split for СИП-2 wires
                                ' into 3 + 1 and 4 + 1 pieces, each shared over the wires as the
                                ' other lines are. Each part is matched to its own cross-section.
                                If (speclist(i * 3 + 2) = "5" Or speclist(i * 3 + 2) = "4") And pr1.Contains("СИП-2") Then
                                    Try
                                        Dim qq1 As Integer = 0
                                        Dim prov105 As String = ""
                                        Dim prov104 As String = ""
                                        ' analogi_spec is saved before this wire so that a failed
                                        ' quantity-4 or range attempt can take back only the lines
                                        ' added for this wire.
                                        Dim analogi_spec_nach As String = analogi_spec
                                        Try
                                            For lk = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                ' The wire is looked up by "column 1 column 2" in
                                                ' Провода_Ункомтех. Column 11 gives the value used
                                                ' for the 3-, 4- or main part, and column 15 the
                                                ' value for the 1-piece part. If no row matches,
                                                ' both stay "", and a later CDbl on "" throws into
                                                ' the Catch below.
                                                If Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(1).ToString + " " + Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(2).ToString = pr1 Then
                                                    prov105 = Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(11).ToString
                                                    prov104 = Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(15).ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try

                                        ' An empty column 14 splits into one empty name. No joined
                                        ' catalog name, which always holds the separating space,
                                        ' can equal it, so the wire then adds nothing.
                                        Dim analogs() As String = Database1DataSet1.Каталог.Rows(s).Item(14).ToString.Split("^")

                                        qq1 = 0

                                        For zn = 0 To analogs.Length - 1
                                            For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                If Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) = analogs(zn) Then

                                                    ' Column 8 holds characteristic names and column 9
                                                    ' their values, both "^"-separated and paired by
                                                    ' index.
                                                    Dim har() As String = Database1DataSet1.Каталог.Rows(j).Item(8).ToString.Split("^")
                                                    Dim znach() As String = Database1DataSet1.Каталог.Rows(j).Item(9).ToString.Split("^")
                                                    Dim sech As String = ""
                                                    Dim sechMag As String = ""
                                                    Dim sechOtv As String = ""
                                                    ' The scan stops at the single-core entry. A main or
                                                    ' branch entry is recorded only if it comes before
                                                    ' that entry, so an analog usually takes either the
                                                    ' single-core path or the two-range path.
                                                    For h = 0 To har.Length - 1
                                                        If har(h) = "Сечение жилы, мм2" Then
                                                            sech = znach(h)
                                                            Exit For
                                                        End If
                                                        If har(h) = "Сечение жил магистрали, мм2" Then sechMag = znach(h)
                                                        If har(h) = "Сечение жил ответвления, мм2" Then sechOtv = znach(h)
                                                    Next
                                                    If speclist(i * 3 + 2) = "4" Then
                                                        If sech <> "" Then
                                                            ' A value like "16-95" is an inclusive range read
                                                            ' with CDbl under the current culture. A prov105 of
                                                            ' 50 gives the analog this wire's share of 3 pieces,
                                                            ' and a prov104 of 25 adds its share of 1 more.
                                                            If sech.Contains("-") Then
                                                                Dim diap() As String = sech.Split("-")
                                                                If diap.Length = 2 Then
                                                                    If CDbl(prov105) >= CDbl(diap(0)) And CDbl(prov105) <= CDbl(diap(1)) Then
                                                                        If analogi_spec = "" Then
                                                                            ' Each line is "name*share*шт.", and the share is
                                                                            ' converted with CStr under the current culture. For
                                                                            ' example, 3 pieces over two wires give "1.5" or
                                                                            ' "1,5", and the merge below reads the value back
                                                                            ' with CDbl under the same culture.
                                                                            analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                        Else
                                                                            analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                        End If
                                                                        qq1 = qq1 + 1
                                                                    End If
                                                                    If CDbl(prov104) >= CDbl(diap(0)) And CDbl(prov104) <= CDbl(diap(1)) Then
                                                                        If analogi_spec = "" Then
                                                                            analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                        Else
                                                                            analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                        End If
                                                                        qq1 = qq1 + 1
                                                                    End If
                                                                End If
                                                            Else
                                                                ' The 3-piece part matches on exact text, but the
                                                                ' 1-piece part below first turns "." into ",", so
                                                                ' "2.5" against "2,5" matches only for the 1-piece
                                                                ' line.
                                                                If prov105 = sech Then
                                                                    If analogi_spec = "" Then
                                                                        analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                    Else
                                                                        analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                    End If
                                                                    qq1 = qq1 + 1
                                                                End If
                                                                If prov104.Replace(".", ",") = sech.Replace(".", ",") Then
                                                                    If analogi_spec = "" Then
                                                                        analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                    Else
                                                                        analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                    End If
                                                                    qq1 = qq1 + 1
                                                                End If
                                                            End If
                                                            ' For quantity 4 both parts must come from the same
                                                            ' analog. Setting zn to its last value ends the
                                                            ' analog loop after this pass; otherwise analogi_spec returns
                                                            ' to what it held before this wire and the counter is
                                                            ' cleared before the next analog is tried.
                                                            If qq1 = 2 Then
                                                                ' Setting the loop variable to its last value lets
                                                                ' the current pass finish. Next then ends the analog
                                                                ' loop, so the first analog that carries both parts
                                                                ' wins.
                                                                zn = analogs.Length - 1
                                                            Else
                                                                analogi_spec = analogi_spec_nach
                                                                qq1 = 0
                                                            End If
                                                        End If
                                                        ' A two-range analog (main and branch
                                                        ' cross-sections) accepts a value only when it lies
                                                        ' inside both ranges.
                                                        If sechMag <> "" And sechOtv <> "" Then
                                                            Dim mag() As String = sechMag.Split("-")
                                                            Dim otvD() As String = sechOtv.Split("-")
                                                            If mag.Length = 2 And otvD.Length = 2 Then
                                                                ' For example, with main "16-95", branch "16-95",
                                                                ' prov105 50 and prov104 25, both tests pass. Over
                                                                ' two wires this adds a line with share 1.5 and a
                                                                ' line with 0.5, and qq1 reaches 2.
                                                                If CDbl(prov105) >= CDbl(mag(0)) And CDbl(prov105) <= CDbl(mag(1)) And CDbl(prov105) >= CDbl(otvD(0)) And CDbl(prov105) <= CDbl(otvD(1)) Then
                                                                    If analogi_spec = "" Then
                                                                        analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                    Else
                                                                        analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                    End If
                                                                    qq1 = qq1 + 1
                                                                End If
                                                                If CDbl(prov104) >= CDbl(mag(0)) And CDbl(prov104) <= CDbl(mag(1)) And CDbl(prov104) >= CDbl(otvD(0)) And CDbl(prov104) <= CDbl(otvD(1)) Then
                                                                    If analogi_spec = "" Then
                                                                        analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                    Else
                                                                        analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                    End If
                                                                    qq1 = qq1 + 1
                                                                End If
                                                            End If
                                                            ' This follows the same rule as the single-core
                                                            ' test: the analog must give both parts, or this
                                                            ' wire's lines are removed again.
                                                            If qq1 = 2 Then
                                                                zn = analogs.Length - 1
                                                            Else
                                                                analogi_spec = analogi_spec_nach
                                                                qq1 = 0
                                                            End If
                                                        End If
                                                    End If
                                                    ' Quantity 5 gives 4 pieces at the first
                                                    ' cross-section and 1 at the second, each shared
                                                    ' over the wires. qq1 bit 1 marks
                                                    ' the 4-piece line and bit 2 the 1-piece line, so each
                                                    ' is taken once, from the first analog that fits it.
                                                    If speclist(i * 3 + 2) = "5" Then
                                                        If sech <> "" Then
                                                            ' Bit 1 of qq1 guards the 4-piece line. An analog
                                                            ' whose single core matches prov105 adds 4 shared
                                                            ' over the wires, for example 4/2 = 2 with two
                                                            ' wires.
                                                            If prov105 = sech And (qq1 And 1) = 0 Then
                                                                If analogi_spec = "" Then
                                                                    analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(4 / prov1.Length) + "*" + "шт."
                                                                Else
                                                                    analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(4 / prov1.Length) + "*" + "шт."
                                                                End If
                                                                qq1 = qq1 + 1
                                                            End If
                                                            ' Adding 2 sets bit 2, which guards the 1-piece
                                                            ' line. Together with bit 1 this makes qq1 equal 3
                                                            ' once both lines have been taken.
                                                            If prov104.Replace(".", ",") = sech.Replace(".", ",") And (qq1 And 2) = 0 Then
                                                                If analogi_spec = "" Then
                                                                    analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                Else
                                                                    analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                End If
                                                                qq1 = qq1 + 2
                                                            End If
                                                            ' Unlike quantity 4, hits are not cleared here. The
                                                            ' 4 and the 1 may come from different analogs, and a
                                                            ' single hit stays in analogi_spec.
                                                            If qq1 = 3 Then zn = analogs.Length - 1
                                                        End If
                                                        If sechMag <> "" And sechOtv <> "" Then
                                                            Dim mag() As String = sechMag.Split("-")
                                                            Dim otvD() As String = sechOtv.Split("-")
                                                            If mag.Length = 2 And otvD.Length = 2 Then
                                                                ' In the two-range path for quantity 5, hits are
                                                                ' counted with +1. Both must come from this analog,
                                                                ' and on a miss analogi_spec goes back to its value
                                                                ' before this wire and qq1 is cleared. This also
                                                                ' removes lines that the single-core test took from
                                                                ' earlier analogs.
                                                                If CDbl(prov105) >= CDbl(mag(0)) And CDbl(prov105) <= CDbl(mag(1)) And CDbl(prov105) >= CDbl(otvD(0)) And CDbl(prov105) <= CDbl(otvD(1)) Then
                                                                    If analogi_spec = "" Then
                                                                        analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(4 / prov1.Length) + "*" + "шт."
                                                                    Else
                                                                        analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(4 / prov1.Length) + "*" + "шт."
                                                                    End If
                                                                    qq1 = qq1 + 1
                                                                End If
                                                                If CDbl(prov104) >= CDbl(mag(0)) And CDbl(prov104) <= CDbl(mag(1)) And CDbl(prov104) >= CDbl(otvD(0)) And CDbl(prov104) <= CDbl(otvD(1)) Then
                                                                    If analogi_spec = "" Then
                                                                        analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                    Else
                                                                        analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                    End If
                                                                    qq1 = qq1 + 1
                                                                End If
                                                            End If
                                                            If qq1 = 2 Then
                                                                zn = analogs.Length - 1
                                                            Else
                                                                analogi_spec = analogi_spec_nach
                                                                qq1 = 0
                                                            End If
                                                        End If
                                                    End If
                                                    Try
                                                        ' An analog with none of the three cross-section
                                                        ' entries sends this wire to the name-list match at
                                                        ' 500. Later analogs are not looked at, and lines
                                                        ' already in analogi_spec stay.
                                                        If sech = "" And sechMag = "" And sechOtv = "" Then GoTo 500
                                                    Catch ex As Exception
                                                    End Try

                                                    ' Only the first catalog row named like the current
                                                    ' analog is examined, and then the next analog name
                                                    ' is tried.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                        ' The Catch keeps the item's own name, or the pole-renamed
                                        ' one, with the full quantity shared over the wires, for
                                        ' example CInt("5")/2 = 2.5. Lines added for this wire
                                        ' before the exception are not removed.
                                        If analogi_spec = "" Then
                                            analogi_spec = analogi_spec + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        Else
                                            analogi_spec = analogi_spec + "*" + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        End If
                                    End Try
                                Else
500:

                                    ' The test is a substring match on the text of column 16. If
                                    ' the item's own list names the wire, the item stays as it is
                                    ' (the Else below). Otherwise, the analogs are searched for
                                    ' one that names it.
                                    If Database1DataSet1.Каталог.Rows(s).Item(16).ToString.Contains(pr1) = False Then
                                        If Database1DataSet1.Каталог.Rows(s).Item(14) <> "" And Database1DataSet1.Каталог.Rows(s).Item(14) <> Nothing Then
                                            Dim analogs() As String = Database1DataSet1.Каталог.Rows(s).Item(14).ToString.Split("^")
                                            Try

                                                For zn = 0 To analogs.Length - 1
                                                    For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                        If Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) = analogs(zn) Then
                                                            ' The analog's own column 16 must contain the wire
                                                            ' name. The share here is the whole quantity over
                                                            ' the wires and is not split into parts.
                                                            If Database1DataSet1.Каталог.Rows(j).Item(16).ToString.Contains(pr1) Then

                                                                If analogi_spec = "" Then
                                                                    analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                                Else
                                                                    analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                                End If
                                                                ' The first analog that lists the wire wins. With
                                                                ' none, this wire adds nothing to analogi_spec.
                                                                zn = analogs.Length - 1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next

                                            Catch ex As Exception
                                            End Try
                                        End If
                                    Else
                                        ' The item's own list already covers this wire, so the
                                        ' item's name is kept with its share. Duplicate lines from
                                        ' several wires are summed in the merge below.
                                        If analogi_spec = "" Then
                                            analogi_spec = analogi_spec + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        Else
                                            analogi_spec = analogi_spec + "*" + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        End If
                                    End If
                                End If
                            Next

                        End If
                        ' The second block runs when the row has both lists and otvet is set. Main
                        ' wires come from prov and branch wires from otvet, and they are paired
                        ' element by element.
                        If (Database1DataSet1.Каталог.Rows(s).Item(17) <> "" And Database1DataSet1.Каталог.Rows(s).Item(17) <> "0") And (Database1DataSet1.Каталог.Rows(s).Item(16) <> "" And Database1DataSet1.Каталог.Rows(s).Item(16) <> "0") And otvet <> "" Then
                            Dim prov1() As String = prov.Split(";")
                            Dim otvet1() As String = otvet.Split(";")
                            For pr = 0 To prov1.Length - 1
                                Dim pr1 As String = prov1(pr)
                                ' otvet1 is indexed by the position in prov, so otvet needs at
                                ' least as many elements as prov. Otherwise the indexing throws,
                                ' and the outer Catch leaves specif unchanged.
                                Dim otv1 As String = otvet1(pr)
                                If pr1.StartsWith(" ") Then pr1 = pr1.Remove(0, 1)
                                If otv1.StartsWith(" ") Then otv1 = otv1.Remove(0, 1)
                                ' The SIP-2 split runs if either the main wire or the branch wire
                                ' is a СИП-2 wire.
                                If (speclist(i * 3 + 2) = "5" Or speclist(i * 3 + 2) = "4") And (pr1.Contains("СИП-2") Or otv1.Contains("СИП-2")) Then
                                    Try
                                        Dim qq1 As Integer = 0
                                        Dim prov105 As String = ""
                                        Dim prov104 As String = ""
                                        Dim otot5, otot4 As String
                                        otot5 = ""
                                        otot4 = ""
                                        Try
                                            For lk = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                If Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(1).ToString + " " + Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(2).ToString = pr1 Then
                                                    prov105 = Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(11).ToString
                                                    ' A main wire whose name contains "АС" takes column
                                                    ' 11 for both parts. Any other main wire takes
                                                    ' column 15 for the 1-piece part.
                                                    If pr1.Contains("АС") Then
                                                        prov104 = prov105
                                                    Else
                                                        prov104 = Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(15).ToString
                                                    End If

                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            For lk = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                ' The branch wire's values come from the same table
                                                ' and columns. They stay "" if the branch is not
                                                ' found, and a CDbl on "" in the range test then
                                                ' throws into the Catch below.
                                                If Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(1).ToString + " " + Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(2).ToString = otv1 Then
                                                    otot5 = Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(11).ToString
                                                    otot4 = Database1DataSet1.Провода_Ункомтех.Rows(lk).Item(15).ToString
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        ' Unlike the first block, lines taken here are never
                                        ' removed again. The 3-piece and 1-piece lines may come
                                        ' from different analogs.
                                        Dim analogs() As String = Database1DataSet1.Каталог.Rows(s).Item(14).ToString.Split("^")
                                        qq1 = 0
                                        For zn = 0 To analogs.Length - 1
                                            For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                If Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) = analogs(zn) Then

                                                    Dim har() As String = Database1DataSet1.Каталог.Rows(j).Item(8).ToString.Split("^")
                                                    Dim znach() As String = Database1DataSet1.Каталог.Rows(j).Item(9).ToString.Split("^")
                                                    Dim sech As String = ""
                                                    Dim sechMag As String = ""
                                                    Dim sechOtv As String = ""
                                                    For h = 0 To har.Length - 1
                                                        If har(h) = "Сечение жилы, мм2" Then
                                                            sech = znach(h)
                                                            Exit For
                                                        End If
                                                        If har(h) = "Сечение жил магистрали, мм2" Then sechMag = znach(h)
                                                        If har(h) = "Сечение жил ответвления, мм2" Then sechOtv = znach(h)
                                                    Next
                                                    ' The single-core test looks at the main wire only.
                                                    ' qq1 bit 1 marks the 3-piece line and bit 2 the 1-piece line, so each is
                                                    ' taken once, from the first analog that fits it.
                                                    If sech <> "" Then
                                                        If prov105 = sech And (qq1 And 1) = 0 Then
                                                            If analogi_spec = "" Then
                                                                analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                            Else
                                                                analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                            End If
                                                            qq1 = qq1 + 1
                                                        End If
                                                        If prov104.Replace(".", ",") = sech.Replace(".", ",") And (qq1 And 2) = 0 Then
                                                            If analogi_spec = "" Then
                                                                analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                            Else
                                                                analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                            End If
                                                            qq1 = qq1 + 2
                                                        End If
                                                        If qq1 = 3 Then zn = analogs.Length - 1
                                                    End If
                                                    If sechMag <> "" And sechOtv <> "" Then
                                                        Dim mag() As String = sechMag.Split("-")
                                                        Dim otvD() As String = sechOtv.Split("-")
                                                        If mag.Length = 2 And otvD.Length = 2 Then
                                                            ' The main range is checked against the main wire
                                                            ' and the branch range against the branch wire. The
                                                            ' 3-piece line is allowed only while nothing has
                                                            ' been taken (qq1 = 0), and the 1-piece line only
                                                            ' right after it (qq1 = 1).
                                                            If CDbl(prov105) >= CDbl(mag(0)) And CDbl(prov105) <= CDbl(mag(1)) And CDbl(otot5) >= CDbl(otvD(0)) And CDbl(otot5) <= CDbl(otvD(1)) And qq1 = 0 Then
                                                                If analogi_spec = "" Then
                                                                    analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                Else
                                                                    analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(3 / prov1.Length) + "*" + "шт."
                                                                End If
                                                                qq1 = qq1 + 1
                                                            End If
                                                            If CDbl(prov104) >= CDbl(mag(0)) And CDbl(prov104) <= CDbl(mag(1)) And CDbl(otot4) >= CDbl(otvD(0)) And CDbl(otot4) <= CDbl(otvD(1)) And qq1 = 1 Then
                                                                If analogi_spec = "" Then
                                                                    analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                Else
                                                                    analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(1 / prov1.Length) + "*" + "шт."
                                                                End If
                                                                qq1 = qq1 + 1
                                                            End If
                                                        End If
                                                        ' Two hits stop the analog loop. A qq1 of 3 from the
                                                        ' single-core test stops it earlier and also blocks
                                                        ' both range lines here.
                                                        If qq1 = 2 Then zn = analogs.Length - 1
                                                    End If

                                                    ' As in the first block, only the first catalog row
                                                    ' with the analog's name is examined.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                        ' This fallback works the same way as in the first block:
                                        ' the item's own name with CInt(quantity) shared over the
                                        ' main wires.
                                        If analogi_spec = "" Then
                                            analogi_spec = analogi_spec + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        Else
                                            analogi_spec = analogi_spec + "*" + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        End If
                                    End Try
                                Else
                                    ' The item is kept only when its column 16 contains the main
                                    ' wire and its column 17 contains the branch wire. A miss in
                                    ' either list sends the search to analogs that contain both.
                                    If Database1DataSet1.Каталог.Rows(s).Item(16).ToString.Contains(pr1) = False Or Database1DataSet1.Каталог.Rows(s).Item(17).ToString.Contains(otv1) = False Then
                                        If Database1DataSet1.Каталог.Rows(s).Item(14) <> "" And Database1DataSet1.Каталог.Rows(s).Item(14) <> Nothing Then
                                            Dim analogs() As String = Database1DataSet1.Каталог.Rows(s).Item(14).ToString.Split("^")
                                            Try

                                                For zn = 0 To analogs.Length - 1
                                                    For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                        If Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) = analogs(zn) Then
                                                            ' Both substring tests must pass for the same
                                                            ' analog, and the first such analog wins. When no
                                                            ' analog passes, this wire pair adds nothing.
                                                            If Database1DataSet1.Каталог.Rows(j).Item(16).ToString.Contains(pr1) And Database1DataSet1.Каталог.Rows(j).Item(17).ToString.Contains(otv1) Then

                                                                If analogi_spec = "" Then
                                                                    analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                                Else
                                                                    analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                                End If
                                                                zn = analogs.Length - 1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Next

                                            Catch ex As Exception
                                            End Try
                                        End If
                                    Else
                                        If analogi_spec = "" Then
                                            analogi_spec = analogi_spec + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        Else
                                            analogi_spec = analogi_spec + "*" + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' The third block runs when the row has only a column-17 list and there is
                        ' no otvet. The main wires in prov are then matched against column 17.
                        If Database1DataSet1.Каталог.Rows(s).Item(17) <> "" And Database1DataSet1.Каталог.Rows(s).Item(17) <> "0" And otvet = "" And (Database1DataSet1.Каталог.Rows(s).Item(16) = "" Or Database1DataSet1.Каталог.Rows(s).Item(16) = "0") Then
                            Dim prov1() As String = prov.Split(";")
                            For pr = 0 To prov1.Length - 1
                                Dim pr1 As String = prov1(pr)
                                If pr1.StartsWith(" ") Then pr1 = pr1.Remove(0, 1)
                                ' If the item's column 17 already names the wire, the item is kept
                                ' (the Else below). Otherwise, the first analog whose column 17
                                ' names it replaces the item for this wire.
                                If Database1DataSet1.Каталог.Rows(s).Item(17).ToString.Contains(pr1) = False Then
                                    If Database1DataSet1.Каталог.Rows(s).Item(14) <> "" And Database1DataSet1.Каталог.Rows(s).Item(14) <> Nothing Then
                                        Dim analogs() As String = Database1DataSet1.Каталог.Rows(s).Item(14).ToString.Split("^")
                                        Try

                                            For zn = 0 To analogs.Length - 1
                                                For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                    If Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) = analogs(zn) Then
                                                        If Database1DataSet1.Каталог.Rows(j).Item(17).ToString.Contains(pr1) Then

                                                            If analogi_spec = "" Then
                                                                analogi_spec = analogi_spec + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                            Else
                                                                analogi_spec = analogi_spec + "*" + Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Database1DataSet1.Каталог.Rows(j).Item(DISTANCE) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                                            End If
                                                            zn = analogs.Length - 1
                                                        End If
                                                        ' Only the first catalog row with the analog's name
                                                        ' is checked, and a miss moves on to the next
                                                        ' analog.
                                                        Exit For
                                                    End If
                                                Next
                                            Next

                                        Catch ex As Exception
                                        End Try
                                    End If
                                Else
                                    ' The item keeps its own, possibly pole-renamed, name with the
                                    ' whole quantity shared over the wires.
                                    If analogi_spec = "" Then
                                        analogi_spec = analogi_spec + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                    Else
                                        analogi_spec = analogi_spec + "*" + speclist(i * 3 + 1) + "*" + CStr(CInt(speclist(i * 3 + 2)) / prov1.Length) + "*" + "шт."
                                    End If

                                End If
                            Next
                        End If
                        If analogi_spec <> "" Then
                            Try
                                ' The collected lines are triples again, name*share*unit, and the
                                ' pairwise pass below folds lines with the same name into the
                                ' first of them.
                                Dim analogi_spec_mas() As String = analogi_spec.Split("*")
                                ' For example, two wires with quantity 4 that both pick analogs A
                                ' and B give "A*1.5*шт.*B*0.5*шт.*A*1.5*шт.*B*0.5*шт.", and the
                                ' merge turns this into "A*3*шт.*B*1*шт.".
                                For t = 0 To analogi_spec_mas.Length / 3 - 1
                                    For queue = 0 To analogi_spec_mas.Length / 3 - 1
                                        If t <> queue Then
                                            ' "-0" marks a triple already folded into an earlier
                                            ' one. Such a triple is skipped as a partner and
                                            ' dropped when analogi_spec is rebuilt.
                                            If analogi_spec_mas(t * 3) = analogi_spec_mas(queue * 3) And analogi_spec_mas(queue * 3) <> "-0" Then
                                                If analogi_spec_mas(t * 3 + 2) = "шт." Then
                                                    ' Every line built above uses шт.; its shares are
                                                    ' added as they are, without rounding. Other units
                                                    ' would be summed as numbers with two decimals.
                                                    analogi_spec_mas(t * 3 + 1) = CDbl(analogi_spec_mas(t * 3 + 1)) + CDbl(analogi_spec_mas(queue * 3 + 1))
                                                Else
                                                    ' For a unit other than шт., the sum is formatted
                                                    ' with two decimals under the current culture, so
                                                    ' 1.5 plus 1 becomes "2.50" or "2,50".
                                                    analogi_spec_mas(t * 3 + 1) = Format(CDbl(analogi_spec_mas(t * 3 + 1)) + CDbl(analogi_spec_mas(queue * 3 + 1)), "0.00")

                                                End If
                                                ' The absorbed triple is marked in all three places
                                                ' so that it is never matched again and drops out
                                                ' when the string is rebuilt.
                                                analogi_spec_mas(queue * 3) = "-0"
                                                analogi_spec_mas(queue * 3 + 1) = "-0"
                                                analogi_spec_mas(queue * 3 + 2) = "-0"
                                            End If
                                        End If

                                    Next
                                Next
                                ' The string is rebuilt from the unmarked elements, and the loop
                                ' leaves a trailing "*" that is removed below. If an exception
                                ' occurs before this point, analogi_spec keeps its unmerged form.
                                analogi_spec = ""
                                For w = 0 To analogi_spec_mas.Length - 1
                                    If analogi_spec_mas(w) <> "-0" Then

                                        analogi_spec = analogi_spec + analogi_spec_mas(w) + "*"
                                    End If
                                Next
                                If analogi_spec.EndsWith("*") Then analogi_spec = analogi_spec.Remove(analogi_spec.Length - 1, 1)
                            Catch ex As Exception

                            End Try
                            ' The expanded list replaces the name in place. Quantity and unit
                            ' become "&" and are dropped in the rebuild, so "X*4*шт." turns into
                            ' something like "A*3*шт.*B*1*шт." within specif. When analogi_spec is empty
                            ' this is skipped and the triple stays, including any pole rename.
                            speclist(i * 3 + 1) = analogi_spec
                            speclist(i * 3 + 2) = "&"
                            speclist(i * 3 + 3) = "&"
                        End If

                        ' The item has been handled by the first matching catalog row, so the rest
                        ' of the catalog scan is skipped.
                        GoTo inter
                    End If
                Next
inter:
            Next
            ' specif is rebuilt from speclist. Element 0 and untouched triples are kept, and
            ' expanded items contribute their analog lines, whose "*" separators become part of
            ' the flat list.
            specif = ""
            For i = 0 To speclist.Length - 1
                ' The "&" placeholders written for expanded items are dropped here. Any element
                ' that is exactly "&" is dropped in the same way.
                If speclist(i) = "&" Then
                Else
                    ' The last element is appended without a separator, but a trailing "*" can
                    ' still remain when the final elements were "&" placeholders, which the last
                    ' step removes.
                    If i = speclist.Length - 1 Then
                        specif = specif + speclist(i)
                    Else
                        specif = specif + speclist(i) + "*"
                    End If
                End If
            Next

            ' specif is typed Object, so its text is read through ToString before the trailing
            ' separator is removed.
            If specif.ToString.EndsWith("*") Then specif = specif.ToString.Remove(specif.ToString.Length - 1, 1)
        Catch ex As Exception

        End Try
    End Sub

End Class
