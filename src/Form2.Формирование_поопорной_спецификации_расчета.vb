' Builds a per-support bill of materials in DataGridView130 when ToolStripButton33 is clicked,
' using the calculated supports in DataGridView100 and the cable list in DataGridView101. After a
' confirmation and a check of the percentage in TextBox19, the grid is reset to a frozen header
' row. Cables are then matched against the Провода_Ункомтех catalogue and written directly as
' section 1 with the percentage added. The other materials, encoded in the supports' columns 4, 5
' and 7, in the Tag of column 7 and in masdop1, are gathered into ten string buffers, partly by
' zapolnenie1, and the buffers and the next section number are handed to VIVOD2. Section names
' pass through the parallel "^"-separated lists RAZDEL and RAZDELgot, and SORT2 decides how buffer
' entries merge. A last pass trims trailing zeros, shows column 11 only when column 10 has text,
' and appends one quantity column per support; each of its cells is filled where the item key and
' the row's section in column 1's Tag both match.
Partial Public Class Form2
    Inherits Form


    ''' <summary>
    ''' Reads DataGridView100, DataGridView101, TextBox19, the form fields RAZDEL, RAZDELgot, SORT2,
    ''' masdop1 and rng, and two catalogue tables of Form1.Database1DataSet1. It writes
    ''' DataGridView130, the visibility of several toolbar items and VidSPEC. Every stage sits in
    ''' its own Try with an empty Catch, and so do many single assignments, so an exception ends
    ''' only the innermost block it is raised in.
    ''' </summary>
    Private Sub ToolStripButton33_Click(sender As Object, e As EventArgs) Handles ToolStripButton33.Click

        ' Section counter. Cables are always section 1, and it is incremented once that section is
        ' built.
        Dim SCHET_RAZD As Integer = 1

        ' DataGridView100 holds the calculated supports, and an empty grid stops here with the
        ' previous specification left as it was.
        If DataGridView100.RowCount = 0 Then
            MsgBox("Выполните расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim Message As String = "Вы уверены, что хотите сформировать спецификацию?"
        Dim Buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim CAPTION As String = "Сообщение"
        ' The confirmation comes before the percentage check, so a user who answers Yes can still
        ' be stopped by a non-numeric TextBox19, and the grid is then left untouched.
        Dim Response As MsgBoxResult = MsgBox(Message, Buttons + MsgBoxStyle.Question + TopMostMsg, CAPTION)
        ' Only Yes continues.
        If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
            Exit Sub

        End If
        ' IsNumeric guards the later expression TextBox19.Text / 100, which VB converts to a
        ' Double: "5" adds 5 %, "0" leaves cable lengths unchanged, and a negative number shortens
        ' them.
        If Not IsNumeric(TextBox19.Text) Then
            MsgBox("Неверно задан процент!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        ' Resetting the grid and hiding the toolbar buttons happens after the checks above, so
        ' cancelling leaves the previous specification and its buttons as they were.
        Try
            ' Clearing the rows drops the previous specification's cells, and the extra columns
            ' are removed a few lines below. DataGridView13 is hidden as well and is not shown
            ' again by this method, while DataGridView130 is shown only at the very end.
            DataGridView130.Rows.Clear()
            DataGridView130.Visible = False
            DataGridView13.Visible = False

            ' Row 0 becomes the header row. Column 1 reads "Номер опоры", and each per-support
            ' column added in the last pass writes its support number into this row, which is why
            ' every later search of DataGridView130 starts at row 1.
            DataGridView130.Rows.Add()
            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Value = "Номер опоры"
            ' Freezing row 0 keeps the support numbers in view while the rows below scroll.
            DataGridView130.Rows(0).Frozen = True
            ' This loop runs before the extra columns are removed, so it also paints cells that
            ' disappear with them, and only the cells of the remaining columns keep the green
            ' colour.
            For i = 0 To DataGridView130.ColumnCount - 1
                DataGridView130.Item(i, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Green
            Next
            ' White on green is also used later for each support number written into row 0.
            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.ForeColor = Color.White
            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.BottomRight

            ' Columns 8 and 12 of the header row, and column 11 once the extra columns are gone,
            ' are set to DBNull.Value. The section row below sets columns 8 and 11 the same way,
            ' and each cable row sets column 11.
            DataGridView130(8, DataGridView130.RowCount - 1).Value = DBNull.Value
            DataGridView130(12, DataGridView130.RowCount - 1).Value = DBNull.Value
            ' Columns from index 13 upward are the per-support quantity columns appended by the
            ' last pass of an earlier click. Walking downward keeps each remaining index valid as
            ' RemoveAt shifts only the columns after it. With 13 or fewer columns the loop does
            ' not run.
            For j = DataGridView130.ColumnCount - 1 To 13 Step -1
                DataGridView130.Columns.RemoveAt(j)
            Next

            DataGridView130(11, 0).Value = DBNull.Value
            DataGridView130.ClearSelection()

            ' These buttons stay hidden until the specification is built. ToolStripButton26, 19
            ' and 18 are not shown again at the end.
            ToolStripButton26.Visible = False
            ToolStripSeparator12.Visible = False

            ToolStripButton20.Visible = False
            ToolStripSeparator9.Visible = False

            ToolStripButton19.Visible = False
            ToolStripSeparator8.Visible = False

            ToolStripButton18.Visible = False
            ToolStripSeparator27.Visible = False

            ToolStripButton45.Visible = False

        Catch ex As Exception

        End Try

        Try
            ' k numbers the items inside the cable section and is used only there. It grows by one
            ' for each new row, whether or not the cable was found in the catalogue, and merged
            ' cables do not advance it.
            Dim k As Integer = 1


            Try
                DataGridView130.Rows.Add()
                ' The section row carries only its number "1" in column 0 and its title in column
                ' 1. Column 2 stays empty, so a cable with a non-empty name never merges into it
                ' in the search below.
                DataGridView130(0, DataGridView130.Rows.Count - 1).Value = "1"
                DataGridView130(1, DataGridView130.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"


                DataGridView130(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView130(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView130(8, DataGridView130.RowCount - 1).Value = DBNull.Value
                DataGridView130(11, DataGridView130.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception

            End Try

            ' Cable pass: each checked row of DataGridView101 not coloured yellow is looked up in
            ' Провода_Ункомтех by Item(1) + " " + Item(2) against column 1 and by Item(7) against
            ' column 4.
            For i = 0 To DataGridView101.Rows.Count - 1
                ' Rows whose column 1 is yellow are skipped, as are rows whose checkbox in column
                ' 0 is not set.
                If DataGridView101(1, i).Style.BackColor <> Color.Yellow And DataGridView101(0, i).Value = True Then
                    ' The Try covers the whole catalogue scan for one cable. An exception while
                    ' building its row abandons that cable only, and the loop moves on to the next
                    ' DataGridView101 row.
                    Try
                        ' Catalogue rows are scanned in order and the first match wins. A cable
                        ' that fits no row reaches the last index without matching and takes the
                        ' ElseIf branch below. An empty catalogue runs no iteration, so in that
                        ' case no cable is listed at all.
                        For j = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            ' The catalogue name is Item(1) and Item(2) joined by one space, so
                            ' the parts "A" and "B" match a grid name of "A B" exactly, and column
                            ' 4 of the grid must equal Item(7) as text.
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2).ToString() = DataGridView101(1, i).Value _
And Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(7).ToString() = DataGridView101(4, i).Value Then
                                ' The bound of this For is fixed when the loop starts, so the row
                                ' appended at the last index ends the scan instead of being
                                ' compared again.
                                For m = 0 To DataGridView130.Rows.Count - 1
                                    ' A cable already listed under the same name in column 2 and the
                                    ' same column 4 value in column 3 has its quantity added to that
                                    ' row instead of getting a new row.
                                    If DataGridView130(2, m).Value = DataGridView101(1, i).Value And DataGridView130(3, m).Value = DataGridView101(4, i).Value Then
                                        ' A failed conversion here, such as a non-numeric length
                                        ' in DataGridView101 column 2, leaves the earlier total
                                        ' unchanged, and the scan still exits.
                                        Try
                                            ' The quantity is increased by the percentage in
                                            ' TextBox19 and rounded to a whole number: 1000 m with
                                            ' "5" gives 1050.
                                            DataGridView130(5, m).Value = Format(CDbl(DataGridView130(5, m).Value) + CDbl(DataGridView101(2, i).Value) * (1 + TextBox19.Text / 100), "0")
                                        Catch ex As Exception

                                        End Try
                                        Exit For
                                    ElseIf m = DataGridView130.Rows.Count - 1 Then
                                        ' Reaching the last row without a match means the cable is
                                        ' new to the list. The new row takes the catalogue
                                        ' description in column 1, the grid name in column 2 and
                                        ' the catalogue's Item(7) in column 3, and later
                                        ' duplicates are matched against columns 2 and 3.
                                        DataGridView130.Rows.Add()
                                        ' Items are numbered "section.k", so the third cable
                                        ' becomes "1.3".
                                        DataGridView130(0, DataGridView130.Rows.Count - 1).Value = SCHET_RAZD.ToString() + "." + k.ToString()
                                        DataGridView130(1, DataGridView130.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(5).ToString()
                                        DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView101(1, i).Value
                                        DataGridView130(3, DataGridView130.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(7).ToString()
                                        DataGridView130(4, DataGridView130.Rows.Count - 1).Value = "м"
                                        Try
                                            ' The first quantity gets the same percentage and
                                            ' rounding as merged ones, so each addition is rounded
                                            ' on its own. Two 7 m lengths at "5" first give "7"
                                            ' (7.35 rounded), then 7 + 7.35 = 14.35, shown as
                                            ' "14", not the 15 that a single 14 m length would
                                            ' give.
                                            DataGridView130(5, DataGridView130.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, i).Value) * (1 + TextBox19.Text / 100), "0")
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            ' Item(4) divided by 1000 to three decimals: 250
                                            ' becomes "0.250".
                                            DataGridView130(6, DataGridView130.Rows.Count - 1).Value = Format(Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(4).ToString() / 1000, "0.000")
                                        Catch ex As Exception

                                        End Try

                                        ' Column 7 copies the catalogue's Item(16) as text, and
                                        ' column 11 is set to DBNull.Value like the header and
                                        ' section rows.
                                        DataGridView130(7, DataGridView130.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(16).ToString()
                                        DataGridView130(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                                        k += 1
                                    End If

                                Next
                                ' Leaving the catalogue scan after the first matching row means
                                ' later catalogue rows with the same name and value are never
                                ' consulted for this cable.
                                Exit For

                            ElseIf j = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                ' Cables missing from the catalogue still get a numbered row, but
                                ' only with name, unit and quantity, and columns 1, 3, 6 and 7
                                ' stay empty. This branch always appends, so two identical unknown
                                ' cables produce two rows.
                                DataGridView130.Rows.Add()
                                DataGridView130(0, DataGridView130.Rows.Count - 1).Value = SCHET_RAZD.ToString() + "." + k.ToString()
                                DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView101(1, i).Value
                                DataGridView130(4, DataGridView130.Rows.Count - 1).Value = "м"
                                Try
                                    DataGridView130(5, DataGridView130.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, i).Value) * (1 + TextBox19.Text / 100), "0")
                                Catch ex As Exception

                                End Try
                                DataGridView130(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                                k += 1
                            End If

                        Next
                    Catch ex As Exception

                    End Try

                End If

            Next
            ' The increment sits inside the cable Try. If an exception leaves that block before
            ' this line, SCHET_RAZD stays 1 and the buffered sections are numbered from 1.
            SCHET_RAZD += 1

        Catch ex As Exception

        End Try


        ' Ten buffers of 1001 entries × 11 fields. Fields used: 0 = Item(2), 1 = Item(1), 2 =
        ' Item(11), 3 = unit, 4 = quantity, 5 = Item(5) × 1000, 6 = Item(12), 10 = section.
        ' Writing a 1002nd entry throws, and the enclosing Try swallows it.
        Dim masspec(1000, 10) As String
        ' Each counter is both the number of filled entries in its buffer and the index of the
        ' next free one. The direct path below writes at that index and then increments it.
        Dim m_count As Integer = 0

        ' masspec1, masspec3, masspec5, masspec6, masspec8 and masspec9 are not written in this
        ' method. They are only passed to zapolnenie1 and VIVOD2 together with their counters.
        Dim masspec1(1000, 10) As String
        Dim m_count1 As Integer = 0

        Dim masspec2(1000, 10) As String
        Dim m_count2 As Integer = 0

        Dim masspec3(1000, 10) As String
        Dim m_count3 As Integer = 0

        Dim masspec4(1000, 10) As String
        Dim m_count4 As Integer = 0

        Dim masspec5(1000, 10) As String
        Dim m_count5 As Integer = 0

        Dim masspec6(1000, 10) As String
        Dim m_count6 As Integer = 0

        Dim masspec7(1000, 10) As String
        Dim m_count7 As Integer = 0

        Dim masspec8(1000, 10) As String
        Dim m_count8 As Integer = 0

        Dim masspec9(1000, 10) As String
        Dim m_count9 As Integer = 0
        ' One Try covers the loop over all supports, but each source column inside it has its own
        ' Try, so a malformed column loses only that column's records for that support.
        Try

            For ii = 0 To DataGridView100.Rows.Count - 1
                ' Same filter as the cable pass: a support is used only when its checkbox in
                ' column 0 is set and its column 1 is not yellow. The last pass applies the same
                ' test, so buffer entries and per-support columns come from the same supports.
                If DataGridView100(1, ii).Style.BackColor <> Color.Yellow And DataGridView100(0, ii).Value = True Then
                    'таблица1   Таблица1/Форма2 Таблица1 №опоры/Форма 2 №опоры
                    Try
                        ' A column 4 value without "*", "0" for instance, makes IndexOf return -1
                        ' and Substring throw. The support's column 4 records are then skipped,
                        ' while its columns 5 and 7 are still read.
                        Dim act_zap1 As String = DataGridView100(4, ii).Value
                        ' Replaces only the first "*" with a space, so the first record's name and
                        ' mark become one field, like Item(1) + " " + Item(11) in the catalogue.
                        ' The records after it must already carry their name and mark joined by a
                        ' space.
                        Dim act_zap As String = act_zap1.Substring(0, act_zap1.IndexOf("*")) + " " + act_zap1.Substring(act_zap1.IndexOf("*") + 1, act_zap1.Length - act_zap1.IndexOf("*") - 1)
                        ' Example: "A*B*2*x*C D*1*y" becomes "A B*2*x*C D*1*y", six fields. The
                        ' records are ("A B", "2", "x") and ("C D", "1", "y"): the name is at j*3
                        ' and the quantity at j*3+1, and the third field is not read here.
                        Dim words As String() = act_zap.Split(New Char() {"*"c})
                        ' Records are three fields each, and assigning the Double quotient to an
                        ' Integer rounds it: 7 fields give 2 records.
                        Dim act_count As Integer = words.Length / 3

                        ' Column 12 holds one section key per record, separated by "*". If its
                        ' Value is Nothing, ToString throws and the Try skips the support's column
                        ' 4 records. An empty string splits into a single empty key.
                        Dim masLinii() As String = DataGridView100(12, ii).Value.ToString().Split(New Char() {"*"c})
                        For j = 0 To act_count - 1
                            ' Only the first record is looked up directly in _Стойка_ж_б and
                            ' sorted into the four category buffers here. Every later record goes
                            ' through zapolnenie1.
                            If j = 0 Then
                                ' This Try covers the lookup of the first record only. An
                                ' exception inside it, such as a DBNull Item(5) on a
                                ' "Железобетонные элементы" row, loses that record, and the loop
                                ' continues with record 1.
                                Try
                                    ' The first record produces no entry when no catalogue row
                                    ' matches its name, or when the matching row's Item(10) is
                                    ' none of the four categories tested below. It is never passed
                                    ' to zapolnenie1.
                                    For jj = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1

                                        If Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11) = words(j * 3) Then
                                            ' razdel stays empty when column 12 neither lines up
                                            ' with the records nor is empty, or when its key is
                                            ' not found in RAZDEL.
                                            Dim razdel As String = ""
                                            'ккон----------------------------------------------
                                            If masLinii.Length = act_count Then
                                                ' RAZDEL and RAZDELgot are read as parallel
                                                ' "^"-separated lists. The key found at position ras
                                                ' of RAZDEL is replaced by the part at the same
                                                ' position of RAZDELgot, so RAZDELgot needs at least
                                                ' as many parts or the index throws.
                                                Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                                Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                                For ras = 0 To words221.Length - 1
                                                    ' Example: with RAZDEL "a^b", RAZDELgot "X^Y" and
                                                    ' masLinii(0) = "b", razdel becomes "Y". With one
                                                    ' record and an empty column 12, masLinii holds one
                                                    ' empty key, the counts agree, and this branch looks
                                                    ' up "" instead of "!Раздел отсутствует".
                                                    If masLinii(j) = words221(ras) Then
                                                        razdel = words222(ras)
                                                        Exit For
                                                    End If
                                                Next
                                            Else
                                                ' This fallback runs only when the number of keys
                                                ' differs from the number of records. A non-empty
                                                ' column 12 with the wrong count leaves razdel
                                                ' empty.
                                                If DataGridView100(12, ii).Value = "" Then
                                                    Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                                    Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                                    For ras = 0 To words221.Length - 1
                                                        If words221(ras) = "!Раздел отсутствует" Then
                                                            razdel = words222(ras)
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            '-------------------------------------------------
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(10) = "Железобетонные элементы" Then
                                                ' This buffer collects "Железобетонные элементы".
                                                ' The first entry is written directly because the
                                                ' merge loop below needs at least one entry to
                                                ' compare against.
                                                If m_count = 0 Then
                                                    ' Fields 7 to 9 are never written on this path. The
                                                    ' quantity is kept as the record's own text, for
                                                    ' example "2", until a merge replaces it with the
                                                    ' text of a Double sum.
                                                    masspec(m_count, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                    masspec(m_count, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                    masspec(m_count, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                    masspec(m_count, 3) = "шт."
                                                    masspec(m_count, 4) = words(j * 3 + 1)
                                                    ' Item(5) is scaled by 1000 to three decimals: 0.35
                                                    ' becomes "350.000".
                                                    masspec(m_count, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                    masspec(m_count, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                    masspec(m_count, 10) = razdel
                                                    m_count += 1
                                                Else
                                                    ' m_count is read once when the loop starts, so an
                                                    ' entry appended at the last index ends the loop
                                                    ' instead of being compared with itself.
                                                    For j1 = 0 To m_count - 1
                                                        ' When SORT2 is "0", entries merge by Item(1) alone,
                                                        ' and the merged entry keeps the section of its
                                                        ' first occurrence. Otherwise the item must also
                                                        ' match the section.
                                                        If SORT2 = "0" Then
                                                            If masspec(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Then
                                                                ' The sum is computed as Double and stored back as
                                                                ' text: "2" plus "3" gives "5".
                                                                masspec(j1, 4) = CDbl(masspec(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If masspec(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) And masspec(j1, 10) = razdel Then
                                                                masspec(j1, 4) = CDbl(masspec(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If
                                                        ' An entry is appended only after the last existing
                                                        ' entry has been compared, so all earlier entries
                                                        ' have already been checked. In SORT2 "0" mode the
                                                        ' test also looks at the section, but a same-name
                                                        ' last entry would already have merged above and
                                                        ' left the loop.
                                                        If j1 = m_count - 1 And (masspec(j1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Or masspec(j1, 10) <> razdel) Then
                                                            masspec(m_count, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                            masspec(m_count, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                            masspec(m_count, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                            masspec(m_count, 3) = "шт."
                                                            masspec(m_count, 4) = words(j * 3 + 1)
                                                            masspec(m_count, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                            masspec(m_count, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                            masspec(m_count, 10) = razdel
                                                            m_count += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' masspec7 collects "Деревянные изделия".
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(10) = "Деревянные изделия" Then
                                                If m_count7 = 0 Then
                                                    masspec7(m_count7, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                    masspec7(m_count7, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                    masspec7(m_count7, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                    masspec7(m_count7, 3) = "шт."
                                                    masspec7(m_count7, 4) = words(j * 3 + 1)
                                                    ' For this category an empty Item(5) is written as
                                                    ' "0" instead of being converted.
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = Nothing Then
                                                        masspec7(m_count7, 5) = "0"
                                                    Else
                                                        masspec7(m_count7, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                    End If

                                                    masspec7(m_count7, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                    masspec7(m_count7, 10) = razdel
                                                    m_count7 += 1
                                                Else

                                                    For j1 = 0 To m_count7 - 1
                                                        If SORT2 = "0" Then
                                                            If masspec7(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Then
                                                                masspec7(j1, 4) = CDbl(masspec7(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If masspec7(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) And masspec7(j1, 10) = razdel Then
                                                                masspec7(j1, 4) = CDbl(masspec7(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If

                                                        If j1 = m_count7 - 1 And (masspec7(j1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Or masspec7(j1, 10) <> razdel) Then
                                                            masspec7(m_count7, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                            masspec7(m_count7, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                            masspec7(m_count7, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                            masspec7(m_count7, 3) = "шт."
                                                            masspec7(m_count7, 4) = words(j * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = Nothing Then
                                                                masspec7(m_count7, 5) = "0"
                                                            Else
                                                                masspec7(m_count7, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                            End If
                                                            masspec7(m_count7, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                            masspec7(m_count7, 10) = razdel
                                                            m_count7 += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' masspec2 collects "Металлические конструкции".
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(10) = "Металлические конструкции" Then
                                                If m_count2 = 0 Then
                                                    masspec2(m_count2, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                    masspec2(m_count2, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                    masspec2(m_count2, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                    masspec2(m_count2, 3) = "шт."
                                                    masspec2(m_count2, 4) = words(j * 3 + 1)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = Nothing Then
                                                        masspec2(m_count2, 5) = "0"
                                                    Else
                                                        masspec2(m_count2, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                    End If

                                                    masspec2(m_count2, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                    masspec2(m_count2, 10) = razdel
                                                    m_count2 += 1
                                                Else

                                                    For j1 = 0 To m_count2 - 1
                                                        If SORT2 = "0" Then
                                                            If masspec2(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Then
                                                                masspec2(j1, 4) = CDbl(masspec2(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If masspec2(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) And masspec2(j1, 10) = razdel Then
                                                                masspec2(j1, 4) = CDbl(masspec2(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If
                                                        If j1 = m_count2 - 1 And (masspec2(j1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Or masspec2(j1, 10) <> razdel) Then
                                                            masspec2(m_count2, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                            masspec2(m_count2, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                            masspec2(m_count2, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                            masspec2(m_count2, 3) = "шт."
                                                            masspec2(m_count2, 4) = words(j * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = Nothing Then
                                                                masspec2(m_count2, 5) = "0"
                                                            Else
                                                                masspec2(m_count2, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                            End If

                                                            masspec2(m_count2, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                            masspec2(m_count2, 10) = razdel
                                                            m_count2 += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' masspec4 collects "Материалы".
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(10) = "Материалы" Then
                                                If m_count4 = 0 Then
                                                    masspec4(m_count4, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                    masspec4(m_count4, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                    masspec4(m_count4, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                    ' Each of the four categories written directly here
                                                    ' gets the unit "шт."; no unit is read from the
                                                    ' catalogue row.
                                                    masspec4(m_count4, 3) = "шт."
                                                    masspec4(m_count4, 4) = words(j * 3 + 1)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = Nothing Then
                                                        masspec4(m_count4, 5) = "0"
                                                    Else
                                                        masspec4(m_count4, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                    End If
                                                    masspec4(m_count4, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                    masspec4(m_count4, 10) = razdel
                                                    m_count4 += 1
                                                Else

                                                    For j1 = 0 To m_count4 - 1
                                                        If SORT2 = "0" Then
                                                            If masspec4(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Then
                                                                masspec4(j1, 4) = CDbl(masspec4(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            If masspec4(j1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) And masspec4(j1, 10) = razdel Then
                                                                masspec4(j1, 4) = CDbl(masspec4(j1, 4)) + CDbl(words(j * 3 + 1))
                                                                Exit For
                                                            End If
                                                        End If
                                                        If j1 = m_count4 - 1 And (masspec4(j1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1) Or masspec4(j1, 10) <> razdel) Then
                                                            masspec4(m_count4, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(2)
                                                            masspec4(m_count4, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(1)
                                                            masspec4(m_count4, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(11)
                                                            masspec4(m_count4, 3) = "шт."
                                                            masspec4(m_count4, 4) = words(j * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5) = Nothing Then
                                                                masspec4(m_count4, 5) = "0"
                                                            Else
                                                                masspec4(m_count4, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(5)) * 1000, "0.000")
                                                            End If

                                                            masspec4(m_count4, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(jj).Item(12)
                                                            masspec4(m_count4, 10) = razdel
                                                            m_count4 += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Only the first catalogue row whose name and mark
                                            ' match is used.
                                            Exit For
                                        End If

                                    Next
                                Catch ex As Exception

                                End Try
                            Else
                                ' Records after the first are passed to zapolnenie1 as their raw
                                ' name and quantity text, with no catalogue lookup in this method.
                                Dim imyaElementa As String = words(j * 3 + 0)
                                Dim kolElementa As String = words(j * 3 + 1)
                                Dim razdel As String = ""
                                'ккон----------------------------------------------
                                If masLinii.Length = act_count Then
                                    ' The section is resolved by the same rules as for the first
                                    ' record, using this record's own position j in masLinii.
                                    Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                    Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                    For ras = 0 To words221.Length - 1
                                        If masLinii(j) = words221(ras) Then
                                            razdel = words222(ras)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' An empty column 12 sends every record to the section mapped
                                    ' from "!Раздел отсутствует".
                                    If DataGridView100(12, ii).Value = "" Then
                                        Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                        Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                        For ras = 0 To words221.Length - 1
                                            If words221(ras) = "!Раздел отсутствует" Then
                                                razdel = words222(ras)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If

                                '--------------------------------------------------------
                                If kolElementa <> "0" Then
                                    ' zapolnenie1 receives the resolved section, the name and
                                    ' quantity text, and every buffer with its counter. Only a
                                    ' quantity of exactly "0" is held back here; "0.0" or "00"
                                    ' still pass, since the test compares text.
                                    zapolnenie1(razdel, imyaElementa, kolElementa, masspec, m_count, masspec1, m_count1, masspec2, m_count2, masspec3, m_count3, masspec4, m_count4, masspec5, _
                                    m_count5, masspec6, m_count6, masspec7, m_count7, masspec8, m_count8, masspec9, m_count9)
                                End If
                            End If


                        Next
                    Catch ex As Exception

                    End Try
                    'таблица1   Таблица1/Форма2 Таблица1 акт зап/Форма 2 акт зап

                    Try
                        ' Column 5 holds "^"-separated groups. In each group the first triple is a
                        ' header and is skipped (j1 starts at 1). The kind code ("1ф", "3ф", "3м")
                        ' and the line number after ";" are read from the start of each group.
                        ' Example section: "Магистральное ответвление - линия №2".
                        Dim act_zap As String = DataGridView100(5, ii).Value
                        ' VB treats a Nothing string as equal to "", so a missing value fails the
                        ' second test and is skipped, just like "0".
                        If act_zap <> "0" And act_zap <> "" Then

                            Dim act_zap_ar As String() = act_zap.ToString().Split(New Char() {"^"c})

                            For j = 0 To act_zap_ar.Length - 1

                                ' Example group "1ф*h;4*z*N*3*u" splits into six fields. act_count
                                ' is 2, the header triple is fields 0 to 2, the one record is
                                ' ("N", "3"), and its section becomes "Абонентское ответвление
                                ' (1-фазное) - линия №4".
                                Dim words4 As String() = act_zap_ar(j).Split(New Char() {"*"c})
                                Dim act_count As Integer = words4.Length / 3

                                ' j1 starts at 1 to step over the header triple, so a group of
                                ' four fields or fewer yields no record at all.
                                For j1 = 1 To act_count - 1

                                    Dim imyaElementa As String = words4(j1 * 3 + 0)
                                    Dim kolElementa As String = words4(j1 * 3 + 1)
                                    Dim razdel As String = ""
                                    Try
                                        ' ArrayElem is the same split as words4, repeated for each
                                        ' record, so every record of a group gets the same
                                        ' section.
                                        Dim ArrayElem() As String = act_zap_ar(j).Split(New Char() {"*"c})
                                        ' A kind code other than the three below leaves razdel
                                        ' empty. The line suffix is then appended to nothing,
                                        ' giving " - линия №4" for the example group.
                                        If ArrayElem(0) = "1ф" Then
                                            razdel = "Абонентское ответвление (1-фазное)"
                                        End If

                                        If ArrayElem(0) = "3ф" Then
                                            razdel = "Абонентское ответвление (3-фазное)"
                                        End If

                                        If ArrayElem(0) = "3м" Then
                                            razdel = "Магистральное ответвление"
                                        End If

                                        Try
                                            ' If the second header field has no ";", array0(1)
                                            ' throws and razdel keeps the bare kind name without a
                                            ' line number.
                                            Dim array0() As String = ArrayElem(1).Split(New Char() {";"c})
                                            razdel = razdel + " - линия №" + array0(1)
                                        Catch ex As Exception

                                        End Try
                                        '----------раздел
                                        Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                        Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                        ' A name missing from RAZDEL is passed on as built, not
                                        ' blanked as in the column 4 path, so zapolnenie1 then
                                        ' receives the raw text.
                                        For ras = 0 To words221.Length - 1
                                            If razdel = words221(ras) Then
                                                razdel = words222(ras)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    ' Unlike the column 4 path, quantities here are not filtered,
                                    ' so a record with quantity "0" is also passed to zapolnenie1.
                                    zapolnenie1(razdel, imyaElementa, kolElementa, masspec, m_count, masspec1, m_count1, masspec2, m_count2, masspec3, m_count3, masspec4, m_count4, masspec5, _
                                m_count5, masspec6, m_count6, masspec7, m_count7, masspec8, m_count8, masspec9, m_count9)
                                Next

                            Next

                        End If
                    Catch ex As Exception

                    End Try

                    'таблица1   Таблица1/Форма2 Таблица1 доп зап/Форма 2 доп зап
                    Try
                        ' Column 7 holds "^"-separated groups. Each group is one header field
                        ' followed by triples, so (words.Length - 1) / 3 records: 7 fields give 2.
                        ' The header is "text;number", with anything up to a "]" removed. It
                        ' becomes the section "text - линия №number".
                        Dim act_zap As String = DataGridView100(7, ii).Value
                        If act_zap <> "0" And act_zap <> "" Then

                            Dim act_zap_ar As String() = act_zap.ToString().Split(New Char() {"^"c})

                            For j = 0 To act_zap_ar.Length - 1

                                Dim words As String() = act_zap_ar(j).Split(New Char() {"*"c})
                                ' Example: "[1]A;5*N*2*u" has four fields, so act_count is 1, and
                                ' the record ("N", "2") is filed under the section "A - линия №5".
                                Dim act_count As Integer = (words.Length - 1) / 3

                                For j1 = 0 To act_count - 1
                                    Dim imyaElementa As String = words(j1 * 3 + 1)
                                    Dim kolElementa As String = words(j1 * 3 + 2)
                                    Dim razdel As String = ""
                                    Try

                                        Dim ArrayElem() As String = act_zap_ar(j).Split(New Char() {"*"c})
                                        Try
                                            Dim array0() As String = ArrayElem(0).Split(New Char() {";"c})
                                            If array0(0).Contains("]") Then
                                                ' Remove(0, IndexOf("]") + 1) cuts everything up to
                                                ' and including the first "]"; a header without "]"
                                                ' is used whole.
                                                array0(0) = array0(0).Remove(0, array0(0).IndexOf("]") + 1)
                                            End If
                                            ' A header without ";" makes array0(1) throw before
                                            ' this assignment, so razdel stays empty and goes
                                            ' through the RAZDEL lookup as "".
                                            razdel = array0(0) + " - линия №" + array0(1)
                                        Catch ex As Exception

                                        End Try

                                    Catch ex As Exception

                                    End Try

                                    ' This lookup sits outside the inner Try blocks. If RAZDELgot
                                    ' has fewer parts than RAZDEL, an index error here leaves the
                                    ' whole column 7 block for this support.
                                    Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                    Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                    For ras = 0 To words221.Length - 1
                                        If razdel = words221(ras) Then
                                            razdel = words222(ras)
                                            Exit For
                                        End If
                                    Next
                                    zapolnenie1(razdel, imyaElementa, kolElementa, masspec, m_count, masspec1, m_count1, masspec2, m_count2, masspec3, m_count3, masspec4, m_count4, masspec5, _
                            m_count5, masspec6, m_count6, masspec7, m_count7, masspec8, m_count8, masspec9, m_count9)

                                Next


                            Next

                        End If
                    Catch ex As Exception

                    End Try

                    'таблица1   Таблица1/Форма2 Таблица1 доп зап/Форма 2 доп зап

                    Try
                        ' The Tag of column 7 uses the same group layout, but its section is
                        ' "Дополнительная линия - " plus the whole header field.
                        Dim act_zap As String = DataGridView100(7, ii).Tag

                        ' Tag is an Object. A Nothing Tag becomes a Nothing string and is skipped
                        ' by the "" test, as is "0".
                        If act_zap <> "0" And act_zap <> "" Then

                            Dim act_zap_ar As String() = act_zap.ToString().Split(New Char() {"^"c})

                            For j = 0 To act_zap_ar.Length - 1

                                Dim words As String() = act_zap_ar(j).Split(New Char() {"*"c})
                                Dim act_count As Integer = (words.Length - 1) / 3

                                For j1 = 0 To act_count - 1

                                    Dim imyaElementa As String = words(j1 * 3 + 1)
                                    Dim kolElementa As String = words(j1 * 3 + 2)
                                    Dim razdel As String = ""
                                    Try
                                        Dim ArrayElem() As String

                                        ArrayElem = act_zap_ar(j).Split(New Char() {"*"c})
                                        Try
                                            ' The header field is used whole, including any ";" or
                                            ' "]": a header "A;5" gives "Дополнительная линия -
                                            ' A;5".
                                            razdel = "Дополнительная линия - " + ArrayElem(0)
                                        Catch ex As Exception

                                        End Try
                                    Catch ex As Exception

                                    End Try

                                    Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                    Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                    For ras = 0 To words221.Length - 1
                                        If razdel = words221(ras) Then
                                            razdel = words222(ras)
                                            Exit For
                                        End If
                                    Next

                                    zapolnenie1(razdel, imyaElementa, kolElementa, masspec, m_count, masspec1, m_count1, masspec2, m_count2, masspec3, m_count3, masspec4, m_count4, masspec5, _
                                            m_count5, masspec6, m_count6, masspec7, m_count7, masspec8, m_count8, masspec9, m_count9)
                                Next

                            Next

                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next

        Catch ex As Exception

        End Try


        ' These entries go into the same buffers after every support has been read, and always
        ' with an empty section.
        Try

            ' masdop1(k, j, 0) holds "^"-separated text whose second part is a multiplier, and
            ' masdop1(k, j, 1) holds the records. The j scan stops at the first empty slot for
            ' each k. Entries with multiplier 0 are skipped.
            For k = 1 To ToolStripComboBox1.Items.Count
                ' k runs from 1 to the number of items in ToolStripComboBox1, so index 0 of the
                ' first dimension is never read. j reads at most 101 entries, indices 0 to 100.
                For j = 0 To 100
                    If masdop1(k, j, 0) <> "" Then
                        ' A value without "^" has no masP(1). The exception is caught inside the j
                        ' loop, so only that slot is skipped.
                        Dim masP() As String = masdop1(k, j, 0).Split(New Char() {"^"c})
                        Try
                            ' CInt rounds the multiplier text before the test, so only a
                            ' multiplier that rounds to 0 skips the slot.
                            If CInt(masP(1)) <> 0 Then
                                Dim act_zap As String = masdop1(k, j, 1)
                                Dim words As String() = act_zap.Split(New Char() {"*"c})
                                Dim act_count As Integer = words.Length / 3
                                For j1 = 0 To act_count - 1
                                    Dim imyaElementa As String = words(j1 * 3 + 0)
                                    ' Implicit conversion multiplies the quantity by the
                                    ' multiplier: "2" × "3" gives "6". These records get an empty
                                    ' section.
                                    Dim kolElementa As String = words(j1 * 3 + 1) * masP(1)
                                    Dim razdel As String = ""
                                    ' A product of exactly 0, such as a record quantity "0", stops
                                    ' the record here.
                                    If kolElementa <> "0" Then

                                        zapolnenie1(razdel, imyaElementa, kolElementa, masspec, m_count, masspec1, m_count1, masspec2, m_count2, masspec3, m_count3, masspec4, m_count4, masspec5, _
                                  m_count5, masspec6, m_count6, masspec7, m_count7, masspec8, m_count8, masspec9, m_count9)

                                    End If

                                Next
                            End If
                            '----------------------------
                        Catch ex As Exception

                        End Try

                    Else
                        Exit For
                    End If
                Next
            Next


        Catch ex As Exception

        End Try

        Try
            ' VIVOD2 gets the section number and every buffer with its counter, and it runs only
            ' after all buffers are complete. Its own failure is caught here, so the trimming and
            ' per-support passes below still run.
            Try

                ' VIVOD2 receives SCHET_RAZD, which is 2 after the cable section, so the buffered
                ' sections are numbered after it.
                VIVOD2(SCHET_RAZD, masspec, m_count, masspec1, m_count1, masspec2, m_count2, masspec3, m_count3, masspec4, m_count4, masspec5, _
                     m_count5, masspec6, m_count6, masspec7, m_count7, masspec8, m_count8, masspec9, m_count9)



            Catch ex As Exception

            End Try

            Try
                ' This pass covers every row, including the header row and the cable rows. It
                ' changes only text that contains "," or ".", so "100" keeps its zeros, while
                ' "0.000" shrinks step by step to "0".
                For i = 0 To DataGridView130.Rows.Count - 1
                    ' Assigning the cell Value to a String converts a number to its text. A DBNull
                    ' value would throw, and the Try around the loop would end the pass at that
                    ' row.
                    Dim chisloText As String = DataGridView130(5, i).Value
                    ' For a String, VB treats Nothing and "" as equal, so this test reduces to
                    ' "not empty".
                    If chisloText <> Nothing Or chisloText <> "" Then
                        If chisloText.Contains(",") Or chisloText.Contains(".") Then
                            ' Trims trailing zeros and then a trailing separator: "12.500" becomes
                            ' "12.5", and "3,000" becomes "3". Setting j to the new length makes
                            ' the Next step land on the new last character.
                            For j = chisloText.Length - 1 To 0 Step -1
                                If chisloText(j) = "0" Then
                                    chisloText = chisloText.Substring(0, chisloText.Length - 1)
                                    j = chisloText.Length
                                Else
                                    If chisloText(j) = "," Or chisloText(j) = "." Then
                                        chisloText = chisloText.Substring(0, chisloText.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView130(5, i).Value = chisloText
                        End If

                    End If

                    ' Column 6 gets the same trimming, so a weight "0.250" shows as "0.25" and
                    ' "350.000" as "350".
                    chisloText = DataGridView130(6, i).Value
                    If chisloText <> Nothing Or chisloText <> "" Then
                        If chisloText.Contains(",") Or chisloText.Contains(".") Then
                            For j = chisloText.Length - 1 To 0 Step -1
                                If chisloText(j) = "0" Then
                                    chisloText = chisloText.Substring(0, chisloText.Length - 1)
                                    j = chisloText.Length
                                Else
                                    If chisloText(j) = "," Or chisloText(j) = "." Then
                                        chisloText = chisloText.Substring(0, chisloText.Length - 1)
                                    End If
                                    Exit For
                                End If

                            Next
                            DataGridView130(6, i).Value = chisloText
                        End If
                    End If
                Next

            Catch ex As Exception

            End Try

            Try
                ' Column 11 is shown only when at least one row has text in column 10.
                DataGridView130.Columns(11).Visible = False
                For i = 0 To DataGridView130.Rows.Count - 1
                    If DataGridView130(10, i).Value <> "" And DataGridView130(10, i).Value <> Nothing Then
                        DataGridView130.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            '================================================================
            Try
                ' Second pass: each checked, non-yellow support with any of columns 4, 5 or 7
                ' filled and not "0" gets its own quantity column. The header text comes from
                ' column 6 and the support number (column 2) goes in row 0.
                For k = 0 To DataGridView100.Rows.Count - 1
                    ' Supports are visited in grid order, so the per-support columns appear left
                    ' to right in DataGridView100 order.
                    If DataGridView100(1, k).Style.BackColor <> Color.Yellow And DataGridView100(0, k).Value = True Then

                        Try
                            Dim act_zap As String = DataGridView100(4, k).Value
                            ' And binds tighter than Or, so this is three grouped tests, one per
                            ' source column.
                            If DataGridView100(4, k).Value <> "" And DataGridView100(4, k).Value <> "0" And DataGridView100(4, k).Value <> Nothing Or _
                DataGridView100(7, k).Value <> "" And DataGridView100(7, k).Value <> "0" And DataGridView100(7, k).Value <> Nothing Or _
                DataGridView100(5, k).Value <> "" And DataGridView100(5, k).Value <> "0" And DataGridView100(5, k).Value <> Nothing Then
                                ' The new column shows the support's column 6 text as its header,
                                ' and its row 0 cell receives the support number from column 2.
                                Dim Colum1 As New DataGridViewTextBoxColumn
                                With Colum1
                                    ' Задаем заголовок столбца
                                    .HeaderText = DataGridView100(6, k).Value
                                    ' Запрещаем сортировку по столбцу
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    ' Запрет на изменения размера столбца таблицы
                                    .Resizable = DataGridViewTriState.False
                                    ' Задаем стандартную ширину столбцов
                                    .Width = 100
                                    ' Запрет на изменение ширины столбцов таблицы
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    ' Ширина разделительной линии заголовка столбцов таблицы
                                    .DividerWidth = 1
                                    ' Light green marks the quantity cells of a support column.
                                    ' The row 0 cell is then overridden with green and white, like
                                    ' the "Номер опоры" cell.
                                    .DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192)
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    ' Задаем выравнивание по центру
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                ' Inserting at ColumnCount appends the column, so "ColumnCount -
                                ' 1" below always addresses the current support's column.
                                DataGridView130.Columns.Insert(DataGridView130.ColumnCount, Colum1)

                                DataGridView130(DataGridView130.ColumnCount - 1, 0).Value = DataGridView100(2, k).Value
                                DataGridView130(DataGridView130.ColumnCount - 1, 0).Style.BackColor = Color.Green
                                DataGridView130(DataGridView130.ColumnCount - 1, 0).Style.ForeColor = Color.White
                                ' Only the row 0 cell of the column is set read-only here.
                                DataGridView130(DataGridView130.ColumnCount - 1, 0).ReadOnly = True
                            End If
                            '---------------------------------------------------------------------
                            Try
                                ' Column 4 records run first and overwrite the cell. Columns 7,
                                ' its Tag, and 5 run afterwards and add to any value already
                                ' there.
                                If DataGridView100(4, k).Value <> "" And DataGridView100(4, k).Value <> "0" And DataGridView100(4, k).Value <> Nothing Then
                                    ' The column 4 records are rebuilt with the same first-"*"
                                    ' replacement as in the buffer pass. A value without "*"
                                    ' throws here, and only this block is skipped for the support.
                                    Dim act_zap1 As String = act_zap.Substring(0, act_zap.IndexOf("*")) + " " + act_zap.Substring(act_zap.IndexOf("*") + 1, act_zap.Length - act_zap.IndexOf("*") - 1)
                                    Dim words As String() = act_zap1.Split(New Char() {"*"c})
                                    Dim act_count As Integer = words.Length / 3
                                    Dim masLinii() As String = DataGridView100(12, k).Value.ToString().Split(New Char() {"*"c})
                                    ' Every record, the first included, is matched here directly
                                    ' against the grid rows. No catalogue lookup and no "0" filter
                                    ' apply, so a "0" quantity is written as "0" if its row is
                                    ' found.
                                    For j = 0 To act_count - 1
                                        Dim imyaElementa As String = words(j * 3 + 0)
                                        Dim kolElementa As String = words(j * 3 + 1)
                                        Dim razdel As String = ""

                                        'ккон----------------------------------------------
                                        If masLinii.Length = act_count Then
                                            ' The section is resolved by the same rules as in the
                                            ' buffer pass, so a record gets the same razdel here
                                            ' that it was buffered with.
                                            Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                            Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                            For ras = 0 To words221.Length - 1
                                                If masLinii(j) = words221(ras) Then
                                                    razdel = words222(ras)
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            If DataGridView100(12, k).Value = "" Then
                                                Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                                Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                                For ras = 0 To words221.Length - 1
                                                    If words221(ras) = "!Раздел отсутствует" Then
                                                        razdel = words222(ras)
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If

                                        '----------------------------------------------
                                        For jj = 1 To DataGridView130.Rows.Count - 1
                                            ' A row's key is column 2 plus " " plus column 3, or
                                            ' column 1 when column 2 is empty. The section must
                                            ' also equal column 1's Tag, so a quantity is written
                                            ' only where both the item and the section agree.
                                            If DataGridView130(2, jj).Value <> "" Then
                                                ' Example: a row with column 2 "A", column 3 "B" and
                                                ' Tag "X" takes the quantity of a record named "A B"
                                                ' whose section resolved to "X".
                                                If DataGridView130(2, jj).Value + " " + DataGridView130(3, jj).Value = imyaElementa And DataGridView130(1, jj).Tag = razdel Then
                                                    ' Column 4 records overwrite the cell, so two
                                                    ' records with the same name and section in one
                                                    ' support leave only the later quantity.
                                                    DataGridView130(DataGridView130.ColumnCount - 1, jj).Value = kolElementa
                                                    Exit For
                                                End If
                                            Else
                                                ' Rows with an empty column 2, such as section
                                                ' heading rows, are keyed by column 1 instead.
                                                If DataGridView130(1, jj).Value + " " + DataGridView130(3, jj).Value = imyaElementa And DataGridView130(1, jj).Tag = razdel Then
                                                    DataGridView130(DataGridView130.ColumnCount - 1, jj).Value = kolElementa
                                                    Exit For
                                                End If
                                            End If

                                        Next
                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                            '----------------------------------------------------------
                            Try
                                ' Column 7 records add to the cell rather than replace it, so they
                                ' stack on any quantity the column 4 records already wrote for the
                                ' same row.
                                If DataGridView100(7, k).Value <> "" And DataGridView100(7, k).Value <> "0" And DataGridView100(7, k).Value <> Nothing Then
                                    Dim act_zap_dop As String = DataGridView100(7, k).Value
                                    Dim act_zap_ar As String() = act_zap_dop.ToString().Split(New Char() {"^"c})
                                    For j = 0 To act_zap_ar.Length - 1
                                        Dim words As String() = act_zap_ar(j).Split(New Char() {"*"c})
                                        Dim act_count As Integer = (words.Length - 1) / 3
                                        For j1 = 0 To act_count - 1
                                            Dim imyaElementa As String = words(j1 * 3 + 1)
                                            Dim kolElementa As String = words(j1 * 3 + 2)
                                            Dim razdel As String = ""
                                            Try

                                                Dim ArrayElem() As String = act_zap_ar(j).Split(New Char() {"*"c})
                                                Try
                                                    Dim array0() As String = ArrayElem(0).Split(New Char() {";"c})
                                                    If array0(0).Contains("]") Then
                                                        array0(0) = array0(0).Remove(0, array0(0).IndexOf("]") + 1)
                                                    End If
                                                    razdel = array0(0) + " - линия №" + array0(1)
                                                Catch ex As Exception

                                                End Try

                                            Catch ex As Exception

                                            End Try

                                            ' The section text is built and mapped exactly as in
                                            ' the column 7 buffer pass, so the same record
                                            ' resolves to the same razdel in both passes.
                                            Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                            Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                            For ras = 0 To words221.Length - 1
                                                If razdel = words221(ras) Then
                                                    razdel = words222(ras)
                                                    Exit For
                                                End If
                                            Next
                                            ' The search starts at row 1 to skip the header row
                                            ' that holds the support numbers, and it stops at the
                                            ' first row whose key and Tag both match.
                                            For jjj = 1 To DataGridView130.Rows.Count - 1
                                                If DataGridView130(2, jjj).Value <> "" Then
                                                    If DataGridView130(2, jjj).Value + " " + DataGridView130(3, jjj).Value = imyaElementa And DataGridView130(1, jjj).Tag = razdel Then
                                                        ' An empty cell takes kolElementa. Otherwise the quantities
                                                        ' are summed: "2" and "3" give "5".
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = kolElementa
                                                        Else
                                                            ' The sum is written back as text through CStr, in
                                                            ' the current culture's number format.
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value) + CDbl(kolElementa))
                                                        End If
                                                        Exit For
                                                    End If
                                                Else
                                                    If DataGridView130(1, jjj).Value + " " + DataGridView130(3, jjj).Value = imyaElementa And DataGridView130(1, jjj).Tag = razdel Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = kolElementa
                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value) + CDbl(kolElementa))
                                                        End If
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                            '-------------------------------------------------------------------------
                            Try
                                ' This block does the same as the column 7 block but reads the
                                ' Tag, whose sections carry the "Дополнительная линия - " prefix.
                                If DataGridView100(7, k).Tag <> "" And DataGridView100(7, k).Tag <> "0" And DataGridView100(7, k).Tag <> Nothing Then
                                    Dim act_zap_tag As String = DataGridView100(7, k).Tag
                                    Dim act_zap_ar As String() = act_zap_tag.ToString().Split(New Char() {"^"c})
                                    For j = 0 To act_zap_ar.Length - 1
                                        Dim words As String() = act_zap_ar(j).Split(New Char() {"*"c})
                                        Dim act_count As Integer = (words.Length - 1) / 3
                                        For j1 = 0 To act_count - 1
                                            Dim imyaElementa As String = words(j1 * 3 + 1)
                                            Dim kolElementa As String = words(j1 * 3 + 2)
                                            Dim razdel As String = ""
                                            Try
                                                Dim ArrayElem() As String

                                                ArrayElem = act_zap_ar(j).Split(New Char() {"*"c})
                                                Try
                                                    razdel = "Дополнительная линия - " + ArrayElem(0)
                                                Catch ex As Exception

                                                End Try
                                            Catch ex As Exception

                                            End Try

                                            '----------раздел
                                            Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                            Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                            For ras = 0 To words221.Length - 1
                                                If razdel = words221(ras) Then
                                                    razdel = words222(ras)
                                                    Exit For
                                                End If
                                            Next

                                            For jjj = 1 To DataGridView130.Rows.Count - 1
                                                If DataGridView130(2, jjj).Value <> "" Then
                                                    If DataGridView130(2, jjj).Value + " " + DataGridView130(3, jjj).Value = imyaElementa And DataGridView130(1, jjj).Tag = razdel Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = kolElementa
                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value) + CDbl(kolElementa))
                                                        End If


                                                        Exit For
                                                    End If
                                                Else
                                                    If DataGridView130(1, jjj).Value + " " + DataGridView130(3, jjj).Value = imyaElementa And DataGridView130(1, jjj).Tag = razdel Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = kolElementa
                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value) + CDbl(kolElementa))
                                                        End If

                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Next

                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                '----------------------------------------------------------
                                If DataGridView100(5, k).Value <> "" And DataGridView100(5, k).Value <> "0" And DataGridView100(5, k).Value <> Nothing Then
                                    Dim act_zap_otv As String = DataGridView100(5, k).Value
                                    Dim act_zap_ar As String() = act_zap_otv.ToString().Split(New Char() {"^"c})

                                    For j = 0 To act_zap_ar.Length - 1

                                        Dim words As String() = act_zap_ar(j).Split(New Char() {"*"c})
                                        Dim act_count As Integer = words.Length / 3

                                        For j1 = 1 To act_count - 1
                                            Dim imyaElementa As String = words(j1 * 3 + 0)
                                            Dim kolElementa As String = words(j1 * 3 + 1)
                                            Dim razdel As String = ""

                                            Try
                                                Dim ArrayElem() As String = act_zap_ar(j).Split(New Char() {"*"c})
                                                If ArrayElem(0) = "1ф" Then
                                                    razdel = "Абонентское ответвление (1-фазное)"
                                                End If

                                                If ArrayElem(0) = "3ф" Then
                                                    razdel = "Абонентское ответвление (3-фазное)"
                                                End If

                                                If ArrayElem(0) = "3м" Then
                                                    razdel = "Магистральное ответвление"
                                                End If

                                                Try
                                                    Dim array0() As String = ArrayElem(1).Split(New Char() {";"c})
                                                    razdel = razdel + " - линия №" + array0(1)
                                                Catch ex As Exception

                                                End Try

                                                ' Here the lookup is inside the Try, so if it
                                                ' throws, razdel keeps its built text and the record
                                                ' is still matched against the rows.
                                                Dim words221 As String() = Me.RAZDEL.Split(New Char() {"^"c})
                                                Dim words222 As String() = RAZDELgot.Split(New Char() {"^"c})
                                                For ras = 0 To words221.Length - 1
                                                    If razdel = words221(ras) Then
                                                        razdel = words222(ras)
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try

                                            For jjj = 1 To DataGridView130.Rows.Count - 1
                                                If DataGridView130(2, jjj).Value <> "" Then
                                                    If DataGridView130(2, jjj).Value + " " + DataGridView130(3, jjj).Value = imyaElementa And DataGridView130(1, jjj).Tag = razdel Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = kolElementa
                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value) + CDbl(kolElementa))
                                                        End If


                                                        Exit For
                                                    End If
                                                Else
                                                    If DataGridView130(1, jjj).Value + " " + DataGridView130(3, jjj).Value = imyaElementa And DataGridView130(1, jjj).Tag = razdel Then
                                                        If DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = "" Or DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = Nothing Then
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = kolElementa
                                                        Else
                                                            DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value = CStr(CDbl(DataGridView130(DataGridView130.ColumnCount - 1, jjj).Value) + CDbl(kolElementa))
                                                        End If
                                                        Exit For
                                                    End If
                                                End If

                                            Next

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

            '==================================================================
            ToolStripButton20.Visible = True
            ' If an exception reached the outer Catch before this point, these buttons and the
            ' grid would stay hidden, as the reset at the top left them.
            ToolStripSeparator27.Visible = True

            ToolStripButton45.Visible = True
            DataGridView130.Visible = True
            ' Clearing CurrentCell along with the selection leaves no cell highlighted.
            DataGridView130.CurrentCell = Nothing
            DataGridView130.ClearSelection()
            ' VidSPEC is set to 3 only here, after the grid has been rebuilt and made visible.
            VidSPEC = 3

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always lasts 2000
                ' and is always 100 high.
                Dim toastForm1 As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!!") With {
                    .Height = rng.Next(100, 100)
                }
                ' The toast is created and shown only after the grid is visible, and a failure
                ' here is swallowed without touching the grid.
                toastForm1.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class
