' Handles the menu command that takes the selected wire out of the calculation and brings the
' dependent views back in line with the wires that remain. DataGridView8 lists the wires. The
' shared MASPROVOD array holds one "^"-separated record per wire at the same index, and the shared
' rr marks the wire whose properties DataGridView9 shows. The handler clears the removed record,
' moves the shown wire to a neighbour, removes the grid row and compacts MASPROVOD so its indices
' match the rows again. It then rebuilds the support choices, phase numbers, coefficients and
' check results. Phase numbering, coefficients and the check reset each sit in their own Try, so
' they still run when the removal part fails.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps run in a fixed order: refill the property table, remove the row, compact MASPROVOD,
    ''' then update the supports, phases, coefficients and results. With one wire left, the row is
    ''' blanked rather than removed, so DataGridView8 never becomes empty.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        Try
            ' With a single wire, its record and name are blanked and DataGridView9 is refilled
            ' with the twelve property labels and empty values, leaving one empty row in the list.
            If DataGridView8.Rows.Count = 1 Then
                MASPROVOD(0) = ""
                DataGridView8.Rows(0).Cells(0).Value = ""
                DataGridView8.Columns(0).HeaderText = "Провод СИП (" & DataGridView8.Rows.Count & " шт.)"
                DataGridView8.CurrentCell = Nothing
                Try
                    ' Column 3 holds each wire's 1-based position; the only row gets "1".
                    DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                Catch ex As Exception

                End Try
                DataGridView9.Rows.Clear()
                DataGridView9.RowCount = 12
                DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                DataGridView9.Item(1, 0).Value = ""
                DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                DataGridView9.Item(1, 1).Value = ""
                DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                DataGridView9.Item(1, 2).Value = ""
                DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                DataGridView9.Item(1, 3).Value = ""
                DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                DataGridView9.Item(1, 4).Value = ""
                DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                DataGridView9.Item(1, 5).Value = ""
                DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                DataGridView9.Item(1, 6).Value = ""
                DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                DataGridView9.Item(1, 7).Value = ""
                DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                DataGridView9.Item(1, 8).Value = ""
                DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                DataGridView9.Item(1, 9).Value = ""
                DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                DataGridView9.Item(1, 10).Value = ""
                DataGridView9.Item(1, 11).Value = ""
                DataGridView9.ClearSelection()
                DataGridView9.CurrentCell = Nothing
            End If
            ' MASPROVOD(rr) is expected to be the record of the current row, which is the row
            ' removed below. Its blank slot is dropped by the later compaction, which brings the
            ' following records back in line with the rows.
            If DataGridView8.Rows.Count > 1 Then

                Try
                    ' Kept in its own Try, so a bad rr does not stop the row from being removed.
                    MASPROVOD(rr) = ""
                Catch
                End Try

                ' Column 2 marks the wire whose properties are shown, and exactly one row is set
                ' True. Removing the first row moves the mark to the next row, and removing any
                ' other row moves it to the previous one; rr follows the mark. Example: removing
                ' row 3 of 5 marks row 2 and sets rr to 2. Setting a cell value does not move
                ' CurrentRow, so only one of the two blocks runs.
                If DataGridView8.CurrentRow.Index = 0 Then
                    For p = 0 To DataGridView8.Rows.Count - 1
                        DataGridView8.Item(2, p).Value = False
                    Next
                    DataGridView8.Item(2, DataGridView8.CurrentRow.Index + 1).Value = True
                    rr = DataGridView8.CurrentRow.Index + 1
                End If
                If DataGridView8.CurrentRow.Index > 0 Then
                    For p = 0 To DataGridView8.Rows.Count - 1
                        DataGridView8.Item(2, p).Value = False
                    Next
                    DataGridView8.Item(2, DataGridView8.CurrentRow.Index - 1).Value = True
                    rr = DataGridView8.CurrentRow.Index - 1
                End If
                Try
                    Dim g As Integer = 0
                    ' g records whether DataGridView9 showed the tension layout before Clear wipes
                    ' its labels, so the refill below keeps the same layout.
                    If DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н" Then
                        g = 1
                    End If
                    DataGridView9.Rows.Clear()
                    ' A red name cell in column 1 skips the catalog lookup and shows the blank
                    ' property table instead.
                    If DataGridView8.Item(1, rr).Style.BackColor <> Color.Red Then
                        ' The wire name in column 0 is compared with catalog fields 1 and 2 joined
                        ' by one space. The first match fills the table and ends the loop.
                        For gg = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            Try
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(gg).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(gg).Item(2).ToString = DataGridView8.Item(0, rr).Value Then
                                    DataGridView9.RowCount = 12
                                    ' Record fields 0 to 9 go straight into table rows 0 to 9;
                                    ' fields 10 and 11 depend on the layout chosen by g.
                                    Dim wireFields As String() = MASPROVOD(rr).Split("^")
                                    DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                                    DataGridView9.Item(1, 0).Value = wireFields(0)
                                    DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                                    DataGridView9.Item(1, 1).Value = wireFields(1)
                                    DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                    DataGridView9.Item(1, 2).Value = wireFields(2)
                                    DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                    DataGridView9.Item(1, 3).Value = wireFields(3)
                                    DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                    DataGridView9.Item(1, 4).Value = wireFields(4)
                                    DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                    DataGridView9.Item(1, 5).Value = wireFields(5)
                                    DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                    DataGridView9.Item(1, 6).Value = wireFields(6)
                                    DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                    DataGridView9.Item(1, 7).Value = wireFields(7)
                                    DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                    DataGridView9.Item(1, 8).Value = wireFields(8)
                                    DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                                    DataGridView9.Item(1, 9).Value = wireFields(9)
                                    ' In the tension layout, row 11 shows a placeholder. Row 10
                                    ' gets the tension the selected project gives for the number
                                    ' of wires that will remain.
                                    If g = 1 Then
                                        DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н"
                                        DataGridView9.Item(0, 11).Value = "---//---"
                                        Try
                                            Dim tensionValue As String = ""
                                            ' Only the first project row whose field 1 equals the
                                            ' selected ComboBox11 item is read. The loop exits
                                            ' there whether or not a tension was found.
                                            For hh = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                                If Form1.Database1DataSet1.Проект.Rows.Item(hh).Item(1) = ComboBox11.SelectedItem Then
                                                    ' An empty Item(4) leaves tensionValue empty, so the stored
                                                    ' records and the tension cell stay untouched.
                                                    If Form1.Database1DataSet1.Проект.Rows.Item(hh).Item(4) = "" Then
                                                    Else
                                                        Try
                                                            ' Item(4) holds "count*value" pairs joined by "^".
                                                            ' RowCount - 1 is the number of wires left after
                                                            ' this removal, because the row is only removed
                                                            ' further down. For example, "2*500^3*700" with 4
                                                            ' rows before removal picks key "3", so tensionValue becomes
                                                            ' "700".
                                                            Dim H As String() = Form1.Database1DataSet1.Проект.Rows.Item(hh).Item(4).ToString.Split("^")                'Замена
                                                            For f = 0 To H.Length - 1
                                                                Dim tensionPair As String() = H(f).Split("*")
                                                                If CStr(DataGridView8.RowCount - 1) = tensionPair(0) Then
                                                                    tensionValue = tensionPair(1)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            ' The found tension goes into field 10 of every wire
                                            ' record. Each record is rebuilt from fields 0 to 15
                                            ' only, so any fields past 15 are dropped. A record
                                            ' with fewer than 16 fields, such as the one blanked
                                            ' above, throws inside its own Try and stays as it
                                            ' was.
                                            If tensionValue <> "" Then
                                                For p = 0 To DataGridView8.RowCount - 1

                                                    Try
                                                        Dim recordFields As String() = MASPROVOD(p).Split("^")
                                                        MASPROVOD(p) = recordFields(0) & "^" & recordFields(1) & "^" & recordFields(2) & "^" & recordFields(3) & "^" & recordFields(4) & "^" & recordFields(5) & "^" & recordFields(6) & "^" & recordFields(7) & "^" & recordFields(8) & "^" & recordFields(9) & "^" & tensionValue & "^" & recordFields(11) & "^" & recordFields(12) & "^" & recordFields(13) & "^" & recordFields(14) & "^" & recordFields(15)
                                                    Catch
                                                    End Try

                                                Next
                                                ' Row 10 shows the tension only when one was found;
                                                ' otherwise it keeps the empty value left by Clear.
                                                DataGridView9.Item(1, 10).Value = tensionValue
                                            End If
                                        Catch
                                        End Try
                                    Else
                                        ' In the stress layout, rows 10 and 11 show record fields
                                        ' 10 and 11 as stored.
                                        DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                        DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                                        DataGridView9.Item(1, 10).Value = wireFields(10)
                                        DataGridView9.Item(1, 11).Value = wireFields(11)
                                    End If

                                    Dim br As Double = 0
                                    If DataGridView9.Item(1, 3).Value <> "" Then
                                        br = DataGridView9.Item(1, 3).Value.ToString.Replace(".", ",")
                                    Else
                                        If DataGridView9.Item(1, 2).Value <> "" Then
                                            br = DataGridView9.Item(1, 2).Value.ToString.Replace(".", ",")
                                        End If
                                    End If

                                    DataGridView9.ClearSelection()
                                    DataGridView9.CurrentCell = Nothing
                                    Exit For
                                Else
                                    ' The blank table is shown only after the last catalog row
                                    ' also fails to match. If the catalog has no rows,
                                    ' DataGridView9 stays cleared with no rows at all.
                                    If gg = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And (Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(gg).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(gg).Item(2).ToString <> DataGridView8.Item(0, rr).Value) Then
                                        DataGridView9.RowCount = 12
                                        DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                                        DataGridView9.Item(1, 0).Value = ""
                                        DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                                        DataGridView9.Item(1, 1).Value = ""
                                        DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                        DataGridView9.Item(1, 2).Value = ""
                                        DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                        DataGridView9.Item(1, 3).Value = ""
                                        DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                        DataGridView9.Item(1, 4).Value = ""
                                        DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                        DataGridView9.Item(1, 5).Value = ""
                                        DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                        DataGridView9.Item(1, 6).Value = ""
                                        DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                        DataGridView9.Item(1, 7).Value = ""
                                        DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                        DataGridView9.Item(1, 8).Value = ""
                                        DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                                        DataGridView9.Item(1, 9).Value = ""
                                        DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                        DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                                        DataGridView9.Item(1, 10).Value = ""
                                        DataGridView9.Item(1, 11).Value = ""
                                        DataGridView9.ClearSelection()
                                        DataGridView9.CurrentCell = Nothing
                                    End If
                                End If
                            Catch
                            End Try
                        Next
                    Else
                        DataGridView9.RowCount = 12
                        DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                        DataGridView9.Item(1, 0).Value = ""
                        DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                        DataGridView9.Item(1, 1).Value = ""
                        DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                        DataGridView9.Item(1, 2).Value = ""
                        DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                        DataGridView9.Item(1, 3).Value = ""
                        DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                        DataGridView9.Item(1, 4).Value = ""
                        DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                        DataGridView9.Item(1, 5).Value = ""
                        DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                        DataGridView9.Item(1, 6).Value = ""
                        DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                        DataGridView9.Item(1, 7).Value = ""
                        DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                        DataGridView9.Item(1, 8).Value = ""
                        DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                        DataGridView9.Item(1, 9).Value = ""
                        DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                        DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                        DataGridView9.Item(1, 10).Value = ""
                        DataGridView9.Item(1, 11).Value = ""
                        DataGridView9.ClearSelection()
                        DataGridView9.CurrentCell = Nothing
                    End If
                Catch
                End Try

                ' The same index is removed from DataGridView17, so the two grids stay row-for-row
                ' parallel. When the first row goes, the wire rr pointed to (old index 1) slides
                ' to index 0, so rr is reset to 0. For any other row, rr already points below the
                ' removed one and keeps its index.
                Dim ri As Integer = DataGridView8.CurrentRow.Index
                DataGridView8.Rows.RemoveAt(ri)
                DataGridView17.Rows.RemoveAt(ri)      'Счетчик
                If ri = 0 Then rr = 0
                ' The header shows the remaining count, for example "Провод СИП (3 шт.)" after
                ' removing one of four wires.
                DataGridView8.Columns(0).HeaderText = "Провод СИП (" & DataGridView8.Rows.Count & " шт.)"  'Мой счетчик провода
                Try
                    ' Renumbering keeps positions 1-based and without gaps. Removing the third of
                    ' four rows leaves 1, 2, 4, which becomes 1, 2, 3.
                    For p = 0 To DataGridView8.RowCount - 1
                        DataGridView8.Item(3, p).Value = CStr(p + 1)
                    Next
                Catch ex As Exception

                End Try
            End If

            Try
                ' Non-empty records in slots 0 to 100 are copied in order into a fresh array and
                ' back, closing the gap left by the blanked record. For example, A, "", C, D
                ' becomes A, C, D, with every later slot Nothing. In VB a string compared with
                ' Nothing equals "", so both tests reject the same slots.
                Dim MASPROVODK(100) As String
                Dim g As Integer = 0
                Dim kj As Integer = 0
                Do
                    If MASPROVOD(kj) <> "" And MASPROVOD(kj) <> Nothing Then
                        MASPROVODK(g) = MASPROVOD(kj)
                        g = g + 1
                    End If
                    kj = kj + 1
                Loop While kj <= 100
                Dim uh As Integer = 0
                Do
                    MASPROVOD(uh) = MASPROVODK(uh)
                    uh = uh + 1
                Loop While uh <= 100             'Обновление массива
            Catch

            End Try

            ' For a non-standard project, the support and branch lists are left as they are.
            If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then

            Else
                Try
                    ComboBox30.Items.Clear()
                    ComboBox31.Items.Clear()
                Catch
                End Try
                Try
                    ' A support is offered when its field 11 matches the project text and its
                    ' field 3 equals the remaining wire count as text. SelectedIndex is reset to 0
                    ' after every add, so the first match stays selected.
                    For o = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                        If Not IsDBNull(Form1.Database1DataSet1.Опора.Rows.Item(o).Item(11)) AndAlso Form1.Database1DataSet1.Опора.Rows.Item(o).Item(11) = ComboBox11.Text Then
                            If Form1.Database1DataSet1.Опора.Rows.Item(o).Item(3) = CStr(DataGridView8.Rows.Count) Then
                                ComboBox30.Items.Add(Form1.Database1DataSet1.Опора.Rows.Item(o).Item(1))
                                ComboBox31.Items.Add(Form1.Database1DataSet1.Опора.Rows.Item(o).Item(1))
                                ComboBox30.SelectedIndex = 0
                                ComboBox31.SelectedIndex = 0
                            End If
                        End If
                    Next
                    Try
                        ComboBox21.Items.Clear()
                        ComboBox22.Items.Clear()
                        TextBox20.Text = ""
                        TextBox28.Text = ""
                        ' The branch options of the support chosen in ComboBox30 come from its
                        ' field 4, split on "^", with "*" shown as a space. TextBox20 and
                        ' TextBox28 take the first value of field 6 divided by 1000, so
                        ' "1500^2000" gives the number 1.5.
                        For mk = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            If Form1.Database1DataSet1.Опора.Rows.Item(mk).Item(1) = ComboBox30.Text Then
                                Dim m As String() = Form1.Database1DataSet1.Опора.Rows.Item(mk).Item(4).ToString.Split("^")
                                Dim znachVariantov As String() = Form1.Database1DataSet1.Опора.Rows.Item(mk).Item(6).ToString.Split("^")
                                For b = 0 To m.Length - 1
                                    ComboBox21.Items.Add(m(b).Replace("*", " "))
                                    ComboBox22.Items.Add(m(b).Replace("*", " "))
                                    If b = 0 Then
                                        TextBox20.Text = CDbl(znachVariantov(b)) / 1000
                                        TextBox28.Text = CDbl(znachVariantov(b)) / 1000
                                    End If
                                Next
                                ComboBox21.SelectedIndex = 0
                                ComboBox22.SelectedIndex = 0
                                Exit For
                            End If

                        Next
                    Catch
                    End Try
                Catch
                End Try
            End If
        Catch
        End Try
        Try
            Dim NN As String = ""
            ' Phase numbers are rebuilt from scratch: DataGridView50 column 3 and DataGridView51
            ' column 0 are emptied before any wire is numbered again.
            For t = 0 To DataGridView50.RowCount - 1
                DataGridView50.Item(3, t).Value = ""
            Next
            For t = 0 To DataGridView51.RowCount - 1
                DataGridView51.Item(0, t).Value = ""
            Next
            ' Each pass numbers one wire. A record whose field 14 is not "1" is taken in
            ' descending order of field 0 (the value shown as mass), whatever t is. For example,
            ' values 300, 500 and 400 at indices 0, 1 and 2 are picked as 1, 2, 0. A record with
            ' field 14 equal to "1" uses its own index t.
            For t = 0 To DataGridView8.RowCount - 1
                Dim pickedIndex As String = ""
                Dim Y As Double = 0

                Dim H As String() = MASPROVOD(t).Split("^")
                ' H starts as the record at t and is replaced by the picked record, so the phase
                ' step below uses the picked wire's fields 14 and 15. Field 0 is compared with the
                ' Double Y after implicit numeric conversion.
                If H(14) <> "1" Then
                    For f = 0 To DataGridView8.RowCount - 1
                        If MASPROVOD(f) <> "" And MASPROVOD(f) <> Nothing Then
                            Dim candidateFields As String() = MASPROVOD(f).Split("^")
                            ' NN collects the indices already picked as text, each wrapped in "^",
                            ' so picking 2 and then 0 gives "^2^^0^". Because the test is ">=", a
                            ' later index wins a tie in field 0.
                            If candidateFields(0) >= Y And (NN.Contains("^" & f & "^") = False Or NN = "") And candidateFields(14) <> "1" Then
                                Y = candidateFields(0)
                                pickedIndex = f
                                H = candidateFields
                            End If
                        End If
                    Next
                    NN = NN & "^" & pickedIndex & "^"
                Else
                    pickedIndex = t
                End If
                ' tok starts far above any expected value, and D = -1 and F2 = 10000 serve as "no
                ' row found" markers.
                Dim tok As Double = 1000000
                Dim D As Integer = -1
                Dim F2 As Integer = 10000
                ' For a record with field 14 equal to "1", if both grids have exactly three rows,
                ' DataGridView50 gets "1" everywhere and DataGridView51 gets "2". Otherwise every
                ' row of either grid whose key equals field 15 gets the 1-based picked index.
                If H(14) = "1" Then                                               'Заполнение номеров фаз
                    If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                        For gh = 0 To DataGridView50.RowCount - 1
                            DataGridView50.Item(3, gh).Value = "1"
                        Next
                        For hb = 0 To DataGridView51.RowCount - 1
                            DataGridView51.Item(0, hb).Value = "2"
                        Next
                    Else
                        For gh = 0 To DataGridView50.RowCount - 1
                            If H(15) = DataGridView50.Item(0, gh).Value Then
                                DataGridView50.Item(3, gh).Value = CStr(CDbl(pickedIndex) + 1)
                            End If
                        Next
                        For hb = 0 To DataGridView51.RowCount - 1
                            If H(15) = DataGridView51.Item(1, hb).Value Then
                                DataGridView51.Item(0, hb).Value = CStr(CDbl(pickedIndex) + 1)
                            End If
                        Next

                    End If
                Else
                    ' Otherwise one free row whose key matches field 15 gets the number. tok
                    ' carries over from the DataGridView50 scan into the DataGridView51 scan, so a
                    ' DataGridView51 row wins only with a strictly smaller value. Example: best
                    ' free values 40 and 35 send the number to DataGridView51, while 40 and 40
                    ' send it to DataGridView50.
                    For gh = 0 To DataGridView50.RowCount - 1                            'Заполнение номеров фаз
                        If DataGridView50.Item(1, gh).Value <> "" Then
                            If CDbl(DataGridView50.Item(1, gh).Value) < tok And DataGridView50.Item(3, gh).Value = "" And H(15) = DataGridView50.Item(0, gh).Value Then
                                tok = DataGridView50.Item(1, gh).Value
                                D = gh
                            End If
                        End If
                    Next
                    For hb = 0 To DataGridView51.RowCount - 1
                        If DataGridView51.Item(2, hb).Value <> "" Then
                            If CDbl(DataGridView51.Item(2, hb).Value) < tok And DataGridView51.Item(0, hb).Value = "" And H(15) = DataGridView51.Item(1, hb).Value Then
                                tok = DataGridView51.Item(2, hb).Value
                                F2 = hb
                            End If
                        End If
                    Next
                    ' If neither grid had a free row matching field 15, D is still -1, and no
                    ' row receives the number.
                    If F2 <> 10000 Then
                        DataGridView51.Item(0, F2).Value = CStr(CDbl(pickedIndex) + 1)
                    ElseIf D <> -1 Then
                        DataGridView50.Item(3, D).Value = CStr(CDbl(pickedIndex) + 1)
                    End If
                End If
            Next
            ' Numbering is all-or-nothing: if any row of either grid is still unnumbered, both
            ' grids are cleared again.
            Dim hasEmptyCell As Integer = 0
            For t = 0 To DataGridView50.RowCount - 1
                If DataGridView50.Item(3, t).Value = "" Then
                    hasEmptyCell = 1
                    Exit For
                End If
            Next
            For f = 0 To DataGridView51.RowCount - 1
                If DataGridView51.Item(0, f).Value = "" Then
                    hasEmptyCell = 1
                    Exit For
                End If
            Next
            If hasEmptyCell = 1 Then
                For t = 0 To DataGridView50.RowCount - 1
                    DataGridView50.Item(3, t).Value = ""
                Next
                For f = 0 To DataGridView51.RowCount - 1
                    DataGridView51.Item(0, f).Value = ""
                Next
            End If
        Catch
        End Try
        Try
            ' PROEKT selects which pair of values goes into rows 1 and 4 of DataGridView14, and a
            ' single wire always gets the lower pair. For PROEKT 3, the choice follows the name of
            ' the wire at rr, which after a removal is the neighbour now shown.
            If PROEKT = 1 Then
                If DataGridView8.RowCount = 1 Then
                    DataGridView14.Item(1, 1).Value = "0,8"
                    DataGridView14.Item(1, 4).Value = "0,8"
                Else
                    DataGridView14.Item(1, 1).Value = "1"
                    DataGridView14.Item(1, 4).Value = "1,2"
                End If
            End If
            If PROEKT = 2 Then
                If DataGridView8.RowCount = 1 Then
                    DataGridView14.Item(1, 1).Value = "1"
                    DataGridView14.Item(1, 4).Value = "1"
                Else
                    DataGridView14.Item(1, 1).Value = "1,1"
                    DataGridView14.Item(1, 4).Value = "1,3"
                End If
            End If
            If PROEKT = 3 Then
                ' Names containing СИП-1, СИП-2 or СИП-4 take the same values as PROEKT 1; any
                ' other name takes the PROEKT 2 values.
                If DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-1") Or DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-2") Or DataGridView8.Item(0, rr).Value.ToString.Contains("СИП-4") Then
                    If DataGridView8.RowCount = 1 Then
                        DataGridView14.Item(1, 1).Value = "0,8"
                        DataGridView14.Item(1, 4).Value = "0,8"
                    Else
                        DataGridView14.Item(1, 1).Value = "1"
                        DataGridView14.Item(1, 4).Value = "1,2"
                    End If
                Else
                    If DataGridView8.RowCount = 1 Then
                        DataGridView14.Item(1, 1).Value = "1"
                        DataGridView14.Item(1, 4).Value = "1"
                    Else
                        DataGridView14.Item(1, 1).Value = "1,1"
                        DataGridView14.Item(1, 4).Value = "1,3"
                    End If
                End If
            End If
        Catch
        End Try
        Try
            ' Removing a wire invalidates the last check. REZKOF is reset, the result buttons and
            ' images are hidden, the value labels are blanked and Label63 asks for a new check.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch
            End Try

            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch
            End Try
            Try
                ' Obnovlenie runs last, so it sees the final rows and the compacted MASPROVOD.
                Obnovlenie()                                                       'Обновление сумм
            Catch
            End Try
        Catch
        End Try

    End Sub
End Class
