' Builds a per-support materials specification in DataGridView500 when ToolStripButton72 is
' clicked. It clears the previous result and asks for confirmation. It then writes a totals row
' and a cable section from the wire names in DataGridView3 and the project-flagged wire catalogue.
' Next it gathers concrete, wood, metal, material and node items from the support types in
' DataGridView2 into parallel text arrays, which PZapolnenie1 fills and PVIVOD100 receives with
' the next section number. Afterwards quantity texts lose their trailing zeros, and one column per
' used support type is appended, holding that type's count and its per-row quantities matched by
' name and section tag. Most stages sit in their own Try block with an empty Catch, so an
' exception silently ends only the rest of that stage.
Partial Public Class Form200
    Inherits Form

    Private Sub ToolStripButton72_Click(sender As Object, e As EventArgs) Handles ToolStripButton72.Click
        ' Running section number. It is 1 while the cable section is written, and it is raised
        ' once after that section so the arrays handed to PVIVOD100 start at section 2.
        Dim nomerRazdela As Integer = 1
        Dim vopros, zagolovok As String
        Dim knopki As MsgBoxStyle
        Dim otvet As MsgBoxResult
        Try 'нужно для того, чтобы зачистить грид чтобы там не было данных из предыдущего раза
            ' PVidSPEC is set before any check, so it keeps the value 2 even when the method
            ' leaves early because of missing input or because the user declines.
            PVidSPEC = 2
            DataGridView5.Visible = False
            DataGridView500.Visible = False
            ' Both result grids are emptied and hidden so rows from an earlier run cannot mix with
            ' the new ones; DataGridView500 is shown again only at the very end.
            DataGridView5.Rows.Clear()
            DataGridView500.Rows.Clear()
            ' Clearing the current cell of DataGridView2 ends any edit in progress before its
            ' cells are read below.
            DataGridView2.CurrentCell = Nothing
        Catch ex As Exception

        End Try
        ' Without support-type rows there is nothing to count, so the user is told and the method
        ' stops with both grids still hidden.
        If DataGridView2.RowCount = 0 Then
            MsgBox("Не заполнены исходные данные для ВЛ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            Exit Sub
        End If
        vopros = "Вы уверены, что хотите сформировать поопорную спецификацию?"
        knopki = MsgBoxStyle.YesNoCancel
        zagolovok = "Сообщение"

        otvet = MsgBox(vopros, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
        ' Only a Yes answer continues; No, Cancel and the other non-Yes results all leave the
        ' grids empty.
        If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then Exit Sub
        Try 'общие итоги
            ' The grid was cleared above, so this totals row becomes row 0. The Frozen step and
            ' the Item(11, 0) reset below rely on that, and the per-type count columns later write
            ' their counts into this row.
            DataGridView500.Rows.Add()
            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Количество опор:"
            ' Freezing row 0 keeps the totals label and the per-type counts visible while the rest
            ' of the specification scrolls.
            DataGridView500.Rows(0).Frozen = True
            For j = 0 To DataGridView500.ColumnCount - 1
                ' The row colour follows the theme value Первоначальная.STILLEPRPO: 0, 1 and 2
                ' each pick a colour, and any other value leaves the default style.
                If Первоначальная.STILLEPRPO = 0 Then DataGridView500.Item(j, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Green
                If Первоначальная.STILLEPRPO = 1 Then DataGridView500.Item(j, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                If Первоначальная.STILLEPRPO = 2 Then DataGridView500.Item(j, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Maroon
            Next
            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.ForeColor = Color.White
            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.BottomRight

            ' Columns 8 and 12 of the totals row get DBNull instead of staying unset.
            DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = System.DBNull.Value
            DataGridView500.Item(12, DataGridView500.RowCount - 1).Value = System.DBNull.Value
            ' Every column from index 13 up is removed, walking down from the last column so each
            ' RemoveAt index stays valid. This also drops the per-type columns that the end of
            ' this method appends, so a second run starts again from 13 columns.
            For иии2 = DataGridView500.ColumnCount - 1 To 13 Step -1
                DataGridView500.Columns.RemoveAt(иии2)
            Next


            DataGridView500.Item(11, 0).Value = System.DBNull.Value
            DataGridView500.ClearSelection()
        Catch ex As Exception

        End Try
        Try
            ' Item counter inside the cable section. It starts at 1 for the first "1.1" row.
            Dim nomerPozicii As Integer = 1
            Try
                DataGridView500.Rows.Add()
                ' Section header row: "1" in column 0 and a yellow, centred title in column 1. Its
                ' column 2 stays empty, so the wire lookup below never matches it.
                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = "1"
                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
            Catch ex As Exception
            End Try
            ' ff is the index of the project row whose Item(1) equals ComboBox100.Text. If no row
            ' matches, ff stays 0 and the flags of the first project are used.
            Dim ff As Integer = 0
            Try
                For i1 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i1).Item(1).ToString = ComboBox100.Text Then
                        ff = i1
                        Информация1.proect = ComboBox100.Text
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Each row of DataGridView3 supplies one wire name in column 0. The name is compared
            ' with the catalogue text Item(1) & " " & Item(2).
            For j = 0 To DataGridView3.Rows.Count - 1
                Try
                    For i2 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        ' Item(10) holds one '^'-separated flag per project row, in the order of
                        ' Проект, and "1" enables the wire for the selected project. A list
                        ' shorter than ff + 1 counts as not flagged for that project.
                        Dim тест As String() = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(10).ToString.Split("^")

                        ' And binds tighter than AndAlso, so the name match and the length check
                        ' are evaluated together first, and тест(ff) is only indexed when ff lies
                        ' inside the flag list.
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(1).ToString & " " & Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(2).ToString = DataGridView3.Item(0, j).Value And ff < тест.Length AndAlso тест(ff) = "1" Then
                            For j1 = 0 To DataGridView500.Rows.Count - 1
                                ' The result rows are searched by the wire name kept in column 2.
                                ' If the same name appears twice in DataGridView3, the second
                                ' length is added to the existing row instead of creating a new
                                ' one.
                                If DataGridView500.Item(2, j1).Value = DataGridView3.Item(0, j).Value Then
                                    Try
                                        If ComboBox37.Visible = True Then
                                            ' When ComboBox37 is visible, its value multiplies the
                                            ' length and TextBox106 adds a percentage. For
                                            ' example, 1200 × 3 × (1 + 2/100) = 3672, formatted
                                            ' "0" as "3672", added to the row's current value.
                                            DataGridView500.Item(5, j1).Value = Format(CDbl(DataGridView500.Item(5, j1).Value) + CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + Me.TextBox106.Text / 100), "0")
                                        Else
                                            ' With ComboBox37 hidden, a catalogue row whose
                                            ' Item(21) is "1" and whose Item(12) is not empty
                                            ' counts the length three times. With 1200 and 2 %
                                            ' this gives 3 × 1200 × 1.02 = 3672; otherwise the
                                            ' length is 1224.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(21).ToString = "1" And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(12).ToString <> "" Then
                                                DataGridView500.Item(5, j1).Value = Format(CDbl(DataGridView500.Item(5, j1).Value) + 3 * CDbl(TextBox101.Text) * (1 + Me.TextBox106.Text / 100), "0")
                                            Else
                                                DataGridView500.Item(5, j1).Value = Format(CDbl(DataGridView500.Item(5, j1).Value) + CDbl(TextBox101.Text) * (1 + Me.TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' The row was found and updated, so the search of
                                    ' DataGridView500 stops here and no new row is added.
                                    Exit For
                                ElseIf j1 = DataGridView500.Rows.Count - 1 Then
                                    'данных по линии нет, создаем строку
                                    DataGridView500.Rows.Add()
                                    ' Item numbers continue within section 1 as "1.1", "1.2" and
                                    ' so on, and nomerPozicii grows only when a row is added.
                                    DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomerRazdela & "." & nomerPozicii
                                    ' A new row takes column 1 from catalogue Item(5), column 3
                                    ' from Item(7) and column 7 from Item(16). Column 2 receives
                                    ' the DataGridView3 name, which later runs of the search above
                                    ' use as the key.
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(5).ToString
                                    DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView3.Item(0, j).Value
                                    DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(7).ToString
                                    DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = "м"
                                    Try
                                        If ComboBox37.Visible = True Then
                                            DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + Me.TextBox106.Text / 100), "0")
                                        Else
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(21).ToString = "1" And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(12).ToString <> "" Then
                                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = Format(3 * CDbl(TextBox101.Text) * (1 + Me.TextBox106.Text / 100), "0")
                                            Else
                                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + Me.TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        ' Catalogue Item(4) is divided by 1000 and shown with
                                        ' three decimals; for example, 148 becomes "0.148". A
                                        ' non-numeric value leaves column 6 empty because the
                                        ' error is caught.
                                        DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(4).ToString) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(16).ToString
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                    ' nomerPozicii grows only after a new row, so updating an
                                    ' existing row does not use up a number.
                                    nomerPozicii = nomerPozicii + 1
                                End If
                            Next
                            ' Only the first flagged catalogue row with a matching name is used;
                            ' the scan of the catalogue ends here.
                            Exit For
                        ElseIf i2 = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(1).ToString & " " & Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i2).Item(2).ToString <> DataGridView3.Item(0, j).Value Then
                            DataGridView500.Rows.Add()
                            DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomerRazdela & "." & nomerPozicii
                            DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView3.Item(0, j).Value
                            DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = "м"
                            Try
                                ' The fallback row uses only TextBox101 plus the TextBox106
                                ' percentage. ComboBox37 and the triple-length rule are not
                                ' applied, because they depend on a catalogue row.
                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + Me.TextBox106.Text / 100), "0")
                            Catch ex As Exception

                            End Try


                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                            nomerPozicii = nomerPozicii + 1

                        End If
                    Next
                Catch ex As Exception
                End Try
            Next

            ' Raised once, after all cable rows, so the next sections start at 2.
            nomerRazdela = nomerRazdela + 1
        Catch ex As Exception

        End Try
        'а теперь создадим словарь для внутренних разделов

        Dim mysl1(1000, 11) As String 'массив железобетонных элементов
        ' Each mysl array holds 1001 rows by 12 text columns, paired with the counter declared
        ' right after it (i11 for mysl1, i14 for mysl4, and so on), which marks how many rows are
        ' filled. Rows filled in this method use column 0 = catalogue Item(2), 1 = Item(1), 2 =
        ' Item(11), 3 = unit, 4 = quantity, 5 = Item(5) × 1000, 6 = Item(12) and 10 = section
        ' label.
        Dim i11 As Integer = 0
        Dim mysl4(1000, 11) As String
        Dim i14 As Integer = 0
        Dim mysl2(1000, 11) As String 'массив металлоконструкций
        Dim i12 As Integer = 0
        Dim mysl3(1000, 11) As String 'массив деревянных изделий
        Dim i13 As Integer = 0
        Dim mysl6(1000, 11) As String
        Dim i16 As Integer = 0
        Dim mysl5(1000, 11) As String 'массив материалов
        Dim i15 As Integer = 0
        Dim mysl7(1000, 11) As String
        Dim i17 As Integer = 0
        Dim mysl8(1000, 11) As String
        Dim i18 As Integer = 0
        Dim mysl9(1000, 11) As String
        Dim i19 As Integer = 0
        Dim mysl10(1000, 11) As String
        Dim i20 As Integer = 0

        Try


            ' Support types whose count in column 2 is "0" or empty add nothing, so they are
            ' skipped.
            For j = 0 To DataGridView2.Rows.Count - 1 'по типам опор
                If DataGridView2.Item(2, j).Value <> "0" And DataGridView2.Item(2, j).Value <> "" Then


                    Try
                        'добавляем данные по ЖБИ
                        'ищем Стойка Ж/Б
                        Dim ver1 As String = DataGridView2.Item(5, j).Value


                        ' Column 5 is a "*"-separated list. Its first "*" becomes a space, joining
                        ' the first two fields into one name, and the rest splits into groups of
                        ' name, quantity and an unused third field. Example: "P*Q*2*x*R*4*y"
                        ' becomes "P Q*2*x*R*4*y", giving groups ("P Q", 2) and ("R", 4).
                        Dim test As String = ver1.Substring(0, ver1.IndexOf("*")) + " " + ver1.Substring(ver1.IndexOf("*") + 1, ver1.Length - ver1.IndexOf("*") - 1)
                        Dim test2 As String() = test.Split("*")
                        ' The division yields a Double that is rounded on assignment to Integer.
                        ' Six fields give 2 groups, and seven give 7/3 ≈ 2.33, which also becomes
                        ' 2.
                        Dim test3 As Integer = test2.Length / 3
                        ' Column 7 holds one section name per group, separated by "*". It is used
                        ' only when its count equals the number of groups.
                        Dim prove As String() = DataGridView2.Item(7, j).Value.ToString.Split("*")
                        ' Group 0 is looked up in the _Стойка_ж_б catalogue by "Item(1) Item(11)".
                        ' Every later group goes by name straight to PZapolnenie1.
                        For j1 = 0 To test3 - 1 'группы ЖБИ в типоопоре
                            If j1 = 0 Then
                                Try
                                    For j7 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                        If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11) = test2(j1 * 3) Then
                                            'Стойка
                                            Dim metka As String = ""
                                            'для перебора по проводам надо взять дерево и посмтреть у какого провода какой раздел
                                            If prove.Length = test3 Then
                                                ' PRAZDEL and PRAZDELgot are read as parallel "^"
                                                ' lists. The index where prove(j1) appears in
                                                ' PRAZDEL selects the label from PRAZDELgot; with no
                                                ' match, metka stays empty.
                                                Dim раздел As String() = PRAZDEL.Split("^")
                                                Dim раздел1 As String() = PRAZDELgot.Split("^")
                                                For k1 = 0 To раздел.Length - 1
                                                    If prove(j1) = раздел(k1) Then
                                                        metka = раздел1(k1)
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            ' The catalogue text in Item(10) decides which array
                                            ' gets the item: concrete goes to mysl1, wood to
                                            ' mysl3, metal to mysl2 and materials to mysl5. A row
                                            ' with any other category is matched but stored
                                            ' nowhere.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(10) = "Железобетонные элементы" Then
                                                If i11 = 0 Then
                                                    mysl1(i11, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                    mysl1(i11, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                    mysl1(i11, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                    mysl1(i11, 3) = "шт."
                                                    ' Quantity is the per-support quantity of the group
                                                    ' times the number of supports of this type. For
                                                    ' example, 2 × 15 = 30, stored as text.
                                                    mysl1(i11, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                    ' Item(5) is multiplied by 1000 and kept with three
                                                    ' decimals; for example, 0.15 becomes "150.000".
                                                    ' Trailing zeros of the grid cells are removed near
                                                    ' the end of this method.
                                                    mysl1(i11, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                    mysl1(i11, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                    mysl1(i11, 10) = metka
                                                    i11 += 1


                                                Else
                                                    ' Merge scan over the filled rows. A matching row
                                                    ' gets the new quantity added (its stored text is
                                                    ' added as a number), and the scan ends.
                                                    For i111 = 0 To i11 - 1
                                                        ' When PSORT2 is "0", rows merge by Item(1) alone,
                                                        ' whatever their section label. Otherwise the item
                                                        ' name and metka must both match, so the same item
                                                        ' in two sections stays on two rows.
                                                        If PSORT2 = "0" Then
                                                            If mysl1(i111, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Then
                                                                mysl1(i111, 4) = mysl1(i111, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If mysl1(i111, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) And mysl1(i111, 10) = metka Then
                                                                mysl1(i111, 4) = mysl1(i111, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If
                                                        End If

                                                        ' A new row is appended only at the last filled
                                                        ' index, and only when that last row differs too.
                                                        ' Earlier mismatches just move the scan on, and an
                                                        ' earlier match has already left the loop.
                                                        If i111 = i11 - 1 And (mysl1(i111, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Or mysl1(i111, 10) <> metka) Then
                                                            mysl1(i11, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                            mysl1(i11, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                            mysl1(i11, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                            mysl1(i11, 3) = "шт."
                                                            mysl1(i11, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                            mysl1(i11, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                            mysl1(i11, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                            mysl1(i11, 10) = metka
                                                            i11 += 1

                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Wood items follow the same first-row, merge and
                                            ' append pattern as the concrete array, using mysl3
                                            ' and i13.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(10) = "Деревянные изделия" Then
                                                If i13 = 0 Then
                                                    mysl3(i13, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                    mysl3(i13, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                    mysl3(i13, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                    mysl3(i13, 3) = "шт."
                                                    mysl3(i13, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                    ' An empty or DBNull Item(5) is stored as "0"
                                                    ' instead of being passed to CDbl.
                                                    If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = Nothing Then
                                                        mysl3(i13, 5) = "0"
                                                    Else
                                                        mysl3(i13, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                    End If
                                                    mysl3(i13, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                    mysl3(i13, 10) = metka
                                                    i13 += 1


                                                Else
                                                    For i131 = 0 To i13 - 1
                                                        If PSORT2 = "0" Then
                                                            If mysl3(i131, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Then
                                                                mysl3(i131, 4) = mysl3(i131, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If mysl3(i131, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) And mysl3(i131, 10) = metka Then
                                                                mysl3(i131, 4) = mysl3(i131, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        If i131 = i13 - 1 And (mysl3(i131, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Or mysl3(i131, 10) <> metka) Then
                                                            mysl3(i13, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                            mysl3(i13, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                            mysl3(i13, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                            mysl3(i13, 3) = "шт."
                                                            mysl3(i13, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                            If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = Nothing Then
                                                                mysl3(i13, 5) = "0"
                                                            Else
                                                                mysl3(i13, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                            End If

                                                            mysl3(i13, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                            mysl3(i13, 10) = metka
                                                            i13 += 1

                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Metal structures use the same pattern with mysl2 and
                                            ' i12, including the guard for an empty Item(5).
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(10) = "Металлические конструкции" Then
                                                If i12 = 0 Then
                                                    mysl2(i12, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                    mysl2(i12, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                    mysl2(i12, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                    mysl2(i12, 3) = "шт."
                                                    mysl2(i12, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                    If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = Nothing Then
                                                        mysl2(i12, 5) = "0"
                                                    Else
                                                        mysl2(i12, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                    End If

                                                    mysl2(i12, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                    mysl2(i12, 10) = metka
                                                    i12 += 1

                                                Else
                                                    For i121 = 0 To i12 - 1
                                                        If PSORT2 = "0" Then
                                                            If mysl2(i121, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Then
                                                                mysl2(i121, 4) = mysl2(i121, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If mysl2(i121, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) And mysl2(i121, 10) = metka Then
                                                                mysl2(i121, 4) = mysl2(i121, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If
                                                        End If
                                                        If i121 = i12 - 1 And (mysl2(i121, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Or mysl2(i121, 10) <> metka) Then
                                                            mysl2(i12, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                            mysl2(i12, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                            mysl2(i12, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                            mysl2(i12, 3) = "шт."
                                                            mysl2(i12, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                            If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = Nothing Then
                                                                mysl2(i12, 5) = "0"
                                                            Else
                                                                mysl2(i12, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                            End If
                                                            mysl2(i12, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                            mysl2(i12, 10) = metka
                                                            i12 += 1

                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Materials use the same pattern with mysl5 and i15.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(10) = "Материалы" Then
                                                If i15 = 0 Then
                                                    mysl5(i15, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                    mysl5(i15, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                    mysl5(i15, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                    mysl5(i15, 3) = "шт."
                                                    mysl5(i15, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                    If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = Nothing Then
                                                        mysl5(i15, 5) = "0"
                                                    Else : mysl5(i15, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                    End If

                                                    mysl5(i15, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                    mysl5(i15, 10) = metka
                                                    i15 += 1

                                                Else
                                                    For i151 = 0 To i15 - 1
                                                        If PSORT2 = "0" Then
                                                            If mysl5(i151, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Then
                                                                mysl5(i151, 4) = mysl5(i151, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If
                                                        Else
                                                            If mysl5(i151, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) And mysl5(i151, 10) = metka Then
                                                                mysl5(i151, 4) = mysl5(i151, 4) + CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                                Exit For
                                                            End If

                                                        End If

                                                        If i151 = i15 - 1 And (mysl5(i151, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1) Or mysl5(i151, 10) <> metka) Then
                                                            mysl5(i15, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(2)
                                                            mysl5(i15, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(1)
                                                            mysl5(i15, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(11)
                                                            mysl5(i15, 3) = "шт."
                                                            mysl5(i15, 4) = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                                            If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5) = Nothing Then
                                                                mysl5(i15, 5) = "0"
                                                            Else : mysl5(i15, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(5)) * 1000, "0.000")
                                                            End If

                                                            mysl5(i15, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j7).Item(12)
                                                            mysl5(i15, 10) = metka
                                                            i15 += 1

                                                        End If
                                                    Next
                                                End If
                                            End If


                                            ' Only the first catalogue row whose combined name
                                            ' matches group 0 is counted.
                                            Exit For
                                        End If

                                    Next
                                Catch ex As Exception

                                End Try
                            Else
                                ' For groups after the first, the name is taken as it stands and
                                ' the quantity is again the group quantity times the support
                                ' count.
                                Dim naimenovanie As String = test2(j1 * 3 + 0)
                                Dim kolText As String = CDbl(test2(j1 * 3 + 1)) * CDbl(DataGridView2.Item(2, j).Value)
                                Dim metka As String = ""
                                If prove.Length = test3 Then
                                    Dim раздел As String() = PRAZDEL.Split("^")
                                    Dim раздел1 As String() = PRAZDELgot.Split("^")
                                    For k1 = 0 To раздел.Length - 1
                                        If prove(j1) = раздел(k1) Then
                                            metka = раздел1(k1)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' When column 7 is empty, every later group of this type is
                                    ' given the label that PRAZDELgot holds at the position of
                                    ' "!Раздел отсутствует" in PRAZDEL. If the counts differ and
                                    ' column 7 is not empty, metka stays empty.
                                    If DataGridView2.Item(7, j).Value = "" Then
                                        Dim раздел As String() = PRAZDEL.Split("^")
                                        Dim раздел1 As String() = PRAZDELgot.Split("^")
                                        For k1 = 0 To раздел.Length - 1
                                            If раздел(k1) = "!Раздел отсутствует" Then
                                                metka = раздел1(k1)
                                                Exit For
                                            End If
                                        Next

                                    End If

                                End If


                                ' kolText is the quantity converted to text, so a zero product arrives
                                ' as "0" and is skipped.
                                If kolText <> "0" Then
                                    'ДОБАВЛЯЕМ ДАННЫЕ
                                    PZapolnenie1(metka, naimenovanie, kolText, mysl1, i11, mysl4, i14, mysl2, i12, mysl6, i16, mysl5, i15, mysl7, i17, mysl8, i18, mysl3, i13, mysl9, i19, mysl10, i20)
                                End If


                            End If

                        Next
                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch ex As Exception

        End Try
        Try
            For j = 0 To DataGridView2.Rows.Count - 1 'по типам опор
                If DataGridView2.Item(2, j).Value <> "0" And DataGridView2.Item(2, j).Value <> "" Then
                    ' Column 6 holds the node data: nodes separated by "#", wires inside a node by
                    ' "^", and fields inside a wire by "*". Field 0 is a multiplier, field 1 is a
                    ' name that becomes part of the section label, and the rest are triples whose
                    ' second and third fields are the item name and quantity.
                    Dim Узлы() As String = DataGridView2.Item(6, j).Value.Split("#") 'узлы опоры
                    For j2 = 0 To Узлы.Length - 1
                        Dim проводабс() As String = Узлы(j2).Split("^") 'провода в линии
                        For j3 = 0 To проводабс.Length - 1
                            Dim оборудование() As String = проводабс(j3).Split("*")
                            If оборудование(0) <> "0" And оборудование(0) <> "" Then
                                Try
                                    Dim test As String = проводабс(j3).Remove(0, проводабс(j3).IndexOf("*") + 1)
                                    Dim test2 As String() = test.Split("*")
                                    ' After field 0 is removed, test2 starts with the wire name
                                    ' followed by the triples. Example: "3*W*a*N1*2*b*N2*5" gives
                                    ' test2 = W,a,N1,2,b,N2,5, so (7 − 1)/3 = 2 items, namely N1
                                    ' with 2 and N2 with 5.
                                    Dim test3 As Integer = (test2.Length - 1) / 3
                                    For j5 = 0 To test3 - 1
                                        Dim metka2 As String = test2(j5 * 3 + 1)

                                        ' The quantity multiplies three factors: the item
                                        ' quantity, the support count and the wire multiplier. For
                                        ' example, 2 × 15 × 3 = 90.
                                        Dim kolText As String = CDbl(test2(j5 * 3 + 2)) * CDbl(DataGridView2.Item(2, j).Value) * CDbl(оборудование(0))
                                        ' & binds more loosely than +, so j2 + 1 is evaluated
                                        ' first and the first node yields "W - линия №1".
                                        Dim razdelLinii As String = оборудование(1) & " - линия №" & j2 + 1
                                        Dim projec As String() = PRAZDEL.Split("^")
                                        Dim projec2 As String() = PRAZDELgot.Split("^")
                                        ' A listed label is replaced by its PRAZDELgot
                                        ' counterpart. An unlisted label is passed on in its raw
                                        ' "name - линия №n" form.
                                        For p1 = 0 To projec.Length - 1
                                            If razdelLinii = projec(p1) Then
                                                razdelLinii = projec2(p1)
                                                Exit For
                                            End If
                                        Next
                                        PZapolnenie1(razdelLinii, metka2, kolText, mysl1, i11, mysl4, i14, mysl2, i12, mysl6, i16, mysl5, i15, mysl7, i17, mysl8, i18, mysl3, i13, mysl9, i19, mysl10, i20)
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
        Try
            Try
                ' Receives the next section number (2 after the cable section) together with every
                ' collected array and its counter.
                PVIVOD100(nomerRazdela, mysl1, i11, mysl4, i14, mysl2, i12, mysl6, i16, mysl5, i15, mysl7, i17, mysl8, i18, mysl3, i13, mysl9, i19, mysl10, i20)
            Catch ex As Exception

            End Try
            Try
                ' Trailing zeros are stripped from the quantity text in column 5, and only from
                ' text containing "," or ".". For example, "12.500" becomes "12.5", "3,000"
                ' becomes "3", and "120" stays unchanged.
                For j10 = 0 To DataGridView500.Rows.Count - 1
                    Dim tekstYacheiki As String = DataGridView500.Item(5, j10).Value
                    If tekstYacheiki <> Nothing Or tekstYacheiki <> "" Then
                        If tekstYacheiki.Contains(",") Or tekstYacheiki.Contains(".") Then
                            For j11 = tekstYacheiki.Length - 1 To 0 Step -1
                                If tekstYacheiki(j11) = "0" Then
                                    tekstYacheiki = tekstYacheiki.Substring(0, tekstYacheiki.Length - 1)
                                    ' After a character is cut, j11 is set to the new length, so
                                    ' the loop's Step −1 brings it back to the new last character.
                                    j11 = tekstYacheiki.Length
                                Else
                                    ' A separator left at the end is removed as well, and the
                                    ' first non-zero character ends the trimming.
                                    If tekstYacheiki(j11) = "," Or tekstYacheiki(j11) = "." Then tekstYacheiki = tekstYacheiki.Substring(0, tekstYacheiki.Length - 1)
                                    Exit For
                                End If
                            Next
                            DataGridView500.Item(5, j10).Value = tekstYacheiki
                        End If
                    End If
                    'удаляем нули
                    tekstYacheiki = DataGridView500.Item(6, j10).Value
                    ' Column 6 is trimmed the same way; for example, "150.000" becomes "150" and
                    ' "0.150" becomes "0.15".
                    If tekstYacheiki <> Nothing Or tekstYacheiki <> "" Then
                        If tekstYacheiki.Contains(",") Or tekstYacheiki.Contains(".") Then
                            For j11 = tekstYacheiki.Length - 1 To 0 Step -1
                                If tekstYacheiki(j11) = "0" Then
                                    tekstYacheiki = tekstYacheiki.Substring(0, tekstYacheiki.Length - 1)
                                    j11 = tekstYacheiki.Length
                                Else
                                    If tekstYacheiki(j11) = "," Or tekstYacheiki(j11) = "." Then tekstYacheiki = tekstYacheiki.Substring(0, tekstYacheiki.Length - 1)
                                    Exit For
                                End If
                            Next
                            DataGridView500.Item(6, j10).Value = tekstYacheiki
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            Try 'прячем последний столбец
                ' Column 11 starts hidden and is shown as soon as any row has text in column 10.
                DataGridView500.Columns(11).Visible = False
                For j11 = 0 To DataGridView500.Rows.Count - 1
                    If DataGridView500.Item(10, j11).Value <> "" And DataGridView500.Item(10, j11).Value <> Nothing Then
                        DataGridView500.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            'Узел
            Try
                ' One column is appended per support type that has a non-zero count. Its rows
                ' receive that type's share of each specification row.
                For j6 = 0 To DataGridView2.Rows.Count - 1
                    If DataGridView2.Item(2, j6).Value <> "0" And DataGridView2.Item(2, j6).Value <> "" Then
                        Try
                            Dim prool As String = DataGridView2.Item(5, j6).Value
                            ' A column is added only if the type has element data in column 5 or
                            ' node data in column 6. The two fill blocks below test the same
                            ' cells, so they write only into a column that was just added.
                            If ((DataGridView2.Item(5, j6).Value <> "" And DataGridView2.Item(5, j6).Value <> "0" And DataGridView2.Item(5, j6).Value <> Nothing) Or (DataGridView2.Item(6, j6).Value <> "" And DataGridView2.Item(6, j6).Value <> "0" And DataGridView2.Item(6, j6).Value <> Nothing)) Then
                                Dim DGVC As New DataGridViewTextBoxColumn
                                With DGVC
                                    .HeaderText = DataGridView2.Item(0, j6).Value
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 100
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 1
                                    If Первоначальная.STILLEPRPO = 0 Then .DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192)
                                    If Первоначальная.STILLEPRPO = 1 Then .DefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                                    If Первоначальная.STILLEPRPO = 2 Then .DefaultCellStyle.BackColor = Color.MistyRose
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                ' The new column goes after all existing ones, so ColumnCount − 1
                                ' addresses it in every write below.
                                DataGridView500.Columns.Insert(DataGridView500.ColumnCount, DGVC)
                                ' Row 0, the totals row, receives the number of supports of this
                                ' type in the new column and is made read-only.
                                DataGridView500.Item(DataGridView500.ColumnCount - 1, 0).Value = DataGridView2.Item(2, j6).Value
                                If Первоначальная.STILLEPRPO = 0 Then DataGridView500.Item(DataGridView500.ColumnCount - 1, 0).Style.BackColor = Color.Green
                                If Первоначальная.STILLEPRPO = 1 Then DataGridView500.Item(DataGridView500.ColumnCount - 1, 0).Style.BackColor = Color.FromArgb(SWP_SHOWWINDOW, SWP_SHOWWINDOW, SWP_SHOWWINDOW)
                                If Первоначальная.STILLEPRPO = 2 Then DataGridView500.Item(DataGridView500.ColumnCount - 1, 0).Style.BackColor = Color.Maroon
                                DataGridView500.Item(DataGridView500.ColumnCount - 1, 0).Style.ForeColor = Color.White
                                DataGridView500.Item(DataGridView500.ColumnCount - 1, 0).ReadOnly = True
                            End If
                            Try
                                If DataGridView2.Item(5, j6).Value <> "" And DataGridView2.Item(5, j6).Value <> "0" And DataGridView2.Item(5, j6).Value <> Nothing Then
                                    ' Column 5 is parsed exactly as in the concrete pass above:
                                    ' the first "*" becomes a space and the fields are taken as
                                    ' name, quantity, unused.
                                    Dim ver1 As String = prool.Substring(0, prool.IndexOf("*")) + " " + prool.Substring(prool.IndexOf("*") + 1, prool.Length - prool.IndexOf("*") - 1)
                                    Dim test As String() = ver1.Split("*")
                                    Dim test2 As Integer = (test.Length / 3)
                                    Dim zapy As String() = DataGridView2.Item(7, j6).Value.ToString.Split("*")
                                    For j8 = 0 To test2 - 1
                                        Dim kat As String = test(j8 * 3 + 0)
                                        Dim val1 As String = test(j8 * 3 + 1)
                                        Dim raz1 As String = ""
                                        ' The section label is resolved the same way as metka
                                        ' above, so it can be compared with the tags of the result
                                        ' rows.
                                        If zapy.Length = test2 Then
                                            Dim mass_pr As String() = PRAZDEL.Split("^")
                                            Dim mass_prgotova As String() = PRAZDELgot.Split("^")
                                            For j10 = 0 To mass_pr.Length - 1
                                                If zapy(j8) = mass_pr(j10) Then
                                                    raz1 = mass_prgotova(j10)
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            If DataGridView2.Item(7, j6).Value = "" Then
                                                Dim mass_pr As String() = PRAZDEL.Split("^")
                                                Dim mass_prgotova As String() = PRAZDELgot.Split("^")
                                                For j10 = 0 To mass_pr.Length - 1
                                                    If mass_pr(j10) = "!Раздел отсутствует" Then
                                                        raz1 = mass_prgotova(j10)
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                        End If
                                        ' Rows are searched from index 1 so the totals row is
                                        ' skipped.
                                        For j11 = 1 To DataGridView500.Rows.Count - 1
                                            If DataGridView500.Item(2, j11).Value <> "" Then
                                                ' Rows with text in column 2 are keyed by columns 2
                                                ' and 3, and other rows by columns 1 and 3. The Tag
                                                ' of column 1 must also equal the section label, so
                                                ' the same item in two sections is matched
                                                ' separately.
                                                If DataGridView500.Item(2, j11).Value + " " + DataGridView500.Item(3, j11).Value = kat And DataGridView500.Item(1, j11).Tag = raz1 Then
                                                    ' val1 is the per-support quantity of the group, not
                                                    ' multiplied by the support count. Only the first
                                                    ' matching row receives it.
                                                    DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = val1
                                                    Exit For
                                                End If
                                            Else
                                                If DataGridView500.Item(1, j11).Value + " " + DataGridView500.Item(3, j11).Value = kat And DataGridView500.Item(1, j11).Tag = raz1 Then
                                                    DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = val1
                                                    Exit For
                                                End If

                                            End If

                                        Next
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Node items are parsed as in the node pass above and added to
                                ' this type's column.
                                If DataGridView2.Item(6, j6).Value <> "" And DataGridView2.Item(6, j6).Value <> "0" And DataGridView2.Item(6, j6).Value <> Nothing Then
                                    Dim Узлы() As String = DataGridView2.Item(6, j6).Value.Split("#") 'узлы опоры
                                    For j2 = 0 To Узлы.Length - 1
                                        Dim проводабс() As String = Узлы(j2).Split("^") 'провода в линии
                                        For j3 = 0 To проводабс.Length - 1
                                            Dim оборудование() As String = проводабс(j3).Split("*")
                                            If оборудование(0) <> "0" And оборудование(0) <> "" Then
                                                Try
                                                    Dim test As String = проводабс(j3).Remove(0, проводабс(j3).IndexOf("*") + 1)
                                                    Dim test2 As String() = test.Split("*")
                                                    Dim test3 As Integer = (test2.Length - 1) / 3
                                                    For j5 = 0 To test3 - 1
                                                        Dim nam As String = test2(j5 * 3 + 1)
                                                        ' Unlike element groups, a node quantity is
                                                        ' multiplied by the support count and the wire
                                                        ' multiplier, so for example 2 × 15 × 3 gives 90 in
                                                        ' this column.
                                                        Dim val As String = CDbl(test2(j5 * 3 + 2)) * CDbl(DataGridView2.Item(2, j6).Value) * CDbl(оборудование(0))
                                                        Dim raz As String = оборудование(1) & " - линия №" & j2 + 1
                                                        Dim projec As String() = PRAZDEL.Split("^")
                                                        Dim projec2 As String() = PRAZDELgot.Split("^")
                                                        For p1 = 0 To projec.Length - 1
                                                            If raz = projec(p1) Then
                                                                raz = projec2(p1)
                                                                Exit For
                                                            End If
                                                        Next
                                                        ' The section label for node items is "name - линия
                                                        ' №n", mapped through PRAZDEL and PRAZDELgot when
                                                        ' listed, and it must equal the Tag of column 1.
                                                        For j11 = 1 To DataGridView500.Rows.Count - 1
                                                            If DataGridView500.Item(2, j11).Value <> "" Then
                                                                If DataGridView500.Item(2, j11).Value + " " + DataGridView500.Item(3, j11).Value = nam And DataGridView500.Item(1, j11).Tag = raz Then
                                                                    ' An empty cell takes the value directly. Otherwise
                                                                    ' the stored text and the new value are added as
                                                                    ' numbers, so several node entries for one row
                                                                    ' accumulate; for example, 90 and 30 give "120".
                                                                    If DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = "" Or DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = Nothing Then
                                                                        DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = val
                                                                    Else
                                                                        DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = CStr(CDbl(DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value) + CDbl(val))
                                                                    End If
                                                                    Exit For
                                                                End If
                                                            Else
                                                                If DataGridView500.Item(1, j11).Value + " " + DataGridView500.Item(3, j11).Value = nam And DataGridView500.Item(1, j11).Tag = raz Then
                                                                    If DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = "" Or DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = Nothing Then
                                                                        DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = val
                                                                    Else
                                                                        DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value = CStr(CDbl(DataGridView500.Item(DataGridView500.ColumnCount - 1, j11).Value) + CDbl(val))
                                                                    End If
                                                                    Exit For
                                                                End If

                                                            End If
                                                        Next

                                                    Next
                                                Catch ex As Exception

                                                End Try
                                            End If
                                        Next
                                    Next

                                End If


                            Catch ex As Exception
                            End Try
                        Catch ex As Exception

                        End Try
                    End If


                Next
            Catch ex As Exception

            End Try
            ' The grid is shown only now, after all columns and rows are in place.
            DataGridView500.Visible = True

            ' Removing the current cell and selection leaves no row highlighted when the grid
            ' first appears.
            DataGridView500.CurrentCell = Nothing
            DataGridView500.ClearSelection()
            Try
                ' Because Random.Next returns its lower bound when both bounds are equal, the
                ' toast always gets 2000 and a height of 100.
                Dim thready As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!")
                thready.Height = rng.Next(100, 100)
                thready.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

End Class
