' Builds a specification in DataGridView13 from the calculation grids once the user confirms. The
' first section merges checked cable rows of DataGridView101 against the Провода_Ункомтех table.
' Next, checked rows of DataGridView100 are unpacked into ten per-category string arrays, each
' with its own counter: poles are stored directly, and every other item goes through zapolnenie1,
' which receives all the arrays and counters on each call. Entries held in masdop1 are added the
' same way, and then VIVOD writes the arrays out as the following sections. Finally, decimal
' quantities lose their trailing zeros, column 11 is shown only when some row has a column 10
' value, and the export buttons come back.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stage of the build runs in its own Try with an empty Catch. A stage that throws
    ''' therefore leaves the rows built so far in place, and the handler goes on with the next stage
    ''' instead of stopping.
    ''' </summary>
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        ' iss is the section number. The cable section built first is section 1, and iss is then
        ' raised so that VIVOD continues the numbering from the next section.
        Dim iss As Integer = 1
        ' DataGridView100 holds the calculation results. With no rows there is nothing to unpack,
        ' so the user is told to run the calculation first and no grid is touched.
        If DataGridView100.RowCount = 0 Then
            MsgBox("Выполните расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        ' TextBox19 is later divided by 100 as a percentage inside the loops. The IsNumeric test
        ' keeps a non-numeric margin from reaching those late-bound divisions.
        If Not IsNumeric(TextBox19.Text) Then
            MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim Question As String = "Вы уверены, что хотите сформировать спецификацию?"
        Dim Button As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim Title As String = "Сообщение"        ' Заголовок окна.
        Dim Response As MsgBoxResult             ' Объявляем переменную ответа пользователя.
        Response = MsgBox(Question, Button + vbQuestion + TopMostMsg, Title)  ' Получаем ответ пользователя.
        ' Anything other than Yes ends the handler before any grid is cleared or any button is
        ' hidden.
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel _
        Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
            Exit Sub
        End If
        Try
            ' The grid is cleared and the export buttons hidden only after the confirmation.
            ' They are shown again only at the end of a completed build.
            DataGridView23.Rows.Clear()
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
            ' stt numbers the items inside section 1, giving labels such as 1.1 and 1.2. It grows
            ' only when a row is appended and never when a quantity is merged into an existing
            ' row.
            Dim stt As Integer = 1

            Try
                ' Header row of section 1. Its column 2 stays empty, so no input name ever matches
                ' it. It is still the row the merge scan below can always count on finding.
                DataGridView13.Rows.Add()
                DataGridView13(0, DataGridView13.Rows.Count - 1).Value = "1"
                DataGridView13(1, DataGridView13.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView13(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView13(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception

            End Try

            ' Rows whose column 1 is painted yellow are section headers, and rows with column 0
            ' unchecked are excluded. The remaining rows supply the cable name in column 1, the
            ' length in column 2 and a second key in column 4.
            For k As Integer = 0 To DataGridView101.Rows.Count - 1
                If DataGridView101(1, k).Style.BackColor <> Color.Yellow And DataGridView101(0, k).Value = True Then
                    Try


                        ' Linear search of the cable table. A table row matches when columns 1 and
                        ' 2 joined by a space equal the grid name and column 7 equals grid column
                        ' 4. The first match wins because of the Exit For after the merge. If the
                        ' table has no rows, the body never runs and the input row is left out of
                        ' the specification.
                        For i As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2).ToString = DataGridView101(1, k).Value And Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString = DataGridView101(4, k).Value Then
                                ' Rows merge by the name in column 2 and column 3, which holds the
                                ' column 4 value, so a second input row with the same name but a
                                ' different column 4 value gets its own row. The header row is always
                                ' present, so this loop runs at least once and the append happens on
                                ' its last pass.
                                For s As Integer = 0 To DataGridView13.Rows.Count - 1
                                    If DataGridView13(2, s).Value = DataGridView101(1, k).Value And DataGridView13(3, s).Value = DataGridView101(4, k).Value Then
                                        Try
                                            ' TextBox19 is the stock margin in percent. Each
                                            ' addition is rounded to whole units before it is
                                            ' summed, e.g. 126 already stored plus 80 m at 5 %
                                            ' (84) gives 210.
                                            DataGridView13(5, s).Value = Format(CDbl(DataGridView13(5, s).Value) + CDbl(DataGridView101(2, k).Value) * (1 + TextBox19.Text / 100), "0")
                                        Catch ex As Exception

                                        End Try
                                        ' Stops the scan once the quantity has been added, so the
                                        ' append branch is not reached for this input row.
                                        Exit For
                                    Else
                                        ' The row is appended only on the last index, that is,
                                        ' after every existing row has failed to match. The For
                                        ' bound was fixed when the loop started, so the new row is
                                        ' not visited again in this pass.
                                        If s = DataGridView13.Rows.Count - 1 Then
                                            DataGridView13.Rows.Add()
                                            DataGridView13(0, DataGridView13.Rows.Count - 1).Value = CStr(iss) & "." & CStr(stt)
                                            ' Column 1 takes the text of table column 5. Column 3
                                            ' takes the matched column 7 value, which later merges
                                            ' compare against. The unit is always metres.
                                            DataGridView13(1, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(5).ToString
                                            DataGridView13(2, DataGridView13.Rows.Count - 1).Value = DataGridView101(1, k).Value
                                            DataGridView13(3, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString
                                            DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "м"
                                            Try
                                                ' Same margin rule as the merge. For example, 100 m
                                                ' at 5 % gives 105, and 33 m at 10 % gives 36.3,
                                                ' which the "0" format rounds to 36.
                                                DataGridView13(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, k).Value) * (1 + TextBox19.Text / 100), "0")
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                ' Table column 4 divided by 1000 with three
                                                ' decimals, so 250 becomes 0.250, or 0,250 in a
                                                ' culture that uses a comma. The trim pass at the
                                                ' end removes the trailing zero again and leaves
                                                ' 0.25.
                                                DataGridView13(6, DataGridView13.Rows.Count - 1).Value = Format(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(4).ToString) / 1000, "0.000")
                                            Catch ex As Exception

                                            End Try
                                            DataGridView13(7, DataGridView13.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(16).ToString

                                            DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value

                                            stt = stt + 1
                                        End If
                                    End If
                                Next
                                Exit For
                            Else

                                ' No table row matched after the full scan. The row is still
                                ' listed with its name, unit and length with margin, but columns
                                ' 1, 3, 6 and 7 stay empty. These rows are never merged, so two
                                ' unmatched input rows with the same name produce two rows.
                                If i = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                    DataGridView13.Rows.Add()
                                    DataGridView13(0, DataGridView13.Rows.Count - 1).Value = CStr(iss) & "." & CStr(stt)
                                    DataGridView13(2, DataGridView13.Rows.Count - 1).Value = DataGridView101(1, k).Value
                                    DataGridView13(4, DataGridView13.Rows.Count - 1).Value = "м"
                                    Try
                                        DataGridView13(5, DataGridView13.Rows.Count - 1).Value = Format(CDbl(DataGridView101(2, k).Value) * (1 + TextBox19.Text / 100), "0")
                                    Catch ex As Exception

                                    End Try
                                    DataGridView13(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                    stt = stt + 1
                                End If
                            End If
                        Next

                    Catch ex As Exception

                    End Try


                End If
            Next
            ' If an exception escapes the row loop, this increment is skipped and VIVOD starts its
            ' numbering at 1 instead of 2.
            iss = iss + 1
        Catch ex As Exception

        End Try



        ' Each category has a 1001 by 11 string table and a counter of used rows. Column 0 holds
        ' table column 2, column 1 the merge name, column 2 table column 11, column 3 the unit,
        ' column 4 the summed quantity, column 5 table column 5 times 1000, column 6 table column
        ' 12 and column 10 the section text. Writing past row 1000 throws, and the enclosing Try
        ' abandons the rest of that block.
        Dim masteOsmotr(1000, 10) As String
        Dim ostChis As Integer = 0
        Dim masteOsmotrFund(1000, 10) As String
        Dim ostChisFund As Integer = 0
        Dim masteOsmotrMetConstr(1000, 10) As String
        Dim ostChisMetConstr As Integer = 0
        Dim masteOsmotrDer(1000, 10) As String
        Dim ostChisDer As Integer = 0
        Dim masteOsmotrMonsht(1000, 10) As String
        Dim ostChisMonsht As Integer = 0
        ' This handler writes directly only into masteOsmotr, masteOsmotrDer, masteOsmotrMetConstr
        ' and masteOsmotrmaterial. The other six arrays receive entries only through zapolnenie1.
        Dim masteOsmotrmaterial(1000, 10) As String
        Dim ostChisMaterial As Integer = 0
        Dim masteOsmotrMetiz(1000, 10) As String
        Dim ostChisMetiz As Integer = 0
        Dim masteOsmotrMeh_usl(1000, 10) As String
        Dim ostChisMeh_usl As Integer = 0
        Dim masteOsmotrpr_rab(1000, 10) As String
        Dim ostChispr_rab As Integer = 0
        Dim masteOsmotrProch(1000, 10) As String
        Dim ostChisProch As Integer = 0


        Try

            ' Same header and checkbox filter as the cable loop. Each remaining row carries packed
            ' strings: column 4 holds the pole and further items, column 12 the section labels,
            ' column 5 the branch entries, and column 7 and its Tag the entries handled by the
            ' last two blocks.
            For k As Integer = 0 To DataGridView100.Rows.Count - 1 'виток цикла по колонке кол-во расчетитов/ угол / длина пролета

                If DataGridView100(1, k).Style.BackColor <> Color.Yellow And DataGridView100(0, k).Value = True Then


                    Try
                        Dim shest_ As String = DataGridView100(4, k).Value
                        ' Only the first "*" is replaced by a space, so the first two fields form
                        ' one name. For example, "A*B*2*x*C*5*y" becomes "A B*2*x*C*5*y". A value
                        ' with no "*" makes IndexOf return -1, Substring then throws, and the
                        ' catch skips column 4 for this row.
                        Dim srez_ As String = shest_.Substring(0, shest_.IndexOf("*")) + " " + shest_.Substring(shest_.IndexOf("*") + 1, shest_.Length - shest_.IndexOf("*") - 1)
                        ' Splits into triples of name, quantity and a third field, for example {"A
                        ' B","2","x","C","5","y"}. The third field of each triple is never read.
                        Dim razmer_sh() As String = srez_.Split("*")
                        ' Six fields give 2 triples. The Double result of / is rounded when stored
                        ' as Integer, so 7 fields give 2.33, stored as 2, and the trailing partial
                        ' group is ignored.
                        Dim kol_sh_ As Integer = razmer_sh.Length / 3

                        ' Column 12 holds one section label per triple, separated by "*". An empty
                        ' cell still splits into one empty element, so with a single triple the
                        ' first lookup branch runs with an empty label.
                        Dim shest_1() As String = DataGridView100(12, k).Value.ToString.Split("*")

                        For g As Integer = 0 To kol_sh_ - 1
                            ' The first triple is a pole looked up in the _Стойка_ж_б table and
                            ' stored directly. Later triples go to zapolnenie1 with only their
                            ' name and quantity.
                            If g = 0 Then
                                Try
                                    For i As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1 'стойки ж.б.
                                        ' Table columns 1 and 11 joined by a space must equal the
                                        ' combined name in razmer_sh(0), such as "A B".
                                        If Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11) = razmer_sh(g * 3) Then
                                            Dim tip_ As String = "" 'отбираем тип стойки
                                            ' RAZDEL and RAZDELgot are parallel "^"-separated
                                            ' lists: the label at index w of RAZDEL maps to the
                                            ' text at index w of RAZDELgot. A label that is not
                                            ' listed leaves tip_ empty.
                                            If shest_1.Length = kol_sh_ Then
                                                Dim razd_0() As String = RAZDEL.Split("^")
                                                Dim razdgot() As String = RAZDELgot.Split("^")
                                                For w As Integer = 0 To razd_0.Length - 1
                                                    If shest_1(g) = razd_0(w) Then
                                                        tip_ = razdgot(w)
                                                        Exit For
                                                    End If
                                                Next
                                            Else
                                                ' When the counts differ, a type is taken only if
                                                ' column 12 is empty, from the entry paired with
                                                ' "!Раздел отсутствует". A non-empty column 12 with
                                                ' a different count leaves tip_ empty.
                                                If DataGridView100(12, k).Value = "" Then
                                                    Dim razd_0() As String = RAZDEL.Split("^")
                                                    Dim razdgot() As String = RAZDELgot.Split("^")
                                                    For w As Integer = 0 To razd_0.Length - 1
                                                        If razd_0(w) = "!Раздел отсутствует" Then
                                                            tip_ = razdgot(w)
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If


                                            ' Table column 10 chooses the category array, and only
                                            ' four values are stored from this table; any other
                                            ' value adds nothing. This branch has no null check on
                                            ' column 5, so a DBNull there throws in CDbl and the
                                            ' catch drops this pole.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(10) = "Железобетонные элементы" Then 'стойки ж.б.
                                                ' The first entry is stored without a search,
                                                ' because the merge loop below needs at least one
                                                ' stored entry to compare against.
                                                If ostChis = 0 Then

                                                    masteOsmotr(ostChis, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                    masteOsmotr(ostChis, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                    masteOsmotr(ostChis, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                    masteOsmotr(ostChis, 3) = "шт."
                                                    masteOsmotr(ostChis, 4) = razmer_sh(g * 3 + 1)
                                                    ' Table column 5 times 1000 with three decimals, so
                                                    ' 0.85 gives 850.000.
                                                    masteOsmotr(ostChis, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                    masteOsmotr(ostChis, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                    masteOsmotr(ostChis, 10) = tip_

                                                    ostChis = ostChis + 1

                                                Else


                                                    ' Merge search over the stored entries. When SORT2
                                                    ' is "0" the key is table column 1 alone; otherwise
                                                    ' the key is column 1 plus tip_, so the same item in
                                                    ' two sections stays in two entries. On a match the
                                                    ' quantities are added as doubles and stored back as
                                                    ' text, so "3" plus "2" gives "5".
                                                    For v = 0 To ostChis - 1
                                                        If SORT2 = "0" Then 'сортировка бех учета типа
                                                            If masteOsmotr(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Then '+длина

                                                                masteOsmotr(v, 4) = CStr(CDbl(masteOsmotr(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        Else 'с учетом типа
                                                            If masteOsmotr(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) And masteOsmotr(v, 10) = tip_ Then '+длина

                                                                masteOsmotr(v, 4) = CStr(CDbl(masteOsmotr(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        End If


                                                        ' This is reached on the last stored entry only when
                                                        ' nothing matched earlier, because a match exits
                                                        ' first; the new entry goes at index ostChis. The
                                                        ' key is column 1 alone, not the column 1 plus
                                                        ' column 11 name used to find the table row, so
                                                        ' table rows that share column 1 fold into the
                                                        ' values of whichever was stored first.
                                                        If v = ostChis - 1 And (masteOsmotr(v, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Or (masteOsmotr(v, 10) <> tip_)) Then 'если еще небыло то добавляем новый

                                                            masteOsmotr(ostChis, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                            masteOsmotr(ostChis, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                            masteOsmotr(ostChis, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                            masteOsmotr(ostChis, 3) = "шт."
                                                            masteOsmotr(ostChis, 4) = razmer_sh(g * 3 + 1)
                                                            masteOsmotr(ostChis, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                            masteOsmotr(ostChis, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                            masteOsmotr(ostChis, 10) = tip_
                                                            ostChis = ostChis + 1
                                                        End If
                                                    Next
                                                End If


                                            End If 'стойки ж.б. конец

                                            ' Stores and merges exactly like the first category,
                                            ' except that an empty, Nothing or DBNull table column
                                            ' 5 gives "0" instead of throwing.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(10) = "Деревянные изделия" Then 'стойки Деревянные опоры
                                                If ostChisDer = 0 Then

                                                    masteOsmotrDer(ostChisDer, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                    masteOsmotrDer(ostChisDer, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                    masteOsmotrDer(ostChisDer, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                    masteOsmotrDer(ostChisDer, 3) = "шт."
                                                    masteOsmotrDer(ostChisDer, 4) = razmer_sh(g * 3 + 1)
                                                    ' OrElse stops at the first true test, so IsDBNull
                                                    ' is checked before the comparisons that DBNull
                                                    ' would make fail.
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = Nothing Then
                                                        masteOsmotrDer(ostChisDer, 5) = "0"
                                                    Else
                                                        masteOsmotrDer(ostChisDer, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                    End If
                                                    masteOsmotrDer(ostChisDer, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                    masteOsmotrDer(ostChisDer, 10) = tip_

                                                    ostChisDer = ostChisDer + 1


                                                Else


                                                    ' Same merge keys as the first category: table
                                                    ' column 1 when SORT2 is "0", otherwise column 1
                                                    ' together with tip_.
                                                    For v = 0 To ostChisDer - 1
                                                        If SORT2 = "0" Then 'сортировка бех учета типа
                                                            If masteOsmotrDer(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Then '+длина
                                                                masteOsmotrDer(v, 4) = CStr(CDbl(masteOsmotrDer(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        Else 'с учетом типа
                                                            If masteOsmotrDer(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) And masteOsmotrDer(v, 10) = tip_ Then '+длина
                                                                masteOsmotrDer(v, 4) = CStr(CDbl(masteOsmotrDer(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        End If


                                                        If v = ostChisDer - 1 And (masteOsmotrDer(v, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Or (masteOsmotrDer(v, 10) <> tip_)) Then 'если еще небыло то добавляем новый
                                                            masteOsmotrDer(ostChisDer, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                            masteOsmotrDer(ostChisDer, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                            masteOsmotrDer(ostChisDer, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                            masteOsmotrDer(ostChisDer, 3) = "шт."
                                                            masteOsmotrDer(ostChisDer, 4) = razmer_sh(g * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = Nothing Then
                                                                masteOsmotrDer(ostChisDer, 5) = "0"
                                                            Else
                                                                masteOsmotrDer(ostChisDer, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                            End If
                                                            masteOsmotrDer(ostChisDer, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                            masteOsmotrDer(ostChisDer, 10) = tip_
                                                            ostChisDer = ostChisDer + 1
                                                        End If
                                                    Next
                                                End If


                                            End If 'конец Деревянные опоры


                                            ' Same storing, null handling and merge rules as the
                                            ' previous category, written into masteOsmotrMetConstr
                                            ' with its own counter.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(10) = "Металлические конструкции" Then 'стойки Металлические конструкции
                                                If ostChisMetConstr = 0 Then

                                                    masteOsmotrMetConstr(ostChisMetConstr, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                    masteOsmotrMetConstr(ostChisMetConstr, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                    masteOsmotrMetConstr(ostChisMetConstr, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                    masteOsmotrMetConstr(ostChisMetConstr, 3) = "шт."
                                                    masteOsmotrMetConstr(ostChisMetConstr, 4) = razmer_sh(g * 3 + 1)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = Nothing Then
                                                        masteOsmotrMetConstr(ostChisMetConstr, 5) = "0"
                                                    Else
                                                        masteOsmotrMetConstr(ostChisMetConstr, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                    End If
                                                    masteOsmotrMetConstr(ostChisMetConstr, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                    masteOsmotrMetConstr(ostChisMetConstr, 10) = tip_


                                                    ostChisMetConstr = ostChisMetConstr + 1
                                                Else


                                                    For v = 0 To ostChisMetConstr - 1
                                                        If SORT2 = "0" Then 'сортировка бех учета типа
                                                            If masteOsmotrMetConstr(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Then '+длина
                                                                masteOsmotrMetConstr(v, 4) = CStr(CDbl(masteOsmotrMetConstr(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        Else 'с учетом типа
                                                            If masteOsmotrMetConstr(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) And masteOsmotrMetConstr(v, 10) = tip_ Then '+длина
                                                                masteOsmotrMetConstr(v, 4) = CStr(CDbl(masteOsmotrMetConstr(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        End If


                                                        If v = ostChisMetConstr - 1 And (masteOsmotrMetConstr(v, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Or (masteOsmotrMetConstr(v, 10) <> tip_)) Then 'если еще небыло то добавляем новый
                                                            masteOsmotrMetConstr(ostChisMetConstr, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                            masteOsmotrMetConstr(ostChisMetConstr, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                            masteOsmotrMetConstr(ostChisMetConstr, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                            masteOsmotrMetConstr(ostChisMetConstr, 3) = "шт."
                                                            masteOsmotrMetConstr(ostChisMetConstr, 4) = razmer_sh(g * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = Nothing Then
                                                                masteOsmotrMetConstr(ostChisMetConstr, 5) = "0"
                                                            Else
                                                                masteOsmotrMetConstr(ostChisMetConstr, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                            End If
                                                            masteOsmotrMetConstr(ostChisMetConstr, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                            masteOsmotrMetConstr(ostChisMetConstr, 10) = tip_
                                                            ostChisMetConstr = ostChisMetConstr + 1
                                                        End If
                                                    Next
                                                End If


                                            End If 'конец Металлические конструкции

                                            ' Pole-table rows of this category also get the unit
                                            ' "шт.". They go into masteOsmotrmaterial, which
                                            ' zapolnenie1 may fill further from other triples and
                                            ' entries.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(10) = "Материалы" Then 'Материалы
                                                If ostChisMaterial = 0 Then

                                                    masteOsmotrmaterial(ostChisMaterial, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                    masteOsmotrmaterial(ostChisMaterial, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                    masteOsmotrmaterial(ostChisMaterial, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                    masteOsmotrmaterial(ostChisMaterial, 3) = "шт."
                                                    masteOsmotrmaterial(ostChisMaterial, 4) = razmer_sh(g * 3 + 1)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = Nothing Then
                                                        masteOsmotrmaterial(ostChisMaterial, 5) = "0"
                                                    Else
                                                        masteOsmotrmaterial(ostChisMaterial, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                    End If
                                                    masteOsmotrmaterial(ostChisMaterial, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                    masteOsmotrmaterial(ostChisMaterial, 10) = tip_

                                                    ostChisMaterial = ostChisMaterial + 1

                                                Else


                                                    For v = 0 To ostChisMaterial - 1
                                                        If SORT2 = "0" Then 'сортировка бех учета типа
                                                            If masteOsmotrmaterial(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Then '+длина
                                                                masteOsmotrmaterial(v, 4) = CStr(CDbl(masteOsmotrmaterial(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        Else  'с учетом типа
                                                            If masteOsmotrmaterial(v, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) And masteOsmotrmaterial(v, 10) = tip_ Then '+длина
                                                                masteOsmotrmaterial(v, 4) = CStr(CDbl(masteOsmotrmaterial(v, 4)) + CDbl(razmer_sh(g * 3 + 1)))
                                                                Exit For
                                                            End If
                                                        End If

                                                        If v = ostChisMaterial - 1 And (masteOsmotrmaterial(v, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) Or (masteOsmotrmaterial(v, 10) <> tip_)) Then 'если еще небыло то добавляем новый
                                                            masteOsmotrmaterial(ostChisMaterial, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(2)
                                                            masteOsmotrmaterial(ostChisMaterial, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                                            masteOsmotrmaterial(ostChisMaterial, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11)
                                                            masteOsmotrmaterial(ostChisMaterial, 3) = "шт."
                                                            masteOsmotrmaterial(ostChisMaterial, 4) = razmer_sh(g * 3 + 1)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5) = Nothing Then
                                                                masteOsmotrmaterial(ostChisMaterial, 5) = "0"
                                                            Else
                                                                masteOsmotrmaterial(ostChisMaterial, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(5)) * 1000, "0.000")
                                                            End If
                                                            masteOsmotrmaterial(ostChisMaterial, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(12)
                                                            masteOsmotrmaterial(ostChisMaterial, 10) = tip_
                                                            ostChisMaterial = ostChisMaterial + 1
                                                        End If
                                                    Next
                                                End If


                                            End If 'конец Материалы


                                            ' Stops at the first matching pole-table row, so a
                                            ' duplicated table row cannot add the same pole twice.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Else

                                ' For triples after the first, the name is the raw field with no
                                ' joining space, and the quantity is passed on as text for
                                ' zapolnenie1 to file into one of the arrays.
                                Dim s4 As String = razmer_sh(g * 3 + 0)
                                Dim s5 As String = razmer_sh(g * 3 + 1)
                                Dim tip_ As String = ""
                                ' Section lookup as for the first triple, with shest_1(g) as the
                                ' label for this triple.
                                If shest_1.Length = kol_sh_ Then
                                    Dim razd_0() As String = RAZDEL.Split("^")
                                    Dim razdgot() As String = RAZDELgot.Split("^")
                                    For w As Integer = 0 To razd_0.Length - 1
                                        If shest_1(g) = razd_0(w) Then
                                            tip_ = razdgot(w)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' When the section counts do not line up and column 12 is
                                    ' empty, the type falls back to the RAZDELgot entry paired
                                    ' with "!Раздел отсутствует", as for the main pole above.
                                    If DataGridView100(12, k).Value = "" Then
                                        Dim razd_0() As String = RAZDEL.Split("^")
                                        Dim razdgot() As String = RAZDELgot.Split("^")
                                        For w As Integer = 0 To razd_0.Length - 1
                                            If razd_0(w) = "!Раздел отсутствует" Then
                                                tip_ = razdgot(w)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End If

                                ' A quantity of exactly "0" is skipped here; other text, such as
                                ' "0.0", is still passed through.
                                If s5 <> "0" Then
                                    zapolnenie1(tip_, s4, s5, masteOsmotr, ostChis, masteOsmotrFund, ostChisFund, masteOsmotrMetConstr, ostChisMetConstr, masteOsmotrMonsht, ostChisMonsht, masteOsmotrmaterial, ostChisMaterial,
                            masteOsmotrMetiz, ostChisMetiz, masteOsmotrMeh_usl, ostChisMeh_usl, masteOsmotrDer, ostChisDer, masteOsmotrpr_rab, ostChispr_rab, masteOsmotrProch, ostChisProch)
                                End If

                            End If
                        Next

                    Catch ex As Exception
                    End Try



                    Try
                        ' Column 5 holds "^"-separated entries. In each entry the first triple is
                        ' the label and the following triples are name and quantity, which is why
                        ' g starts at 1. For example, "1ф*a;2*b*Cable*4*c" gives s4 "Cable", s5
                        ' "4" and the label "Абонентское ответвление (1-фазное) - линия №2".
                        Dim proch As String = DataGridView100(5, k).Value
                        ' A value of "0" or empty means there are no entries. A DBNull cell throws
                        ' on conversion to String, and the catch skips this block for the row.
                        If proch <> "0" And proch <> "" Then
                            Dim prochZapisi() As String = proch.ToString.Split("^")
                            For f As Integer = 0 To prochZapisi.Length - 1
                                Dim prochPolya() As String = prochZapisi(f).Split("*")
                                Dim kol_sh_ As Integer = prochPolya.Length / 3
                                For g As Integer = 1 To kol_sh_ - 1
                                    Dim s4 As String = prochPolya(g * 3 + 0)
                                    Dim s5 As String = prochPolya(g * 3 + 1)
                                    Dim tselRazdel As String = ""
                                    Try 'проходы абонентские и магистральные
                                        ' The label comes from the first fields of entry f, so
                                        ' each entry gets its own kind and line number. "1ф", "3ф"
                                        ' and "3м" select the kind text; any other code gives no
                                        ' kind text.
                                        Dim sh22() As String = prochZapisi(f).Split("*")
                                        If sh22(0) = "1ф" Then
                                            tselRazdel = "Абонентское ответвление (1-фазное)"
                                        End If
                                        If sh22(0) = "3ф" Then
                                            tselRazdel = "Абонентское ответвление (3-фазное)"
                                        End If
                                        If sh22(0) = "3м" Then
                                            tselRazdel = "Магистральное ответвление"
                                        End If
                                        Try
                                            ' The line number is the text after the first ";" in
                                            ' the second field. Without a ";", ld(1) throws and
                                            ' the label stays the kind text alone.
                                            Dim ld() As String = sh22(1).Split(";")
                                            tselRazdel = tselRazdel + " - линия №" + ld(1)
                                        Catch ex As Exception

                                        End Try

                                        ' The built label is replaced by its RAZDELgot text when
                                        ' RAZDEL lists it. Otherwise the built label itself is
                                        ' passed on as the section text.
                                        Dim razd_0() As String = RAZDEL.Split("^")
                                        Dim razdgot() As String = RAZDELgot.Split("^")
                                        For w As Integer = 0 To razd_0.Length - 1
                                            If tselRazdel = razd_0(w) Then
                                                tselRazdel = razdgot(w)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' Unlike the column 4 path, no "0" check is made here, so zero
                                    ' quantities also reach zapolnenie1.
                                    zapolnenie1(tselRazdel, s4, s5, masteOsmotr, ostChis, masteOsmotrFund, ostChisFund, masteOsmotrMetConstr, ostChisMetConstr, masteOsmotrMonsht, ostChisMonsht, masteOsmotrmaterial, ostChisMaterial,
                            masteOsmotrMetiz, ostChisMetiz, masteOsmotrMeh_usl, ostChisMeh_usl, masteOsmotrDer, ostChisDer, masteOsmotrpr_rab, ostChispr_rab, masteOsmotrProch, ostChisProch)
                                Next
                            Next
                        End If
                    Catch ex As Exception
                    End Try


                    Try 'анкерные опоры
                        ' Column 7 entries have one leading label field before the triples, hence
                        ' (length - 1) / 3 and the reads at g*3+1 and g*3+2. For example,
                        ' "[x]Name;4*P*2*q" has 4 fields, so one triple with s4 "P" and s5 "2".
                        Dim proch As String = DataGridView100(7, k).Value
                        If proch <> "0" And proch <> "" Then
                            Dim prochZapisi() As String = proch.ToString.Split("^")
                            For f As Integer = 0 To prochZapisi.Length - 1
                                Dim prochPolya() As String = prochZapisi(f).Split("*")
                                Dim kol_sh_ As Integer = (prochPolya.Length - 1) / 3
                                For g As Integer = 0 To kol_sh_ - 1
                                    Dim s4 As String = prochPolya(g * 3 + 1)
                                    Dim s5 As String = prochPolya(g * 3 + 2)
                                    Dim tselRazdel As String = ""
                                    Try

                                        Dim sh22() As String = prochZapisi(f).Split("*")
                                        Try


                                            Dim ld() As String = sh22(0).Split(";")
                                            ' Everything up to and including the first "]" is cut,
                                            ' so "[x]Name" becomes "Name" and the label reads
                                            ' "Name - линия №4".
                                            If ld(0).Contains("]") Then
                                                ld(0) = ld(0).Remove(0, ld(0).IndexOf("]") + 1)
                                            End If
                                            ' Without a ";" in the first field, ld(1) throws and
                                            ' tselRazdel stays empty, so the lookup below runs on
                                            ' an empty label.
                                            tselRazdel = ld(0) + " - линия №" + ld(1)
                                        Catch ex As Exception

                                        End Try


                                    Catch ex As Exception

                                    End Try
                                    ' The lookup sits outside the label Try, so it runs even when
                                    ' building the label failed.
                                    Dim razd_0() As String = RAZDEL.Split("^")
                                    Dim razdgot() As String = RAZDELgot.Split("^")
                                    For w As Integer = 0 To razd_0.Length - 1
                                        If tselRazdel = razd_0(w) Then
                                            tselRazdel = razdgot(w)
                                            Exit For
                                        End If
                                    Next
                                    zapolnenie1(tselRazdel, s4, s5, masteOsmotr, ostChis, masteOsmotrFund, ostChisFund, masteOsmotrMetConstr, ostChisMetConstr, masteOsmotrMonsht, ostChisMonsht, masteOsmotrmaterial, ostChisMaterial,
                            masteOsmotrMetiz, ostChisMetiz, masteOsmotrMeh_usl, ostChisMeh_usl, masteOsmotrDer, ostChisDer, masteOsmotrpr_rab, ostChispr_rab, masteOsmotrProch, ostChisProch)
                                Next
                            Next
                        End If
                    Catch ex As Exception
                    End Try


                    Try 'дополнительные линии
                        ' The Tag of the same cell holds entries in the same layout as column 7. A
                        ' Tag of Nothing compares equal to "" in VB, so the block is skipped.
                        Dim proch As String = DataGridView100(7, k).Tag
                        If proch <> "0" And proch <> "" Then
                            Dim prochZapisi() As String = proch.ToString.Split("^")
                            For f As Integer = 0 To prochZapisi.Length - 1
                                Dim prochPolya() As String = prochZapisi(f).Split("*")
                                Dim kol_sh_ As Integer = (prochPolya.Length - 1) / 3
                                For g As Integer = 0 To kol_sh_ - 1
                                    Dim s4 As String = prochPolya(g * 3 + 1)
                                    Dim s5 As String = prochPolya(g * 3 + 2)
                                    Dim tselRazdel As String = ""
                                    Try

                                        Dim sh22() As String = prochZapisi(f).Split("*")
                                        Try


                                            ' The label is the whole first field, including any
                                            ' ";" part, with "Дополнительная линия - " in front.
                                            tselRazdel = "Дополнительная линия - " + sh22(0)
                                        Catch ex As Exception

                                        End Try


                                    Catch ex As Exception

                                    End Try
                                    Dim razd_0() As String = RAZDEL.Split("^")
                                    Dim razdgot() As String = RAZDELgot.Split("^")
                                    For w As Integer = 0 To razd_0.Length - 1
                                        If tselRazdel = razd_0(w) Then
                                            tselRazdel = razdgot(w)
                                            Exit For
                                        End If
                                    Next
                                    zapolnenie1(tselRazdel, s4, s5, masteOsmotr, ostChis, masteOsmotrFund, ostChisFund, masteOsmotrMetConstr, ostChisMetConstr, masteOsmotrMonsht, ostChisMonsht, masteOsmotrmaterial, ostChisMaterial,
                            masteOsmotrMetiz, ostChisMetiz, masteOsmotrMeh_usl, ostChisMeh_usl, masteOsmotrDer, ostChisDer, masteOsmotrpr_rab, ostChispr_rab, masteOsmotrProch, ostChisProch)
                                Next
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                End If
            Next
        Catch ex As Exception

        End Try

        Try
            For j As Integer = 1 To ToolStripComboBox1.Items.Count
                For I As Integer = 0 To 100
                    If masdop1(j, I, 0) <> "" Then
                        Dim masdop11() As String = masdop1(j, I, 0).Split("^")
                        Try
                            If CInt(masdop11(1)) <> 0 Then

                                Dim prov1 As String = masdop1(j, I, 1)
                                Dim prov11() As String = prov1.Split("*")
                                Dim kol_sh_ As Integer = prov11.Length / 3
                                For g As Integer = 0 To kol_sh_ - 1
                                    Dim s4 As String = prov11(g * 3 + 0)
                                    ' Late-bound product of two strings stored back as text:
                                    ' quantity "2" times multiplier "3" gives "6".
                                    Dim s5 As String = prov11(g * 3 + 1) * masdop11(1)
                                    ' No section text is passed, so these items are stored with an
                                    ' empty type.
                                    Dim nm As String = ""
                                    If s5 <> "0" Then
                                        zapolnenie1(nm, s4, s5, masteOsmotr, ostChis, masteOsmotrFund, ostChisFund, masteOsmotrMetConstr, ostChisMetConstr, masteOsmotrMonsht, ostChisMonsht, masteOsmotrmaterial, ostChisMaterial,
                            masteOsmotrMetiz, ostChisMetiz, masteOsmotrMeh_usl, ostChisMeh_usl, masteOsmotrDer, ostChisDer, masteOsmotrpr_rab, ostChispr_rab, masteOsmotrProch, ostChisProch)
                                    End If

                                Next

                            End If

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
            Try

                ' VIVOD writes the category arrays into DataGridView13 from section iss onward.
                ' If it throws, the trimming and display below still run on whatever rows exist.
                VIVOD(iss, masteOsmotr, ostChis, masteOsmotrFund, ostChisFund, masteOsmotrMetConstr, ostChisMetConstr, masteOsmotrMonsht, ostChisMonsht,
            masteOsmotrmaterial, ostChisMaterial, masteOsmotrMetiz, ostChisMetiz, masteOsmotrMeh_usl, ostChisMeh_usl, masteOsmotrDer, ostChisDer, masteOsmotrpr_rab, ostChispr_rab, masteOsmotrProch, ostChisProch)
            Catch ex As Exception

            End Try

            Try '1
                ' Trailing zeros are trimmed from columns 5 and 6 only when the text contains a
                ' decimal separator, so whole numbers such as "100" keep their zeros. For example,
                ' "0.250" becomes "0.25" and "12.000" becomes "12". The comma test covers cultures
                ' whose Format output uses a comma.
                For i As Integer = 0 To DataGridView13.Rows.Count - 1
                    Dim kolText As String = DataGridView13(5, i).Value
                    ' A Nothing string compares equal to "" in VB, so both tests reduce to a
                    ' non-empty check. A DBNull cell throws on conversion to String, and because
                    ' the Try wraps the whole loop, trimming then stops for all later rows.
                    If kolText <> Nothing Or kolText <> "" Then
                        If kolText.Contains(",") Or kolText.Contains(".") Then

                            For l As Integer = kolText.Length - 1 To 0 Step -1
                                ' After a zero is removed, l is set to the new length so that the
                                ' Next step moves it onto the new last character.
                                If kolText.Chars(l) = "0" Then
                                    kolText = kolText.Substring(0, kolText.Length - 1)
                                    l = kolText.Length
                                Else
                                    ' The first non-zero character ends the loop. If that
                                    ' character is the separator it is removed as well, so no
                                    ' value is left ending in "," or ".".
                                    If kolText.Chars(l) = "," Or kolText.Chars(l) = "." Then
                                        kolText = kolText.Substring(0, kolText.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView13(5, i).Value = kolText
                        End If
                    End If

                    kolText = DataGridView13(6, i).Value
                    If kolText <> Nothing Or kolText <> "" Then
                        If kolText.Contains(",") Or kolText.Contains(".") Then

                            For l As Integer = kolText.Length - 1 To 0 Step -1
                                If kolText.Chars(l) = "0" Then
                                    kolText = kolText.Substring(0, kolText.Length - 1)
                                    l = kolText.Length
                                Else
                                    If kolText.Chars(l) = "," Or kolText.Chars(l) = "." Then
                                        kolText = kolText.Substring(0, kolText.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView13(6, i).Value = kolText
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try 'код
                ' Column 11 stays hidden unless some row has a non-empty column 10; the first such
                ' row is enough to show it.
                DataGridView13.Columns(11).Visible = False
                For i As Integer = 0 To DataGridView13.Rows.Count - 1
                    If DataGridView13(10, i).Value <> "" And DataGridView13(10, i).Value <> Nothing Then
                        DataGridView13.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try


            ' Clearing the current cell and the selection leaves the finished grid with no row
            ' highlighted.
            DataGridView13.CurrentCell = Nothing
            DataGridView13.ClearSelection()
            ' The export buttons hidden at the start come back only here, once the build has
            ' reached its end.
            ToolStripButton26.Visible = True
            ToolStripSeparator12.Visible = True
            ToolStripButton20.Visible = True
            ToolStripSeparator9.Visible = True
            ToolStripButton19.Visible = True
            ToolStripSeparator8.Visible = True
            ToolStripButton18.Visible = True
            ToolStripSeparator27.Visible = True
            ToolStripButton45.Visible = True
            ' VidSPEC is set to 1 when the build finishes, together with showing the grid.
            ' DataGridView130, hidden at the start, is not shown again by this handler.
            VidSPEC = 1
            DataGridView13.Visible = True

            Try
                ' Random.Next returns its lower bound when both bounds are equal, so the toast
                ' always gets 2000 and a height of 100.
                Dim ts As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                ts.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

End Class
