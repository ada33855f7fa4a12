Partial Public Class Form2
    ' PVIVOD1 as in its twin Form200 (Form200.13.vb), writing this form's DataGridView5.
    Public Sub PVIVOD1(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer,
                           ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object,
                           ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception ends the build silently and leaves the rows already added in
        ' DataGridView5.
        Try
            Dim PRAZDELstr As String = ""
            Dim PRAZDELstr1 As String = ""
            If PSORT2 = "1" Then

                Dim PRAZDELmass As String()
                PRAZDELmass = PRAZDEL.Split("^"c)
                Dim PRAZDELgotmass As String()
                ' Sections come from PRAZDELgot split on "^"; e.g. "A^B^A" yields A and then B,
                ' each once, in first-seen order.
                PRAZDELgotmass = PRAZDELgot.Split("^"c)
                Dim razdel1 As Integer
                For razdel1 = 0 To PRAZDELgotmass.Length - 1
                    Dim pusto As Integer = 0
                    Dim PRAZDELgott As Integer
                    ' Only the first occurrence of a section name is processed; later duplicates
                    ' are skipped whole, categories included.
                    For PRAZDELgott = 0 To razdel1 - 1
                        If PRAZDELgotmass(razdel1) = PRAZDELgotmass(PRAZDELgott) Then
                            pusto = 1
                        End If
                    Next
                    If pusto = 0 Then
                        ' DataGridView23 is emptied once per section, not once per category.
                        DataGridView23.Rows.Clear()
                        PRAZDELstr1 = PRAZDELgotmass(razdel1)
                        ' An empty section name gets no pink header, but its categories still run,
                        ' with the yellow header when PSORT3 is not "1".
                        If PRAZDELstr1 <> "" Then
                            Try
                                ' The pink colour 255,192,192 marks a section header row, so this
                                ' test, the painting below and the final cleanup must all use the
                                ' same colour. If the last row is already a pink header, the
                                ' previous section produced no items. That row is then overwritten
                                ' instead of a new one being added, and nomer is not advanced,
                                ' which keeps the numbers contiguous. If the grid has no rows, the
                                ' index -1 throws and the catch skips this header.
                                If DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                    DataGridView5.Rows.Add()
                                    ' Only PSORT3 = "0" numbers the section header. With "1" the
                                    ' categories take the numbers, and any other value leaves the
                                    ' header unnumbered. Example: nomer 0 gives header "1" and
                                    ' items "1.1", "1.2".
                                    If PSORT3 = "0" Then
                                        nomer = nomer + 1
                                    End If
                                End If

                                If PSORT3 = "0" Then
                                    DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                End If
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = PRAZDELstr1
                                ' Every cell is painted so that column 0 carries the marker tested
                                ' above and in the final cleanup.
                                For iii = 0 To DataGridView5.ColumnCount - 1
                                    DataGridView5.Item(iii, DataGridView5.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next

                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                ' Header rows hold DBNull in columns 8 and 11 instead of values.
                                DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value

                                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value


                            Catch ex As Exception

                            End Try
                        End If
                        Dim SpecMaterial As String()
                        ' Category order follows PKATEGORIA, not the order of the parameters.
                        ' Element 0 of the split is never read, so a string without "^" emits
                        ' nothing.
                        SpecMaterial = PKATEGORIA.Split("^"c)
                        Dim iii1 As Integer
                        For iii1 = 1 To SpecMaterial.Length - 1
                            Dim korreq As Integer = 0

                            If SpecMaterial(iii1) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If


                            If SpecMaterial(iii1) = "Деревянные изделия" Then
                                If DEREVOKol <> 0 Then
                                    PVIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Металлические конструкции" Then
                                If STALKol <> 0 Then
                                    PVIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Линейная арматура" Then
                                If ARMKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Материалы" Then
                                If MATERKol <> 0 Then
                                    PVIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Стандартные изделия" Then
                                If STANDARTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then
                                    PVIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then
                                    PVIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            ' Sub-item numbering restarts at 1 for each category.
                            Dim jjj1 As Integer = 1
                            ' The sort reorders every row DataGridView23 holds at this point,
                            ' before the copy below.
                            If PSORT1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If

                            ' In per-category mode, each emitted category becomes group nomer and
                            ' its rows are numbered nomer.1, nomer.2 and so on, e.g. "3.1".
                            If PSORT3 = "1" Then
                                If korreq = 1 Then
                                    For iii2 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView5.Rows.Add()
                                        DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & jjj1
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag
                                        DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                        DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                        DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                        DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                        DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                        DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                        DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value

                                        ' Column 8 is never copied. When column 10 is empty,
                                        ' column 11 is set to DBNull; otherwise column 11 keeps
                                        ' whatever the new row holds. Under VB string comparison a
                                        ' Nothing value also equals "".
                                        If DataGridView23.Item(10, iii2).Value = "" Then
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                        End If
                                        jjj1 = jjj1 + 1
                                    Next
                                    ' nomer only advances when the group actually received rows,
                                    ' so an empty result does not use up a number.
                                    If DataGridView23.Rows.Count <> 0 Then
                                        nomer += 1
                                    End If
                                End If

                            Else
                                ' In combined mode the copy runs once, on the last category
                                ' element, so all rows collected for the section land under one
                                ' number.
                                If iii1 = SpecMaterial.Length - 1 Then


                                    ' The yellow "Спецификация ВЛ:" header is added only for the
                                    ' empty section name, because a named section already has its
                                    ' pink header numbered nomer. nomer is not advanced after
                                    ' these items; a following section header advances it when it
                                    ' adds a row.
                                    If DataGridView23.RowCount <> 0 And PRAZDELstr1 = "" Then
                                        Try
                                            DataGridView5.Rows.Add()
                                            DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    For iii2 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView5.Rows.Add()
                                        DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & jjj1
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag

                                        DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                        DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                        DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                        DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                        DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                        DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                        DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value
                                        If DataGridView23.Item(10, iii2).Value = "" Then
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                        End If
                                        jjj1 = jjj1 + 1
                                    Next
                                End If

                            End If
                        Next
                    End If

                Next


                ' A trailing pink header means the last section produced no items, so it is
                ' removed and no empty group remains at the end.
                If DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView5.Rows.RemoveAt(DataGridView5.Rows.Count - 1)
                End If

            Else

                ' In the ungrouped path there is one pass over the categories, with an empty
                ' section name passed on.
                DataGridView23.Rows.Clear()


                Dim SpecMaterial As String()
                SpecMaterial = PKATEGORIA.Split("^"c)
                Dim iii1 As Integer
                For iii1 = 1 To SpecMaterial.Length - 1
                    Dim korreq As Integer = 0

                    If SpecMaterial(iii1) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then
                            PVIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDELstr)
                            korreq = 1
                        End If
                    End If


                    If SpecMaterial(iii1) = "Деревянные изделия" Then
                        If DEREVOKol <> 0 Then
                            PVIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Металлические конструкции" Then
                        If STALKol <> 0 Then
                            PVIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then
                            PVIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Линейная арматура" Then
                        If ARMKol <> 0 Then
                            PVIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Материалы" Then
                        If MATERKol <> 0 Then
                            PVIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Стандартные изделия" Then
                        If STANDARTKol <> 0 Then
                            PVIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then
                            PVIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then
                            PVIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then
                            PVIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    Dim jjj1 As Integer = 1
                    If PSORT1 = "1" Then
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If

                    If PSORT3 = "1" Then
                        If korreq = 1 Then
                            For iii2 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & jjj1
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag
                                DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value
                                If DataGridView23.Item(10, iii2).Value = "" Then
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                End If

                                jjj1 = jjj1 + 1
                            Next
                            ' Unlike the sectioned path, nomer advances whenever a category was
                            ' emitted, even if DataGridView23 ended up empty.
                            nomer += 1
                        End If

                    Else
                        ' This is the same single copy on the last category as in the sectioned
                        ' path. The yellow header takes nomer unchanged, and nomer is not advanced
                        ' afterwards.
                        If iii1 = SpecMaterial.Length - 1 Then
                            If DataGridView23.RowCount <> 0 Then
                                Try
                                    DataGridView5.Rows.Add()
                                    DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Catch ex As Exception

                                End Try

                            End If
                            For iii2 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & jjj1
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag

                                DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value
                                If DataGridView23.Item(10, iii2).Value = "" Then
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                End If

                                jjj1 = jjj1 + 1
                            Next

                        End If

                    End If

                Next

            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
