' The Form2 code here sets up overhead-line wire and support data for a chosen project and
' temporarily adjusts deflections for a suspension drawing. Selecting a project in ComboBox11
' clears the grids, works out PROEKT, lists the wires allowed for that project in DataGridView8,
' and fills the DataGridView9 and DataGridView14 parameter tables. It also fills the support and
' stand combo boxes with their first deflection values and resets the check labels and pictures
' before calling Obnovlenie. Button7 finds the checked wire in DataGridView8, adds the smallest
' matching load from DataGridView50/51 to both deflection text boxes, and calls RISOVANIE while
' PODVEC is 1. It then restores the text boxes and clears PODVEC.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Project kind set by the ComboBox11 handler: 1 when the matched Проект row's column 3 is "ВЛ
    ''' 0,4кВ", 2 for "ВЛ 6-20кВ", and 3 for any other type or for "НЕ ТИПОВОЙ ПРОЕКТ!". It selects
    ''' the 0,8 or 1 responsibility coefficients in DataGridView14; if no Проект row matches, it
    ''' keeps its previous value.
    ''' </summary>
    Dim PROEKT As Integer

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' PODVEC stays 1 only for the duration of this handler, so RISOVANIE runs with it set; it
        ' is cleared at the end even when a lookup or drawing step fails, because every step is
        ' wrapped in its own Try.
        PODVEC = 1
        '' почвура+подвеска
        Dim OTKLONENIE1 As String = TextBox20.Text
        Dim OTKLONENIE2 As String = TextBox28.Text
        Try
            Dim PROVODVNIZS As String = ""
            ' Only the first row whose column 2 checkbox is set counts; its column 3 value is the
            ' key matched against both load tables.
            For rt = 0 To DataGridView8.Rows.Count - 1
                If DataGridView8(2, rt).Value = True Then
                    PROVODVNIZS = DataGridView8(3, rt).Value
                    Exit For
                End If
            Next
            If PROVODVNIZS <> "" Then
                ' "1000000" is a sentinel start value for a minimum search kept as a string, with
                ' each comparison done through CDbl; if it survives both loops, no row matched and
                ' nothing is added.
                Dim TANGENS As String = "1000000"
                ''  Расчет по нагрузке на провод
                For tr = 0 To DataGridView50.Rows.Count - 1
                    ' Rows of DataGridView50 are matched on column 3 and give their load in column
                    ' 1; a value that CDbl cannot convert throws, which skips the rest of the
                    ' lookup.
                    If PROVODVNIZS = DataGridView50(3, tr).Value Then
                        If CDbl(DataGridView50(1, tr).Value) < CDbl(TANGENS) Then
                            TANGENS = DataGridView50(1, tr).Value
                        End If
                    End If
                Next
                ' DataGridView51 uses a different layout, with the key in column 0 and the load in
                ' column 2; its rows join the same minimum. For example, loads 350 and 280 across
                ' the two tables leave TANGENS = "280".
                For tr = 0 To DataGridView51.Rows.Count - 1
                    If PROVODVNIZS = DataGridView51(0, tr).Value Then
                        If CDbl(DataGridView51(2, tr).Value) < CDbl(TANGENS) Then
                            TANGENS = DataGridView51(2, tr).Value
                        End If
                    End If
                Next
                If TANGENS <> "1000000" Then
                    ' String + Double is a numeric addition after converting the text to Double,
                    ' so "10" with TANGENS "280" becomes 10.28 written back as text. An empty or
                    ' non-numeric box throws here and leaves the boxes unchanged.
                    TextBox20.Text += TANGENS / 1000
                    TextBox28.Text += TANGENS / 1000
                End If
            End If
        Catch
        End Try

        Try
            Try
                ' A TextBox35 value that cannot convert to Double skips the drawing, but the
                ' deflections are still restored below.
                Dim ADD As Double = TextBox35.Text
                RISOVANIE(ADD, rezh)
            Catch
            End Try
        Catch
        End Try

        ' Putting the saved texts back removes the temporary load, so repeated clicks do not keep
        ' adding to the deflections.
        TextBox20.Text = OTKLONENIE1
        TextBox28.Text = OTKLONENIE2
        PODVEC = 0

    End Sub


    ''' <summary>
    ''' Rebuilds the whole wire and support setup for the newly selected project. The order matters:
    ''' PROEKT must be known before the coefficient rows are filled, and ComboBox30 must be filled
    ''' before its text is used to find stand variants.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged

        Try
            ComboBox30.Items.Clear()
            ComboBox31.Items.Clear()
            DataGridView8.Rows.Clear()
            DataGridView14.Rows.Clear()
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()

            Try
                ' Resetting ROWS to 0 makes Next step back to 1, so column 1 is removed on every
                ' pass until only column 0 remains. For example, with 4 columns index 1 is removed
                ' three times; with 1 column the loop does not run.
                For ROWS As Integer = 1 To DataGridView15.Columns.Count - 1
                    DataGridView15.Columns.RemoveAt(ROWS)
                    ROWS = 0
                    If DataGridView15.Columns.Count = 1 Then
                        Exit For
                    End If
                Next
            Catch : End Try
        Catch
        End Try

        Try
            ' The drawing and its controls are hidden until the user redraws for the new project.
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
        Catch : End Try

        '' 1. Определение проекта
        '1) ВЛ 0,4кВ - 1
        '2) ВЛ 6-20кВ - 2
        '3) все остальное
        Try
            ' A non-typical project gets PROEKT 3 and every wire in Провода_Ункомтех, with no
            ' per-project filtering.
            If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
                DataGridView8.Columns(0).HeaderText = "Провод СИП (1 шт.)"
                PROEKT = 3
                Try
                    DataGridView8.Rows.Clear()
                    DataGridView8.RowCount = 1
                    Try
                        ' Column 3 of the single row gets its row number, "1", as text; this is
                        ' the key Button7 later matches against the load tables.
                        DataGridView8(3, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                    Catch : End Try
                    DataGridView17.Rows.Clear()
                    DataGridView17.RowCount = 1
                    DataGridView8.Refresh()
                Catch
                End Try
                For j As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                    Try
                        ' Each wire becomes a "column1 column2" item in the combo cell of row 0.
                        ' The cast and add are inside their own Try, so a failing wire row is
                        ' skipped without stopping the loop.
                        Dim column As DataGridViewComboBoxCell = CType(DataGridView8(0, 0), DataGridViewComboBoxCell)
                        column.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(j)(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(j)(2).ToString)
                    Catch
                    End Try
                Next
                DataGridView8.Columns(1).Visible = True
                ' The single row is marked as selected so that Button7's search for a checked row
                ' finds it.
                DataGridView8(2, 0).Value = True
                ComboBox29.SelectedItem = Nothing
                ' The load tables are emptied, so Button7 finds no matching load for a non-typical
                ' project and leaves the deflections as they are.
                DataGridView50.Rows.Clear()
                DataGridView51.Rows.Clear()
            Else
                'и перезаполняем опору и пр
                Try
                    ' The project is looked up by name in Проект column 1, and its column 3
                    ' voltage class decides PROEKT.
                    For ROW As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                        If ComboBox11.Text = Form1.Database1DataSet1.Проект.Rows(ROW)(1) Then
                            'ВЛ 0.4
                            Try
                                If Form1.Database1DataSet1.Проект.Rows(ROW)(3) = "ВЛ 0,4кВ" Then
                                    PROEKT = 1
                                End If
                                'ВЛ 6-20
                                If Form1.Database1DataSet1.Проект.Rows(ROW)(3) = "ВЛ 6-20кВ" Then
                                    PROEKT = 2
                                End If
                                'прочих ВЛ
                                If Form1.Database1DataSet1.Проект.Rows(ROW)(3) <> "ВЛ 0,4кВ" And Form1.Database1DataSet1.Проект.Rows(ROW)(3) <> "ВЛ 6-20кВ" Then
                                    PROEKT = 3
                                End If
                            Catch
                            End Try
                            Try
                                ' An empty voltage class clears the ComboBox29 selection;
                                ' otherwise the class text is shown there.
                                If Form1.Database1DataSet1.Проект.Rows(ROW)(3) = "" Then
                                    ComboBox29.SelectedItem = Nothing
                                Else
                                    ComboBox29.Text = Form1.Database1DataSet1.Проект.Rows(ROW)(3)
                                End If
                            Catch
                            End Try
                            DataGridView8.Columns(0).HeaderText = "Провод СИП (1 шт.)"
                            Try
                                DataGridView8.Rows.Clear()
                                DataGridView8.RowCount = 1
                                Try
                                    DataGridView8(3, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                                Catch : End Try
                                DataGridView17.Rows.Clear()
                                DataGridView17.RowCount = 1
                                DataGridView8.Refresh()
                            Catch
                            End Try
                            For j As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                Try
                                    ' Column 10 holds "^"-separated flags, one per row of Проект,
                                    ' and projectFlags(ROW) picks the flag by the matched project's row
                                    ' index, so the order of Проект decides which wires are
                                    ' offered. The test does not depend on j2: a wire is added to
                                    ' column 0 on the first pass when its flag is "1". An array
                                    ' shorter than ROW+1 throws and that wire is skipped.
                                    Dim projectFlags() As String = Form1.Database1DataSet1.Провода_Ункомтех.Rows(j)(10).ToString.Split("^")
                                    For j2 As Integer = 0 To projectFlags.Length - 1
                                        If projectFlags(ROW) = "1" Then
                                            Dim column As DataGridViewComboBoxCell = CType(DataGridView8(j2, 0), DataGridViewComboBoxCell)
                                            column.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(j)(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(j)(2).ToString)
                                            Exit For
                                        End If
                                    Next
                                Catch
                                End Try
                            Next
                            DataGridView8.Columns(1).Visible = True
                            DataGridView8(2, 0).Value = True
                            ' Only the first Проект row with the selected name is used, and its
                            ' index ROW is what picks the flag from each wire's "^" list above.
                            Exit For
                        Else
                            'не нашли проект - !!!
                            If ROW = Form1.Database1DataSet1.Проект.Rows.Count - 1 Then
                                Try
                                    DataGridView8.Rows.Clear()
                                    DataGridView8.RowCount = 1
                                    DataGridView17.Rows.Clear()
                                    DataGridView17.RowCount = 1
                                    DataGridView8.Refresh()
                                    DataGridView8.Columns(1).Visible = False
                                Catch
                                End Try
                            End If
                        End If
                    Next
                Catch
                End Try
            End If

            Try
                ''' Таблица с собственным весом проводов (Провода)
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

                ''''' Таблица с общими параметрами
                DataGridView14.RowCount = 19
                DataGridView14(0, 0).Value = "Минимальное расстояние от провода до земли, м"
                DataGridView14(1, 0).Value = "5"
                Try '1
                    DataGridView14(0, 1).Value = "Коэффициент надежности по ответственности (для ветра)"
                    DataGridView14(1, 1).Value = "1"
                    Try
                        ' The responsibility coefficient is 0,8 only for PROEKT 1; projects 2 and
                        ' 3 keep "1". The same rule is repeated for the ice coefficient in row 4.
                        If PROEKT = 1 Then
                            DataGridView14(1, 1).Value = "0,8" '0.8 - ВЛ 0,4 кВ, 1 - прочих ВЛ
                        End If
                        If PROEKT = 2 Then
                            DataGridView14(1, 1).Value = "1"
                        End If
                    Catch
                    End Try
                    DataGridView14(0, 2).Value = "Коэффициент региональный по ветру"
                    DataGridView14(1, 2).Value = "1"
                    DataGridView14(0, 3).Value = "Коэффициент надежности по ветровой нагрузке"
                    DataGridView14(1, 3).Value = "1,1"
                    DataGridView14(0, 4).Value = "Коэффициент надежности по ответственности (для гололеда)"
                    DataGridView14(1, 4).Value = "1"
                    Try
                        If PROEKT = 1 Then
                            DataGridView14(1, 4).Value = "0,8" '0.8 - ВЛ 0,4 кВ, 1 - прочих ВЛ
                        End If
                        If PROEKT = 2 Then
                            DataGridView14(1, 4).Value = "1"
                        End If
                    Catch
                    End Try
                    DataGridView14(0, 5).Value = "Коэффициент региональный для гололеда"
                    DataGridView14(1, 5).Value = "1"
                    DataGridView14(0, 6).Value = "Коэффициент надежности по гололедной нагрузке"
                    If TextBox6.Text <> "" Then '2
                        ' Dots are turned into commas before the implicit conversion to Double, so
                        ' "10.5" reads as 10,5 where comma is the decimal separator. Text that
                        ' cannot convert throws into the Catch of this block and leaves rows 6 to
                        ' 18 unfilled.
                        Dim TOLSHINA As Double = TextBox6.Text.Replace(".", ",")
                        ' An ice thickness above 15 gives a factor of 1,6, and 15 or less gives
                        ' 1,3. For example, "20" gives 1,6 and "10.5" gives 1,3; an empty TextBox6
                        ' also gives 1,3.
                        If TOLSHINA > 15 Then '3
                            DataGridView14(1, 6).Value = "1,6"
                        Else '3
                            DataGridView14(1, 6).Value = "1,3"
                        End If '3
                    Else '2
                        DataGridView14(1, 6).Value = "1,3"
                    End If '2
                    DataGridView14(0, 7).Value = "Коэффициент условий работы"
                    DataGridView14(1, 7).Value = "0,5"


                    DataGridView14(0, 8).Value = "Параметры опоры"
                    DataGridView14(0, 8).Style.BackColor = Color.Green
                    DataGridView14(0, 8).Style.ForeColor = Color.White
                    DataGridView14(0, 8).Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                    DataGridView14(1, 8).Value = "Значение"
                    DataGridView14(1, 8).Style.BackColor = Color.Green
                    DataGridView14(1, 8).Style.ForeColor = Color.White
                    DataGridView14(1, 8).Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                    DataGridView14(0, 9).Value = "Максимальный изгибаюший момент стойки, кН*м"
                    DataGridView14(0, 10).Value = "Высота стойки над уровнем земли, м"
                    DataGridView14(0, 11).Value = "Глубина заделки стойки, м"
                    DataGridView14(0, 12).Value = "Средняя ширина стойки, м"
                    DataGridView14(0, 13).Value = "Площадь проекции, ограниченная контуром конструкции, её части или элемента " +
                        "с наветренной стороны на плоскость перпендикулярно ветровому потоку, вычисленная по наружному габариту, м²"

                    DataGridView14(0, 14).Value = "Аэродинамический коэффициент опоры"
                    DataGridView14(1, 14).Value = "1,4"

                    DataGridView14(0, 15).Value = "Кривизна в опорном сечении, 1/м"
                    DataGridView14(1, 15).Value = "0,0097"

                    DataGridView14(0, 16).Value = "Угол поворота стойки в заделке, рад"
                    DataGridView14(1, 16).Value = "0,01"
                    DataGridView14(0, 17).Value = "Высота центра тяжести стойки, м"
                    DataGridView14(0, 18).Value = "Масса надземной части стойки, кг"
                    DataGridView14.ClearSelection()
                    DataGridView14.CurrentCell = Nothing
                Catch : End Try

                ' A non-typical project offers every concrete stand from _Стойка_ж_б as "column1
                ' column11", and both deflections start at "10".
                If ComboBox11.Text = "НЕ ТИПОВОЙ ПРОЕКТ!" Then
                    ComboBox21.Items.Clear()
                    ComboBox22.Items.Clear()
                    TextBox20.Text = "10"
                    TextBox28.Text = "10"
                    For i As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                        ComboBox21.Items.Add(Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(11))
                        ComboBox22.Items.Add(Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(11))
                    Next
                Else
                    '\\\\\\\\\\\\\\\\ ОПОРА \\\\\\\\\\\\\\\\\
                    '''Заполняем опору 
                    Try
                        ' A support is offered only when its column 11 equals the project name and
                        ' its column 3 is "1". Rows with DBNull in column 11 are skipped by
                        ' AndAlso before the comparison, and both combo boxes are set back to
                        ' their first item after each addition.
                        For i As Integer = 0 To Form1.Database1DataSet1.Опора.Count - 1
                            If Not IsDBNull(Form1.Database1DataSet1.Опора.Rows(i)(11)) AndAlso Form1.Database1DataSet1.Опора.Rows(i)(11) = ComboBox11.Text Then ''''ТИП
                                'если в столбце "дочерний" это единица
                                If Form1.Database1DataSet1.Опора.Rows(i)(3) = "1" Then '3
                                    ComboBox30.Items.Add(Form1.Database1DataSet1.Опора.Rows(i)(1))
                                    ComboBox31.Items.Add(Form1.Database1DataSet1.Опора.Rows(i)(1))
                                    ComboBox30.SelectedIndex = 0
                                    ComboBox31.SelectedIndex = 0
                                End If '3
                            End If '''' ТИП
                        Next
                        Try '3
                            ''Заполняем значения в опоре
                            ComboBox21.Items.Clear()
                            ComboBox22.Items.Clear()
                            TextBox20.Text = ""
                            TextBox28.Text = ""
                            ' The stand variants come from the Опора row whose name matches the
                            ' support now shown in ComboBox30. If ComboBox30 is empty, nothing
                            ' matches and both deflection boxes stay blank.
                            For j As Integer = 0 To Form1.Database1DataSet1.Опора.Count - 1
                                'При выборе опоры заполняется список стоек
                                If Form1.Database1DataSet1.Опора.Rows(j)(1) = ComboBox30.Text Then
                                    '' Заполняем последний тип  на вкладке подвеска
                                    Dim variantyOpory() As String = Form1.Database1DataSet1.Опора.Rows(j)(4).ToString.Split("^")
                                    ' Column 6 is a "^" list parallel to the variants in column 4.
                                    ' Only the first value is used, divided by 1000; for example
                                    ' "500^700" gives a deflection of 0.5. A shorter or
                                    ' non-numeric list throws and ends the filling early.
                                    Dim znachVariantov() As String = Form1.Database1DataSet1.Опора.Rows(j)(6).ToString.Split("^")
                                    For j3 As Integer = 0 To variantyOpory.Length - 1
                                        ComboBox21.Items.Add(variantyOpory(j3).Replace("*", " "))
                                        ComboBox22.Items.Add(variantyOpory(j3).Replace("*", " "))
                                        If j3 = 0 Then
                                            TextBox20.Text = znachVariantov(j3) / 1000
                                            TextBox28.Text = znachVariantov(j3) / 1000
                                        End If
                                    Next
                                    ComboBox21.SelectedIndex = 0
                                    ComboBox22.SelectedIndex = 0
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                    Catch : End Try
                End If  '''' Если не типовой проект, то регулируем все руками
            Catch : End Try

            Try
                ' REZKOF is cleared and the result labels, pictures and toolbar buttons are reset,
                ' so results from the previous project are not shown until the check is run again.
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
            Catch
            End Try

            Try
                ' Obnovlenie runs last, after the grids and combo boxes hold the new project's
                ' data.
                Obnovlenie()
            Catch : End Try
        Catch
        End Try

    End Sub


End Class
