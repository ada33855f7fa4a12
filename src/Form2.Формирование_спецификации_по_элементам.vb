' Builds the element-by-element specification in DataGridView13 when ToolStripButton38 is clicked.
' After a confirmation and a numeric reserve percentage in TextBox19, it writes a cable section
' from the checked rows of DataGridView101, matched against the Провода_Ункомтех table of Form1's
' data set. It then sorts the checked rows of DataGridView100 into four kinds of groups kept in
' string arrays. For each group it fills a fresh set of ten item arrays through Zapolnenie, writes
' a green heading row and passes the arrays to VIVOD; support groups also get a direct lookup in
' _Стойка_ж_б. A final pass trims trailing zeros, decides whether column 11 is shown, restores the
' toolbar, sets VidSPEC and shows a toast, and because almost every step sits in a Try with an
' empty Catch, an error ends only the step it occurs in.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton38_Click(sender As Object, e As EventArgs) Handles ToolStripButton38.Click
        ' nomstr is the section number. It is 1 while cable rows are numbered "1.v" and is
        ' advanced once, right after the cable section. That is the only place this handler
        ' changes it before passing it to every VIVOD call.
        Dim nomstr As Integer = 1

        ' This check comes before the grid is cleared and the buttons are hidden. With no
        ' calculation, the old specification and its buttons stay as they are.
        If DataGridView100.RowCount = 0 Then MsgBox("Выполни расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
        ' Only a Yes answer builds anything. With vbYesNoCancel, No or Cancel falls into the empty
        ' branch, so the grid, the buttons and VidSPEC stay as they were.
        Dim txt As String, res As MsgBoxResult, style As MsgBoxStyle, title As String
        ' Задаем стиль сообщения.
        style = vbYesNoCancel
        ' Задаем текст сообщения.
        txt = "Вы уверены, что хотите сформировать спецификацию?"
        ' Задаем текст заголовка.
        title = "Сообщение"
        ' Выводим сообщение.
        res = MsgBox(txt, style + vbQuestion + TopMostMsg, title)
        ' Сохраняем возвращаемое функцией MsgBox значение.
        If res = vbNo Or res = vbCancel Or res = vbAbort Or res = vbIgnore Then
            ' Действия, выполняемые при нажатии кнопки Нет (No).
        Else
            ' This check runs after the confirmation but before anything is cleared, so a missing
            ' reserve percentage leaves the previous specification on screen. TextBox19 is
            ' converted again with CDbl for every quantity below.
            If Not IsNumeric(TextBox19.Text) Then MsgBox("Укажите процент запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
            ' The old result is wiped and the result buttons are hidden before building. The
            ' buttons are turned back on unconditionally at the end. DataGridView130 is hidden
            ' here and this handler never shows it again.
            Try
                DataGridView13.Rows.Clear()
                DataGridView130.Visible = False
                DataGridView13.Visible = False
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
                ' v numbers the cable items inside section 1, starting at 1. It goes up only when
                ' a new row is added, whether or not a catalog row matched, and never when a
                ' quantity is merged into an existing row.
                Dim v As Integer = 1
                Try
                    ' The section heading row is always present before the cable loop. This
                    ' guarantees that the scan of DataGridView13 below runs at least once, even
                    ' for the first wire.
                    DataGridView13.Rows.Add()
                    DataGridView13(0, DataGridView13.Rows.Count - 1).Value = "1"
                    DataGridView13(1, DataGridView13.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                    DataGridView13(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' Like every heading row written later, the heading leaves columns 8 and 11
                    ' holding DBNull rather than an empty value.
                    DataGridView13(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception
                End Try

                ' A row counts only if its column 0 check box is True and its column 1 cell is not
                ' painted yellow. The same filter is applied to DataGridView100 further down.
                For i As Integer = 0 To DataGridView101.Rows.Count - 1
                    If DataGridView101(1, i).Style.BackColor <> Color.Yellow And DataGridView101(0, i).Value = True Then
                        Try
                            ' The catalog scan stops at the first matching row. If no row has
                            ' matched by the time the last catalog row is reached, the fallback
                            ' branch adds a bare row. With an empty catalog the loop does not run
                            ' and the wire is left out entirely.
                            For j As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                ' A catalog row matches when its items 1 and 2 joined by one space
                                ' equal the wire name in column 1 and its item 7 equals column 4.
                                ' For example, items "A" and "B" match the name "A B".
                                If (Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2).ToString = DataGridView101(1, i).Value) And Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(7).ToString = DataGridView101(4, i).Value Then
                                    ' In Visual Basic a For loop fixes its upper bound when it
                                    ' starts. A row added on the last pass is therefore not
                                    ' scanned again, and a new wire is added only when the scan
                                    ' reaches the last existing row without a match.
                                    For n As Integer = 0 To DataGridView13.Rows.Count - 1
                                        ' Existing rows are matched on column 2, the wire name,
                                        ' and column 3, which holds the column 4 value. A second
                                        ' checked row with the same name but a different column 4
                                        ' value gets its own row.
                                        If DataGridView13(2, n).Value = DataGridView101(1, i).Value And DataGridView13(3, n).Value = DataGridView101(4, i).Value Then
                                            ' If the existing quantity or column 2 of the source
                                            ' row cannot be converted, CDbl throws. The empty
                                            ' Catch then leaves the stored quantity unchanged, and
                                            ' the row is still treated as merged.
                                            Try
                                                ' The quantity adds the reserve percentage from
                                                ' TextBox19 and is rounded to whole units. Example:
                                                ' an existing 126 plus 80 m at 5 % gives 126 + 84 =
                                                ' 210.
                                                DataGridView13(5, n).Value = Format(CDbl(DataGridView13(5, n).Value) + CDbl(DataGridView101(2, i).Value) * (1 + CDbl(TextBox19.Text) / 100), "0")
                                            Catch ex As Exception
                                            End Try
                                            ' Leaving the scan after a merge makes sure the length
                                            ' is added exactly once, even if later rows would also
                                            ' compare equal.
                                            Exit For
                                        ElseIf n = DataGridView13.Rows.Count - 1 Then
                                            ' The new row is numbered from nomstr and v, for
                                            ' example "1.3" for the third cable item. Its column 3
                                            ' stores catalog item 7, which later merges compare
                                            ' against.
                                            DataGridView13.Rows.Add()
                                            DataGridView13(0, DataGridView13.Rows.Count - 1).Value = CStr(nomstr) & "." & CStr(v)
                                            ' The description comes from catalog item 5, while
                                            ' column 2 keeps the name exactly as it appears in
                                            ' DataGridView101. Later merges match on that name,
                                            ' not on the description.
                                            DataGridView13(1, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(5).ToString
                                            DataGridView13(2, DataGridView13.Rows.Count - 1).Value = DataGridView101(1, i).Value
                                            DataGridView13(3, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(7).ToString
                                            DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "м"
                                            Try
                                                ' The length gets the reserve and is rounded to a
                                                ' whole number. For example, 37 m at 10 % gives
                                                ' 40.7, shown as "41". If the conversion fails, the
                                                ' row stays with an empty quantity.
                                                DataGridView13(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, i).Value) * (1 + CDbl(TextBox19.Text) / 100), "0")
                                            Catch ex As Exception
                                            End Try
                                            Try
                                                ' Catalog item 4 is divided by 1000 and given three
                                                ' decimals, so 250 becomes "0.250". The
                                                ' trailing-zero pass at the end later shortens it to
                                                ' "0.25".
                                                DataGridView13(6, DataGridView13.Rows.Count - 1).Value = Format(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(4).ToString) / 1000, "0.000")
                                            Catch ex As Exception
                                            End Try

                                            DataGridView13(7, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(j).Item(16).ToString
                                            DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                            v += 1
                                        End If
                                    Next
                                    ' Only the first matching catalog row is used. Leaving here
                                    ' also means the no-match branch below cannot fire for this
                                    ' wire.
                                    Exit For
                                ElseIf j = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                    ' This branch runs only after the whole catalog was scanned
                                    ' without a match. The row gets a number, the name, the unit
                                    ' and the quantity, but no description, column 3, weight or
                                    ' column 7. It does not search DataGridView13 first, so each
                                    ' unmatched checked row gets its own row even when names
                                    ' repeat.
                                    DataGridView13.Rows.Add()
                                    DataGridView13(0, DataGridView13.Rows.Count - 1).Value = CStr(nomstr) & "." & CStr(v)
                                    DataGridView13(2, DataGridView13.Rows.Count - 1).Value = DataGridView101(1, i).Value
                                    DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "м"
                                    Try
                                        DataGridView13(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, i).Value) * (1 + CDbl(TextBox19.Text) / 100), "0")
                                    Catch ex As Exception
                                    End Try

                                    DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                    v += 1
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                Next
                ' From here on nomstr is 2, the number that the four group sections below pass on.
                nomstr += 1
            Catch ex As Exception
            End Try

            'Поулчаем спецификацию
            Try
                ' Every row that the grouping below will consider is flagged with "1" in column 8.
                ' Rows that do not qualify are not reset, so they keep whatever column 8 already
                ' held.
                For i As Integer = 0 To DataGridView100.Rows.Count - 1
                    If DataGridView100(1, i).Style.BackColor <> Color.Yellow And DataGridView100(0, i).Value = True Then
                        DataGridView100(8, i).Value = "1"
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Each of the four group tables holds one group per row. Slot 0 is the first key, slot
            ' 1 the second key, slot 2 the member count as text, and slot 3 the comma-joined
            ' column 2 values of the member rows. A group beyond index 1000 throws, and the
            ' surrounding Catch ends the whole collection pass.
            Dim SOUP(1000, 3) As String, chetSOUP As Integer = 0
            Dim SB(1000, 3) As String, chetSB As Integer = 0
            Dim rozetka(1000, 3) As String, chetrozetka As Integer = 0
            Dim dopline(1000, 3) As String, chetdopline As Integer = 0

            ' One Try covers the entire collection loop. An exception on any row, such as a column
            ' 5 value without "*", stops collecting at that row, while groups gathered so far are
            ' still written out below.
            Try
                'Получаем имеменные наборы светильники
                For i As Integer = 0 To DataGridView100.Rows.Count - 1
                    If DataGridView100(1, i).Style.BackColor <> Color.Yellow And DataGridView100(0, i).Value = True Then
                        ' A support group is identified by the pair of column 6 and column 4. For
                        ' example, three qualifying rows sharing that pair with column 2 values 4,
                        ' 9 and 15 end up as count "3" and list "4,9,15".
                        If DataGridView100(4, i).Value <> "" And DataGridView100(4, i).Value <> "0" Then
                            Dim gruppaNaidena As Integer = 0
                            For nn As Integer = 0 To chetSOUP - 1
                                If DataGridView100(6, i).Value = SOUP(nn, 0) And DataGridView100(4, i).Value = SOUP(nn, 1) Then
                                    ' The count is stored as text, so it is converted with CInt,
                                    ' incremented and written back as text.
                                    SOUP(nn, 2) = CInt(SOUP(nn, 2)) + 1
                                    SOUP(nn, 3) = SOUP(nn, 3) + "," + DataGridView100(2, i).Value
                                    gruppaNaidena = 1
                                    Exit For
                                End If
                            Next
                            If gruppaNaidena = 0 Then
                                SOUP(chetSOUP, 0) = DataGridView100(6, i).Value
                                SOUP(chetSOUP, 1) = DataGridView100(4, i).Value
                                SOUP(chetSOUP, 2) = "1"
                                SOUP(chetSOUP, 3) = DataGridView100(2, i).Value
                                chetSOUP += 1
                            End If
                        End If

                        If DataGridView100(5, i).Value <> "" And DataGridView100(5, i).Value <> "0" Then
                            Dim gruppaNaidena As Integer = 0
                            ' The name is the text before the first "*", and nomen is what remains
                            ' after the third "*". For example, "3ф*A*B*C*D" gives name "3ф" and
                            ' nomen "C*D". If a later "*" is missing, IndexOf returns -1 and
                            ' Remove(0, 0) leaves the text as it is.
                            Dim name As String = DataGridView100(5, i).Value.ToString.Substring(0, DataGridView100(5, i).Value.ToString.IndexOf("*"))
                            Dim nomen As String = DataGridView100(5, i).Value.ToString.Remove(0, DataGridView100(5, i).Value.ToString.IndexOf("*") + 1)
                            nomen = nomen.ToString.Remove(0, nomen.ToString.IndexOf("*") + 1)
                            nomen = nomen.ToString.Remove(0, nomen.ToString.IndexOf("*") + 1)
                            For nm As Integer = 0 To chetSB - 1
                                ' Branch groups are identified by the pair of name and nomen, so
                                ' the same name with a different remainder starts a new group.
                                If nomen = SB(nm, 1) And SB(nm, 0) = name Then
                                    SB(nm, 2) = CInt(SB(nm, 2)) + 1
                                    SB(nm, 3) = SB(nm, 3) + "," + DataGridView100(2, i).Value
                                    gruppaNaidena = 1
                                    Exit For
                                End If
                            Next
                            If gruppaNaidena = 0 Then
                                SB(chetSB, 0) = name
                                SB(chetSB, 1) = nomen
                                SB(chetSB, 2) = "1"
                                SB(chetSB, 3) = DataGridView100(2, i).Value
                                chetSB += 1
                            End If
                        End If

                        'Добавление светильников
                        If DataGridView100(7, i).Value <> "" And DataGridView100(7, i).Value <> "0" Then
                            ' Column 7 can hold several lines separated by "^", and each piece is
                            ' grouped separately. The name is taken up to the first ";" and nomen
                            ' after the first "*", so "N;x*T*1*y" gives name "N" and nomen
                            ' "T*1*y". A piece without ";" throws and stops the whole collection
                            ' pass.
                            Dim liniiOsvesheniya() As String = DataGridView100(7, i).Value.ToString.Split("^")
                            For mm As Integer = 0 To liniiOsvesheniya.Length - 1
                                Dim gruppaNaidena As Integer = 0
                                Dim name As String = liniiOsvesheniya(mm).Substring(0, liniiOsvesheniya(mm).ToString.IndexOf(";"))
                                Dim nomen As String = liniiOsvesheniya(mm).ToString.Remove(0, liniiOsvesheniya(mm).ToString.IndexOf("*") + 1)
                                For nm As Integer = 0 To chetrozetka - 1
                                    If nomen = rozetka(nm, 1) And rozetka(nm, 0) = name Then
                                        rozetka(nm, 2) = CInt(rozetka(nm, 2)) + 1
                                        rozetka(nm, 3) = rozetka(nm, 3) + "," + DataGridView100(2, i).Value
                                        gruppaNaidena = 1
                                        Exit For
                                    End If
                                Next
                                If gruppaNaidena = 0 Then
                                    rozetka(chetrozetka, 0) = name
                                    rozetka(chetrozetka, 1) = nomen
                                    rozetka(chetrozetka, 2) = "1"
                                    rozetka(chetrozetka, 3) = DataGridView100(2, i).Value
                                    chetrozetka += 1
                                End If
                            Next
                        End If

                        ' The Tag of the column 7 cell, not its value, carries further lines in
                        ' the same "^"-separated form. Pieces without "*" are skipped. Each name
                        ' is prefixed with "Дополнительная линия - ", and that prefixed text later
                        ' becomes the heading as it is.
                        If DataGridView100(7, i).Tag <> "" And DataGridView100(7, i).Tag <> "0" Then
                            Dim liniiOsvesheniya() As String = DataGridView100(7, i).Tag.ToString.Split("^")
                            For mm As Integer = 0 To liniiOsvesheniya.Length - 1
                                Dim gruppaNaidena As Integer = 0
                                If liniiOsvesheniya(mm).Contains("*") Then
                                    Dim name As String = "Дополнительная линия - " + liniiOsvesheniya(mm).Substring(0, liniiOsvesheniya(mm).ToString.IndexOf("*"))
                                    Dim nomen As String = liniiOsvesheniya(mm).ToString.Remove(0, liniiOsvesheniya(mm).ToString.IndexOf("*") + 1)
                                    For nm As Integer = 0 To chetdopline - 1
                                        If nomen = dopline(nm, 1) And dopline(nm, 0) = name Then
                                            dopline(nm, 2) = CInt(dopline(nm, 2)) + 1
                                            dopline(nm, 3) = dopline(nm, 3) + "," + DataGridView100(2, i).Value
                                            gruppaNaidena = 1
                                            Exit For
                                        End If
                                    Next
                                    If gruppaNaidena = 0 Then
                                        dopline(chetdopline, 0) = name
                                        dopline(chetdopline, 1) = nomen
                                        dopline(chetdopline, 2) = "1"
                                        dopline(chetdopline, 3) = DataGridView100(2, i).Value
                                        chetdopline += 1
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            'Get Osnova
            Try
                ' Every group gets its own freshly declared set of ten 1001-by-10 arrays with
                ' zeroed counters. Nothing filled for one group carries over into the next group's
                ' VIVOD call.
                For i As Integer = 0 To chetSOUP - 1
                    Dim SOUP2(1000, 9) As Object, chet2SOUP As Integer = 0
                    Dim SB2(1000, 9) As String, chet2SB As Integer = 0
                    Dim RAMKA22(1000, 9) As String, chet2RAMKA2 As Integer = 0
                    Dim RAMA2(1000, 9) As String, chet2RAMA As Integer = 0
                    Dim LL2(1000, 9) As String, chet2LL As Integer = 0
                    Dim UGOL2(1000, 9) As String, chet2UGOL As Integer = 0
                    Dim ZAZEMLIT2(1000, 9) As String, chet2ZAZEMLIT As Integer = 0
                    Dim UGOLLL2(1000, 9) As String, chet2UGOLLL As Integer = 0
                    Dim KORNERLL2(1000, 9) As String, chet2KORNERLL As Integer = 0
                    Dim DT2(1000, 9) As String, chet2DT As Integer = 0

                    Try
                        'ОПОРЫ
                        Dim opora As String = SOUP(i, 1)
                        ' Only the first "*" is replaced by a space, so that the first two fields
                        ' become one part comparable with catalog item 1, a space and item 11. For
                        ' example, "P*Q*2*x*T*0*y" becomes "P Q*2*x*T*0*y" and splits into "P Q",
                        ' "2", "x", "T", "0", "y".
                        Dim FULLNAME As String = opora.Substring(0, opora.IndexOf("*")) + " " + opora.Substring(opora.IndexOf("*") + 1, opora.Length - opora.IndexOf("*") - 1)
                        Dim chastiSpec() As String = FULLNAME.Split("*")
                        ' The part count divided by 3 is a Double that is rounded to the nearest
                        ' integer on assignment. Six parts give 2, seven give 2 and eight give 3,
                        ' and in every case field 1 of the last triple exists. Only fields 0 and 1
                        ' of each triple are read.
                        Dim chet22 As Integer = chastiSpec.Length / 3
                        For k1 As Integer = 0 To chet22 - 1
                            ' The first triple names the support itself, which is looked up
                            ' directly in _Стойка_ж_б. Every later triple is handed to Zapolnenie.
                            If k1 = 0 Then
                                Try
                                    For k2 As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                        ' The first catalog row whose item 1, a space and item 11
                                        ' equals the first part is used. Its quantity is field 1
                                        ' of that triple.
                                        If Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11) = chastiSpec(k1 * 3) Then
                                            ' Catalog item 10 decides the target array.
                                            ' "Железобетонные элементы" goes to SOUP2, "Деревянные
                                            ' изделия" to RAMA2, "Металлические конструкции" to
                                            ' RAMKA22 and "Материалы" to UGOL2. A matched row with
                                            ' any other category adds nothing.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(10) = "Железобетонные элементы" Then
                                                ' Each item entry holds item 2, item 1, item 11, the
                                                ' unit "шт.", the quantity, item 5 times 1000 with
                                                ' three decimals, and item 12. For example, item 5
                                                ' of 0.35 is stored as "350.000".
                                                If chet2SOUP = 0 Then
                                                    SOUP2(chet2SOUP, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                    SOUP2(chet2SOUP, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                    SOUP2(chet2SOUP, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                    SOUP2(chet2SOUP, 3) = "шт."
                                                    SOUP2(chet2SOUP, 4) = chastiSpec(k1 * 3 + 1)
                                                    ' Here item 5 is converted without an empty check. A
                                                    ' DBNull value throws before the counter moves, the
                                                    ' inner Catch ends the lookup for this triple, and
                                                    ' the half-written entry is overwritten by the next
                                                    ' addition.
                                                    SOUP2(chet2SOUP, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                    SOUP2(chet2SOUP, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                    chet2SOUP += 1
                                                Else
                                                    For n As Integer = 0 To chet2SOUP - 1
                                                        ' Entries are merged on catalog item 1, and the
                                                        ' quantities are added as numbers.
                                                        If SOUP2(n, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1) Then
                                                            SOUP2(n, 4) = CStr(CDbl(SOUP2(n, 4)) + CDbl(chastiSpec(k1 * 3 + 1)))
                                                            Exit For
                                                        ElseIf n = chet2SOUP - 1 Then
                                                            SOUP2(chet2SOUP, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                            SOUP2(chet2SOUP, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                            SOUP2(chet2SOUP, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                            SOUP2(chet2SOUP, 3) = "шт."
                                                            SOUP2(chet2SOUP, 4) = chastiSpec(k1 * 3 + 1)
                                                            SOUP2(chet2SOUP, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                            SOUP2(chet2SOUP, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                            chet2SOUP += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(10) = "Деревянные изделия" Then
                                                If chet2RAMA = 0 Then
                                                    RAMA2(chet2RAMA, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                    RAMA2(chet2RAMA, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                    RAMA2(chet2RAMA, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                    RAMA2(chet2RAMA, 3) = "шт."
                                                    RAMA2(chet2RAMA, 4) = chastiSpec(k1 * 3 + 1)
                                                    ' In this category and the two below, an empty or
                                                    ' DBNull item 5 is stored as weight "0" instead of
                                                    ' being converted.
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = Nothing Then
                                                        RAMA2(chet2RAMA, 5) = "0"
                                                    Else
                                                        RAMA2(chet2RAMA, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                    End If
                                                    RAMA2(chet2RAMA, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                    chet2RAMA += 1
                                                Else
                                                    For n As Integer = 0 To chet2RAMA - 1
                                                        If RAMA2(n, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1) Then
                                                            RAMA2(n, 4) = CDbl(RAMA2(n, 4)) + CDbl(chastiSpec(k1 * 3 + 1))
                                                            Exit For
                                                        ElseIf n = chet2RAMA - 1 Then
                                                            RAMA2(chet2RAMA, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                            RAMA2(chet2RAMA, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                            RAMA2(chet2RAMA, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                            RAMA2(chet2RAMA, 3) = "шт."
                                                            RAMA2(chet2RAMA, 4) = chastiSpec(k1 * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = Nothing Then
                                                                RAMA2(chet2RAMA, 5) = "0"
                                                            Else
                                                                RAMA2(chet2RAMA, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                            End If
                                                            RAMA2(chet2RAMA, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                            chet2RAMA += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(10) = "Металлические конструкции" Then
                                                If chet2RAMKA2 = 0 Then
                                                    RAMKA22(chet2RAMKA2, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                    RAMKA22(chet2RAMKA2, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                    RAMKA22(chet2RAMKA2, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                    RAMKA22(chet2RAMKA2, 3) = "шт."
                                                    RAMKA22(chet2RAMKA2, 4) = chastiSpec(k1 * 3 + 1)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = Nothing Then
                                                        RAMKA22(chet2RAMKA2, 5) = "0"
                                                    Else
                                                        RAMKA22(chet2RAMKA2, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                    End If
                                                    RAMKA22(chet2RAMKA2, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                    chet2RAMKA2 += 1
                                                Else
                                                    For n As Integer = 0 To chet2RAMKA2 - 1
                                                        If RAMKA22(n, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1) Then
                                                            RAMKA22(n, 4) = CDbl(RAMKA22(n, 4)) + CDbl(chastiSpec(k1 * 3 + 1))
                                                            Exit For
                                                        ElseIf n = chet2RAMKA2 - 1 Then
                                                            RAMKA22(chet2RAMKA2, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                            RAMKA22(chet2RAMKA2, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                            RAMKA22(chet2RAMKA2, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                            RAMKA22(chet2RAMKA2, 3) = "шт."
                                                            RAMKA22(chet2RAMKA2, 4) = chastiSpec(k1 * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = Nothing Then
                                                                RAMKA22(chet2RAMKA2, 5) = "0"
                                                            Else
                                                                RAMKA22(chet2RAMKA2, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                            End If
                                                            RAMKA22(chet2RAMKA2, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                            chet2RAMKA2 += 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(10) = "Материалы" Then
                                                If chet2UGOL = 0 Then
                                                    UGOL2(chet2UGOL, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                    UGOL2(chet2UGOL, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                    UGOL2(chet2UGOL, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                    UGOL2(chet2UGOL, 3) = "шт."
                                                    UGOL2(chet2UGOL, 4) = chastiSpec(k1 * 3 + 1)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = Nothing Then
                                                        UGOL2(chet2UGOL, 5) = "0"
                                                    Else
                                                        UGOL2(chet2UGOL, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                    End If
                                                    UGOL2(chet2UGOL, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                    chet2UGOL += 1
                                                Else
                                                    For n As Integer = 0 To chet2UGOL - 1
                                                        If UGOL2(n, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1) Then
                                                            UGOL2(n, 4) = CDbl(UGOL2(n, 4)) + CDbl(chastiSpec(k1 * 3 + 1))
                                                            Exit For
                                                        ElseIf n = chet2UGOL - 1 Then
                                                            UGOL2(chet2UGOL, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(2)
                                                            UGOL2(chet2UGOL, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(1)
                                                            UGOL2(chet2UGOL, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(11)
                                                            UGOL2(chet2UGOL, 3) = "шт."
                                                            UGOL2(chet2UGOL, 4) = chastiSpec(k1 * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5) = Nothing Then
                                                                UGOL2(chet2UGOL, 5) = "0"
                                                            Else
                                                                UGOL2(chet2UGOL, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(5)) * 1000, "0.000")
                                                            End If
                                                            UGOL2(chet2UGOL, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(k2).Item(12)
                                                            chet2UGOL += 1
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' The catalog search stops at the first row whose name
                                            ' matches, even when its category matched none of the
                                            ' four above.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            Else
                                ' For the remaining triples, field 0 is the element type and field
                                ' 1 its quantity. A quantity of exactly "0" is skipped, so
                                ' Zapolnenie is called only for elements actually present.
                                Dim tip As String = chastiSpec(k1 * 3 + 0)
                                Dim opora2 As String = chastiSpec(k1 * 3 + 1)

                                If opora2 <> "0" Then
                                    ' Zapolnenie receives the same arrays and counters that VIVOD
                                    ' later receives for this group.
                                    Zapolnenie(tip, opora2, SOUP2, chet2SOUP, SB2, chet2SB, _
                                               RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                               ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                               KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                                End If
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Try
                        ' The heading row gets a green column 0 and keeps the support key from
                        ' column 6 in column 2. Columns 8 and 11 get DBNull, as in the cable
                        ' heading.
                        DataGridView13.Rows.Add()
                        DataGridView13(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                        DataGridView13(2, DataGridView13.Rows.Count - 1).Value = SOUP(i, 0)
                        DataGridView13(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                        DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value

                        For j As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            ' The title comes from the Опора row whose item 1 equals the key, with
                            ' the member numbers appended, for example "(№4,9,15)". If no row
                            ' matches, columns 1 and 7 stay empty but the row is still written.
                            If Form1.Database1DataSet1.Опора.Rows(j).Item(1) = SOUP(i, 0) Then
                                DataGridView13(1, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(j).Item(2) + " (№" + SOUP(i, 3) + ")"
                                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)
                                DataGridView13(7, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Опора.Rows(j).Item(11)
                                Exit For
                            End If
                        Next

                        DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "шт."
                        ' Column 5 holds how many qualifying rows share this support group.
                        DataGridView13(5, DataGridView13.Rows.Count - 1).Value = SOUP(i, 2)
                        'Передача в субтабличку
                        Try
                            ' VIVOD is called only after the heading row exists, with nomstr and
                            ' this group's arrays. An error inside it is swallowed, so the next
                            ' group still gets its heading.
                            VIVOD(nomstr, SOUP2, chet2SOUP, SB2, chet2SB, RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                          ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                          KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try

                Next
            Catch ex As Exception
            End Try

            'Основные линии Ответвления от них
            Try
                ' Branch groups differ from supports in two ways. There is no direct catalog
                ' lookup, and every triple of every "^"-separated line goes to Zapolnenie,
                ' including those whose quantity is "0".
                For i As Integer = 0 To chetSB - 1
                    Dim SOUP2(1000, 9) As Object, chet2SOUP As Integer = 0
                    Dim SB2(1000, 9) As String, chet2SB As Integer = 0
                    Dim RAMKA22(1000, 9) As String, chet2RAMKA2 As Integer = 0
                    Dim RAMA2(1000, 9) As String, chet2RAMA As Integer = 0
                    Dim LL2(1000, 9) As String, chet2LL As Integer = 0
                    Dim UGOL2(1000, 9) As String, chet2UGOL As Integer = 0
                    Dim ZAZEMLIT2(1000, 9) As String, chet2ZAZEMLIT As Integer = 0
                    Dim UGOLLL2(1000, 9) As String, chet2UGOLLL As Integer = 0
                    Dim KORNERLL2(1000, 9) As String, chet2KORNERLL As Integer = 0
                    Dim DT2(1000, 9) As String, chet2DT As Integer = 0

                    'для каждой линии
                    Try
                        Dim stroka As String = SB(i, 1)
                        ' A nomen of "0" or empty adds no items, but the heading row below is
                        ' still written with its count.
                        If stroka <> "0" And stroka <> "" Then
                            Dim array25() As String = stroka.ToString.Split("^")
                            For k = 0 To array25.Length - 1
                                ' The triple count uses the same rounding as for supports. The
                                ' piece is split again on each access, so fields 0 and 1 always
                                ' come from the current piece.
                                Dim chet22 As Integer = array25(k).Split("*").Length / 3
                                For k1 As Integer = 0 To chet22 - 1
                                    Dim opora As String = array25(k).Split("*")(k1 * 3 + 0)
                                    Dim opora2 As String = array25(k).Split("*")(k1 * 3 + 1)
                                    Zapolnenie(opora, opora2, SOUP2, chet2SOUP, SB2, chet2SB, _
                                               RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                               ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                               KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                                Next
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        DataGridView13.Rows.Add()
                        DataGridView13(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                        DataGridView13(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                        DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        ' The heading text depends on the exact name "3ф", "1ф" or "3м". Any other
                        ' name leaves column 1 empty, although the count and the VIVOD output are
                        ' still written.
                        If SB(i, 0) = "3ф" Then DataGridView13(1, DataGridView13.Rows.Count - 1).Value = "3ф. ответвление абонентское (№" & SB(i, 3) & ")"
                        If SB(i, 0) = "1ф" Then DataGridView13(1, DataGridView13.Rows.Count - 1).Value = "1ф. ответвление абонентское (№" & SB(i, 3) & ")"
                        If SB(i, 0) = "3м" Then DataGridView13(1, DataGridView13.Rows.Count - 1).Value = "Магистральное ответвление (№" & SB(i, 3) & ")"
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)

                        DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "шт."
                        DataGridView13(5, DataGridView13.Rows.Count - 1).Value = SB(i, 2)
                        'Передача в субтабличку
                        Try
                            VIVOD(nomstr, SOUP2, chet2SOUP, SB2, chet2SB, RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                          ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                          KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try

            'Основные линии Доп линии от них
            Try
                ' Groups taken from the column 7 values are expanded the same way as branch
                ' groups, line by line and triple by triple.
                For i As Integer = 0 To chetrozetka - 1
                    Dim SOUP2(1000, 9) As Object, chet2SOUP As Integer = 0
                    Dim SB2(1000, 9) As String, chet2SB As Integer = 0
                    Dim RAMKA22(1000, 9) As String, chet2RAMKA2 As Integer = 0
                    Dim RAMA2(1000, 9) As String, chet2RAMA As Integer = 0
                    Dim LL2(1000, 9) As String, chet2LL As Integer = 0
                    Dim UGOL2(1000, 9) As String, chet2UGOL As Integer = 0
                    Dim ZAZEMLIT2(1000, 9) As String, chet2ZAZEMLIT As Integer = 0
                    Dim UGOLLL2(1000, 9) As String, chet2UGOLLL As Integer = 0
                    Dim KORNERLL2(1000, 9) As String, chet2KORNERLL As Integer = 0
                    Dim DT2(1000, 9) As String, chet2DT As Integer = 0

                    'для каждой линии
                    Try
                        Dim stroka As String = rozetka(i, 1)
                        If stroka <> "0" And stroka <> "" Then
                            Dim array25() As String = stroka.ToString.Split("^")
                            For k = 0 To array25.Length - 1
                                Dim chet22 As Integer = array25(k).Split("*").Length / 3
                                For k1 As Integer = 0 To chet22 - 1
                                    Dim opora As String = array25(k).Split("*")(k1 * 3 + 0)
                                    Dim opora2 As String = array25(k).Split("*")(k1 * 3 + 1)
                                    Zapolnenie(opora, opora2, SOUP2, chet2SOUP, SB2, chet2SB, _
                                               RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                               ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                               KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                                Next
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        DataGridView13.Rows.Add()
                        DataGridView13(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                        DataGridView13(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                        DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        ' Everything up to and including the first "]" is dropped from the name,
                        ' so "[A]Name" becomes "Name". This changes only the heading text, because
                        ' the grouping is already done.
                        If rozetka(i, 0).Contains("]") Then
                            rozetka(i, 0) = rozetka(i, 0).Remove(0, rozetka(i, 0).IndexOf("]") + 1)
                        End If
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Value = rozetka(i, 0) & " (№" & rozetka(i, 3) & ")"
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)

                        DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "шт."
                        DataGridView13(5, DataGridView13.Rows.Count - 1).Value = rozetka(i, 2)

                        'Передача в субтабличку
                        Try
                            VIVOD(nomstr, SOUP2, chet2SOUP, SB2, chet2SB, RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                          ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                          KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                        Catch ex As Exception
                        End Try

                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try

            'Доп линии
            Try
                ' The extra-line groups taken from the Tag are expanded the same way. Their
                ' heading below uses the name with the prefix added during collection.
                For i As Integer = 0 To chetdopline - 1
                    Dim SOUP2(1000, 9) As Object, chet2SOUP As Integer = 0
                    Dim SB2(1000, 9) As String, chet2SB As Integer = 0
                    Dim RAMKA22(1000, 9) As String, chet2RAMKA2 As Integer = 0
                    Dim RAMA2(1000, 9) As String, chet2RAMA As Integer = 0
                    Dim LL2(1000, 9) As String, chet2LL As Integer = 0
                    Dim UGOL2(1000, 9) As String, chet2UGOL As Integer = 0
                    Dim ZAZEMLIT2(1000, 9) As String, chet2ZAZEMLIT As Integer = 0
                    Dim UGOLLL2(1000, 9) As String, chet2UGOLLL As Integer = 0
                    Dim KORNERLL2(1000, 9) As String, chet2KORNERLL As Integer = 0
                    Dim DT2(1000, 9) As String, chet2DT As Integer = 0

                    'для каждой линии
                    Try
                        Dim stroka As String = dopline(i, 1)
                        If stroka <> "0" And stroka <> "" Then
                            Dim array25() As String = stroka.ToString.Split("^")
                            For k = 0 To array25.Length - 1
                                Dim chet22 As Integer = array25(k).Split("*").Length / 3
                                For k1 As Integer = 0 To chet22 - 1
                                    Dim opora As String = array25(k).Split("*")(k1 * 3 + 0)
                                    Dim opora2 As String = array25(k).Split("*")(k1 * 3 + 1)
                                    Zapolnenie(opora, opora2, SOUP2, chet2SOUP, SB2, chet2SB, _
                                               RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                               ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                               KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                                Next
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        DataGridView13.Rows.Add()
                        DataGridView13(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Green
                        DataGridView13(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                        DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Value = dopline(i, 0) & " (№" & dopline(i, 3) & ")"
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)

                        DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "шт."
                        DataGridView13(5, DataGridView13.Rows.Count - 1).Value = dopline(i, 2)
                        'Передача в субтабличку
                        Try
                            VIVOD(nomstr, SOUP2, chet2SOUP, SB2, chet2SB, RAMKA22, chet2RAMKA2, LL2, chet2LL, UGOL2, chet2UGOL, _
                                          ZAZEMLIT2, chet2ZAZEMLIT, UGOLLL2, chet2UGOLLL, RAMA2, chet2RAMA, _
                                          KORNERLL2, chet2KORNERLL, DT2, chet2DT)
                        Catch ex As Exception
                        End Try

                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try

            Try
                ' A final pass shortens numbers in columns 5 and 6 of every row in the grid,
                ' including rows that came from VIVOD.
                For i As Integer = 0 To DataGridView13.Rows.Count - 1
                    Dim kolv As String = DataGridView13(5, i).Value
                    ' In Visual Basic a Nothing string compares equal to "". Both tests are
                    ' therefore false for a missing or empty cell, and only non-empty values are
                    ' processed.
                    If kolv <> Nothing Or kolv <> "" Then
                        ' Both separators are checked because Format writes the decimal separator
                        ' of the current culture.
                        If kolv.Contains(",") Or kolv.Contains(".") Then
                            ' Setting z to the new length makes the loop's step land on the new
                            ' last character. "0.250" loses its "0" and stops at "5", giving
                            ' "0.25". "12.000" loses all three zeros and then the ".", giving
                            ' "12". A value without a separator is never touched, so "100" keeps
                            ' its zeros.
                            For z As Integer = kolv.Length - 1 To 0 Step -1
                                If kolv.Chars(z) = "0" Then
                                    kolv = kolv.Substring(0, kolv.Length - 1)
                                    z = kolv.Length
                                ElseIf kolv.Chars(z) = "," Or kolv.Chars(z) = "." Then
                                    kolv = kolv.Substring(0, kolv.Length - 1)
                                    Exit For
                                Else : Exit For
                                End If
                            Next
                            DataGridView13(5, i).Value = kolv
                        End If
                    End If

                    ' The same trimming is applied to the weight column. "0.000" goes down to "0."
                    ' and then to "0".
                    kolv = DataGridView13(6, i).Value
                    If kolv <> Nothing Or kolv <> "" Then
                        If kolv.Contains(",") Or kolv.Contains(".") Then
                            For z As Integer = kolv.Length - 1 To 0 Step -1
                                If kolv.Chars(z) = "0" Then
                                    kolv = kolv.Substring(0, kolv.Length - 1)
                                    z = kolv.Length
                                ElseIf kolv.Chars(z) = "," Or kolv.Chars(z) = "." Then
                                    kolv = kolv.Substring(0, kolv.Length - 1)
                                    Exit For
                                Else : Exit For
                                End If
                            Next
                            DataGridView13(6, i).Value = kolv
                        End If
                    End If

                Next
            Catch ex As Exception
            End Try

            Try
                ' Column 11 is hidden by default and shown as soon as any row has a non-empty
                ' column 10. This handler only reads column 10 and never writes to it.
                DataGridView13.Columns.Item(11).Visible = False
                For i As Integer = 0 To DataGridView13.Rows.Count - 1
                    If DataGridView13(10, i).Value <> "" And DataGridView13(10, i).Value <> Nothing Then DataGridView13.Columns.Item(11).Visible = True : Exit For
                Next
            Catch ex As Exception
            End Try

            ' The buttons hidden at the start come back here regardless of how many sections
            ' failed, because every error above is caught.
            ToolStripButton26.Visible = True
            ToolStripSeparator12.Visible = True
            ToolStripButton20.Visible = True
            ToolStripSeparator9.Visible = True
            ToolStripButton19.Visible = True
            ToolStripSeparator8.Visible = True
            ToolStripButton18.Visible = True
            ToolStripSeparator27.Visible = True
            ToolStripButton45.Visible = True

            ' With no current cell and no selection, no row appears highlighted when the grid
            ' becomes visible.
            DataGridView13.CurrentCell = Nothing
            DataGridView13.ClearSelection()

            ' VidSPEC is set only after every section has been written. The value 2 is what this
            ' builder leaves in the form-level field.
            VidSPEC = 2

            ' The grid is shown only at the very end. DataGridView130, hidden at the start, stays
            ' hidden.
            DataGridView13.Visible = True

            Try
                ' Random.Next returns its lower bound when both bounds are equal, so the toast
                ' always receives 2000 and a height of 100. Any failure to show it is ignored.
                Dim uvedomlenie As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!!") With {.Height = rng.Next(100, 100)}
                uvedomlenie.Show()
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
