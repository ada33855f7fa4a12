' Builds the output specification grid DataGridView130 from up to ten item categories.
' DataGridView23 serves as a staging grid: it is cleared, VIVKATEGORIA2 is called for each
' category, and the rows it then holds are copied out. Form-level flags control the layout. SORT2
' = "1" groups the output under section header rows taken from RAZDELgot, and SORT1 = "1" sorts
' the staged rows by column 1. SORT3 = "1" numbers each category as its own block, while other
' values number all categories of a section as one block. Category order follows the '^'-separated
' list in KATEGORIA, and the running number nomer is passed ByRef so the caller sees it advanced.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each category arrives as a collection object plus its count, and a count of 0 skips that
    ''' category whatever the collection holds. All arguments are ByRef, but within this method only
    ''' nomer is assigned.
    ''' </summary>
    Sub VIVOD2(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)

        ' Any exception ends the whole build silently. Rows already added to DataGridView130 stay,
        ' so a failure leaves a partial specification rather than none.
        Try
            Dim RAZD1 As String = ""
            Dim RAZD As String = ""
            Dim i, j, z As Integer

            ' In section mode the output is split into blocks, one per distinct name in RAZDELgot,
            ' each followed by that section's categories.
            If SORT2 = "1" Then
                Dim mas As String()
                mas = RAZDEL.Split(CType("^", Char))
                Dim mas2 As String()
                mas2 = RAZDELgot.Split(CType("^", Char))

                ' Each entry of mas2 is compared by exact string equality with every earlier
                ' entry, and only the first occurrence of a name is processed, so "A^B^A" gives
                ' two sections, A then B.
                For i = 0 To mas2.Length - 1
                    Dim ff As Integer = 0

                    ' The inner loop covers only indexes below i, so the first entry is always
                    ' processed, and ff stays 0 unless an earlier copy is found.
                    For j = 0 To i - 1
                        If mas2(i) = mas2(j) Then
                            ff = 1
                        End If

                    Next

                    If ff = 0 Then
                        ' The staging grid is cleared once per section, so rows staged for one
                        ' section do not carry into the next.
                        Me.DataGridView23.Rows.Clear()
                        RAZD = mas2(i)
                        ' An empty section name gets no pink header; its items follow the previous
                        ' block directly, with the yellow heading when SORT3 is not "1".
                        If RAZD <> "" Then


                            Try
                                ' A pink last row means the previous section header got no items
                                ' below it, so that row is reused for this section instead of
                                ' adding another. A new row is numbered only when SORT3 = "0"; for
                                ' example, nomer 2 becomes 3 and the header shows "3".
                                If Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Style.BackColor <> Color.FromArgb(255, 192, 192) Then

                                    Me.DataGridView130.Rows.Add()

                                    If SORT3 = "0" Then
                                        nomer += 1
                                    End If
                                End If
                                If SORT3 = "0" Then
                                    Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Value = CStr(nomer)
                                End If
                                ' The section name goes into column 1 and overwrites the name left
                                ' in a reused header row.
                                Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Value = RAZD
                                ' Every cell of the header is coloured pink, because that colour
                                ' is the marker tested above and after the section loop to find
                                ' headers with nothing below them.
                                For z = 0 To Me.DataGridView130.ColumnCount - 1
                                    Me.DataGridView130(z, Me.DataGridView130.Rows.Count() - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next

                                Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                ' Columns 8 and 11 are set to DBNull, so the header row carries no
                                ' value in those columns.
                                Me.DataGridView130(8, Me.DataGridView130.RowCount - 1).Value = DBNull.Value
                                Me.DataGridView130(11, Me.DataGridView130.RowCount - 1).Value = DBNull.Value

                            Catch ex As Exception

                            End Try
                        End If

                        Dim mas1 As String()

                        ' The loop below starts at index 1, so text before the first '^' never
                        ' counts as a category. With no '^' at all the loop does not run, and the
                        ' section gets no items.
                        mas1 = KATEGORIA.Split(CType("^", Char))

                        For ii As Integer = 1 To mas1.Length - 1
                            Dim kolpak As Integer
                            kolpak = 0


                            ' The ten checks compare against fixed names, so at most one matches
                            ' per entry. A name outside this set matches none but still counts
                            ' toward reaching the last index. kolpak records whether a call was
                            ' made for this entry.
                            If mas1(ii) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then

                                    VIVKATEGORIA2(nomer, ZHB, ZHBKol, "Железобетонные элементы", RAZD)
                                    kolpak = 1
                                End If

                            End If
                            If mas1(ii) = "Деревянные изделия" Then
                                If DEREVOKol <> 0 Then

                                    VIVKATEGORIA2(nomer, DEREVO, DEREVOKol, "Деревянные изделия", RAZD)
                                    kolpak = 1
                                End If

                            End If
                            If mas1(ii) = "Металлические конструкции" Then
                                If STALKol <> 0 Then
                                    VIVKATEGORIA2(nomer, STAL, STALKol, "Металлические конструкции", RAZD)
                                    kolpak = 1
                                End If

                            End If
                            If mas1(ii) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then

                                    VIVKATEGORIA2(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", RAZD)
                                    kolpak = 1
                                End If

                            End If
                            If mas1(ii) = "Линейная арматура" Then
                                If ARMKol <> 0 Then

                                    VIVKATEGORIA2(nomer, ARM, ARMKol, "Линейная арматура", RAZD)
                                    kolpak = 1
                                End If

                            End If
                            If mas1(ii) = "Материалы" Then
                                If MATERKol <> 0 Then

                                    VIVKATEGORIA2(nomer, MATER, MATERKol, "Материалы", RAZD)
                                    kolpak = 1
                                End If

                            End If


                            If mas1(ii) = "Стандартные изделия" Then
                                If STANDARTKol <> 0 Then

                                    VIVKATEGORIA2(nomer, STANDART, STANDARTKol, "Стандартные изделия", RAZD)
                                    kolpak = 1
                                End If

                            End If

                            If mas1(ii) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then

                                    VIVKATEGORIA2(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", RAZD)
                                    kolpak = 1
                                End If

                            End If

                            If mas1(ii) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then

                                    VIVKATEGORIA2(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", RAZD)
                                    kolpak = 1
                                End If

                            End If


                            If mas1(ii) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then

                                    VIVKATEGORIA2(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", RAZD)
                                    kolpak = 1
                                End If

                            End If

                            ' kol is the sub-number after the dot and restarts at 1 for every
                            ' category entry.
                            Dim kol As Integer = 1

                            ' Sorting follows each category's call. With SORT3 other than "1", the
                            ' final copy therefore sees all staged rows of the section ordered
                            ' together by column 1.
                            If SORT1 = "1" Then
                                Me.DataGridView23.Sort(Me.DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If

                            ' SORT3 = "1" copies the staged rows after each category that made a
                            ' call, so each such category gets its own number. For example, with
                            ' nomer 3, a category staging 2 rows is written as 3.1 and 3.2, and
                            ' nomer becomes 4.
                            If SORT3 = "1" Then

                                If kolpak = 1 Then

                                    For rot2 As Integer = 0 To Me.DataGridView23.Rows.Count - 1
                                        Me.DataGridView130.Rows.Add()
                                        ' The number text is "nomer.kol", for example "4.2" for
                                        ' the second row of block 4.
                                        Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Value = CStr(nomer) + "." & CStr(kol)
                                        ' Columns 1 to 7 and 9 are copied, and the Tag of column 1
                                        ' travels with its value; column 8 is not copied.
                                        Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(1, rot2).Value
                                        Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Tag = Me.DataGridView23(1, rot2).Tag
                                        Me.DataGridView130(2, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(2, rot2).Value
                                        Me.DataGridView130(3, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(3, rot2).Value
                                        Me.DataGridView130(4, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(4, rot2).Value
                                        Me.DataGridView130(5, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(5, rot2).Value
                                        Me.DataGridView130(6, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(6, rot2).Value
                                        Me.DataGridView130(7, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(7, rot2).Value
                                        Me.DataGridView130(9, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(9, rot2).Value

                                        ' An empty column 10 is written as "" and also sets column
                                        ' 11 to DBNull; otherwise only column 10 is copied, and
                                        ' column 11 keeps what the new row holds. Under VB's
                                        ' late-bound comparison, a cell holding Nothing also
                                        ' counts as "".
                                        If Me.DataGridView23(10, rot2).Value = "" Then
                                            Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = ""

                                            Me.DataGridView130(11, Me.DataGridView130.RowCount() - 1).Value = DBNull.Value
                                        Else

                                            Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(10, rot2).Value
                                        End If
                                        kol = kol + 1
                                    Next
                                    ' nomer advances only if something was staged, so a category
                                    ' whose call left the staging grid empty does not use up a
                                    ' number.
                                    If Me.DataGridView23.Rows.Count <> 0 Then

                                        nomer += 1
                                    End If


                                End If
                            Else
                                ' Other SORT3 values defer the copy to the last category entry, so
                                ' every staged row of the section is numbered under one nomer, for
                                ' example 3.1, 3.2, 3.3. nomer is not advanced here; in section
                                ' mode it advances when the next pink header row is added.
                                If ii = mas1.Length - 1 Then

                                    ' The yellow "Спецификация ВЛ:" heading is added only for the
                                    ' unnamed section and only when rows follow. It takes the
                                    ' plain number nomer, matching the sub-numbers written below
                                    ' it.
                                    If (Me.DataGridView23.RowCount <> 0 And RAZD = "") Then

                                        Try

                                            Me.DataGridView130.Rows.Add()
                                            Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Value = CStr(nomer)
                                            Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Value = "Спецификация ВЛ:"
                                            Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Style.BackColor = Color.Yellow
                                            Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            Me.DataGridView130(8, Me.DataGridView130.RowCount - 1).Value = DBNull.Value
                                            Me.DataGridView130(11, Me.DataGridView130.RowCount - 1).Value = DBNull.Value

                                        Catch ex As Exception

                                        End Try
                                    End If


                                    ' This copy runs even if the heading's Try failed, and with
                                    ' zero staged rows it adds nothing.
                                    For rot2 As Integer = 0 To Me.DataGridView23.Rows.Count - 1


                                        Me.DataGridView130.Rows.Add()
                                        Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Value = CStr(nomer) + "." & CStr(kol)
                                        Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(1, rot2).Value
                                        Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Tag = Me.DataGridView23(1, rot2).Tag
                                        Me.DataGridView130(2, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(2, rot2).Value
                                        Me.DataGridView130(3, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(3, rot2).Value
                                        Me.DataGridView130(4, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(4, rot2).Value
                                        Me.DataGridView130(5, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(5, rot2).Value
                                        Me.DataGridView130(6, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(6, rot2).Value
                                        Me.DataGridView130(7, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(7, rot2).Value
                                        Me.DataGridView130(9, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(9, rot2).Value
                                        If Me.DataGridView23(10, rot2).Value = "" Then
                                            Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = ""

                                            Me.DataGridView130(11, Me.DataGridView130.RowCount() - 1).Value = DBNull.Value
                                        Else
                                            Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(10, rot2).Value
                                        End If


                                        kol = kol + 1
                                    Next

                                End If
                            End If

                        Next
                    End If

                Next

                ' After all sections, a trailing pink header with no items below it is removed, so
                ' the specification never ends on an empty section.
                If Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then


                    Me.DataGridView130.Rows.RemoveAt(Me.DataGridView130.Rows.Count() - 1)
                End If

            Else

                ' Without sections the staging grid is cleared once, and all categories feed a
                ' single block.
                Me.DataGridView23.Rows.Clear()
                Dim mas1 As String()

                mas1 = KATEGORIA.Split(CType("^", Char))

                ' Same category walk as in section mode, but RAZD1 stays "" throughout, so
                ' VIVKATEGORIA2 always receives an empty section name here.
                For ii As Integer = 1 To mas1.Length - 1
                    Dim kolpak As Integer
                    kolpak = 0


                    If mas1(ii) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then

                            VIVKATEGORIA2(nomer, ZHB, ZHBKol, "Железобетонные элементы", RAZD1)
                            kolpak = 1
                        End If

                    End If
                    If mas1(ii) = "Деревянные изделия" Then
                        If DEREVOKol <> 0 Then

                            VIVKATEGORIA2(nomer, DEREVO, DEREVOKol, "Деревянные изделия", RAZD1)
                            kolpak = 1
                        End If

                    End If
                    If mas1(ii) = "Металлические конструкции" Then
                        If STALKol <> 0 Then
                            VIVKATEGORIA2(nomer, STAL, STALKol, "Металлические конструкции", RAZD1)
                            kolpak = 1
                        End If

                    End If
                    If mas1(ii) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then

                            VIVKATEGORIA2(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", RAZD1)
                            kolpak = 1
                        End If

                    End If
                    If mas1(ii) = "Линейная арматура" Then
                        If ARMKol <> 0 Then

                            VIVKATEGORIA2(nomer, ARM, ARMKol, "Линейная арматура", RAZD1)
                            kolpak = 1
                        End If

                    End If
                    If mas1(ii) = "Материалы" Then
                        If MATERKol <> 0 Then

                            VIVKATEGORIA2(nomer, MATER, MATERKol, "Материалы", RAZD1)
                            kolpak = 1
                        End If

                    End If


                    If mas1(ii) = "Стандартные изделия" Then
                        If STANDARTKol <> 0 Then

                            VIVKATEGORIA2(nomer, STANDART, STANDARTKol, "Стандартные изделия", RAZD1)
                            kolpak = 1
                        End If

                    End If

                    If mas1(ii) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then

                            VIVKATEGORIA2(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", RAZD1)
                            kolpak = 1
                        End If

                    End If

                    If mas1(ii) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then

                            VIVKATEGORIA2(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", RAZD1)
                            kolpak = 1
                        End If

                    End If


                    If mas1(ii) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then

                            VIVKATEGORIA2(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", RAZD1)
                            kolpak = 1
                        End If

                    End If

                    Dim kol As Integer = 1

                    If SORT1 = "1" Then
                        Me.DataGridView23.Sort(Me.DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If

                    ' Unlike section mode, nomer advances after every category that made a call,
                    ' even when nothing was staged.
                    If SORT3 = "1" Then

                        If kolpak = 1 Then

                            For rot2 As Integer = 0 To Me.DataGridView23.Rows.Count - 1
                                Me.DataGridView130.Rows.Add()
                                Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Value = CStr(nomer) + "." & CStr(kol)
                                Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(1, rot2).Value
                                Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Tag = Me.DataGridView23(1, rot2).Tag
                                Me.DataGridView130(2, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(2, rot2).Value
                                Me.DataGridView130(3, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(3, rot2).Value
                                Me.DataGridView130(4, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(4, rot2).Value
                                Me.DataGridView130(5, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(5, rot2).Value
                                Me.DataGridView130(6, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(6, rot2).Value
                                Me.DataGridView130(7, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(7, rot2).Value
                                Me.DataGridView130(9, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(9, rot2).Value
                                If Me.DataGridView23(10, rot2).Value = "" Then
                                    Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = ""

                                    Me.DataGridView130(11, Me.DataGridView130.RowCount() - 1).Value = DBNull.Value
                                Else
                                    Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(10, rot2).Value
                                End If

                                kol = kol + 1
                            Next
                            nomer += 1
                        End If
                    Else
                        ' As in section mode, the copy waits for the last category entry, so one
                        ' number covers every staged row.
                        If ii = mas1.Length - 1 Then

                            ' Without sections the yellow heading is added whenever rows are
                            ' staged, since there is no section name to test.
                            If (Me.DataGridView23.RowCount <> 0) Then

                                Try

                                    Me.DataGridView130.Rows.Add()
                                    Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Value = CStr(nomer)
                                    Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Value = "Спецификация ВЛ:"
                                    Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Style.BackColor = Color.Yellow
                                    Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    Me.DataGridView130(8, Me.DataGridView130.RowCount - 1).Value = DBNull.Value
                                    Me.DataGridView130(11, Me.DataGridView130.RowCount - 1).Value = DBNull.Value

                                Catch ex As Exception

                                End Try
                            End If

                            ' Columns are copied exactly as in the other three copy loops; keep
                            ' all four in step when changing the column layout.
                            For rot2 As Integer = 0 To Me.DataGridView23.Rows.Count - 1

                                Me.DataGridView130.Rows.Add()
                                Me.DataGridView130(0, Me.DataGridView130.Rows.Count() - 1).Value = CStr(nomer) + "." & CStr(kol)
                                Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(1, rot2).Value
                                Me.DataGridView130(1, Me.DataGridView130.Rows.Count() - 1).Tag = Me.DataGridView23(1, rot2).Tag
                                Me.DataGridView130(2, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(2, rot2).Value
                                Me.DataGridView130(3, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(3, rot2).Value
                                Me.DataGridView130(4, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(4, rot2).Value
                                Me.DataGridView130(5, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(5, rot2).Value
                                Me.DataGridView130(6, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(6, rot2).Value
                                Me.DataGridView130(7, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(7, rot2).Value
                                Me.DataGridView130(9, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(9, rot2).Value
                                ' The empty check on column 10 decides whether column 11 is set to
                                ' DBNull, the same rule as in the other copy loops.
                                If Me.DataGridView23(10, rot2).Value = "" Then
                                    Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = ""

                                    Me.DataGridView130(11, Me.DataGridView130.RowCount() - 1).Value = DBNull.Value
                                Else
                                    Me.DataGridView130(10, Me.DataGridView130.Rows.Count() - 1).Value = Me.DataGridView23(10, rot2).Value
                                End If


                                kol = kol + 1
                            Next
                        End If
                    End If
                Next

            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
