' Builds a per-support bill of materials in DataGridView500 when a toolbar button is clicked. It
' reads support rows from DataGridView2, wire names from DataGridView3 and reference tables in
' Form1's dataset. The work runs in fixed stages: reset the grids, confirm with the user, write a
' frozen header row, list the wires, total the support elements into local two-dimensional string
' arrays, pass those arrays to PVIVOD100, trim trailing zeros, and then append one column per
' support type with its quantities. The stages share the grid layout (row 0 is the header, data
' starts at row 1) and the shared values PRAZDEL, PRAZDELgot and PSORT2, which decide how items
' are assigned to sections and merged. Nearly every step sits in its own Try with an empty Catch,
' so a failing step is skipped silently and later stages still run on whatever rows exist.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole build in place on DataGridView500. It returns early only when DataGridView2
    ''' is empty or the user answers anything but Yes. kolvo numbers the sections: the wire section
    ''' uses 1, so its lines are numbered 1.1, 1.2 and so on, and the incremented value is passed to
    ''' PVIVOD100. Later stages rely on the columns being cut back to indexes 0–12 in the header
    ''' step, because per-support columns are appended after index 12 at the end.
    ''' </summary>
    Private Sub ToolStripButton72_Click(sender As Object, e As EventArgs) Handles ToolStripButton72.Click
        '*************************************************************************************
        'Формирование пооперной спецификации

        Dim kolvo As Integer = 1

        ' Hides both result grids while they are rebuilt and empties their rows. Rows.Clear keeps
        ' the columns, so per-support columns appended by a previous run are still here; the
        ' header step removes them. Clearing DataGridView2's current cell ends any edit in
        ' progress, so the support rows read below hold committed values.
        Try
            PVidSPEC = 2 'устанавливаем значение переменной отвечающей за вид спецификации
            DataGridView5.Visible = False
            DataGridView500.Visible = False
            DataGridView5.Rows.Clear()
            DataGridView500.Rows.Clear()
            DataGridView2.CurrentCell = Nothing
        Catch ex As Exception
        End Try

        ' An empty support table leaves nothing to count, so the build stops here.
        If DataGridView2.RowCount = 0 Then
            MsgBox("Не заполнены исходные данные для ВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Dim quest As String = "Вы уверены, что хотите сформировать поопорную спецификацию?"
        Dim vbset As MsgBoxStyle = vbYesNoCancel
        Dim title As String = "Сообщение"
        Dim response As MsgBoxResult = MsgBox(quest, vbset + MsgBoxStyle.Question + TopMostMsg, title)
        ' Any answer other than Yes ends the handler. The grids stay hidden and emptied by the
        ' reset above, because DataGridView500 is made visible again only at the very end.
        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then Exit Sub

        Try
            'добавляем строку с общим количеством опор
            DataGridView500.Rows.Add()
            ' Row 0 becomes the header row. Column 1 carries the label, and each support column
            ' appended at the end puts that support's count into this row. Later lookups start at
            ' row 1 to step over it.
            DataGridView500(1, DataGridView500.Rows.Count - 1).Value = "Количество опор:"
            ' Freezing row 0 keeps the counts header in view while the rows below scroll.
            DataGridView500.Rows(0).Frozen = True

            ' The whole header row is painted green, and its label cell is white and aligned to
            ' the bottom right, next to the counts that the appended columns place in this row.
            For al As Integer = 0 To DataGridView500.ColumnCount - 1
                DataGridView500(al, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Green
            Next
            DataGridView500(1, DataGridView500.Rows.Count - 1).Style.ForeColor = Color.White
            DataGridView500(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.BottomRight

            DataGridView500(8, DataGridView500.RowCount - 1).Value = DBNull.Value
            DataGridView500(12, DataGridView500.RowCount - 1).Value = DBNull.Value
            ' Deletes every column from index 13 upward, walking from the last index down so that
            ' each RemoveAt leaves the indexes still to visit unchanged. This drops the columns a
            ' previous run appended and keeps columns 0–12 for the fixed layout. With 13 columns
            ' or fewer the loop runs no passes.
            For del As Integer = DataGridView500.ColumnCount - 1 To 13 Step -1
                DataGridView500.Columns.RemoveAt(del)
            Next

            DataGridView500(11, 0).Value = DBNull.Value
            DataGridView500.ClearSelection()
        Catch ex As Exception

        End Try

        Try
            'в цикле по строкам кабельно проводниковой продукции
            Dim nomer As Integer = 1

            Try

                ' Section header line for the wire list, numbered "1" in column 0 with the title
                ' in column 1. Wire lines below it take numbers of the form kolvo.nomer, starting
                ' from 1.1.
                DataGridView500.Rows.Add()
                DataGridView500(0, DataGridView500.Rows.Count - 1).Value = "1"
                DataGridView500(1, DataGridView500.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView500(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView500(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView500(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value

            Catch ex As Exception

            End Try
            Dim proektIndex As Integer = 0
            Try
                ' proektIndex is the position of the selected project in Проект, matched on column 1
                ' text. It stays 0 when nothing matches, so the first project's flags are used.
                For bn As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1

                    If Form1.Database1DataSet1.Проект.Rows(bn).Item(1).ToString = ComboBox100.Text Then
                        proektIndex = bn
                        Информация1.proect = ComboBox100.Text
                        ' Stopping at the first match means that, if project names repeat, the
                        ' earliest row in Проект decides which flag position is read.
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' For each entry in DataGridView3 (column 0 holds the wire name), the wire table is
            ' searched for the first record with the same name that is flagged for the selected
            ' project. That record either increases an existing line of DataGridView500 or creates
            ' a new one.
            For j As Integer = 0 To DataGridView3.Rows.Count - 1


                Try

                    ' The loop over wire records ends at the first flagged match through the Exit
                    ' For below. When nothing has matched, the fallback branch can fire only while
                    ' ki is on the last record.
                    For ki As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        Dim Stroki() As String
                        ' Item(10) holds one "^"-separated flag per project, in the row order of
                        ' Проект. Only "1" lets the wire into this specification. A list with
                        ' fewer entries than proektIndex + 1 counts as not flagged for that project.
                        Stroki = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(10).ToString().Split("^")

                        ' The wire key is record field 1 and field 2 joined by one space, compared
                        ' with the DataGridView3 text. And and AndAlso share a precedence level
                        ' and group from the left, so Stroki is indexed only after the length test
                        ' has passed.
                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(2).ToString = DataGridView3.Item(0, j).Value And proektIndex < Stroki.Length AndAlso Stroki(proektIndex) = "1" Then
                            ' Scans the lines already written for one with the same wire name in
                            ' column 2. VB fixes the For bound when the loop starts, so a line
                            ' appended on the last pass is not visited, and the loop ends right
                            ' after adding it.
                            For bn As Integer = 0 To DataGridView500.Rows.Count - 1

                                ' A repeated DataGridView3 entry for the same wire adds its
                                ' quantity to the existing line instead of creating a second line.
                                If DataGridView500.Item(2, bn).Value = DataGridView3.Item(0, j).Value Then
                                    'проверка была ли раньше строка взять из неё данные

                                    Try

                                        ' Quantity rules, each rounded to a whole number by the
                                        ' "0" format. With ComboBox37 shown, the quantity is
                                        ' TextBox101 × ComboBox37 × (1 + TextBox106 / 100).
                                        ' Otherwise a name containing СИП-1, СИП-2 or СИП-4 takes
                                        ' TextBox101 × (1 + TextBox106 / 100), and any other name
                                        ' takes three times that. Example: TextBox101 = 1000 and
                                        ' TextBox106 = 2 give 1020 for a СИП name and 3060 for
                                        ' another. Non-numeric text in any box makes CDbl throw,
                                        ' and the line keeps its old quantity.
                                        If ComboBox37.Visible = True Then
                                            DataGridView500.Item(5, bn).Value = Format(CDbl(DataGridView500.Item(5, bn).Value) + CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                        Else
                                            If DataGridView3.Item(0, j).Value.ToString.Contains("СИП-1") = False And DataGridView3.Item(0, j).Value.ToString.Contains("СИП-2") = False And DataGridView3.Item(0, j).Value.ToString.Contains("СИП-4") = False Then
                                                DataGridView500.Item(5, bn).Value = Format(CDbl(DataGridView500.Item(5, bn).Value) + 3 * CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            Else
                                                DataGridView500.Item(5, bn).Value = Format(CDbl(DataGridView500.Item(5, bn).Value) + CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")

                                            End If

                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Stops after updating the first line with this name, before
                                    ' the scan could reach the add-line branch.
                                    Exit For

                                ElseIf bn = DataGridView500.Rows.Count - 1 Then
                                    ' New line layout: column 0 is the number, 1 is record field
                                    ' 5, 2 is the wire name (the key matched above on later
                                    ' passes), 3 is record field 7, 4 is the unit in metres, 5 is
                                    ' the quantity, 6 is record field 4 divided by 1000, 7 is
                                    ' record field 16, and 11 is set to DBNull.
                                    DataGridView500.Rows.Add()
                                    ' kolvo stays 1 throughout this section, and nomer counts the
                                    ' lines added so far, fallback lines included.
                                    DataGridView500(0, DataGridView500.Rows.Count - 1).Value = kolvo & "." & nomer
                                    DataGridView500(1, DataGridView500.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(5).ToString
                                    DataGridView500(2, DataGridView500.Rows.Count - 1).Value = DataGridView3.Item(0, j).Value
                                    DataGridView500(3, DataGridView500.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(7).ToString
                                    DataGridView500(4, DataGridView500.Rows.Count - 1).Value = "м"
                                    Try
                                        If ComboBox37.Visible = True Then
                                            ' Same quantity rules as for an existing line, written
                                            ' into the fresh line. If a box holds non-numeric
                                            ' text, the quantity cell stays empty.
                                            DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                        Else
                                            If DataGridView3.Item(0, j).Value.ToString.Contains("СИП-1") = False And DataGridView3.Item(0, j).Value.ToString.Contains("СИП-2") = False And DataGridView3.Item(0, j).Value.ToString.Contains("СИП-4") = False Then
                                                DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(3 * CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            Else
                                                DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            End If

                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' Record field 4 divided by 1000 with three decimals, so
                                        ' 125 becomes "0.125". An empty or non-numeric field
                                        ' leaves the cell empty.
                                        DataGridView500(6, DataGridView500.Rows.Count - 1).Value = Format(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(4).ToString) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try
                                    DataGridView500(7, DataGridView500.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(16).ToString
                                    DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                    nomer = nomer + 1

                                End If
                            Next
                            ' Ends the search over wire records once a flagged match has been
                            ' handled, so later records with the same name are not looked at.
                            Exit For
                        ElseIf ki = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(ki).Item(2).ToString <> DataGridView3.Item(0, j).Value Then

                            ' Fallback line for an entry with no flagged match. It carries only
                            ' the number, name, unit and a quantity of TextBox101 × (1 +
                            ' TextBox106 / 100), with no ×3 or ComboBox37 factor. It is added only
                            ' when the last wire record's name differs from the entry. No search
                            ' for an existing line is made here, so each such DataGridView3 entry
                            ' gets a line of its own.
                            DataGridView500.Rows.Add()
                            DataGridView500(0, DataGridView500.Rows.Count - 1).Value = kolvo & "." & nomer
                            DataGridView500(2, DataGridView500.Rows.Count - 1).Value = DataGridView3.Item(0, j).Value
                            DataGridView500(4, DataGridView500.Rows.Count - 1).Value = "м"
                            Try
                                DataGridView500(5, DataGridView500.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                            Catch ex As Exception

                            End Try
                            DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value

                            nomer = nomer + 1

                        End If

                    Next

                Catch ex As Exception

                End Try

            Next
            ' kolvo becomes 2 here and is the value passed to PVIVOD100 below.
            kolvo = kolvo + 1
        Catch ex As Exception

        End Try
        '************************************************************


        'Спецификация по разделам
        Dim PAR_MAS_Iz_zh_b(1000, 11) As String 'заготовка для подсчета стоек
        Dim ii As Integer = 0 'Стойки из ж.б
        Dim PAR_MAS(1000, 11) As String 'заготовка для подсчета стоек
        Dim i2 As Integer = 0 'Заготовка
        Dim PAR_MASMK(1000, 11) As String 'заготовка для подсчета стоек
        Dim iii As Integer = 0 'стоки из металла
        Dim MasDW(1000, 11) As String 'заготовка для подсчета стоек
        Dim iv5 As Integer = 0 'деревянные изделия линейные
        Dim PAR_MASMatr(1000, 11) As String 'заготовка для подсчета стоек
        Dim iii2 As Integer = 0 'Материалы
        Dim PAR_MASMatrPost(1000, 11) As String 'заготовка для подсчета стоек
        Dim iv As Integer = 0 'материалы фундаментов
        Dim MasPROV1(1000, 11) As String 'заготовка для подсчета стоек
        Dim iv2 As Integer = 0 'Проволока вязальная 1.6
        Dim MasPROV2(1000, 11) As String 'заготовка для подсчета стоек
        Dim iv3 As Integer = 0 'Проволока 3 квадрату вязальная
        Dim MasSVAZ1(1000, 11) As String 'заготовка для подсчета стоек
        Dim iv4 As Integer = 0 'Лента сталь
        ' MasDop and iv6, like PAR_MAS, PAR_MASMatr, MasPROV1, MasPROV2 and MasSVAZ1 with their
        ' counters, are never written in this method. They are only passed to PZapolnenie1 and
        ' PVIVOD100.
        Dim MasDop(1000, 11) As String
        Dim iv6 As Integer = 0

        Try
            ' First counting pass. For each support row with a count in column 2, column 5 lists
            ' its elements and column 7 gives a section label per element. The first element is
            ' totalled here directly, and the rest go through PZapolnenie1.
            For f As Integer = 0 To DataGridView2.Rows.Count() - 1
                ' Rows whose count is "0" or empty are skipped. Other non-numeric text reaches
                ' CDbl, and the Try blocks below skip the affected elements.
                If DataGridView2.Item(2, f).Value <> "0" And DataGridView2.Item(2, f).Value <> "" Then

                    Try

                        Dim specOpory As String = DataGridView2.Item(5, f).Value
                        ' Replaces only the first "*" with a space, so the first two fields become
                        ' one name. The rest splits into triples of name, quantity and a third
                        ' field. Example: "S*1*2*x*K*4*y" becomes "S 1*2*x*K*4*y", giving masZam =
                        ' S 1, 2, x, K, 4, y and b = 2. A value with no "*" makes IndexOf return
                        ' -1, so Substring throws and the row is skipped.
                        Dim specOporyNorm As String = specOpory.Substring(0, specOpory.IndexOf("*")) & " " & specOpory.Substring(specOpory.IndexOf("*") + 1, specOpory.Length - specOpory.IndexOf("*") - 1)
                        Dim masZam() As String = specOporyNorm.Split("*")
                        ' b is the number of element triples. CInt rounds the division, so a field
                        ' count that is not a multiple of 3 is rounded to the nearest whole count.
                        Dim b As Integer = CInt(masZam.Length / 3)

                        ' One section label per element, split on "*", used only when its count
                        ' equals b. An empty column 7 splits into a single empty label, so for a
                        ' one-element support the empty string itself is looked up in PRAZDEL.
                        Dim masLinii() As String = DataGridView2.Item(7, f).Value.ToString.Split("*") 'массив линейности

                        For y As Integer = 0 To b - 1
                            Dim got As String = ""
                            ' The first triple is matched directly against the catalogue
                            ' _Стойка_ж_б, and every later triple is handed to PZapolnenie1.
                            If y = 0 Then
                                Try
                                    For an As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                        ' The catalogue key is field 1 and field 11 joined by a
                                        ' space, which is the same shape the star replacement
                                        ' above gives masZam(0).
                                        If Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11) = masZam(y * 3) Then


                                            ' The labels are used only when there is exactly one
                                            ' per element. Otherwise got stays empty for the first
                                            ' element; the "!Раздел отсутствует" fallback applied
                                            ' to later elements is not used here.
                                            If masLinii.Length = CInt(b) Then
                                                ' PRAZDEL and PRAZDELgot are parallel "^"-separated
                                                ' lists. The index where PRAZDEL equals the
                                                ' element's label picks the PRAZDELgot entry used as
                                                ' its section. Example: PRAZDEL "A^B", PRAZDELgot
                                                ' "X^Y" and label "B" give got = "Y". With no match,
                                                ' got stays empty.
                                                Dim masrazdel() As String = PRAZDEL.Split("^")
                                                Dim masrazdelgot() As String = PRAZDELgot.Split("^")
                                                'проверяем и присваиваем значение по линейности
                                                For zn As Integer = 0 To masrazdel.Length - 1
                                                    If masLinii(y) = masrazdel(zn) Then
                                                        got = masrazdelgot(zn)
                                                        Exit For
                                                    End If
                                                Next

                                            End If
                                            ' Field 10 names the category, and each category has
                                            ' its own accumulator. A record whose category matches
                                            ' none of the four tested here is found but not
                                            ' counted.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(10) = "Железобетонные элементы" Then


                                                ' The very first entry is written directly because,
                                                ' with a counter of 0, the merge loop below runs no
                                                ' passes and would never reach its append step.
                                                If ii = 0 Then
                                                    PAR_MAS_Iz_zh_b(ii, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                    PAR_MAS_Iz_zh_b(ii, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                    PAR_MAS_Iz_zh_b(ii, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                    PAR_MAS_Iz_zh_b(ii, 3) = "шт."
                                                    ' Quantity is the element's per-support quantity
                                                    ' times the support count in column 2, stored back
                                                    ' as text. For example, 2 per support × 15 supports
                                                    ' = 30.
                                                    PAR_MAS_Iz_zh_b(ii, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                    ' An empty field 5 makes CDbl throw here, and the
                                                    ' Try around this block ends the handling of the
                                                    ' element before the counter moves.
                                                    PAR_MAS_Iz_zh_b(ii, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                    PAR_MAS_Iz_zh_b(ii, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                    PAR_MAS_Iz_zh_b(ii, 10) = got
                                                    ii = ii + 1
                                                Else
                                                    ' Merge scan. With PSORT2 "0", rows merge by name
                                                    ' alone, so one row collects an item's quantities
                                                    ' from every section. With any other value, name and
                                                    ' section must both match, so the same item in two
                                                    ' sections gets two rows.
                                                    For bn As Integer = 0 To ii - 1
                                                        If PSORT2 = "0" Then
                                                            If PAR_MAS_Iz_zh_b(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Then
                                                                PAR_MAS_Iz_zh_b(bn, 4) = CDbl(PAR_MAS_Iz_zh_b(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)

                                                                Exit For
                                                            End If
                                                        Else
                                                            'ищем если есть такая стойка
                                                            If PAR_MAS_Iz_zh_b(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) And PAR_MAS_Iz_zh_b(bn, 10) = got Then
                                                                PAR_MAS_Iz_zh_b(bn, 4) = CDbl(PAR_MAS_Iz_zh_b(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)

                                                                Exit For
                                                            End If
                                                        End If


                                                        ' Reached on the last filled row only when no
                                                        ' earlier pass exited. The item is then appended at
                                                        ' index ii and the counter grows. Going past row
                                                        ' 1000 raises IndexOutOfRange, which the surrounding
                                                        ' Try swallows.
                                                        If bn = ii - 1 And (PAR_MAS_Iz_zh_b(bn, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Or PAR_MAS_Iz_zh_b(bn, 10) <> got) Then
                                                            PAR_MAS_Iz_zh_b(ii, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                            PAR_MAS_Iz_zh_b(ii, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                            PAR_MAS_Iz_zh_b(ii, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                            PAR_MAS_Iz_zh_b(ii, 3) = "шт."
                                                            PAR_MAS_Iz_zh_b(ii, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                            PAR_MAS_Iz_zh_b(ii, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                            PAR_MAS_Iz_zh_b(ii, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                            PAR_MAS_Iz_zh_b(ii, 10) = got
                                                            ii = ii + 1
                                                        End If
                                                    Next

                                                End If
                                            End If


                                            ' Wooden items follow the same first-entry, merge and
                                            ' append steps in MasDW with counter iv5. An empty or
                                            ' DBNull field 5 is stored as "0" instead of throwing.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(10) = "Деревянные изделия" Then

                                                If iv5 = 0 Then
                                                    MasDW(iv5, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                    MasDW(iv5, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                    MasDW(iv5, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                    MasDW(iv5, 3) = "шт."
                                                    MasDW(iv5, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                    ' IsDBNull comes first under OrElse, so the string
                                                    ' comparisons never see DBNull. For text, comparing
                                                    ' with Nothing is the same as comparing with an
                                                    ' empty string.
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = Nothing Then
                                                        MasDW(iv5, 5) = "0"
                                                    Else

                                                        MasDW(iv5, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                    End If
                                                    MasDW(iv5, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                    MasDW(iv5, 10) = got

                                                    iv5 = iv5 + 1
                                                Else
                                                    For bn As Integer = 0 To iv5 - 1
                                                        If PSORT2 = "0" Then
                                                            If MasDW(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Then
                                                                MasDW(bn, 4) = CDbl(MasDW(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                                Exit For
                                                            End If

                                                        Else
                                                            'ищем если есть такая стойка
                                                            If MasDW(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) And MasDW(bn, 10) = got Then
                                                                MasDW(bn, 4) = CDbl(MasDW(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                                Exit For
                                                            End If
                                                        End If



                                                        If bn = iv5 - 1 And (MasDW(bn, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Or MasDW(bn, 10) <> got) Then
                                                            MasDW(iv5, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                            MasDW(iv5, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                            MasDW(iv5, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                            MasDW(iv5, 3) = "шт."
                                                            MasDW(iv5, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = Nothing Then
                                                                MasDW(iv5, 5) = "0"
                                                            Else

                                                                MasDW(iv5, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                            End If
                                                            MasDW(iv5, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                            MasDW(iv5, 10) = got

                                                            iv5 = iv5 + 1
                                                        End If

                                                    Next

                                                End If
                                            End If


                                            ' Metal structures follow the same steps in PAR_MASMK
                                            ' with counter iii.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(10) = "Металлические конструкции" Then

                                                If iii = 0 Then
                                                    PAR_MASMK(iii, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                    PAR_MASMK(iii, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                    PAR_MASMK(iii, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                    PAR_MASMK(iii, 3) = "шт."
                                                    PAR_MASMK(iii, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = Nothing Then
                                                        PAR_MASMK(iii, 5) = "0"
                                                    Else

                                                        PAR_MASMK(iii, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                    End If
                                                    PAR_MASMK(iii, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                    PAR_MASMK(iii, 10) = got

                                                    iii = iii + 1
                                                Else
                                                    For bn As Integer = 0 To iii - 1
                                                        If PSORT2 = "0" Then
                                                            If PAR_MASMK(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Then
                                                                PAR_MASMK(bn, 4) = CDbl(PAR_MASMK(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                                Exit For
                                                            End If
                                                        Else


                                                            'ищем если есть такая стойка
                                                            If PAR_MASMK(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) And PAR_MASMK(bn, 10) = got Then
                                                                PAR_MASMK(bn, 4) = CDbl(PAR_MASMK(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                                Exit For
                                                            End If
                                                        End If



                                                        If bn = iii - 1 And (PAR_MASMK(bn, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Or PAR_MASMK(bn, 10) <> got) Then
                                                            PAR_MASMK(iii, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                            PAR_MASMK(iii, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                            PAR_MASMK(iii, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                            PAR_MASMK(iii, 3) = "шт."
                                                            PAR_MASMK(iii, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = Nothing Then
                                                                PAR_MASMK(iii, 5) = "0"
                                                            Else

                                                                PAR_MASMK(iii, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                            End If
                                                            PAR_MASMK(iii, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                            PAR_MASMK(iii, 10) = got
                                                            iii = iii + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' The "Материалы" category goes into PAR_MASMatrPost
                                            ' with counter iv, not into PAR_MASMatr.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(10) = "Материалы" Then
                                                If iv = 0 Then
                                                    PAR_MASMatrPost(iv, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                    PAR_MASMatrPost(iv, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                    PAR_MASMatrPost(iv, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                    PAR_MASMatrPost(iv, 3) = "шт."
                                                    PAR_MASMatrPost(iv, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = Nothing Then
                                                        PAR_MASMatrPost(iv, 5) = "0"
                                                    Else

                                                        PAR_MASMatrPost(iv, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                    End If
                                                    PAR_MASMatrPost(iv, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                    PAR_MASMatrPost(iv, 10) = got

                                                    iv = iv + 1
                                                Else
                                                    For bn As Integer = 0 To iv - 1
                                                        If PSORT2 = "0" Then
                                                            If PAR_MASMatrPost(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Then

                                                                PAR_MASMatrPost(bn, 4) = CDbl(PAR_MASMatrPost(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                                Exit For
                                                            End If

                                                        Else
                                                            'ищем если есть такая стойка
                                                            If PAR_MASMatrPost(bn, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) And PAR_MASMatrPost(bn, 10) = got Then

                                                                PAR_MASMatrPost(bn, 4) = CDbl(PAR_MASMatrPost(bn, 4)) + CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                                Exit For
                                                            End If
                                                        End If


                                                        If bn = iv - 1 And (PAR_MASMatrPost(bn, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1) Or PAR_MASMatrPost(bn, 10) <> got) Then
                                                            PAR_MASMatrPost(iv, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(2)
                                                            PAR_MASMatrPost(iv, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(1)
                                                            PAR_MASMatrPost(iv, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(11)
                                                            PAR_MASMatrPost(iv, 3) = "шт."
                                                            PAR_MASMatrPost(iv, 4) = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5) = Nothing Then
                                                                PAR_MASMatrPost(iv, 5) = "0"
                                                            Else

                                                                PAR_MASMatrPost(iv, 5) = Format(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(5)) * 1000, "0.000")
                                                            End If
                                                            PAR_MASMatrPost(iv, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows(an).Item(12)
                                                            PAR_MASMatrPost(iv, 10) = got


                                                            iv = iv + 1
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Leaves the catalogue scan after the first record
                                            ' with a matching key, whatever its category.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Else

                                ' Later elements are passed on as name, total quantity and
                                ' section. The quantity is computed as a Double and stored as
                                ' text, so "3" × "4" gives "12".
                                Dim zamdrevo As String = masZam(y * 3 + 0)
                                Dim zamdrevokol As String = CDbl(masZam(y * 3 + 1)) * CDbl(DataGridView2.Item(2, f).Value)
                                Dim tselRazdel As String = ""
                                If masLinii.Length = CInt(b) Then
                                    Dim masrazdel() As String = PRAZDEL.Split("^")
                                    Dim masrazdelgot() As String = PRAZDELgot.Split("^")
                                    'проверяем и присваиваем значение по линейности
                                    For zn As Integer = 0 To masrazdel.Length - 1
                                        If masLinii(y) = masrazdel(zn) Then
                                            tselRazdel = masrazdelgot(zn)
                                            Exit For
                                        End If
                                    Next

                                Else
                                    ' With column 7 empty, the item takes the target listed for
                                    ' "!Раздел отсутствует". With a list of the wrong length,
                                    ' tselRazdel stays "".
                                    If DataGridView2.Item(7, f).Value = "" Then
                                        Dim masrazdel() As String = PRAZDEL.Split("^")
                                        Dim masrazdelgot() As String = PRAZDELgot.Split("^")
                                        'проверяем и присваиваем значение по линейности
                                        For zn As Integer = 0 To masrazdel.Length - 1
                                            If masrazdel(zn) = "!Раздел отсутствует" Then
                                                tselRazdel = masrazdelgot(zn)
                                                Exit For
                                            End If
                                        Next

                                    End If
                                End If


                                ' Only the exact text "0" is skipped, so a zero per-support
                                ' quantity is not passed on.
                                If zamdrevokol <> "0" Then

                                    ' Hands the element to PZapolnenie1 along with every
                                    ' accumulator and its counter. This pass and the column 6 pass
                                    ' below feed the same set of arrays.
                                    PZapolnenie1(tselRazdel, zamdrevo, zamdrevokol, PAR_MAS_Iz_zh_b, ii, PAR_MAS, i2, PAR_MASMK, iii, PAR_MASMatr, iii2, PAR_MASMatrPost, iv, MasPROV1, iv2, MasPROV2, iv3, MasDW, iv5, MasSVAZ1, iv4, MasDop, iv6)
                                End If
                            End If

                        Next

                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch ex As Exception

        End Try

        '**************************************************************
        Try
            ' Second counting pass, over column 6. "#" separates lines (z + 1 is the line number),
            ' and "^" separates records within a line. Each record is "*"-separated as a
            ' multiplier, a label, then triples of name, quantity and a third field.
            For k As Integer = 0 To DataGridView2.Rows.Count() - 1
                If DataGridView2.Item(2, k).Value <> "0" And DataGridView2.Item(2, k).Value <> "" Then
                    Dim doski() As String = DataGridView2.Item(6, k).Value.Split("#")

                    For z As Integer = 0 To doski.Length - 1
                        Dim zapisiLinii() As String = doski(z).Split("^") 'определяем количество доборных и опорных досок
                        For b As Integer = 0 To zapisiLinii.Length - 1
                            Dim elementPolya() As String = zapisiLinii(b).Split("*")
                            'Поиск строки
                            If elementPolya(0) <> "0" And elementPolya(0) <> "" Then
                                Try
                                    ' Removing the multiplier and its "*" puts the label at index
                                    ' 0, so each triple starts at index 1.
                                    Dim zapisBezMnozh As String = zapisiLinii(b).Remove(0, zapisiLinii(b).IndexOf("*") + 1)
                                    Dim polyaBezMnozh() As String = zapisBezMnozh.Split("*")


                                    ' Number of triples after the label. Example: record
                                    ' "2*L*P*3*z" leaves L, P, 3, z, so masstolb = 1 and the name
                                    ' is P. The quantity is 3 × support count × 2, which is 60 for
                                    ' 10 supports.
                                    Dim masstolb As Integer = CInt((polyaBezMnozh.Length - 1) / 3) 'количество столбцов в формуле сечения
                                    For st As Integer = 0 To masstolb - 1

                                        Dim zamdrevo As String = polyaBezMnozh(st * 3 + 1)
                                        Dim zamdrevokol As String = CDbl(polyaBezMnozh(st * 3 + 2)) * CDbl(DataGridView2.Item(2, k).Value) * CDbl(elementPolya(0)) ' Получили количество доборной доcки без учета длины
                                        ' The section is the label plus the line number, for
                                        ' example "L - линия №1"; z + 1 is computed before
                                        ' concatenation because & binds looser than +. It is then
                                        ' mapped through PRAZDEL/PRAZDELgot, and an unlisted label
                                        ' keeps the composed text. No zero-quantity check is made
                                        ' in this pass.
                                        Dim tselRazdel As String = elementPolya(1) & " - линия №" & z + 1

                                        Dim masrazdel() As String = PRAZDEL.Split("^")
                                        Dim masrazdelgot() As String = PRAZDELgot.Split("^")
                                        'проверяем и присваиваем значение по линейности
                                        For zn As Integer = 0 To masrazdel.Length - 1
                                            If tselRazdel = masrazdel(zn) Then
                                                tselRazdel = masrazdelgot(zn)
                                                Exit For
                                            End If
                                        Next
                                        PZapolnenie1(tselRazdel, zamdrevo, zamdrevokol, PAR_MAS_Iz_zh_b, ii, PAR_MAS, i2, PAR_MASMK, iii, PAR_MASMatr, iii2, PAR_MASMatrPost, iv, MasPROV1, iv2, MasPROV2, iv3, MasDW, iv5, MasSVAZ1, iv4, MasDop, iv6)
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


        'Заполнение

        Try

            'добавляем разделы с соответствующей спецификацией
            Try
                ' All accumulators, their counters and kolvo go to PVIVOD100. The steps below read
                ' the rows of DataGridView500 again and match on column 1's Tag, which this method
                ' never sets itself.
                PVIVOD100(kolvo, PAR_MAS_Iz_zh_b, ii, PAR_MAS, i2, PAR_MASMK, iii, PAR_MASMatr, iii2, PAR_MASMatrPost, iv, MasPROV1, iv2, MasPROV2, iv3, MasDW, iv5, MasSVAZ1, iv4, MasDop, iv6)
            Catch ex As Exception

            End Try

            Try
                For d As Integer = 0 To DataGridView500.Rows.Count - 1
                    Dim objname As String = ""
                    ' Trims trailing zeros from column 5 (then column 6) in place when the text
                    ' has a point or comma. "0.120" becomes "0.12", "3.000" becomes "3", and
                    ' "1020" has no separator and is left alone. Both halves of the If test the
                    ' same thing, since a string equals Nothing exactly when it is empty.
                    objname = DataGridView500.Item(5, d).Value ' Проверяем объем , если имеется разделитель дес. знаков то проверяем на наличие запятой в числе
                    If objname <> Nothing Or objname <> "" Then
                        If objname.Contains(",") Or objname.Contains(".") Then
                            ' Each removed "0" resets dd to the new length, so the next pass looks
                            ' at the new last character. The first character that is not "0" ends
                            ' the loop, and it is dropped first if it is the separator.
                            For dd As Integer = objname.Length - 1 To 0 Step -1
                                If objname(dd) = "0" Then
                                    objname = objname.Substring(0, objname.Length - 1)
                                    dd = objname.Length
                                Else
                                    If objname(dd) = "," Or objname(dd) = "." Then
                                        objname = objname.Substring(0, objname.Length - 1)

                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView500.Item(5, d).Value = objname
                        End If
                    End If
                    ' Same trimming for column 6: "0.100" becomes "0.1", while "0.125" stays
                    ' unchanged.
                    objname = DataGridView500.Item(6, d).Value ' К-во на единицу объема аналогично проверяем соответствующие значения
                    If objname <> Nothing Or objname <> "" Then
                        If objname.Contains(",") Or objname.Contains(".") Then
                            For dd As Integer = objname.Length - 1 To 0 Step -1
                                If objname(dd) = "0" Then
                                    objname = objname.Substring(0, objname.Length - 1)
                                    dd = objname.Length
                                Else
                                    If objname(dd) = "," Or objname(dd) = "." Then
                                        objname = objname.Substring(0, objname.Length - 1)

                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView500.Item(6, d).Value = objname
                        End If

                    End If
                Next
            Catch ex As Exception

            End Try

            'скрываем столбец с линейностью
            Try
                ' Column 11 starts hidden and is shown as soon as any row has non-empty text in
                ' column 10.
                DataGridView500.Columns(11).Visible = False


                For dd As Integer = 0 To DataGridView500.Rows.Count() - 1
                    If DataGridView500.Item(10, dd).Value <> "" And DataGridView500.Item(10, dd).Value <> Nothing Then
                        DataGridView500.Columns(11).Visible = True
                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try

            'Проверяем наличик проводов для заземления и добавляем столбцы с выбором линейности
            Try

                'в цикле пробегаем все строки таблицы
                For ij As Integer = 0 To DataGridView2.Rows.Count() - 1
                    ' For each counted support row with an element list in column 5 or 6, one
                    ' column is appended to DataGridView500. Its header is column 0 of
                    ' DataGridView2, row 0 holds the support count, and the data rows get that
                    ' support type's quantity for each item.
                    If DataGridView2.Item(2, ij).Value <> "0" And DataGridView2.Item(2, ij).Value <> "" Then
                        Try
                            Dim specStolba As String = DataGridView2.Item(5, ij).Value
                            ' A column is appended only if column 5 or 6 qualifies. The two fills
                            ' below test the same conditions, so they always write into the column
                            ' just appended for this row.
                            If (DataGridView2.Item(5, ij).Value <> "" And DataGridView2.Item(5, ij).Value <> "0" And DataGridView2.Item(5, ij).Value <> Nothing) Or (DataGridView2.Item(6, ij).Value <> "" And DataGridView2.Item(6, ij).Value <> "0" And DataGridView2.Item(6, ij).Value <> Nothing) Then
                                Dim column As New DataGridViewTextBoxColumn
                                With column
                                    .HeaderText = DataGridView2.Item(0, ij).Value
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.[False]
                                    .Width = 100
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 1
                                    .DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192)
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                ' Inserting at ColumnCount appends after the fixed columns 0–12,
                                ' and the header step of the next run removes these columns again.
                                DataGridView500.Columns.Insert(DataGridView500.ColumnCount, column)
                                ' Row 0 of the new column gets the support count, green and
                                ' read-only, in line with the "Количество опор:" label in column
                                ' 1.
                                DataGridView500(DataGridView500.ColumnCount - 1, 0).Value = DataGridView2.Item(2, ij).Value
                                DataGridView500(DataGridView500.ColumnCount - 1, 0).Style.BackColor = Color.Green
                                DataGridView500(DataGridView500.ColumnCount - 1, 0).Style.ForeColor = Color.White
                                DataGridView500(DataGridView500.ColumnCount - 1, 0).ReadOnly = True

                            End If

                            'проверяем чтобы объем был
                            Try
                                If (DataGridView2.Item(5, ij).Value <> "" And DataGridView2.Item(5, ij).Value <> "0" And DataGridView2.Item(5, ij).Value <> Nothing) Then
                                    'встраиваем заземление
                                    Dim stolb As String = specStolba.Substring(0, specStolba.IndexOf("*")) & " " & specStolba.Substring(specStolba.IndexOf("*") + 1, specStolba.Length - specStolba.IndexOf("*") - 1)
                                    Dim chastiSpec() As String = stolb.Split("*")
                                    Dim zanulenie_zamena As Integer = CInt(chastiSpec.Length / 3)
                                    Dim masLinii() As String = DataGridView2.Item(7, ij).Value.ToString.Split("*")
                                    For zanul As Integer = 0 To zanulenie_zamena - 1

                                        Dim imyaElementa As String = chastiSpec(zanul * 3 + 0)
                                        Dim kolElementa As String = chastiSpec(zanul * 3 + 1)
                                        Dim razdeless As String = ""
                                        If masLinii.Length = zanulenie_zamena Then
                                            Dim masrazdel() As String = PRAZDEL.Split("^")
                                            Dim masrazdelgot() As String = PRAZDELgot.Split("^")
                                            'проверяем и присваиваем значение по линейности
                                            For zns As Integer = 0 To masrazdel.Length - 1
                                                If masLinii(zanul) = masrazdel(zns) Then
                                                    razdeless = masrazdelgot(zns)
                                                    Exit For
                                                End If
                                            Next

                                        Else
                                            If DataGridView2.Item(7, ij).Value = "" Then
                                                Dim masrazdel() As String = PRAZDEL.Split("^")
                                                Dim masrazdelgot() As String = PRAZDELgot.Split("^")
                                                'проверяем и присваиваем значение по линейности
                                                For zn As Integer = 0 To masrazdel.Length - 1
                                                    If masrazdel(zn) = "!Раздел отсутствует" Then
                                                        razdeless = masrazdelgot(zn)
                                                        Exit For
                                                    End If
                                                Next

                                            End If
                                        End If

                                        'встраиваем замену по разделам
                                        For rw As Integer = 1 To DataGridView500.Rows.Count() - 1
                                            ' Rows from 1 on are searched for the element. The key
                                            ' is column 2 plus column 3 when column 2 has text,
                                            ' otherwise column 1 plus column 3. Column 1's Tag
                                            ' must also equal the resolved section. The first
                                            ' match receives the per-support quantity from column
                                            ' 5, not multiplied by the support count.
                                            If DataGridView500.Item(2, rw).Value <> "" Then
                                                If DataGridView500.Item(2, rw).Value + " " + DataGridView500.Item(3, rw).Value = imyaElementa And DataGridView500.Item(1, rw).Tag = razdeless Then
                                                    DataGridView500(DataGridView500.ColumnCount - 1, rw).Value = kolElementa
                                                    Exit For
                                                End If

                                            Else
                                                If DataGridView500.Item(1, rw).Value + " " + DataGridView500.Item(3, rw).Value = imyaElementa And DataGridView500.Item(1, rw).Tag = razdeless Then
                                                    DataGridView500(DataGridView500.ColumnCount - 1, rw).Value = kolElementa
                                                    Exit For

                                                End If

                                            End If

                                        Next
                                    Next
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' Column 6 records are parsed as in the second counting pass. Here
                                ' each quantity is added into the new column, so several records
                                ' for the same item and section accumulate.
                                If (DataGridView2.Item(6, ij).Value <> "" And DataGridView2.Item(6, ij).Value <> "0" And DataGridView2.Item(6, ij).Value <> Nothing) Then
                                    'встраиваем заземление
                                    Dim masZanul() As String = DataGridView2.Item(6, ij).Value.Split("#")
                                    Dim zanulenie_zamena As Integer = masZanul.Length
                                    For zanul As Integer = 0 To zanulenie_zamena - 1

                                        Dim masZanul2() As String = masZanul(zanul).Split("^")
                                        Dim zanulenie_zamena2 As Integer = masZanul2.Length

                                        For zanul1 As Integer = 0 To zanulenie_zamena2 - 1
                                            Dim masZanul1() As String = masZanul2(zanul1).Split("*")
                                            If masZanul1(0) <> "0" And masZanul1(0) <> "" Then

                                                Try

                                                    Dim zamenazanulenie As String = masZanul2(zanul1).Remove(0, masZanul2(zanul1).IndexOf("*") + 1)
                                                    Dim zamenazanulenieMass() As String = zamenazanulenie.Split("*")
                                                    Dim masstolb As Integer = CInt((zamenazanulenieMass.Length - 1) / 3) 'количество столбцов в формуле сечения

                                                    For st As Integer = 0 To masstolb - 1

                                                        Dim zamdrevo As String = zamenazanulenieMass(st * 3 + 1)
                                                        ' Per-support quantity × support count × record
                                                        ' multiplier, as in the second counting pass.
                                                        Dim zamdrevokol As String = CDbl(zamenazanulenieMass(st * 3 + 2)) * CDbl(DataGridView2.Item(2, ij).Value) * CDbl(masZanul1(0))
                                                        ' Section text built from the record label and line
                                                        ' number zanul + 1, then mapped through
                                                        ' PRAZDEL/PRAZDELgot.
                                                        Dim tselRazdel As String = masZanul1(1) & " - линия №" & zanul + 1

                                                        Dim masrazdel() As String = PRAZDEL.Split("^")
                                                        Dim masrazdelgot() As String = PRAZDELgot.Split("^")
                                                        'проверяем и присваиваем значение по линейности
                                                        For zn As Integer = 0 To masrazdel.Length - 1
                                                            If tselRazdel = masrazdel(zn) Then
                                                                tselRazdel = masrazdelgot(zn)
                                                                Exit For
                                                            End If
                                                        Next


                                                        'встраиваем замену по разделам
                                                        For rw As Integer = 1 To DataGridView500.Rows.Count() - 1
                                                            If DataGridView500.Item(2, rw).Value <> "" Then
                                                                If DataGridView500.Item(2, rw).Value + " " + DataGridView500.Item(3, rw).Value = zamdrevo And DataGridView500.Item(1, rw).Tag = tselRazdel Then

                                                                    ' An empty cell receives the quantity as it is.
                                                                    ' Otherwise the old and new values are added as
                                                                    ' numbers, so "4" and "6" give "10".
                                                                    If DataGridView500.Item(DataGridView500.ColumnCount - 1, rw).Value = "" Or DataGridView500.Item(DataGridView500.ColumnCount - 1, rw).Value = Nothing Then
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, rw).Value = zamdrevokol
                                                                    Else
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, rw).Value = CStr(CDbl(DataGridView500(DataGridView500.ColumnCount - 1, rw).Value) + CDbl(zamdrevokol))

                                                                    End If
                                                                    Exit For
                                                                End If

                                                            Else
                                                                If DataGridView500.Item(1, rw).Value + " " + DataGridView500.Item(3, rw).Value = zamdrevo And DataGridView500.Item(1, rw).Tag = tselRazdel Then

                                                                    If DataGridView500.Item(DataGridView500.ColumnCount - 1, rw).Value = "" Or DataGridView500.Item(DataGridView500.ColumnCount - 1, rw).Value = Nothing Then
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, rw).Value = zamdrevokol
                                                                    Else
                                                                        DataGridView500(DataGridView500.ColumnCount - 1, rw).Value = CStr(CDbl(DataGridView500(DataGridView500.ColumnCount - 1, rw).Value) + CDbl(zamdrevokol))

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

            ' The grid is shown again only here, after every stage has run. Selection is cleared
            ' so that no row appears picked.
            DataGridView500.Visible = True
            DataGridView500.CurrentCell = Nothing
            DataGridView500.ClearSelection()
            Try
                ' Random.Next with equal bounds returns that bound, so ToastForm receives 2000 and
                ' the toast gets a height of 100.
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try


    End Sub


End Class
