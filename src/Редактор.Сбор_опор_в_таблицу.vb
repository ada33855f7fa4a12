' Fills DataGridView2 with one row for each visible block reference found on a given layer of the
' active drawing. Each row is built from the block's attributes, its dynamic block properties and
' its insertion point. MASSIV1 first rebuilds a named selection set through the CAD ActiveX
' interface, then walks that set. For each block it strips formatting codes from the number text,
' splits the text into a prefix and a number, builds a numeric sort key, and copies values into
' fixed columns, scaling lengths by Form1.MASHTAB and choosing some columns by Form1.progIDstr.
' After the walk, the grid is sorted by that key.
Imports System.Text.RegularExpressions

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imaliniy is the layer to collect from. Pusto is set to 1 when any collected block's number
    ''' text has no digits; otherwise it keeps the value the caller passed. Rows are appended to
    ''' whatever DataGridView2 already holds, and every error is swallowed, so a failure leaves the
    ''' rows added so far in place.
    ''' </summary>
    Sub MASSIV1(ByVal Imaliniy As String, ByRef Pusto As Integer)

        Try
            Dim Blok, colblock
            Dim txt As String = ""
            Dim I As Integer = 0

            colblock = Activdoc.SelectionSets


            ' A selection set name can exist only once in SelectionSets, so a set left by an
            ' earlier call must be removed before Add below reuses the name.
            For Each aBlock In colblock ' Находим старый выбор и удаляем его
                If aBlock.Name = "Brirolio7" Then

                    aBlock.Delete()
                    Exit For

                End If
            Next aBlock


            ' The filter pairs use DXF group codes. Code 0 limits the set to insertions, 8 limits
            ' it to the layer Imaliniy, and 2 limits it to block names matching the wildcard list:
            ' the named block or any anonymous `*U* block.
            Dim selectType(2) As Short
            Dim selectValue(2) As Object
            ReDim selectType(2)
            ReDim selectValue(2)
            selectType(0) = 0
            selectValue(0) = "insert"
            selectType(1) = 8
            selectValue(1) = Imaliniy
            selectType(2) = 2
            selectValue(2) = "Блок_Опора_Нилед,`*U*"
            Blok = Activdoc.SelectionSets.Add("Brirolio7")
            ' Mode 5 selects from the whole drawing rather than by point or window, so the point
            ' and window arguments are left out.
            Blok.Select(5, , , selectType, selectValue) 'иопользуем объявленные массивы

            Try

                ' When the name filter finds nothing, the set is rebuilt with only the type and
                ' layer filters, which takes every block reference on the layer. The empty set is
                ' deleted first because its name is reused.
                If Blok.Count = 0 Then

                    ReDim selectType(1)
                    ReDim selectValue(1)
                    selectType(0) = 0
                    selectValue(0) = "insert"
                    selectType(1) = 8
                    selectValue(1) = Imaliniy

                    Blok.Delete()
                    Blok = Activdoc.SelectionSets.Add("Brirolio7")
                    Blok.Select(5, , , selectType, selectValue)

                End If

            Catch ex As Exception


            End Try

            Try
                ' Each selected object advances the progress bar once, including objects that are
                ' skipped below.
                For Each Block2 In Blok
                    ToolStripProgressBar1.PerformStep()
                    If Block2.ObjectName = "AcDbBlockReference" Then
                        ' Blok is reused to hold the current block reference. The For Each already
                        ' holds its enumerator over the selection set, so the walk carries on over
                        ' the set.
                        Blok = Block2
                    Else
                        Continue For
                    End If

                    If Blok.Visible = False Then
                        Continue For
                    End If

                    ' These calls sit outside the per-block Try, so an error here ends the whole
                    ' loop, although the sort afterwards still runs.
                    Dim Atributs = Blok.GetAttributes
                    Dim Dinamic As Object = Blok.GetDynamicBlockProperties
                    Dim POINT = Blok.Insertionpoint

                    ' NOVIYBlock is a class member. It is 1 only for blocks that report exactly 60
                    ' dynamic properties, which turns on the extra width rule for column 14.
                    If Dinamic.Length = 60 Then
                        NOVIYBlock = 1
                    Else
                        NOVIYBlock = 0
                    End If

                    Try
                        ' Attribute 1 is multiline text. The part before the first \P becomes the
                        ' number text, and the part after it goes to column 10.
                        txt = Atributs(1).TextString

                        Try


                            ' Each \W formatting code is cut through the next ";", or the next
                            ' "}" when no ";" follows. If the cut throws, the rest of the text is
                            ' kept as is.
                            While txt.Contains("\W")
                                Dim IX1 As Integer
                                Dim IX2 As Integer
                                IX1 = txt.IndexOf("\W")
                                If txt.IndexOf(";", IX1) >= 0 Then
                                    IX2 = txt.IndexOf(";", IX1)
                                Else
                                    IX2 = txt.IndexOf("}", IX1)
                                End If


                                txt = txt.Remove(IX1, IX2 - IX1 + 1)
                            End While
                        Catch ex As Exception

                        End Try

                        ' Everything from the first \P onwards is cut, then {\L and closing braces
                        ' are removed, so "{\LA12}\Pxyz" becomes "A12". With no \P, IndexOf gives
                        ' -1 and Remove throws, so the block is skipped before any row is added.
                        txt = txt.Remove(txt.IndexOf("\P"), txt.Length - txt.IndexOf("\P")).Replace("{\L", "").Replace("}", "")


                        If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            ' On these two hosts the %%U code is removed as well.
                            txt = txt.Replace("%%U", "")
                        End If


                        Dim NomerTxt As String = txt
                        ' Collects each run of digits in order, so "A-12/3" yields "12" and "3".
                        Dim Cifry() As String = (From M As Match In System.Text.RegularExpressions.Regex.Matches(NomerTxt, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                        ' The row is created only here, so an error further on leaves a partly
                        ' filled row in the grid.
                        DataGridView2.Rows.Add()
                        DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = (Blok.Handle)

                        ' With one number, column 2 gets the text with that digit run removed
                        ' wherever it occurs, and column 3 gets the number, so "A12" gives "A" and
                        ' "12".
                        If Cifry.Length = 1 Then

                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = NomerTxt.Replace(Cifry(0), "")
                            DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = Cifry(0)

                        Else
                            ' With no digits, the whole text goes to column 2, column 3 stays
                            ' empty and Pusto is raised for the caller.
                            If Cifry.Length = 0 Then
                                Pusto = 1
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = NomerTxt
                            Else


                                ' With two or more numbers, column 2 takes the text before the
                                ' first number and column 3 the text with that prefix removed, so
                                ' "A-12/3" gives "A-" and "12/3". Text that starts with a digit
                                ' leaves column 2 empty.
                                If NomerTxt.IndexOf(Cifry(0)) <> 0 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = NomerTxt.Substring(0, NomerTxt.IndexOf(Cifry(0)))
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = NomerTxt.Replace(NomerTxt.Substring(0, NomerTxt.IndexOf(Cifry(0))), "")

                                Else
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = ""
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = NomerTxt
                                End If
                            End If


                        End If
                        ' Column 38 packs up to three numbers into one sort key: n becomes
                        ' n*100000, a and b become a*100000+b, and a, b and c become
                        ' a*100000+b*1000+c. For example, "12/3" gives 1200003 and "5-2-7" gives
                        ' 502007. Any other count gives 1.
                        If Cifry.Length = 1 Then


                            ' A first number of 21475 or more overflows Integer here and throws,
                            ' which skips the rest of the row.
                            DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CInt((Cifry(0))) * 100000
                        End If
                        If Cifry.Length = 2 Then


                            DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CInt((Cifry(0))) * 100000 + CInt((Cifry(1)))

                        End If
                        If Cifry.Length = 3 Then


                            DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = CInt((Cifry(0))) * 100000 + CInt((Cifry(1))) * 1000 + CInt((Cifry(2)))

                        End If
                        If Cifry.Length <> 1 And Cifry.Length <> 2 And Cifry.Length <> 3 Then
                            DataGridView2.Item(38, DataGridView2.RowCount - 1).Value = 1
                        End If


                        ' Column 5 records the layer that the block was collected from, and column
                        ' 6 starts empty.
                        DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Atributs(4).TextString
                        DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = Imaliniy
                        DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = ""
                        ' Column 7 is filled only when attribute 6 holds one of the two line
                        ' names; otherwise it stays empty. Both host branches act the same way.
                        Try
                            If Form1.progIDstr = "AutoCAD.Application" Then
                                If Atributs(6).TextString = "Магистральная линия" Or Atributs(6).TextString = "Ответвительная линия" Then

                                    DataGridView2.Item(7, DataGridView2.RowCount - 1).Value = Atributs(6).TextString

                                End If
                            End If

                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                If Atributs(6).TextString = "Магистральная линия" Or Atributs(6).TextString = "Ответвительная линия" Then

                                    DataGridView2.Item(7, DataGridView2.RowCount - 1).Value = Atributs(6).TextString

                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Atributs(2).TextString
                        Dim D8$ = ""
                        Try

                            ' D8 starts empty and is what column 9 receives, so if OBRVIN throws,
                            ' the empty value is written.
                            Form1.OBRVIN(Atributs, Atributs(2).TextString, D8)

                        Catch ex As Exception

                        End Try


                        DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = D8

                        ' Column 10 takes the raw attribute text after the first \P, with its
                        ' formatting codes kept.
                        DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = Atributs(1).TextString.ToString.Remove(0, Atributs(1).TextString.ToString.IndexOf("\P") + 2)
                        Dim BP(2) As Double
                        Dim BP0(2) As Double
                        ' The end point lies Dinamic(0) away from the insertion point in the
                        ' direction Dinamic(1), taken as radians by Math.Cos and Math.Sin. For
                        ' example, point (10, 20) with 5 and 0 gives (15, 20). Z is set to 0.
                        BP = POINT
                        BP(2) = 0
                        BP0(0) = BP(0) + Dinamic(0).value * Math.Cos(Dinamic(1).value)
                        BP0(1) = BP(1) + Dinamic(0).value * Math.Sin(Dinamic(1).value)
                        BP0(2) = 0
                        ' Coordinates are written as "x; y" with four decimals, using the current
                        ' culture's decimal separator.
                        DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Format((BP(0)), "0.0000") & "; " & Format((BP(1)), "0.0000")
                        DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Format((BP0(0)), "0.0000") & "; " & Format((BP0(1)), "0.0000")


                        DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = Atributs(3).TextString

                        Try

                            ' Columns 14 and 15 show Dinamic(15) and Dinamic(13) as
                            ' value*1000/MASHTAB. Checking value*MASHTAB < 300 is the same as
                            ' checking whether the raw value is under 0.3, whatever the scale. For
                            ' example, 0.25 becomes 250/MASHTAB and is then zeroed.
                            DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(Dinamic(15).value * 1000 / Form1.MASHTAB)
                            If CDbl(DataGridView2.Item(14, DataGridView2.RowCount - 1).Value) * Form1.MASHTAB < 300 Then
                                DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = "0"
                            End If
                            DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = CStr(Dinamic(13).value * 1000 / Form1.MASHTAB)
                            If CDbl(DataGridView2.Item(15, DataGridView2.RowCount - 1).Value) * Form1.MASHTAB < 300 Then
                                DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = "0"
                            End If
                            ' For 60-property blocks with a nonzero column 14, the rule applies
                            ' when Dinamic(52) plus a 0.1 tolerance reaches twice Dinamic(15).
                            ' Column 14 then takes Dinamic(52) instead. The one exception is when
                            ' Dinamic(54) falls short of that and column 15 is "0"; then the
                            ' Dinamic(15) value is kept.
                            If NOVIYBlock = 1 Then
                                If DataGridView2.Item(14, DataGridView2.RowCount - 1).Value <> "0" Then
                                    If Dinamic(52).value + 0.1 >= 2 * Dinamic(15).value Then
                                        If Dinamic(54).value + 0.1 >= 2 * Dinamic(15).value Then

                                            DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(Dinamic(52).value * 1000 / Form1.MASHTAB)


                                        Else
                                            If DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = "0" Then


                                                DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(Dinamic(15).value * 1000 / Form1.MASHTAB)

                                            Else

                                                DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = CStr(Dinamic(52).value * 1000 / Form1.MASHTAB)
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Catch ex As Exception

                        End Try
                        ' Column 16 is the Dinamic(0) distance divided by MASHTAB, shown with one
                        ' decimal.
                        DataGridView2.Item(16, DataGridView2.RowCount - 1).Value = Format((CDbl(Dinamic(0).value) / Form1.MASHTAB), "0.0")
                        ' Tags carry attribute texts alongside the shown values: attribute 17 for
                        ' both coordinate cells, and attribute 16 for columns 13 and 14.
                        DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag = Atributs(17).TextString
                        DataGridView2.Item(12, DataGridView2.RowCount - 1).Tag = Atributs(17).TextString
                        DataGridView2.Item(13, DataGridView2.RowCount - 1).Tag = Atributs(16).TextString
                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Tag = Atributs(16).TextString


                        ' Columns 18 to 25 are filled only for the three named hosts and stay
                        ' unset under any other progIDstr. Attribute 7 goes to columns 18 and 20,
                        ' and attribute 8 to columns 19 and 22.
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = Atributs(7).TextString
                            DataGridView2.Item(20, DataGridView2.RowCount - 1).Value = Atributs(7).TextString
                            DataGridView2.Item(19, DataGridView2.RowCount - 1).Value = Atributs(8).TextString
                            DataGridView2.Item(22, DataGridView2.RowCount - 1).Value = Atributs(8).TextString

                            Try

                                DataGridView2.Item(19, DataGridView2.RowCount - 1).Tag = Atributs(13).TextString
                                DataGridView2.Item(22, DataGridView2.RowCount - 1).Tag = Atributs(13).TextString
                            Catch ex As Exception

                            End Try
                            ' An empty attribute 9 is written as "0" in columns 21 and 23.
                            If Atributs(9).TextString = "" Then
                                DataGridView2.Item(21, DataGridView2.RowCount - 1).Value = "0"
                                DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = "0"

                            Else
                                DataGridView2.Item(21, DataGridView2.RowCount - 1).Value = Atributs(9).TextString
                                DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = Atributs(9).TextString

                            End If
                            Try
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = Atributs(11).TextString
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = Dinamic(23).value

                            Catch ex As Exception

                            End Try

                        End If

                        ' Makes the same assignments as the branch above, for the other two hosts.
                        If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then

                            DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = Atributs(7).TextString
                            DataGridView2.Item(20, DataGridView2.RowCount - 1).Value = Atributs(7).TextString
                            DataGridView2.Item(19, DataGridView2.RowCount - 1).Value = Atributs(8).TextString
                            DataGridView2.Item(22, DataGridView2.RowCount - 1).Value = Atributs(8).TextString
                            Try

                                DataGridView2.Item(19, DataGridView2.RowCount - 1).Tag = Atributs(13).TextString
                                DataGridView2.Item(22, DataGridView2.RowCount - 1).Tag = Atributs(13).TextString
                            Catch ex As Exception

                            End Try
                            If Atributs(9).TextString = "" Then
                                DataGridView2.Item(21, DataGridView2.RowCount - 1).Value = "0"
                                DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = "0"

                            Else
                                DataGridView2.Item(21, DataGridView2.RowCount - 1).Value = Atributs(9).TextString
                                DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = Atributs(9).TextString

                            End If
                            Try
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = Atributs(11).TextString
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = Dinamic(23).value

                            Catch ex As Exception

                            End Try
                        End If

                        Try

                            DataGridView2.Item(28, DataGridView2.RowCount - 1).Value = "0"
                            ' Column 29 starts as a copy of the end coordinates from column 12,
                            ' and column 28 starts at "0".
                            DataGridView2.Item(29, DataGridView2.RowCount - 1).Value = DataGridView2.Item(12, DataGridView2.RowCount - 1).Value
                        Catch ex As Exception

                        End Try

                        ' Column 39 repeats Dinamic(23) and is written under every host. It is the
                        ' last step, so a failure here loses only this cell.
                        DataGridView2.Item(39, DataGridView2.RowCount - 1).Value = Dinamic(23).value
                    Catch ex As Exception
                    End Try

                Next Block2
            Catch ex As Exception

            End Try
            Try
                ' All rows are ordered by the column 38 key, including any that were in the grid
                ' before this call. Blocks with key 1 therefore sort ahead of numbered ones.
                DataGridView2.Sort(DataGridView2.Columns.Item(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

End Class
