' Reacts to an edit of the wire name in column 0 of DataGridView8. It first ticks only that row's
' column-2 box, clears the dependent result grids and images, and looks the name up in Form1's
' wire table, where a name is columns 1 and 2 joined by a space. A found wire fills the twelve-row
' grid DataGridView9, gets its limits either from the selected project's tension entries or from
' its strength and section, and is stored as a sixteen-field record in MASPROVOD(rr). All
' MASPROVOD records are then ranked by mass, their numbers are written into DataGridView50 and
' DataGridView51, and PODBOR is called. Whatever happens before, the handler ends by resetting
' REZKOF, the check labels and the indicator pictures and calling Obnovlenie.
Imports System.Data.SqlServerCe

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Imports System.Data.DataTable
Imports Microsoft.VisualBasic

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever the current cell of DataGridView8 gets uncommitted changes. Every step sits in
    ''' a Try block with an empty Catch, so a failure silently skips the rest of that block and
    ''' execution resumes after it. The reset block at the end runs even when the lookup part fails.
    ''' </summary>
    Private Sub DataGridView8_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView8.CurrentCellDirtyStateChanged
        Try
            ' Clearing the selection and setting CurrentCell to Nothing takes the grid out of edit
            ' mode, so the edited value is in the cell before the checks below read it. Afterwards
            ' the grid has no current cell.
            DataGridView8.ClearSelection()
            DataGridView8.CurrentCell = Nothing

            ' Only a non-empty name in column 0 triggers the work. The loop clears column 2 in
            ' every row and then sets it in row rr, so only one row is ticked at a time.
            If colum = 0 And DataGridView8.Rows(rr).Cells(0).Value <> "" Then

                Try
                    For r As Integer = 0 To DataGridView8.RowCount - 1
                        DataGridView8.Rows(r).Cells(2).Value = False
                    Next
                    DataGridView8.Rows(rr).Cells(2).Value = True
                Catch ex As Exception

                End Try

            End If

            ' Repeats the condition above and adds the tick check, so the lookup runs only for the
            ' row just ticked.
            If colum = 0 And DataGridView8.Rows(rr).Cells(0).Value <> "" And DataGridView8.Rows(rr).Cells(2).Value = True Then

                Try
                    'удаляем данные по проводу если меняем название провода
                    Try
                        ' Switching to the first tab and clearing the three result grids, the
                        ' picture and the related controls keeps results of the previous wire from
                        ' being shown next to the new one.
                        TabControl4.SelectedIndex = 0

                        Try
                            DataGridView11.Rows.Clear()
                            DataGridView12.Rows.Clear()
                            DataGridView15.Rows.Clear()

                            PictureBox1.Image = Nothing
                            TrackBar1.Visible = False
                            TextBox35.Visible = False
                            TextBox36.Visible = False
                            Button7.Visible = False
                            DataGridView16.Visible = False
                        Catch ex As Exception

                        End Try
                    Catch ex111 As Exception
                    End Try


                    ' DataGridView9 is rebuilt from scratch in every branch below, as rows 0 to 11
                    ' with label text in column 0 and values in column 1.
                    DataGridView9.Rows.Clear()

                    ' A red back colour on column 1 of row rr skips the lookup entirely and sends
                    ' control to the Else branch, which fills DataGridView9 with labels and empty
                    ' values.
                    If Not DataGridView8(1, rr).Style.BackColor = System.Drawing.Color.Red Then

                        ' Linear scan of Form1's wire table. A row matches when its columns 1 and
                        ' 2, joined by one space, equal the text in column 0 of row rr. The first
                        ' match ends the scan at Exit For.
                        For ee As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            Try
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee)(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee)(2).ToString = DataGridView8(0, rr).Value Then

                                    Try
                                        ' The two DataGridView14 values depend on PROEKT and on
                                        ' whether DataGridView8 has a single row, and they are
                                        ' written as text with comma decimals. With PROEKT 3,
                                        ' names containing СИП-1, СИП-2 or СИП-4 get the same pair
                                        ' as PROEKT 1, and all other names get the pair of PROEKT
                                        ' 2. Any other PROEKT leaves the cells unchanged.
                                        If PROEKT = 1 Then
                                            If DataGridView8.RowCount = 1 Then
                                                DataGridView14(1, 1).Value = "0,8"
                                                DataGridView14(1, 4).Value = "0,8"
                                            Else
                                                DataGridView14(1, 1).Value = "1"
                                                DataGridView14(1, 4).Value = "1,2"
                                            End If
                                        End If

                                        If PROEKT = 2 Then
                                            If DataGridView8.RowCount = 1 Then
                                                DataGridView14(1, 1).Value = "1"
                                                DataGridView14(1, 4).Value = "1"
                                            Else
                                                DataGridView14(1, 1).Value = "1,1"
                                                DataGridView14(1, 4).Value = "1,3"
                                            End If
                                        End If

                                        If PROEKT = 3 Then
                                            If DataGridView8(0, rr).Value.ToString.Contains("СИП-1") Or DataGridView8(0, rr).Value.ToString.Contains("СИП-2") Or DataGridView8(0, rr).Value.ToString.Contains("СИП-4") Then
                                                If DataGridView8.RowCount = 1 Then
                                                    DataGridView14(1, 1).Value = "0,8"
                                                    DataGridView14(1, 4).Value = "0,8"
                                                Else
                                                    DataGridView14(1, 1).Value = "1"
                                                    DataGridView14(1, 4).Value = "1,2"
                                                End If
                                            Else
                                                If DataGridView8.RowCount = 1 Then
                                                    DataGridView14(1, 1).Value = "1"
                                                    DataGridView14(1, 4).Value = "1"
                                                Else
                                                    DataGridView14(1, 1).Value = "1,1"
                                                    DataGridView14(1, 4).Value = "1,3"
                                                End If
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try

                                    ' The values of rows 10 and 11 are left for the stress
                                    ' calculation below. The other rows come straight from fixed
                                    ' column positions of the matched table row.
                                    DataGridView9.RowCount = 12

                                    DataGridView9(0, 0).Value = "Масса, кг/км"
                                    DataGridView9(1, 0).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(4)
                                    DataGridView9(0, 1).Value = "Наружный диаметр, мм"
                                    DataGridView9(1, 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(3)
                                    DataGridView9(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                    ' For names containing СИП-4 the column-11 section is
                                    ' multiplied by four, so 16 becomes "64". Other names keep the
                                    ' table value unchanged.
                                    If DataGridView8(0, rr).Value.ToString.Contains("СИП-4") Then
                                        DataGridView9(1, 2).Value = CStr(CType(Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(11), Double) * 4)
                                    Else
                                        DataGridView9(1, 2).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(11)
                                    End If
                                    DataGridView9(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                    DataGridView9(1, 3).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(15)
                                    DataGridView9(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                    DataGridView9(1, 4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(18)
                                    DataGridView9(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                    DataGridView9(1, 5).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(19)
                                    DataGridView9(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                    DataGridView9(1, 6).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(20)
                                    DataGridView9(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                    DataGridView9(1, 7).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(23)
                                    DataGridView9(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                    DataGridView9(1, 8).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(24)
                                    DataGridView9(0, 9).Value = "Прочность при растяжении провода, кН"
                                    DataGridView9(1, 9).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(8)
                                    DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                    DataGridView9(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"


                                    ' otvet3 is the section used as the divisor for stress. It is
                                    ' row 3's value when present, otherwise row 2's, otherwise 0.
                                    ' Replacing dots with commas lets text written with a dot
                                    ' convert under a culture that uses the comma as its decimal
                                    ' separator.
                                    Dim otvet3 As Double = 0

                                    If DataGridView9(1, 3).Value <> "" Then
                                        otvet3 = DataGridView9(1, 3).Value.ToString.Replace(".", ",")
                                    Else
                                        If DataGridView9(1, 2).Value <> "" Then
                                            otvet3 = DataGridView9(1, 2).Value.ToString.Replace(".", ",")
                                        End If
                                    End If

                                    Dim max1 As Double = 0
                                    Dim max2 As Double = 0
                                    Dim max3 As Double = 0
                                    Dim max4 As Double = 0
                                    ' tiajNaiden becomes 1 only when a tension entry of the
                                    ' project matches. It then suppresses the stress calculation
                                    ' after the loop.
                                    Dim tiajNaiden As Integer = 0

                                    ' Finds the project row whose column 1 equals the item chosen
                                    ' in ComboBox11. Only the first such row is used, because of
                                    ' the Exit For at its end.
                                    For ff As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                        If Form1.Database1DataSet1.Проект.Rows(ff).Item(1) = ComboBox11.SelectedItem Then

                                            ' An empty column 4 means the project has no tension
                                            ' entries, so stresses are derived from strength and
                                            ' section.
                                            If Form1.Database1DataSet1.Проект.Rows(ff).Item(4) = "" Then
                                                If Not DataGridView9(1, 9).Value = "" Then
                                                    ' Strength in kN times 1000 gives newtons, which are
                                                    ' divided by the section. For example, 70 kN and 50
                                                    ' mm² give max1 = 70000 and max2 = 1400. Names
                                                    ' containing АС replace max2 with 300. Then max3 is
                                                    ' 0.4·max2 for СИП-3 or a section under 120, and
                                                    ' 0.45·max2 otherwise; max4 is 0.3·max2. The example
                                                    ' gives "560.00" and "420.00".
                                                    max1 = CType(DataGridView9(1, 9).Value, Double) * 1000
                                                    max2 = max1 / otvet3

                                                    If DataGridView8(0, rr).Value.ToString.Contains("АС") Then
                                                        max2 = 300
                                                    End If

                                                    If DataGridView8(0, rr).Value.ToString.Contains("СИП-3") Then
                                                        max3 = 0.4 * max2
                                                    Else
                                                        If otvet3 < 120 Then
                                                            max3 = 0.4 * max2
                                                        Else
                                                            max3 = 0.45 * max2
                                                        End If
                                                    End If

                                                    max4 = 0.3 * max2

                                                    DataGridView9(1, 10).Value = Strings.Format(max3, "0.00")
                                                    DataGridView9(1, 11).Value = Strings.Format(max4, "0.00")
                                                End If
                                            Else
                                                Try
                                                    ' Column 4 holds entries separated by ^, and each
                                                    ' entry is split at * into a row count (field 0) and
                                                    ' a value (field 1). For example, with
                                                    ' "1*5000^2*6000" and two rows in DataGridView8, the
                                                    ' second entry matches and 6000 goes to row 10.
                                                    Dim tensionEntries As String() = Form1.Database1DataSet1.Проект.Rows(ff).Item(4).ToString.Split("^")
                                                    Dim vstavka_tiaj As String = ""

                                                    For c As Integer = 0 To tensionEntries.Length - 1
                                                        Dim zapis_tiaj As String() = tensionEntries(c).Split("*")

                                                        ' The count is compared as text with the number of
                                                        ' wire rows, and the first matching entry wins. With
                                                        ' no match tiajNaiden stays 0 and the stresses are
                                                        ' computed further down.
                                                        If CStr(DataGridView8.RowCount) = zapis_tiaj(0) Then
                                                            ' A matched entry relabels rows 10 and 11, so row 10
                                                            ' now holds a force instead of a stress and row 11
                                                            ' stays empty.
                                                            DataGridView9(0, 10).Value = "Максимальное тяжение провода, Н"
                                                            DataGridView9(0, 11).Value = "---//---"
                                                            DataGridView9(1, 10).Value = zapis_tiaj(1)
                                                            DataGridView9(1, 11).Value = ""
                                                            vstavka_tiaj = zapis_tiaj(1)
                                                            tiajNaiden = 1
                                                            Exit For
                                                        End If
                                                    Next

                                                    ' Each record in MASPROVOD for the rows of
                                                    ' DataGridView8 gets field 10 replaced by the
                                                    ' matched value and field 11 emptied, keeping its
                                                    ' other fourteen fields. A record that is Nothing or
                                                    ' has fewer than sixteen fields throws, and the
                                                    ' Catch skips it.
                                                    If tiajNaiden = 1 Then
                                                        For d As Integer = 0 To DataGridView8.RowCount - 1
                                                            Try
                                                                Dim aa As String() = MASPROVOD(d).Split("^")
                                                                MASPROVOD(d) = aa(0) + "^" + aa(1) + "^" + aa(2) + "^" + aa(3) + "^" + aa(4) + "^" + aa(5) + "^" + aa(6) + "^" + aa(7) + "^" + aa(8) + "^" + aa(9) + "^" + vstavka_tiaj + "^" + "^" + aa(12) + "^" + aa(13) + "^" + aa(14) + "^" + aa(15)
                                                            Catch ex As Exception
                                                            End Try
                                                        Next
                                                    End If

                                                Catch ex As Exception
                                                End Try
                                            End If

                                            ' Exit For stops after the first project row with a
                                            ' matching name, whether or not that row had tension
                                            ' entries.
                                            Exit For
                                        End If
                                    Next


                                    ' Runs when no tension entry matched, including when the
                                    ' project had none or no project row matched ComboBox11. It
                                    ' uses the same formula as above, so in that case rows 10 and
                                    ' 11 hold stresses whenever a strength is present.
                                    If DataGridView9(1, 9).Value <> "" And tiajNaiden = 0 Then
                                        max1 = CType(DataGridView9(1, 9).Value, Double) * 1000
                                        max2 = max1 / otvet3

                                        If DataGridView8(0, rr).Value.ToString.Contains("АС") Then
                                            max2 = 300
                                        End If

                                        If DataGridView8(0, rr).Value.ToString.Contains("СИП-3") Then
                                            max3 = 0.4 * max2
                                        Else
                                            If otvet3 < 120 Then
                                                max3 = 0.4 * max2
                                            Else
                                                max3 = 0.45 * max2
                                            End If
                                        End If

                                        max4 = 0.3 * max2

                                        DataGridView9(1, 10).Value = Strings.Format(max3, "0.00")
                                        DataGridView9(1, 11).Value = Strings.Format(max4, "0.00")
                                    End If

                                    Try
                                        ' MASPROVOD(rr) stores the wire as sixteen ^-separated
                                        ' fields. Fields 0 to 11 are the values of DataGridView9
                                        ' rows 0 to 11, 12 and 13 are empty, 14 is column 21 and
                                        ' 15 is column 1 of the matched table row. The numbering
                                        ' below reads field 0 as mass, field 14 as a flag compared
                                        ' with "1", and field 15 as a key into DataGridView50 and
                                        ' DataGridView51.
                                        MASPROVOD(rr) = DataGridView9(1, 0).Value + "^" + DataGridView9(1, 1).Value + "^" + DataGridView9(1, 2).Value + "^" + DataGridView9(1, 3).Value + "^" + DataGridView9(1, 4).Value + "^" + DataGridView9(1, 5).Value + "^" + DataGridView9(1, 6).Value + "^" + DataGridView9(1, 7).Value + "^" + DataGridView9(1, 8).Value + "^" + DataGridView9(1, 9).Value + "^" + DataGridView9(1, 10).Value + "^" + DataGridView9(1, 11).Value + "^" + "" + "^" + "" + "^" + Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(21) + "^" + Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(1)
                                    Catch ex As Exception
                                    End Try

                                    DataGridView9.ClearSelection()
                                    DataGridView9.CurrentCell = Nothing

                                    Try
                                        Dim pickedIndices As String = ""
                                        Dim chislo As String

                                        ' Numbers in column 3 of DataGridView50 and column 0 of
                                        ' DataGridView51 are cleared first, because the unflagged
                                        ' rule below only writes into empty cells.
                                        For i As Integer = 0 To DataGridView50.RowCount - 1
                                            DataGridView50(3, i).Value = ""
                                        Next


                                        For i As Integer = 0 To DataGridView51.RowCount - 1
                                            DataGridView51(0, i).Value = ""
                                        Next

                                        ' One pass per row of DataGridView8. For a record whose
                                        ' field 14 isn't "1", the pass uses the heaviest record
                                        ' not yet picked whose field 14 also isn't "1", so numbers
                                        ' are handed out in falling mass order. A record flagged
                                        ' "1" keeps its own index z. For example, masses 800, 500
                                        ' and 800 give chislo 2, 0 and 1 in the three passes.
                                        For z As Integer = 0 To DataGridView8.RowCount - 1
                                            chislo = ""
                                            Dim maxMassa As Double = 0
                                            Dim optim As String()
                                            Dim vyvod As String()

                                            ' optim first holds the record of row z so that its
                                            ' field 14 can be tested. For an unflagged row it is
                                            ' then replaced by the record chosen in the inner
                                            ' loop.
                                            optim = MASPROVOD(z).Split("^")

                                            If optim(14) <> "1" Then

                                                For g As Integer = 0 To DataGridView8.RowCount - 1
                                                    If MASPROVOD(g) <> "" And MASPROVOD(g) <> Nothing Then
                                                        vyvod = MASPROVOD(g).Split("^")

                                                        ' The >= lets the last of equal masses win. Indices
                                                        ' already placed are kept as text in pickedIndices and tested
                                                        ' by substring.
                                                        If vyvod(0) >= maxMassa And (Not pickedIndices.Contains("|" & g & "|") Or pickedIndices = "") And vyvod(14) <> "1" Then
                                                            maxMassa = vyvod(0)
                                                            chislo = g
                                                            optim = vyvod
                                                        End If
                                                    End If
                                                Next

                                                ' The chosen index is appended as |g|, so later
                                                ' passes skip it.
                                                pickedIndices = pickedIndices & "|" & chislo & "|"

                                            Else
                                                chislo = z
                                            End If


                                            Dim minet As Double = 1000000
                                            ' row50 starts at -1, so when no row of either grid
                                            ' qualifies, the number is not written to
                                            ' DataGridView50. The value 10000 in row51 means no
                                            ' row of DataGridView51 was found.
                                            Dim row50 As Integer = -1
                                            Dim row51 As Integer = 10000

                                            ' The number written is chislo + 1, so zero-based row
                                            ' indices become numbers starting at 1.
                                            If optim(14) = "1" Then

                                                ' Flagged record: when both grids have exactly three
                                                ' rows, every row of DataGridView50 gets "1" and
                                                ' every row of DataGridView51 gets "2". Otherwise
                                                ' each row of either grid whose key equals field 15
                                                ' gets the number z + 1, overwriting any earlier
                                                ' number.
                                                If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                                                    For i As Integer = 0 To DataGridView50.RowCount - 1
                                                        DataGridView50(3, i).Value = "1"
                                                    Next


                                                    For i As Integer = 0 To DataGridView51.RowCount - 1
                                                        DataGridView51(0, i).Value = "2"
                                                    Next
                                                Else

                                                    For t As Integer = 0 To DataGridView50.RowCount - 1
                                                        If optim(15) = DataGridView50(0, t).Value Then
                                                            DataGridView50(3, t).Value = CStr(CType(chislo, Double) + 1)
                                                        End If
                                                    Next


                                                    For t As Integer = 0 To DataGridView51.RowCount - 1
                                                        If optim(15) = DataGridView51(1, t).Value Then
                                                            DataGridView51(0, t).Value = CStr(CType(chislo, Double) + 1)
                                                        End If
                                                    Next
                                                End If

                                            Else

                                                ' Unflagged record: among rows still without a
                                                ' number whose key equals field 15, the one with the
                                                ' smallest value is chosen (column 1 in
                                                ' DataGridView50, column 2 in DataGridView51). minet
                                                ' is shared, so a DataGridView51 row is taken only
                                                ' when its value is below the best DataGridView50
                                                ' value. For example, 25 in DataGridView50 and 35 in
                                                ' DataGridView51 give the number to DataGridView50.
                                                For t As Integer = 0 To DataGridView50.RowCount - 1
                                                    If DataGridView50(1, t).Value <> "" Then
                                                        If CType(DataGridView50(1, t).Value, Double) < minet And DataGridView50(3, t).Value = "" And optim(15) = DataGridView50(0, t).Value Then
                                                            minet = DataGridView50(1, t).Value
                                                            row50 = t
                                                        End If
                                                    End If
                                                Next


                                                For t As Integer = 0 To DataGridView51.RowCount - 1
                                                    If DataGridView51(2, t).Value <> "" Then
                                                        If CType(DataGridView51(2, t).Value, Double) < minet And DataGridView51(0, t).Value = "" And optim(15) = DataGridView51(1, t).Value Then
                                                            minet = DataGridView51(2, t).Value
                                                            row51 = t
                                                        End If
                                                    End If
                                                Next

                                                ' A found DataGridView51 row wins over
                                                ' DataGridView50. If neither grid had a candidate,
                                                ' this wire gets no number in this pass.
                                                If Not row51 = 10000 Then
                                                    DataGridView51(0, row51).Value = CStr(CType(chislo, Double) + 1)
                                                ElseIf row50 >= 0 Then
                                                    DataGridView50(3, row50).Value = CStr(CType(chislo, Double) + 1)
                                                End If

                                            End If

                                        Next


                                        ' Numbering is all or nothing: a single empty cell left in
                                        ' either grid clears every number in both grids.
                                        Dim hasEmptyNumber As Integer = 0

                                        For po As Integer = 0 To DataGridView50.RowCount - 1
                                            If DataGridView50(3, po).Value = "" Then
                                                hasEmptyNumber = 1
                                                Exit For
                                            End If
                                        Next


                                        For po As Integer = 0 To DataGridView51.RowCount - 1
                                            If DataGridView51(0, po).Value = "" Then
                                                hasEmptyNumber = 1
                                                Exit For
                                            End If
                                        Next

                                        If hasEmptyNumber = 1 Then
                                            For i As Integer = 0 To DataGridView50.RowCount - 1
                                                DataGridView50(3, i).Value = ""
                                            Next


                                            For i As Integer = 0 To DataGridView51.RowCount - 1
                                                DataGridView51(0, i).Value = ""
                                            Next
                                        End If


                                    Catch ex As Exception
                                    End Try

                                    ' PODBOR runs after the numbering, once for each handled edit
                                    ' whose name matched a table row and whose processing got this
                                    ' far.
                                    PODBOR()

                                    Exit For
                                End If

                            Catch ex As Exception
                            End Try

                            ' Tested after each scanned row but acts only on the last one, when
                            ' that row's name differs from the edited one. This blanks the values
                            ' of DataGridView9 when the scan ends without reaching the Exit For of
                            ' a match. An empty table skips the loop and leaves DataGridView9 with
                            ' no rows.
                            If ee = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And Not (Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(ee).Item(2).ToString) = DataGridView8(0, rr).Value Then
                                DataGridView9.RowCount = 12

                                DataGridView9(0, 0).Value = "Масса, кг/км"
                                DataGridView9(1, 0).Value = ""
                                DataGridView9(0, 1).Value = "Наружный диаметр, мм"
                                DataGridView9(1, 1).Value = ""
                                DataGridView9(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                DataGridView9(1, 2).Value = ""
                                DataGridView9(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                DataGridView9(1, 3).Value = ""
                                DataGridView9(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                DataGridView9(1, 4).Value = ""
                                DataGridView9(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                DataGridView9(1, 5).Value = ""
                                DataGridView9(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                DataGridView9(1, 6).Value = ""
                                DataGridView9(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                DataGridView9(1, 7).Value = ""
                                DataGridView9(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                DataGridView9(1, 8).Value = ""
                                DataGridView9(0, 9).Value = "Прочность при растяжении провода, кН"
                                DataGridView9(1, 9).Value = ""
                                DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                DataGridView9(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                                DataGridView9(1, 10).Value = ""
                                DataGridView9(1, 11).Value = ""

                                DataGridView9.ClearSelection()
                                DataGridView9.CurrentCell = Nothing
                            End If
                        Next

                        Try
                            ' Row rr of DataGridView17 gets the new name and eleven empty columns,
                            ' whether or not the name was found in the table. The red-cell branch
                            ' leaves DataGridView17 unchanged.
                            DataGridView17(0, rr).Value = DataGridView8(0, rr).Value
                            DataGridView17(1, rr).Value = ""
                            DataGridView17(2, rr).Value = ""
                            DataGridView17(3, rr).Value = ""
                            DataGridView17(4, rr).Value = ""
                            DataGridView17(5, rr).Value = ""
                            DataGridView17(6, rr).Value = ""
                            DataGridView17(7, rr).Value = ""
                            DataGridView17(8, rr).Value = ""
                            DataGridView17(9, rr).Value = ""
                            DataGridView17(10, rr).Value = ""
                            DataGridView17(11, rr).Value = ""
                        Catch ex As Exception
                        End Try

                    Else
                        ' Uses the same labels with empty values as the no-match case, so the grid
                        ' keeps its twelve-row layout.
                        DataGridView9.RowCount = 12

                        DataGridView9(0, 0).Value = "Масса, кг/км"
                        DataGridView9(1, 0).Value = ""
                        DataGridView9(0, 1).Value = "Наружный диаметр, мм"
                        DataGridView9(1, 1).Value = ""
                        DataGridView9(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                        DataGridView9(1, 2).Value = ""
                        DataGridView9(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                        DataGridView9(1, 3).Value = ""
                        DataGridView9(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                        DataGridView9(1, 4).Value = ""
                        DataGridView9(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                        DataGridView9(1, 5).Value = ""
                        DataGridView9(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                        DataGridView9(1, 6).Value = ""
                        DataGridView9(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                        DataGridView9(1, 7).Value = ""
                        DataGridView9(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                        DataGridView9(1, 8).Value = ""
                        DataGridView9(0, 9).Value = "Прочность при растяжении провода, кН"
                        DataGridView9(1, 9).Value = ""
                        DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                        DataGridView9(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                        DataGridView9(1, 10).Value = ""
                        DataGridView9(1, 11).Value = ""

                        DataGridView9.ClearSelection()
                        DataGridView9.CurrentCell = Nothing
                    End If

                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception

        End Try

        ' Sits outside the first Try, so it runs after every dirty-state event, even when the name
        ' was empty or the lookup failed. REZKOF returns to 0 and the three toolbar items are
        ' hidden.
        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False

            Try
                ' Result labels go back to " = ", and the status label asks in black for a new
                ' check, so no result of the previous wire stays visible.
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = System.Drawing.Color.Black
            Catch ex As Exception

            End Try

            Try
                ' The eight indicator pictures are hidden together with the labels above.
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception

            End Try

            Try
                ' Obnovlenie is called after all resets, inside its own Try, so an exception from
                ' it is swallowed here.
                Obnovlenie()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub


End Class
