' Expands a "*"-separated specification string so that each line item can be split by customer,
' using a catalog table held in Database1DataSet1. For each item whose name matches a catalog row,
' SPEC may first swap the name for an alternative listed in catalog column 14. Then, from the
' ";"-separated customer list, it builds a sub-list of names and quantities for the customers each
' catalog row covers in column 16. Each sub-list is written in place of the original item, and a
' parallel section string is widened so it stays one-to-one with the items. Both results go back
' through ByRef parameters, and all errors are swallowed.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

''' <summary>
''' Rewrites specif and Razdel in place and returns nothing. Any exception before specif is rebuilt
''' leaves both strings exactly as passed in. An exception inside one of the inner Try blocks only
''' skips that step, and processing of the item continues.
''' </summary>
Sub SPEC(ByRef specif As String, ByVal prov As String, ByVal otvet As String, ByRef Razdel As String)
        Try
        Dim prov_2() As String
        prov_2 = specif.ToString.Split("*")

        Dim Razdel_1() As String
        ' Razdel_1(0) is a leading field, and Razdel_1(I+1) is the section of item I.
        Razdel_1 = Razdel.ToString.Split("*")

        ' Index of the last item. With 10 fields this is (10-4)/3-1 = 1, so items 0 and 1 are
        ' processed. With only the 4 leading fields it is -1, and the loop does not run.
        Dim prov_3 As Double = (prov_2.Length - 4) / 3 - 1
        Dim slovo_2 As String

        For I = 0 To prov_3
            slovo_2 = prov_2((I * 3 + 4))
            'Для Каталога
            For IZM = 0 To (Database1DataSet1.Каталог.Rows.Count - 1)
                ' A catalog row matches when column 1, a space and column DISTANCE together equal
                ' the item name. Because of the Exit For at the end of this block, only the first
                ' matching row is used.
                If Database1DataSet1.Каталог.Rows(IZM).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM).Item(DISTANCE) = slovo_2 Then
                    Try
                        ' Column 22 holds a "^"-separated list of codes. When it is empty or null,
                        ' the substitution step is skipped and control falls through to label
                        ' 1993.
                        If Database1DataSet1.Каталог.Rows(IZM).Item(22) Is DBNull.Value = False Then
                            If Database1DataSet1.Каталог.Rows(IZM).Item(22) <> "" Then
                                ' marcaOPOR is a class-level field, taken here from the first
                                ' field of specif and then compared against the column 22 lists.
                                marcaOPOR = prov_2(0)
                                Dim QQ2 = 0
                                Dim prov_5() As String
                                prov_5 = Database1DataSet1.Каталог.Rows(IZM).Item(22).ToString.Split("^")
                                For QQ = 0 To prov_5.Length - 1
                                    ' The comparison is exact per token. Substitution is tried
                                    ' only when the code is absent from this row's own list.
                                    If prov_5(QQ) = marcaOPOR Then
                                        QQ2 = 1
                                        Exit For
                                    End If
                                Next
                                If QQ2 = 0 Then
                                    If Database1DataSet1.Каталог.Rows(IZM).Item(14) <> "" And Database1DataSet1.Каталог.Rows(IZM).Item(14) <> Nothing Then
                                        Dim massrab() As String 'маржрабство
                                        massrab = Database1DataSet1.Каталог.Rows(IZM).Item(14).ToString.Split("^") 'берем работы
                                        Try : For i0 = 0 To massrab.Length - 1
                                                For IZM1 = 0 To (Database1DataSet1.Каталог.Rows.Count - 1)
                                                    ' Each column 14 entry is a full catalog name, so
                                                    ' the alternative's own row is looked up with the
                                                    ' same key as the item.
                                                    If Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE) = massrab(i0) Then
                                                        If Database1DataSet1.Каталог.Rows(IZM1).Item(22) Is DBNull.Value = False Then
                                                            ' Contains is only a quick prefilter, and the split
                                                            ' below confirms an exact token match.
                                                            If Database1DataSet1.Каталог.Rows(IZM1).Item(22).ToString.Contains(marcaOPOR) = True Then
                                                                Dim prov_5_1() As String
                                                                prov_5_1 = Database1DataSet1.Каталог.Rows(IZM1).Item(22).ToString.Split("^")
                                                                For QQ = 0 To prov_5_1.Length - 1
                                                                    If marcaOPOR = prov_5_1(QQ) Then
                                                                        ' The item takes the first alternative that lists
                                                                        ' the code, and the jump ends the search. The
                                                                        ' customer split below still reads column 16 of the
                                                                        ' original row IZM.
                                                                        prov_2((I * 3 + 4)) = massrab(i0)
                                                                        GoTo 1993
                                                                    End If
                                                                Next
                                                            End If
                                                        End If
                                                        ' Only the first catalog row carrying the
                                                        ' alternative's name is examined before moving to
                                                        ' the next alternative.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex11 As Exception
                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try
1993:
                    ' Customer splitting is done only when column 16 has a value other than "" or
                    ' "0". Otherwise the item is left unchanged.
                    If Database1DataSet1.Каталог.Rows(IZM).Item(16) <> "" And Database1DataSet1.Каталог.Rows(IZM).Item(16) <> "0" Then
                        Dim sostavPoZakazchiku As String = ""
                        Dim prov_2_1() As String 'массив из заказчиков
                        ' Customer list, one entry per split share. A customer may repeat, and
                        ' each repeat counts as its own share.
                        prov_2_1 = prov.Split(";")
                        Dim proverka1 As Integer = 0
                        Dim marker1 As String = ""
                        Try
                            For o = 0 To prov_2_1.Length - 1
                                Dim zakazchik As String = prov_2_1(o)
                                ' Only one leading space is removed, so "A; B" gives "A" and "B".
                                If zakazchik.StartsWith(" ") Then : zakazchik = zakazchik.Remove(0, 1) : End If
                                If marker1 = "" Then
                                    marker1 = zakazchik
                                Else
                                    ' proverka1 becomes 1 as soon as two differing customers are
                                    ' seen. If every entry is the same name, the single-customer
                                    ' branch is taken.
                                    If marker1 <> zakazchik Then
                                        proverka1 = 1
                                        Exit For
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        If proverka1 = 1 Then
                            Dim kolvo As Integer = 0
                            Try
                                For ii = 0 To prov_2_1.Length - 1
                                    Dim zakazchik As String = prov_2_1(ii)
                                    If zakazchik.StartsWith(" ") Then : zakazchik = zakazchik.Remove(0, 1) : End If
                                    ' This is a substring test, so a customer whose name appears
                                    ' inside a longer text in column 16 counts as covered.
                                    If Database1DataSet1.Каталог.Rows(IZM).Item(16).ToString.Contains(zakazchik) = False Then
                                        If Database1DataSet1.Каталог.Rows(IZM).Item(14) <> "" And Database1DataSet1.Каталог.Rows(IZM).Item(14) <> Nothing Then
                                            Dim massrab() As String 'маржрабство
                                            massrab = Database1DataSet1.Каталог.Rows(IZM).Item(14).ToString.Split("^") 'берем работы
                                            Try
                                                Dim prov_4_1 As Integer = 0
                                                For i0 = 0 To massrab.Length - 1
                                                    For IZM1 = 0 To (Database1DataSet1.Каталог.Rows.Count - 1)
                                                        If Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE) = massrab(i0) Then

                                                            If Database1DataSet1.Каталог.Rows(IZM1).Item(16).ToString.Contains(zakazchik) Then
                                                                ' Assigning the last index makes the For end after
                                                                ' this pass, so the first alternative that covers
                                                                ' the customer settles it.
                                                                i0 = massrab.Length - 1
                                                                prov_4_1 = 1
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' kolvo counts customers that neither the row nor
                                                    ' any of its alternatives covers. Such customers get
                                                    ' no share, and the divisor below becomes N - kolvo.
                                                    If i0 = massrab.Length - 1 And prov_4_1 = 0 Then kolvo = kolvo + 1
                                                Next
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            ' kolvo_2 is the total quantity handed out so far for this item.
                            Dim kolvo_2 As Double = 0
                            Dim marker3 As String = ""
                            For i2 = 0 To prov_2_1.Length - 1
                                Dim zakazchik As String = prov_2_1(i2)
                                If zakazchik.StartsWith(" ") Then : zakazchik = zakazchik.Remove(0, 1) : End If
                                ' A customer the row does not cover gets its share under the name
                                ' of the first alternative that covers it.
                                If Database1DataSet1.Каталог.Rows(IZM).Item(16).ToString.Contains(zakazchik) = False Then
                                    If Database1DataSet1.Каталог.Rows(IZM).Item(14) <> "" And Database1DataSet1.Каталог.Rows(IZM).Item(14) <> Nothing Then
                                        Dim massrab() As String 'маржрабство
                                        massrab = Database1DataSet1.Каталог.Rows(IZM).Item(14).ToString.Split("^") 'берем работы
                                        Try
                                            Dim prov_4_1 As Integer = 0
                                            For i0 = 0 To massrab.Length - 1
                                                For IZM1 = 0 To (Database1DataSet1.Каталог.Rows.Count - 1)
                                                    If Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE) = massrab(i0) Then

                                                        If Database1DataSet1.Каталог.Rows(IZM1).Item(16).ToString.Contains(zakazchik) Then
                                                            If sostavPoZakazchiku = "" Then
                                                                ' The guard adds quantity/N to the total already
                                                                ' handed out and compares the result with the whole
                                                                ' quantity. Rounding to 9 places stops tiny
                                                                ' floating-point excess from failing the last share.
                                                                If Math.Round(CInt(prov_2(I * 3 + 5)) / prov_2_1.Length + kolvo_2, 9) <= CInt(prov_2(I * 3 + 5)) Then
                                                                    ' Each share is quantity/(N - kolvo). For quantity 6
                                                                    ' and customers A, B, C with kolvo 0, each share is
                                                                    ' 2.
                                                                    sostavPoZakazchiku = sostavPoZakazchiku + Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE) + "*" + CStr(CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)) + "*" + "шт."
                                                                    kolvo_2 = kolvo_2 + CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)
                                                                End If
                                                            Else
                                                                If Math.Round(CInt(prov_2(I * 3 + 5)) / prov_2_1.Length + kolvo_2, 9) <= CInt(prov_2(I * 3 + 5)) Then
                                                                    sostavPoZakazchiku = sostavPoZakazchiku + "*" + Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE) + "*" + CStr(CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)) + "*" + "шт."
                                                                    kolvo_2 = kolvo_2 + CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)
                                                                End If

                                                            End If
                                                            ' Stops at the first alternative covering this
                                                            ' customer.
                                                            i0 = massrab.Length - 1
                                                            prov_4_1 = 1
                                                            marker3 = Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE)
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Else
                                    If sostavPoZakazchiku = "" Then
                                        ' A customer the row covers gets its share under the
                                        ' item's current name, which may already be the
                                        ' substituted one.
                                        If Math.Round(CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo) + kolvo_2, 9) <= CInt(prov_2(I * 3 + 5)) Then
                                            sostavPoZakazchiku = sostavPoZakazchiku + prov_2((I * 3 + 4)) + "*" + CStr(CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)) + "*шт."
                                            kolvo_2 = kolvo_2 + CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)
                                        End If
                                    Else
                                        If Math.Round(CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo) + kolvo_2, 9) <= CInt(prov_2(I * 3 + 5)) Then
                                            sostavPoZakazchiku = sostavPoZakazchiku + "*" + prov_2((I * 3 + 4)) + "*" + CStr(CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)) + "*шт."
                                            kolvo_2 = kolvo_2 + CInt(prov_2(I * 3 + 5)) / (prov_2_1.Length - kolvo)
                                        End If
                                    End If
                                End If
                            Next
                        Else
                            ' All customers are equal, so the first stands for all and gets the
                            ' whole quantity. If the row already covers it, sostavPoZakazchiku stays empty and
                            ' the entry is left as is.
                            Dim prov_4_1 As String = prov_2_1(0)
                            If Database1DataSet1.Каталог.Rows(IZM).Item(16).ToString.Contains(prov_4_1) = False Then
                                If Database1DataSet1.Каталог.Rows(IZM).Item(14) <> "" And Database1DataSet1.Каталог.Rows(IZM).Item(14) <> Nothing Then
                                    Dim massrab() As String 'маржрабство
                                    massrab = Database1DataSet1.Каталог.Rows(IZM).Item(14).ToString.Split("^") 'берем работы
                                    Try
                                        For i0 = 0 To massrab.Length - 1
                                            For IZM1 = 0 To (Database1DataSet1.Каталог.Rows.Count - 1)
                                                If Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE) = massrab(i0) Then
                                                    If Database1DataSet1.Каталог.Rows(IZM1).Item(16).ToString.Contains(prov_4_1) Then
                                                        ' The quantity text is copied as-is, with no
                                                        ' division, because this branch has a single
                                                        ' customer.
                                                        sostavPoZakazchiku = Database1DataSet1.Каталог.Rows(IZM1).Item(1) + " " + Database1DataSet1.Каталог.Rows(IZM1).Item(DISTANCE) + "*" + prov_2(I * 3 + 5) + "*" + "шт."
                                                        i0 = massrab.Length - 1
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
                        ' Merges repeated names in the sub-list by adding up their quantities. For
                        ' example, "N*2*шт.*N*2*шт.*X*2*шт." becomes "N*4*шт.*X*2*шт.".
                        If sostavPoZakazchiku <> "" Then
                            Try
                                Dim masds As String() = sostavPoZakazchiku.Split("*")
                                ' The bound is a Double from masds.Length/3. For a whole number of
                                ' triples, it runs over each triple index.
                                For IZp = 0 To (masds.Length / 3 - 1)
                                    For IZp2 = 0 To (masds.Length / 3 - 1)
                                        If IZp <> IZp2 Then
                                            ' "-0" marks a triple that has already been merged
                                            ' away, so it is never added to another triple twice.
                                            If masds(IZp * 3) = masds(IZp2 * 3) And masds(IZp2 * 3) <> "-0" Then
                                                If masds(IZp * 3 + 2) = "шт." Then
                                                    ' Pieces are summed as they are, without rounding;
                                                    ' other units as decimals with two places.
                                                    masds(IZp * 3 + 1) = CDbl(masds(IZp * 3 + 1)) + CDbl(masds(IZp2 * 3 + 1))
                                                Else
                                                    masds(IZp * 3 + 1) = Format(CDbl(masds(IZp * 3 + 1)) + CDbl(masds(IZp2 * 3 + 1)), "0.00")
                                                End If

                                                ' The absorbed triple is blanked to "-0" in every
                                                ' field, and those tokens are dropped when the
                                                ' string is rebuilt.
                                                masds(IZp2 * 3) = "-0"
                                                masds(IZp2 * 3 + 1) = "-0"
                                                masds(IZp2 * 3 + 2) = "-0"
                                            End If
                                        End If
                                    Next
                                Next
                                ' Rejoins the surviving tokens with "*", then trims the trailing
                                ' separator.
                                sostavPoZakazchiku = ""
                                For IZp = 0 To masds.Length - 1
                                    If masds(IZp) <> "-0" Then
                                        sostavPoZakazchiku = sostavPoZakazchiku + masds(IZp) + "*"
                                    End If
                                Next
                                If sostavPoZakazchiku.EndsWith("*") Then : sostavPoZakazchiku = sostavPoZakazchiku.Remove(sostavPoZakazchiku.Length - 1, 1) : End If
                            Catch ex As Exception
                            End Try
                            ' The whole sub-list is stored in the name slot. When specif is
                            ' rejoined, it expands into several name, quantity and unit triples in
                            ' place of the original one.
                            prov_2((I * 3 + 4)) = sostavPoZakazchiku 'Состав бригады для ОПОР
                            Try
                                ' Repeats the item's section once for each triple in the sub-list,
                                ' so Razdel stays aligned with specif. Two triples with section S
                                ' give "S*S".
                                If Razdel <> "" Then
                                    Dim Razdel_2() As String = sostavPoZakazchiku.Split("*")
                                    Dim razdely As String = ""
                                    For IZp = 0 To (Razdel_2.Length / 3 - 1)
                                        If IZp = 0 Then
                                            razdely = Razdel_1(I + 1)
                                        Else
                                            razdely = razdely + "*" + Razdel_1(I + 1)
                                        End If
                                    Next
                                    Razdel_1(I + 1) = razdely
                                End If
                            Catch ex As Exception
                            End Try
                            ' "&" marks the old quantity and unit slots for removal during the
                            ' rejoin below.
                            prov_2((I * 3 + 5)) = "&" 'Количество
                            prov_2((I * 3 + 6)) = "&" 'Ед. измерения
                        End If
                    End If
                    ' Stops scanning the catalog after the first row matching the item name.
                    Exit For
                End If
            Next
        Next
        ' Rebuilds specif from prov_2, leaving out every "&" slot.
        specif = ""


        For I = 0 To prov_2.Length - 1
            If prov_2(I) <> "&" Then
                ' The last element gets no separator. When the last slot is "&", a trailing "*"
                ' remains instead, and the next line removes it.
                If I = prov_2.Length - 1 Then
                    specif = specif + prov_2(I)
                Else
                    specif = specif + prov_2(I) + "*"
                End If
            End If
        Next
        ' For example, fields "a","b","&" give "a*b*", which is trimmed to "a*b".
        If specif.ToString.EndsWith("*") Then : specif = specif.ToString.Remove(specif.ToString.Length - 1, 1) : End If
        Try
            ' Razdel is rebuilt only when it was non-empty on entry, joining the widened sections
            ' with "*".
            If Razdel <> "" Then
                Razdel = ""
                For I = 0 To Razdel_1.Length - 1
                    If I = 0 Then
                        Razdel = Razdel_1(I)
                    Else
                        Razdel = Razdel + "*" + Razdel_1(I)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Catch ex As Exception
        End Try
    End Sub


End Class
