' Event handlers on Form2 that react to choosing a support type in ComboBox30, choosing a post
' variant in ComboBox21 and editing the value in TextBox20, reading catalog rows from the Опора
' and _Стойка_ж_б tables of Form1.Database1DataSet1. Choosing a support refills ComboBox21 and the
' eccentricity tables DataGridView50/51, then numbers their positions from the MASPROVOD entries.
' Selecting index 0 in ComboBox21 raises its handler, and that handler's writes to TextBox20 raise
' the TextBox20 handler, so one support change runs all three. Each handler (TextBox20's only when
' PODVEC is 0) ends by zeroing REZKOF, resetting the result labels and pictures and calling
' Obnovlenie, so any change discards the previous result. Errors are swallowed by empty Catch
' blocks, so a failing step leaves the controls as they were at that point.
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Data.SQLite

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds everything that depends on the chosen support: the post list, the value in
    ''' TextBox20, the two eccentricity tables and their numbering, then clears any earlier result.
    ''' </summary>
    Private Sub ComboBox30_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox30.SelectedIndexChanged
        Try
            ' Cleared first so that an unknown support leaves the post list and TextBox20 empty
            ' instead of showing the previous support's values.
            ComboBox21.Items.Clear()
            ComboBox21.Text = ""
            TextBox20.Text = ""
        Catch ex As Exception
        End Try
        Try
            ' Linear search for the first Опора row whose column 1 equals the selected text; Exit
            ' For stops at the first match, so duplicate names use the earliest row.
            For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step +1
                If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ComboBox30.Text Then
                    ' Column 4 holds the post variants and column 6 the matching values, both
                    ' '^'-separated and aligned by position; within a variant '*' becomes a space
                    ' in the displayed text.
                    Dim opory() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                    Dim opory1() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^")
                    For k As Integer = 0 To opory.Length - 1
                        ComboBox21.Items.Add(opory(k).Replace("*", " "))
                        If k = 0 Then
                            ' Only the first variant's value is shown, divided by 1000, e.g.
                            ' '1500' gives 1.5. A non-numeric value throws here and the Catch
                            ' skips the rest, including the selection below.
                            TextBox20.Text = opory1(k) / 1000
                        End If
                    Next
                    ' Setting the index raises ComboBox21_SelectedIndexChanged, which recomputes
                    ' TextBox20 and DataGridView14 for this first variant.
                    ComboBox21.SelectedIndex = 0
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

        'ЗАПОЛНИТЬ ЭКСЦЕНТРИТЕТЫ

        Try

            DataGridView50.Rows.Clear()
            DataGridView51.Rows.Clear()

            For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step +1
                If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ComboBox30.SelectedItem Then
                    ' Column 17 holds two '^'-separated parts, the first for DataGridView50 and
                    ' the second for DataGridView51. An empty column leaves both tables empty; a
                    ' column without '^' makes opor(1) throw, which skips the rest of this Try.
                    If Form1.Database1DataSet1.Опора.Rows(i).Item(17).ToString <> "" Then
                        Dim opor() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(17).ToString.Split("^")
                        Dim opor1 As String = opor(0)
                        Dim opor2 As String = opor(1)
                        'попробовал разбить строку     EПр*yПр*FТ
                        Try
                            Dim stroka() As String = opor1.Split("*")
                            ' Values come in triples and V is the last triple index. With 9 values
                            ' V = 2 and rows 0 to 2 are filled; with 8 values V is about 1.67, so
                            ' only two full rows are added and the trailing pair is ignored.
                            Dim V As Double = stroka.Length / 3 - 1
                            For ii As Double = 0 To V
                                DataGridView50.Rows.Add()
                                DataGridView50.Rows(ii).Cells(0).Value = stroka((ii * 3))
                                DataGridView50.Rows(ii).Cells(1).Value = stroka((ii * 3) + 1)
                                DataGridView50.Rows(ii).Cells(2).Value = stroka((ii * 3) + 2)
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Same triple layout for the second part, shifted one column right
                            ' because column 0 of DataGridView51 receives the assigned number.
                            Dim stroka() As String = opor2.Split("*")
                            Dim V As Double = stroka.Length / 3 - 1
                            For ii As Double = 0 To V
                                DataGridView51.Rows.Add()
                                DataGridView51.Rows(ii).Cells(1).Value = stroka((ii * 3))
                                DataGridView51.Rows(ii).Cells(2).Value = stroka((ii * 3) + 1)
                                DataGridView51.Rows(ii).Cells(3).Value = stroka((ii * 3) + 2)
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                    Exit For
                End If
            Next

            ' Removing the selection and current cell leaves no highlighted row after the refill.
            DataGridView50.ClearSelection()
            DataGridView50.CurrentCell = Nothing

            DataGridView51.ClearSelection()
            DataGridView51.CurrentCell = Nothing

        Catch ex As Exception
        End Try

        'ПОПРОБОВАЛ НАПИСАТЬ РАСПРЕДЕЛЕНИЕ НЕРОВНОМЕРНОСТИ
        Try

            ' massiv records the MASPROVOD indices already placed, each wrapped as |j|, so
            ' Contains cannot confuse 1 with 11.
            Dim massiv As String = ""

            ' Column 3 of DataGridView50 and column 0 of DataGridView51 hold the assigned numbers;
            ' they are emptied so the free-slot tests below start clean.
            For i As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                DataGridView50(3, i).Value = ""
            Next

            For i As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                DataGridView51(0, i).Value = ""
            Next


            ' One pass per DataGridView8 row. MASPROVOD needs at least that many entries, each
            ' with at least 16 '^'-separated fields, or the Catch aborts the numbering.
            For i As Integer = 0 To DataGridView8.RowCount - 1 Step +1
                Dim maksi As String = ""
                Dim maks As Double = 0

                Dim maxpr() As String = MASPROVOD(i).Split("^")
                ' Entries whose field 14 is not '1' are taken in decreasing order of field 0, one
                ' per pass; an entry with field 14 equal to '1' keeps its own index i.
                If maxpr(14) <> "1" Then

                    For j As Integer = 0 To DataGridView8.RowCount - 1 Step +1

                        If MASPROVOD(j) <> "" And MASPROVOD(j) <> Nothing Then
                            Dim max() As String = MASPROVOD(j).Split("^")
                            ' Each pass takes the largest field 0 not yet in massiv, ties going to
                            ' the later index because of >=. With field 0 values 5, 9, 7 the
                            ' passes pick j = 1, then 2, then 0. maxpr becomes the picked entry,
                            ' so its field 15 decides the group below.
                            If max(0) >= maks And (massiv.Contains("|" & j & "|") = False Or massiv = "") And max(14) <> "1" Then
                                maks = max(0)
                                maksi = j
                                maxpr = max
                            End If
                        End If
                    Next

                    massiv = massiv & "|" & maksi & "|"

                Else
                    maksi = i
                End If

                ' min is shared by both grid searches, so a DataGridView51 cell is chosen only
                ' when its value is below every matching free value already found in
                ' DataGridView50.
                Dim min As Double = 1000000
                Dim mini As Integer = -1
                Dim minh As Integer = 10000

                ' For a field-14 '1' entry with exactly three rows in each table, every
                ' DataGridView50 cell gets '1' and every DataGridView51 cell gets '2'; otherwise
                ' each row whose group (column 0 or 1) equals field 15 gets this entry's 1-based
                ' number.
                If maxpr(14) = "1" Then
                    'ЕСЛИ РАЗДЕЛИТЕЛЬНЫЙ ПРОВОД ТО УСТАНОВИТЬ НУЛИ
                    If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                        For k As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                            DataGridView50(3, k).Value = "1"
                        Next
                        For v As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                            DataGridView51(0, v).Value = "2"
                        Next
                    Else
                        For k As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                            If maxpr(15) = DataGridView50(0, k).Value Then
                                DataGridView50(3, k).Value = CStr(maksi + 1)
                            End If
                        Next
                        For v As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                            If maxpr(15) = DataGridView51(1, v).Value Then
                                DataGridView51(0, v).Value = CStr(maksi + 1)
                            End If
                        Next
                    End If
                Else
                    ' Otherwise the entry takes one free slot of its group: the one with the
                    ' smallest value in DataGridView50 column 1 or DataGridView51 column 2. Cells
                    ' with an empty value are skipped.
                    For k As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                        If DataGridView50(1, k).Value <> "" Then
                            If CDbl(DataGridView50(1, k).Value) < min And DataGridView50(3, k).Value = "" And maxpr(15) = DataGridView50(0, k).Value Then
                                min = DataGridView50(1, k).Value
                                mini = k
                            End If
                        End If
                    Next

                    For v As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                        If DataGridView51(2, v).Value <> "" Then
                            If CDbl(DataGridView51(2, v).Value) < min And DataGridView51(0, v).Value = "" And maxpr(15) = DataGridView51(1, v).Value Then
                                min = DataGridView51(2, v).Value
                                minh = v
                            End If
                        End If
                    Next

                    ' A DataGridView51 candidate wins over DataGridView50 because it can only be
                    ' set by beating the DataGridView50 minimum. The stored number is the
                    ' MASPROVOD index plus one, e.g. index 1 becomes '2'.
                    If minh <> 10000 Then
                        DataGridView51(0, minh).Value = CStr(maksi + 1)
                    ElseIf mini <> -1 Then

                        DataGridView50(3, mini).Value = CStr(maksi + 1)
                    End If
                End If
            Next

            ' All-or-nothing: if any slot in either table is still unnumbered, every number is
            ' cleared, so a partial assignment is not left in place.
            Dim kolvoprovod As Integer = 0
            For i As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                If DataGridView50(3, i).Value = "" Then
                    kolvoprovod = 1
                    Exit For
                End If
            Next
            For i As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                If DataGridView51(0, i).Value = "" Then
                    kolvoprovod = 1
                    Exit For
                End If
            Next

            If kolvoprovod = 1 Then

                For i As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                    DataGridView50(3, i).Value = ""
                Next

                For i As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                    DataGridView51(0, i).Value = ""
                Next

            End If

        Catch ex As Exception
        End Try

        'СБРОС
        Try

            'ОБЪЯВЛЕНИЕ ПЕРЕМЕННЫХ !!!
            REZKOF = 0 'ОБНУЛИЛИ РЕЗУЛЬТАТ

            ' Reset shared by all three handlers: a new selection invalidates the last result, so
            ' the buttons tied to it are hidden and the formula labels go back to placeholders.
            ToolStripButton29.Visible = False 'ПРОПАДАЕТ КНОПКА СОХРАНЯТЬ ЭСКИЗ
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False 'КОПИРОВАТЬ ПУСТУЮ БОЛВАНКУ

            'СТАВИМ ПУСТО В ОКНО С ФОРМУЛЫ
            Try
                ' Label63 also returns to the black prompt text.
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
            Catch ex As Exception
            End Try

            'ОТГУЛ ВСЕХ ПИКЧЕРБОКСОВ БАЛОЧЕК
            Try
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

            'ИЗМЕНЯЕМ ЦВЕТ ПОЛЕЙ ВВОДА
            Try
                Obnovlenie()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills data for the chosen post variant. For the non-typical project only the weight is
    ''' looked up; otherwise the suspension value and post geometry come from the Опора row matched
    ''' by ComboBox30 and the variant's position in it.
    ''' </summary>
    Private Sub ComboBox21_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox21.SelectedIndexChanged

        'ЗАПОЛНИТЬ ВЕС ПРИ ТИПОВОЙ ЖБ СТОЙКЕ
        If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
            For i As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1 Step +1
                ' A _Стойка_ж_б row matches when column 1 and column 11 joined by a space equal
                ' the variant text, the same form the Опора list shows after '*' is replaced.
                If Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11) = ComboBox21.Text Then
                    Try
                        ' Column 6 times 9.81, formatted to two decimals in the current culture,
                        ' e.g. 1200 gives 11772.00; it goes to row 9 of DataGridView14.
                        DataGridView14(1, 9).Value = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows(i).Item(6) * 9.81, "0.00")
                    Catch ex As Exception
                    End Try
                    Exit For
                End If
            Next
        Else

            'ЗАПОЛНИТЬ ПОДВЕСНУЮ
            Try
                ' Emptied first so a variant missing from the catalog leaves no stale value; this
                ' assignment also raises TextBox20_TextChanged.
                TextBox20.Text = ""
            Catch ex As Exception
            End Try

            Try
                For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step +1
                    If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ComboBox30.Text Then
                        Dim opory() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                        Dim opory1() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^")
                        ' Column 7 is a third '^' list aligned with columns 4 and 6 and indexed by
                        ' the same j.
                        Dim opory2() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(7).ToString.Split("^")
                        For j As Integer = 0 To opory.Length - 1
                            If opory(j).Replace("*", " ") = ComboBox21.Text Then

                                'и вставим подвесную
                                TextBox20.Text = opory1(j) / 1000

                                'и вставим вес
                                For mm As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1 Step +1
                                    If Form1.Database1DataSet1._Стойка_ж_б.Rows(mm).Item(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(mm).Item(11) = ComboBox21.Text Then
                                        Try
                                            DataGridView14(1, 9).Value = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows(mm).Item(6) * 9.81, "0.00")
                                            ' Row 10 gets (column 3 minus the variant value) /
                                            ' 1000 and row 11 the value / 1000: column 3 = 10000
                                            ' and value 2000 give 8 and 2. Row 18 is column 5
                                            ' times 8000 / 10000 times 1000, rounded with
                                            ' Math.Round's default to-even rule; column 5 = 0.3
                                            ' gives 240.
                                            DataGridView14(1, 10).Value = CStr((CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(mm).Item(3)) - opory2(j)) / 1000)
                                            DataGridView14(1, 11).Value = CStr(opory2(j) / 1000)

                                            'ЗАПОЛНЯЕМ ПОПЕРЕЧНИК ОГИБАЮЩЕЙ 
                                            DataGridView14(1, 18).Value = CStr(Round(CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(mm).Item(5)) * (CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(mm).Item(3)) - opory2(j)) / CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(mm).Item(3)) * 1000))
                                        Catch ex As Exception
                                        End Try

                                        ' Exit For leaves only the _Стойка_ж_б loop; the next two
                                        ' Exit For statements end the variant and support searches
                                        ' after the first match.
                                        Exit For
                                    End If
                                Next

                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End If


        'СБРОС
        Try

            'ОБЪЯВЛЕНИЕ ПЕРЕМЕННЫХ !!!
            REZKOF = 0 'ОБНУЛИЛИ РЕЗУЛЬТАТ

            ' Same reset as after a support change.
            ToolStripButton29.Visible = False 'ПРОПАДАЕТ КНОПКА СОХРАНЯТЬ ЭСКИЗ
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False 'КОПИРОВАТЬ ПУСТУЮ БОЛВАНКУ

            'СТАВИМ ПУСТО В ОКНО С ФОРМУЛЫ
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
            Catch ex As Exception
            End Try

            'ОТГУЛ ВСЕХ ПИКЧЕРБОКСОВ БАЛОЧЕК
            Try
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

            'ИЗМЕНЯЕМ ЦВЕТ ПОЛЕЙ ВВОДА
            Try
                Obnovlenie()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Normalises the decimal separator, colours a value that differs from the catalog, and, when
    ''' PODVEC is 0, clears the tables and image built from the previous value.
    ''' </summary>
    Private Sub TextBox20_TextChanged(sender As Object, e As EventArgs) Handles TextBox20.TextChanged

        'УСТАНОВКА ТОЧКИ ИЛИ ЗАПЯТОЙ
        Try
            ' The caret position is saved because assigning Text moves it to the start. Assigning
            ' Text also raises TextChanged again, so the rest of this handler runs inside that
            ' nested call and once more here.
            Dim kn As Integer = TextBox20.SelectionStart
            If TextBox20.Text.Contains(".") Then
                TextBox20.Text = TextBox20.Text.Replace(".", ",")
                TextBox20.SelectionStart = kn
            End If
        Catch ex As Exception
        End Try

        If PODVEC = 0 Then

            ' The non-typical project has no catalog value to compare with, so the colour is left
            ' as it is.
            If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
            Else

                Try
                    For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1 Step +1
                        If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = ComboBox30.Text Then
                            Dim opory() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                            Dim opory1() As String = Form1.Database1DataSet1.Опора.Rows(i).Item(6).ToString.Split("^")
                            For j As Integer = 0 To opory.Length - 1
                                If opory(j).Replace("*", " ") = ComboBox21.Text Then
                                    ' String comparison: CStr formats with the current culture, so
                                    ' after the replacement above a typed '1.5' matches a catalog
                                    ' value 1500 when the culture uses a comma. Black means the
                                    ' catalog value, red a changed one.
                                    If TextBox20.Text = CStr(opory1(j) / 1000) Then
                                        TextBox20.ForeColor = Color.Black
                                    Else
                                        TextBox20.ForeColor = Color.Red
                                    End If
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If

            Try
                'УДАЛЯЕМ ВСЕ СТРОКИ ТАБЛИЦЫ
                Try

                    ' Results derived from the previous suspension value are cleared and the
                    ' controls shown with them are hidden.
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

            Catch ex As Exception
            End Try

            ' Columns 1 to 9 of row rr in DataGridView17 are emptied. If rr is outside the table,
            ' the exception skips only the remaining clears.
            Try
                'ОБНУЛЯЕМ ДАННЫЕ СОХРАНЕНИЯ ПОДВЕСА
                DataGridView17(1, rr).Value = ""
                DataGridView17(2, rr).Value = ""
                DataGridView17(3, rr).Value = ""
                DataGridView17(4, rr).Value = ""
                DataGridView17(5, rr).Value = ""
                DataGridView17(6, rr).Value = ""
                DataGridView17(7, rr).Value = ""
                DataGridView17(8, rr).Value = ""
                DataGridView17(9, rr).Value = ""
            Catch ex As Exception
            End Try
            Try

                Try
                    ' The tests are literal text comparisons, so values such as '0,0' or ' 0'
                    ' still count as set and reach OPRGabar.
                    If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                        OPRGabar()

                    Else
                        TextBox54.Text = "0"

                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try


            'СБРОС
            Try

                'ОБЪЯВЛЕНИЕ ПЕРЕМЕННЫХ !!!
                REZKOF = 0 'ОБНУЛИЛИ РЕЗУЛЬТАТ

                ' Same reset as in the combo box handlers, reached here only when PODVEC is 0.
                ToolStripButton29.Visible = False 'ПРОПАДАЕТ КНОПКА СОХРАНЯТЬ ЭСКИЗ
                ToolStripSeparator18.Visible = False
                ToolStripButton8.Visible = False 'КОПИРОВАТЬ ПУСТУЮ БОЛВАНКУ

                'СТАВИМ ПУСТО В ОКНО С ФОРМУЛЫ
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
                Catch ex As Exception
                End Try

                'ОТГУЛ ВСЕХ ПИКЧЕРБОКСОВ БАЛОЧЕК
                Try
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

            Catch ex As Exception
            End Try

            'ИЗМЕНЯЕМ ЦВЕТ ПОЛЕЙ ВВОДА
            Try
                Obnovlenie()
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
