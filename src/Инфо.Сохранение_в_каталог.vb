' Saves the item shown in this form's grids into the dataset held by Form1 and writes it to the
' database through Form1's table adapters. The click handler picks one of four paths using two
' tests. The window caption decides between create and edit. Whether Каталог.DGV is
' Каталог.DataGridView4 decides between the "Стойка ж/б" table and the "Каталог" table. Each path
' validates the grids, copies grid rows into fixed DataRow columns, saves, mirrors the result in
' Каталог's grid and closes the form, while edits also rewrite references to the old key held in
' other rows.
Partial Public Class Инфо
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values are read from column 1 of DataGridView2, one field per grid row, so that grid's row
    ''' order is the field layout every path depends on. Control leaves through two labels. EXITT,
    ''' for a rejected or failed save, brings the save button back. EXIT00, for success, skips that
    ''' step. Both end by showing Каталог.ToolStrip1.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Only a Yes answer starts the save; No and Cancel fall through to the end of the handler
        ' and change nothing.
        If MsgBox("Вы уверены, что хотитете сохранить изменения в КАТАЛОГЕ???", vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение") = vbYes Then
            Try
                ' While a save is running, ToolStripTextBox1 takes the place of the save button.
                ' EXITT swaps them back if the save is rejected, and a successful path closes the
                ' form instead.
                ToolStripTextBox1.Visible = True
                ToolStripButton2.Visible = False
                ' Clearing the current cell ends any cell edit in progress, so the typed text is
                ' already in Value when it is read below. Update repaints the form before the long
                ' work starts.
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()
                Update()
            Catch ex As Exception

            End Try
            ' The caption is what selects create mode. Any other caption skips this whole block
            ' and goes straight to the edit logic further down.
            If Text = "Создать позицию в каталоге" Then
                ' Comparing grid names tells which list the catalog window is showing.
                ' DataGridView4 means stands kept in the "Стойка ж/б" table; any other grid means
                ' ordinary items in the "Каталог" table.
                If Каталог.DGV.Name = Каталог.DataGridView4.Name Then

                    Try
                        ' maxi ends as the largest id found in column 0, and the new row gets maxi
                        ' + 1, so an empty table yields id 1 and ids 3, 7, 5 yield 8.
                        Dim maxi As Integer = 0

                        DataGridView2.CurrentCell = Nothing

                        Try
                            ' The category must equal one of these five strings exactly. Any other
                            ' text, including an empty box, stops the save.
                            If ComboBox1.Text <> "Деревянные изделия" And ComboBox1.Text <> "Железобетонные элементы" And ComboBox1.Text <> "Металлические конструкции" And ComboBox1.Text <> "Материалы" And ComboBox1.Text <> "Сборочная конструкция" Then
                                MsgBox("Выбранная категория не соответствует стойке!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                GoTo EXITT
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' Grid rows 0 and 1 hold the mark and the stand type. Under VB
                            ' comparison rules Nothing equals "", so a cell that was never filled
                            ' also counts as empty here.
                            If DataGridView2.Rows(0).Cells(1).Value = "" Or DataGridView2.Rows(1).Cells(1).Value = "" Then
                                MsgBox("Ячейка с маркой и типом стойки должны быть заполнены!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                GoTo EXITT
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' One pass both finds the highest id and looks for a duplicate. The
                            ' duplicate key is grid row 0 against column 1, together with grid row
                            ' 9 against column 11.
                            For i As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                If Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(0) > maxi Then
                                    maxi = Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(0)
                                End If
                                ' The duplicate test has its own Try, so a row whose columns
                                ' cannot be compared is passed over while the id scan goes on.
                                Try
                                    If DataGridView2.Rows(0).Cells(1).Value = Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1) And DataGridView2.Rows(9).Cells(1).Value = Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(11) Then
                                        MsgBox("Такая позиция уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                        GoTo EXITT
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            ' Empty cells are turned into "" so that the columns written below
                            ' never receive Nothing.
                            For i As Integer = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2.Rows(i).Cells(1).Value = Nothing Then
                                    DataGridView2.Rows(i).Cells(1).Value = ""
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' The new id is one past the highest one seen, so it cannot collide with
                        ' an id already in the dataset.
                        maxi += 1

                        Try
                            Dim dr As DataRow
                            ' The row is added with only its id set and is then filled through the
                            ' index Count - 1, which relies on Rows.Add placing it last.
                            dr = Form1.Database1DataSet1.Tables("Стойка ж/б").NewRow
                            dr(0) = maxi
                            Form1.Database1DataSet1._Стойка_ж_б.Rows.Add(dr)

                            ' Grid rows 0 to 7 go to columns 1 to 8 in order, the category goes to
                            ' column 10, grid row 9 to column 11 and grid row 8 to column 12;
                            ' column 9 is not written. Column 11 forms the second half of the
                            ' duplicate key tested above.
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(1) = DataGridView2.Rows(0).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(2) = DataGridView2.Rows(1).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(3) = DataGridView2.Rows(2).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(4) = DataGridView2.Rows(3).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(5) = DataGridView2.Rows(4).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(6) = DataGridView2.Rows(5).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(7) = DataGridView2.Rows(6).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(8) = DataGridView2.Rows(7).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(10) = ComboBox1.Text
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(11) = DataGridView2.Rows(9).Cells(1).Value
                            Form1.Database1DataSet1._Стойка_ж_б.Rows(Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1)(12) = DataGridView2.Rows(8).Cells(1).Value

                            ' Update sends the pending insert to the database. AcceptChanges then
                            ' marks the row unchanged so that a later Update does not send it
                            ' again.
                            Form1.Стойка_ж_бTableAdapter1.Update(Form1.Database1DataSet1._Стойка_ж_б)
                            Form1.Database1DataSet1._Стойка_ж_б.AcceptChanges()

                        Catch ex As Exception
                            ' A failure in building or saving the row ends this path at EXITT, so
                            ' the catalog grid below is not touched.
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                            GoTo EXITT
                        End Try

                        ' The catalog window's grid gets a matching row holding mark, type and the
                        ' column 11 value, so the new stand appears there without a reload.
                        Try

                            Каталог.DGV.Rows.Add()
                            Каталог.DGV.Item(0, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(0).Cells(1).Value
                            Каталог.DGV.Item(1, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(1).Cells(1).Value
                            Каталог.DGV.Item(2, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(9).Cells(1).Value


                        Catch ex As Exception

                        End Try

                        ' KOLICHESTVO runs after the grid row is added; any exception it raises is
                        ' ignored.
                        Try
                            Каталог.KOLICHESTVO()
                        Catch ex As Exception

                        End Try

                        ' Me.Close does not stop this handler: the lines after it still run and
                        ' select the new last row in the catalog grid.
                        kof = 1
                        Me.Close()
                        Try
                            Каталог.DGV.CurrentCell = Каталог.DGV.Item(0, (Каталог.DGV.Rows.Count - 1))
                            Try
                                ' Random.Next returns the lower bound when both bounds are equal,
                                ' so the toast always receives 2000 and a height of 100.
                                Dim form As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                                .Height = rng.Next(100, 100)
                            }

                                form.Show()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                        ' The jump to EXIT00 skips EXITT, so the save button is not brought back.
                        ' It also keeps this path from running on into the edit logic that follows
                        ' the create block.
                        GoTo EXIT00

                    Catch ex As Exception

                    End Try

                Else
                    Try
                        Dim maxi As Integer = 0

                        ' All three grids lose their current cell so that pending edits in each of
                        ' them are committed before anything is read.
                        DataGridView1.CurrentCell = Nothing
                        DataGridView2.CurrentCell = Nothing
                        DataGridView3.CurrentCell = Nothing

                        Try
                            ' Grid row 2 holds the type, the second half of the item key. For an
                            ' empty cell Value is Nothing and ToString throws; the exception is
                            ' swallowed, so the save continues.
                            If DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "нилед" Or DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "вк" Then
                                MsgBox("Арматуру НИЛЕД/ВК добавить/редактировать НЕЛЬЗЯ!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                GoTo EXITT
                            End If
                        Catch ex As Exception

                        End Try


                        Try
                            ' Grid row 0 holds the position, the first half of the item key, and
                            ' it must not be empty.
                            If DataGridView2.Rows(0).Cells(1).Value = "" Then
                                MsgBox("Ячейка с позицией должна быть заполнена!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                GoTo EXITT
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' This scan works like the stand scan: it finds the highest column 0
                            ' id and tests for a duplicate of position (column 1) and type (column
                            ' 10). Rows whose id equals Каталог.NomKatalog are left out of the
                            ' duplicate test.
                            For i As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                If Form1.Database1DataSet1.Каталог.Rows(i)(0) > maxi Then
                                    maxi = Form1.Database1DataSet1.Каталог.Rows(i)(0)
                                End If
                                Try
                                    If DataGridView2.Rows(0).Cells(1).Value = Form1.Database1DataSet1.Каталог.Rows(i)(1) And DataGridView2.Rows(2).Cells(1).Value = Form1.Database1DataSet1.Каталог.Rows(i)(10) And Form1.Database1DataSet1.Каталог.Rows(i)(0) <> Каталог.NomKatalog Then
                                        MsgBox("Такая позиция уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                        GoTo EXITT
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            ' The unit in grid row 8 must match one of seven strings exactly, with
                            ' both the digit and the superscript spellings of m² and m³ accepted.
                            ' On a mismatch the cell is cleared before the message appears.
                            If DataGridView2.Rows(8).Cells(1).Value <> "шт." And DataGridView2.Rows(8).Cells(1).Value <> "м" And DataGridView2.Rows(8).Cells(1).Value <> "кг" And DataGridView2.Rows(8).Cells(1).Value <> "м2" And DataGridView2.Rows(8).Cells(1).Value <> "м3" And DataGridView2.Rows(8).Cells(1).Value <> "м²" And DataGridView2.Rows(8).Cells(1).Value <> "м³" Then
                                DataGridView2.Rows(8).Cells(1).Value = ""
                                MsgBox("Выбери единицу измерения из значений: шт., кг, м!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                GoTo EXITT
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' Nothing is turned into "" here so that the string concatenations
                            ' below never meet a null value.
                            For i As Integer = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2.Rows(i).Cells(1).Value = Nothing Then
                                    DataGridView2.Rows(i).Cells(1).Value = ""
                                End If
                            Next
                            ' DataGridView1 is walked from the bottom up because RemoveAt shifts
                            ' the rows after it. For rows A, blank, blank, B, index 2 and then
                            ' index 1 are removed, which leaves A, B with no row skipped.
                            For i As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                                If DataGridView1.Rows(i).Cells(1).Value = Nothing Then
                                    DataGridView1.Rows(i).Cells(1).Value = ""
                                End If
                                If DataGridView1.Rows(i).Cells(0).Value = Nothing Then
                                    DataGridView1.Rows(i).Cells(0).Value = ""
                                End If
                                If DataGridView1.Rows(i).Cells(0).Value = "" And DataGridView1.Rows(i).Cells(1).Value = "" Then
                                    DataGridView1.Rows.RemoveAt(i)
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            ' Grid row 11 names a replacement item. When filled, it must equal the
                            ' key of some catalog row, built as column 1, a space and column 10.
                            ' For example, position "П-5" with type "А" gives "П-5 А".
                            If DataGridView2.Rows(11).Cells(1).Value <> "" Then
                                Dim proverka As Integer = 0
                                For j As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                    If Form1.Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(j).Item(10) = DataGridView2.Rows(11).Cells(1).Value Then
                                        proverka = 1
                                        Exit For
                                    End If
                                Next
                                If proverka = 0 Then
                                    MsgBox("В ячейке <Позиция заменена на...> выставлена несуществующая позиция!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                    GoTo EXITT
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' maxi comes from the duplicate scan above, so the new id is one past the
                        ' highest catalog id.
                        maxi += 1

                        Try
                            Dim dr As DataRow
                            ' Columns map as follows: grid rows 0, 1, 3, 4 and 5 go to columns 1
                            ' to 5, the category to column 6 and type row 2 to column 10. Column 7
                            ' is not written here.
                            dr = Form1.Database1DataSet1.Tables("Каталог").NewRow
                            dr(0) = maxi
                            Form1.Database1DataSet1.Каталог.Rows.Add(dr)
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(1) = DataGridView2.Rows(0).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(2) = DataGridView2.Rows(1).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(3) = DataGridView2.Rows(3).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(4) = DataGridView2.Rows(4).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(5) = DataGridView2.Rows(5).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(6) = ComboBox1.Text
                            ' Columns 8 and 9 store DataGridView1 as two parallel ^-joined lists,
                            ' cell 0 of each row in one and cell 1 in the other. Rows ("120",
                            ' "шт.") and ("300", "м") give "120^300" and "шт.^м"; an empty grid
                            ' gives two empty strings.
                            Dim cena As String = ""
                            Dim ed As String = ""
                            Try
                                For nRow As Integer = 0 To DataGridView1.Rows.Count - 1
                                    If nRow = 0 Then
                                        cena = DataGridView1.Rows(nRow).Cells(0).Value
                                        ed = DataGridView1.Rows(nRow).Cells(1).Value
                                    Else
                                        cena = cena + "^" + DataGridView1.Rows(nRow).Cells(0).Value
                                        ed = ed + "^" + DataGridView1.Rows(nRow).Cells(1).Value
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(8) = cena
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(9) = ed
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(10) = DataGridView2.Rows(2).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(11) = ""
                            ' Column 11 is set to "" first, so it stays empty when no image was
                            ' chosen or when the copy throws.
                            Try

                                ' kartinka holds the source path of a newly chosen file, and put
                                ' is the folder it is copied into. put is joined to the file name
                                ' directly, so it has to end with a path separator.
                                If kartinka <> "" And kartinka <> Nothing Then
                                    Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(11) = ""
                                    ' When put already holds a file with that name, a number is
                                    ' put in front until the name is free: "a.jpg" becomes
                                    ' "1a.jpg", then "2a.jpg", and so on. Only the file name, not
                                    ' the full path, is stored in column 11.
                                    If IO.File.Exists(put & FileIO.FileSystem.GetName(kartinka)) Then
                                        Dim n As Integer = 1
                                        Dim newpath As String = FileIO.FileSystem.GetName(kartinka)
                                        Do While System.IO.File.Exists(put & FileIO.FileSystem.GetName(newpath)) = True
                                            newpath = CStr(n) & FileIO.FileSystem.GetName(kartinka)
                                            n += 1
                                        Loop
                                        System.IO.File.Copy(kartinka, put & newpath)
                                        Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(11) = FileIO.FileSystem.GetName(put & newpath)
                                    Else
                                        ' There is no clash here, so the copy keeps the original
                                        ' file name.
                                        System.IO.File.Copy(kartinka, put & FileIO.FileSystem.GetName(kartinka), True)
                                        Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(11) = FileIO.FileSystem.GetName(kartinka)
                                    End If
                                    ' Clearing kartinka stops the same file from being copied
                                    ' again on a later save.
                                    kartinka = ""
                                Else
                                    Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(11) = ""
                                End If
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(12) = DataGridView2.Rows(7).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(13) = DataGridView2.Rows(8).Cells(1).Value
                            ' Column 14 starts as the item's own key: position and type separated
                            ' by a space.
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(14) = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                            Try

                                ' When ANALOG is set, it is a ^-separated list, and the own key is
                                ' placed in front unless the list already contains it. Own key
                                ' "П-5 А" with ANALOG "П-7 Б" gives "П-5 А^П-7 Б". Contains
                                ' matches substrings, so a longer key that includes the own key
                                ' also counts as present.
                                If ANALOG <> "" Then
                                    If Not ANALOG.Contains(DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value) Then
                                        Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(14) = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value + "^" + ANALOG
                                    Else
                                        Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(14) = ANALOG
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(15) = DataGridView2.Rows(6).Cells(1).Value

                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(16) = MAGIS

                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(17) = OTVETV

                            ' Column 18 joins grid rows 9 and 10 with ^ unless both are empty. If
                            ' only one side is filled, the separator still appears, as in "x^".
                            If DataGridView2.Rows(9).Cells(1).Value = "" And DataGridView2.Rows(10).Cells(1).Value = "" Then
                                Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(18) = ""
                            Else
                                Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(18) = DataGridView2.Rows(9).Cells(1).Value + "^" + DataGridView2.Rows(10).Cells(1).Value
                            End If

                            ' Column 19 stores the replacement key that was checked against the
                            ' catalog above.
                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(19) = DataGridView2.Rows(11).Cells(1).Value

                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(20) = ""

                            Try
                                ' Column 20 collects the DataGridView3 rows whose three cells are
                                ' all non-empty, each written as cell0*cell1*cell2 and joined by
                                ' ^. Rows ("a","b","c") and ("d","e","f") give "a*b*c^d*e*f", and
                                ' a row with any empty cell is left out.
                                Dim REQNUM As String = ""
                                Dim firstRowAdded As Integer = 0
                                For jk As Integer = 0 To DataGridView3.Rows.Count - 1
                                    If DataGridView3.Rows(jk).Cells(0).Value <> "" And DataGridView3.Rows(jk).Cells(1).Value <> "" And DataGridView3.Rows(jk).Cells(2).Value <> "" Then
                                        If firstRowAdded = 0 Then
                                            REQNUM = DataGridView3.Rows(jk).Cells(0).Value + "*" + DataGridView3.Rows(jk).Cells(1).Value + "*" + DataGridView3.Rows(jk).Cells(2).Value
                                            firstRowAdded = 1
                                        Else
                                            REQNUM = REQNUM + "^" + DataGridView3.Rows(jk).Cells(0).Value + "*" + DataGridView3.Rows(jk).Cells(1).Value + "*" + DataGridView3.Rows(jk).Cells(2).Value
                                        End If
                                    End If
                                Next

                                Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(20) = REQNUM
                            Catch ex As Exception

                            End Try
                            Try
                                Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(21) = ""
                                ' Column 21 joins grid rows 12 and 13 with ^ when either one is
                                ' filled; otherwise it stays "".
                                If DataGridView2.Rows(12).Cells(1).Value <> "" Or DataGridView2.Rows(13).Cells(1).Value <> "" Then
                                    Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(21) = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value
                                End If
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(Form1.Database1DataSet1.Каталог.Rows.Count - 1)(22) = STOICA

                            ' Only at this point is the new catalog row sent to the database. Any
                            ' exception from building the row or from the Update lands in the
                            ' catch below.
                            Form1.КаталогTableAdapter1.Update(Form1.Database1DataSet1.Каталог)
                            Form1.Database1DataSet1.Каталог.AcceptChanges()

                        Catch ex As Exception
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                            GoTo EXITT
                        End Try

                        ' The catalog window's grid gets position, grid row 1 and type, which
                        ' matches the three columns it shows for items.
                        Try

                            Каталог.DGV.Rows.Add()
                            Каталог.DGV.Item(0, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(0).Cells(1).Value
                            Каталог.DGV.Item(1, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(1).Cells(1).Value
                            Каталог.DGV.Item(2, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(2).Cells(1).Value


                        Catch ex As Exception

                        End Try
                        Try
                            ' A type that Каталог.ToolStripComboBox2 does not yet list is added to
                            ' it, so the drop-down includes it without a reload. Empty types and
                            ' existing entries are not added.
                            If DataGridView2.Rows(2).Cells(1).Value <> "" Then
                                If Not Каталог.ToolStripComboBox2.Items.Contains(DataGridView2.Rows(2).Cells(1).Value) Then
                                    Каталог.ToolStripComboBox2.Items.Add(DataGridView2.Rows(2).Cells(1).Value)
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            Каталог.KOLICHESTVO()
                        Catch ex As Exception

                        End Try

                        Try
                            Каталог.DGV.CurrentCell = Каталог.DGV.Item(0, (Каталог.DGV.Rows.Count - 1))
                            Try
                                Dim form As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                                .Height = rng.Next(100, 100)
                            }

                                form.Show()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try

                        ' Unlike the stand path, this one closes the form only after the grid row
                        ' has been selected and the toast shown.
                        kof = 1
                        Me.Close()
                        GoTo EXIT00

                    Catch ex As Exception

                    End Try
                End If


            End If

            ' This is edit mode for stands. Каталог.NomKatalog is the id of the row being edited,
            ' and Каталог.NomDGV is its index in the catalog grid.
            If Каталог.DGV.Name = Каталог.DataGridView4.Name Then

                Try

                    Dim REQNUM As String
                    DataGridView2.CurrentCell = Nothing

                    Try
                        If ComboBox1.Text <> "Деревянные изделия" And ComboBox1.Text <> "Железобетонные элементы" And ComboBox1.Text <> "Металлические конструкции" And ComboBox1.Text <> "Материалы" And ComboBox1.Text <> "Сборочная конструкция" Then
                            MsgBox("Выбранная категория не соответствует стойке!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                            GoTo EXITT
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If DataGridView2.Rows(0).Cells(1).Value = "" Or DataGridView2.Rows(1).Cells(1).Value = "" Then
                            MsgBox("Ячейка с маркой и типом стойки должны быть заполнены!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                            GoTo EXITT
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        For i As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1

                            ' The duplicate test skips the row being edited, so saving a stand
                            ' with its own unchanged mark and column 11 value passes.
                            If DataGridView2.Rows(0).Cells(1).Value = Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1) And DataGridView2.Rows(9).Cells(1).Value = Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(11) And Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(0) <> Каталог.NomKatalog Then
                                MsgBox("Такая стойка уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                                GoTo EXITT
                            End If

                        Next
                    Catch ex As Exception

                    End Try

                    Try
                        For i As Integer = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Rows(i).Cells(1).Value = Nothing Then
                                DataGridView2.Rows(i).Cells(1).Value = ""
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    REQNUM = ""

                    ' The old key, old column 1, "*" and old column 11, is captured before those
                    ' columns are overwritten; it is used below to find references in Опора. If no
                    ' row has id NomKatalog, nothing is saved and REQNUM stays "".
                    Try
                        For i As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1

                            If Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(0) = Каталог.NomKatalog Then
                                REQNUM = Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1) + "*" + Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(11)
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1) = DataGridView2.Rows(0).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(2) = DataGridView2.Rows(1).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(3) = DataGridView2.Rows(2).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(4) = DataGridView2.Rows(3).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(5) = DataGridView2.Rows(4).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(6) = DataGridView2.Rows(5).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(7) = DataGridView2.Rows(6).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(8) = DataGridView2.Rows(7).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(10) = ComboBox1.Text
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(11) = DataGridView2.Rows(9).Cells(1).Value
                                Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(12) = DataGridView2.Rows(8).Cells(1).Value

                                ' Update runs inside the loop right after the matching row is
                                ' changed, and Exit For stops at that first match.
                                Form1.Стойка_ж_бTableAdapter1.Update(Form1.Database1DataSet1._Стойка_ж_б)
                                Form1.Database1DataSet1._Стойка_ж_б.AcceptChanges()
                                Exit For
                            End If

                        Next
                    Catch ex As Exception
                        MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                        GoTo EXITT
                    End Try

                    Try

                        ' Опора column 4 is a ^-separated list of stand keys in the form
                        ' mark*value. Each element equal to the old key is replaced and the others
                        ' keep their order. With "С1*10^С2*12", old key "С1*10", new mark "С1А"
                        ' and grid row 9 "11", the result is "С1А*11^С2*12".
                        For j As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            ' Contains only pre-filters the rows; the exact element comparison
                            ' below decides what changes.
                            If Form1.Database1DataSet1.Опора.Rows(j).Item(4).ToString.Contains(REQNUM) Then
                                Try
                                    Dim razbivka() As String = Form1.Database1DataSet1.Опора.Rows(j).Item(4).ToString.Split("^")
                                    Dim rez As String = ""
                                    For jj As Integer = 0 To razbivka.Length - 1
                                        If jj = 0 Then
                                            If razbivka(jj) = REQNUM Then
                                                rez = DataGridView2.Rows(0).Cells(1).Value + "*" + DataGridView2.Rows(9).Cells(1).Value
                                            Else
                                                rez = razbivka(jj)
                                            End If
                                        Else
                                            If razbivka(jj) = REQNUM Then
                                                rez = rez + "^" + DataGridView2.Rows(0).Cells(1).Value + "*" + DataGridView2.Rows(9).Cells(1).Value
                                            Else
                                                rez = rez & "^" & razbivka(jj)
                                            End If
                                        End If
                                    Next
                                    Form1.Database1DataSet1.Опора.Rows(j).Item(4) = rez
                                Catch ex As Exception

                                End Try

                            End If

                        Next

                        ' All Опора changes are written in one Update after the loop, and a
                        ' failure stops at EXITT before the catalog grid is refreshed.
                        Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)
                        Form1.Database1DataSet1.Опора.AcceptChanges()

                    Catch ex As Exception
                        MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                        GoTo EXITT
                    End Try

                    ' Каталог.NomDGV picks the grid row to refresh. The grid changes only after
                    ' both tables have been saved.
                    Try
                        Каталог.DGV.Item(0, Каталог.NomDGV).Value = DataGridView2.Rows(0).Cells(1).Value
                        Каталог.DGV.Item(1, Каталог.NomDGV).Value = DataGridView2.Rows(1).Cells(1).Value
                        Каталог.DGV.Item(2, Каталог.NomDGV).Value = DataGridView2.Rows(9).Cells(1).Value
                    Catch ex As Exception

                    End Try
                    kof = 1
                    Me.Close()
                    Try
                        Dim form As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                      .Height = rng.Next(100, 100)
                    }

                        form.Show()
                    Catch ex As Exception

                    End Try
                    GoTo EXIT00

                Catch ex As Exception

                End Try

            Else
                ' This is edit mode for catalog items. It runs the same checks as creating an item
                ' and then rewrites the edited row in place, followed by every stored reference to
                ' its old key.
                DataGridView1.CurrentCell = Nothing
                DataGridView2.CurrentCell = Nothing
                DataGridView3.CurrentCell = Nothing

                Try
                    If DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "нилед" Or DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "вк" Then
                        MsgBox("Арматуру НИЛЕД/ВК добавить/редактировать НЕЛЬЗЯ!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                        GoTo EXITT
                    End If
                Catch ex As Exception

                End Try


                Try
                    If DataGridView2.Rows(0).Cells(1).Value = "" Then
                        MsgBox("Ячейка с позицией должна быть заполнена!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                        GoTo EXITT
                    End If
                Catch ex As Exception

                End Try

                Try
                    For i As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1

                        ' The row being edited is excluded, so keeping its own position and type
                        ' does not count as a duplicate.
                        If DataGridView2.Rows(0).Cells(1).Value = Form1.Database1DataSet1.Каталог.Rows(i)(1) And DataGridView2.Rows(2).Cells(1).Value = Form1.Database1DataSet1.Каталог.Rows(i)(10) And Form1.Database1DataSet1.Каталог.Rows(i)(0) <> Каталог.NomKatalog Then
                            MsgBox("Такая позиция уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                            GoTo EXITT
                        End If

                    Next
                Catch ex As Exception

                End Try

                Try
                    If DataGridView2.Rows(8).Cells(1).Value <> "шт." And DataGridView2.Rows(8).Cells(1).Value <> "м" And DataGridView2.Rows(8).Cells(1).Value <> "кг" And DataGridView2.Rows(8).Cells(1).Value <> "м2" And DataGridView2.Rows(8).Cells(1).Value <> "м3" And DataGridView2.Rows(8).Cells(1).Value <> "м²" And DataGridView2.Rows(8).Cells(1).Value <> "м³" Then
                        DataGridView2.Rows(8).Cells(1).Value = ""
                        MsgBox("Выбери единицу измерения из значений: шт., кг, м!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                        GoTo EXITT
                    End If
                Catch ex As Exception

                End Try

                Try
                    For i As Integer = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Rows(i).Cells(1).Value = Nothing Then
                            DataGridView2.Rows(i).Cells(1).Value = ""
                        End If
                    Next
                    For i As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                        If DataGridView1.Rows(i).Cells(1).Value = Nothing Then
                            DataGridView1.Rows(i).Cells(1).Value = ""
                        End If
                        If DataGridView1.Rows(i).Cells(0).Value = Nothing Then
                            DataGridView1.Rows(i).Cells(0).Value = ""
                        End If
                        If DataGridView1.Rows(i).Cells(0).Value = "" And DataGridView1.Rows(i).Cells(1).Value = "" Then
                            DataGridView1.Rows.RemoveAt(i)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Try
                    If DataGridView2.Rows(11).Cells(1).Value <> "" Then
                        Dim proverka As Integer = 0
                        For j As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                            If Form1.Database1DataSet1.Каталог.Rows(j).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(j).Item(10) = DataGridView2.Rows(11).Cells(1).Value Then
                                proverka = 1
                                Exit For
                            End If
                        Next
                        If proverka = 0 Then
                            MsgBox("В ячейке <Позиция заменена на...> выставлена несуществующая позиция!!!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                            GoTo EXITT
                        End If
                    End If
                Catch ex As Exception

                End Try


                ' REQNUM will hold the old key, old column 1, a space and old column 10, read
                ' before the row is overwritten.
                Dim REQNUM As String = ""

                Try
                    For i As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                        ' Only the row whose id equals NomKatalog is changed and saved, and Exit
                        ' For ends the scan there.
                        If Form1.Database1DataSet1.Каталог.Rows(i)(0) = Каталог.NomKatalog Then
                            REQNUM = Form1.Database1DataSet1.Каталог.Rows(i)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i)(10)
                            Form1.Database1DataSet1.Каталог.Rows(i)(1) = DataGridView2.Rows(0).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(2) = DataGridView2.Rows(1).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(3) = DataGridView2.Rows(3).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(4) = DataGridView2.Rows(4).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(5) = DataGridView2.Rows(5).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(6) = ComboBox1.Text
                            ' Columns 8 and 9 are rebuilt from DataGridView1 in full, as parallel
                            ' ^-joined lists in the same way as when an item is created.
                            Dim cena As String = ""
                            Dim ed As String = ""
                            Try
                                For nRow As Integer = 0 To DataGridView1.Rows.Count - 1
                                    If nRow = 0 Then
                                        cena = DataGridView1.Rows(nRow).Cells(0).Value
                                        ed = DataGridView1.Rows(nRow).Cells(1).Value
                                    Else
                                        cena = cena + "^" + DataGridView1.Rows(nRow).Cells(0).Value
                                        ed = ed + "^" + DataGridView1.Rows(nRow).Cells(1).Value
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(i)(8) = cena
                            Form1.Database1DataSet1.Каталог.Rows(i)(9) = ed
                            Form1.Database1DataSet1.Каталог.Rows(i)(10) = DataGridView2.Rows(2).Cells(1).Value
                            ' Column 11 is rewritten on every edit, and without a newly picked
                            ' picture it keeps its previous value.
                            Dim oldKartinka As Object = Form1.Database1DataSet1.Каталог.Rows(i)(11)
                            Form1.Database1DataSet1.Каталог.Rows(i)(11) = ""
                            Try

                                If kartinka <> "" And kartinka <> Nothing Then
                                    Form1.Database1DataSet1.Каталог.Rows(i)(11) = ""
                                    If IO.File.Exists(put & FileIO.FileSystem.GetName(kartinka)) Then
                                        Dim n As Integer = 1
                                        Dim newpath As String = FileIO.FileSystem.GetName(kartinka)
                                        Do While System.IO.File.Exists(put & FileIO.FileSystem.GetName(newpath)) = True
                                            newpath = CStr(n) & FileIO.FileSystem.GetName(kartinka)
                                            n += 1
                                        Loop
                                        System.IO.File.Copy(kartinka, put & newpath)
                                        Form1.Database1DataSet1.Каталог.Rows(i)(11) = FileIO.FileSystem.GetName(put & newpath)
                                    Else
                                        System.IO.File.Copy(kartinka, put & FileIO.FileSystem.GetName(kartinka), True)
                                        Form1.Database1DataSet1.Каталог.Rows(i)(11) = FileIO.FileSystem.GetName(kartinka)
                                    End If
                                    kartinka = ""
                                Else
                                    Form1.Database1DataSet1.Каталог.Rows(i)(11) = oldKartinka
                                End If
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(i)(12) = DataGridView2.Rows(7).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(13) = DataGridView2.Rows(8).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(14) = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                            Try

                                If ANALOG <> "" Then
                                    If Not ANALOG.Contains(DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value) Then
                                        Form1.Database1DataSet1.Каталог.Rows(i)(14) = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value + "^" + ANALOG
                                    Else
                                        Form1.Database1DataSet1.Каталог.Rows(i)(14) = ANALOG
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(i)(15) = DataGridView2.Rows(6).Cells(1).Value

                            Form1.Database1DataSet1.Каталог.Rows(i)(16) = MAGIS

                            Form1.Database1DataSet1.Каталог.Rows(i)(17) = OTVETV

                            If DataGridView2.Rows(9).Cells(1).Value = "" And DataGridView2.Rows(10).Cells(1).Value = "" Then
                                Form1.Database1DataSet1.Каталог.Rows(i)(18) = ""
                            Else
                                Form1.Database1DataSet1.Каталог.Rows(i)(18) = DataGridView2.Rows(9).Cells(1).Value + "^" + DataGridView2.Rows(10).Cells(1).Value
                            End If

                            Form1.Database1DataSet1.Каталог.Rows(i)(19) = DataGridView2.Rows(11).Cells(1).Value

                            Form1.Database1DataSet1.Каталог.Rows(i)(20) = ""
                            Try
                                Dim REQNUM1 As String = ""
                                Dim firstRowAdded As Integer = 0
                                For jk As Integer = 0 To DataGridView3.Rows.Count - 1
                                    If DataGridView3.Rows(jk).Cells(0).Value <> "" And DataGridView3.Rows(jk).Cells(1).Value <> "" And DataGridView3.Rows(jk).Cells(2).Value <> "" Then
                                        If firstRowAdded = 0 Then
                                            REQNUM1 = DataGridView3.Rows(jk).Cells(0).Value + "*" + DataGridView3.Rows(jk).Cells(1).Value + "*" + DataGridView3.Rows(jk).Cells(2).Value
                                            firstRowAdded = 1
                                        Else
                                            REQNUM1 = REQNUM1 + "^" + DataGridView3.Rows(jk).Cells(0).Value + "*" + DataGridView3.Rows(jk).Cells(1).Value + "*" + DataGridView3.Rows(jk).Cells(2).Value
                                        End If
                                    End If
                                Next

                                Form1.Database1DataSet1.Каталог.Rows(i)(20) = REQNUM1
                            Catch ex As Exception

                            End Try
                            ' Both values are overwritten just below: column 21 from grid rows 12
                            ' and 13, and column 22 from STOICA.
                            Form1.Database1DataSet1.Каталог.Rows(i)(21) = DataGridView2.Rows(12).Cells(1).Value
                            Form1.Database1DataSet1.Каталог.Rows(i)(22) = ""

                            Try
                                Form1.Database1DataSet1.Каталог.Rows(i)(21) = ""
                                If DataGridView2.Rows(12).Cells(1).Value <> "" Or DataGridView2.Rows(13).Cells(1).Value <> "" Then
                                    Form1.Database1DataSet1.Каталог.Rows(i)(21) = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value
                                End If
                            Catch ex As Exception

                            End Try

                            Form1.Database1DataSet1.Каталог.Rows(i)(22) = STOICA

                            Form1.КаталогTableAdapter1.Update(Form1.Database1DataSet1.Каталог)
                            Form1.Database1DataSet1.Каталог.AcceptChanges()

                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                    GoTo EXITT
                End Try

                ' References to the old key are now rewritten in Опора columns 12 and 16, and each
                ' new key is "position type" taken from the grid.
                Try

                    For j As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                        If Form1.Database1DataSet1.Опора.Rows(j).Item(12).ToString.Contains(REQNUM) Then
                            Try
                                ' Column 12 is a ^-list of groups, each a *-list of parts, and
                                ' every part equal to the old key becomes the new key. Parts are
                                ' matched exactly, so a key that only appears inside a longer part
                                ' is left alone.
                                Dim razbivka() As String = Form1.Database1DataSet1.Опора.Rows(j).Item(12).ToString.Split("^")
                                For jj As Integer = 0 To razbivka.Length - 1
                                    Dim razbivka1() As String = razbivka(jj).Split("*")
                                    Dim rez1 As String = ""
                                    For k As Integer = 0 To razbivka1.Length - 1
                                        If k = 0 Then
                                            If razbivka1(k) = REQNUM Then
                                                rez1 = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                            Else
                                                rez1 = razbivka1(k)
                                            End If
                                        Else
                                            If razbivka1(k) = REQNUM Then
                                                rez1 = rez1 + "*" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                            Else
                                                rez1 = rez1 & "*" & razbivka1(k)
                                            End If
                                        End If
                                    Next
                                    razbivka(jj) = rez1

                                Next
                                ' The value is rebuilt from exactly four groups. If a row has
                                ' fewer, the index throws, the error is swallowed and that row's
                                ' column 12 keeps its old value.
                                Form1.Database1DataSet1.Опора.Rows(j).Item(12) = razbivka(0) & "^" & razbivka(1) & "^" & razbivka(2) & "^" & razbivka(3)

                            Catch ex As Exception

                            End Try

                        End If

                        ' Column 16 is a single *-separated list whose matching parts are replaced
                        ' in the same way. "П-5 А*П-9 В" with old key "П-5 А" and new key "П-6 А"
                        ' becomes "П-6 А*П-9 В".
                        If Form1.Database1DataSet1.Опора.Rows(j).Item(16).ToString.Contains(REQNUM) Then
                            Try
                                Dim razbivka() As String = Form1.Database1DataSet1.Опора.Rows(j).Item(16).ToString.Split("*")
                                Dim rez As String = ""
                                For jj As Integer = 0 To razbivka.Length - 1
                                    If jj = 0 Then
                                        If razbivka(jj) = REQNUM Then
                                            rez = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                        Else
                                            rez = razbivka(jj)
                                        End If
                                    Else
                                        If razbivka(jj) = REQNUM Then
                                            rez = rez + "*" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                        Else
                                            rez = rez & "*" & razbivka(jj)
                                        End If
                                    End If
                                Next
                                Form1.Database1DataSet1.Опора.Rows(j).Item(16) = rez
                            Catch ex As Exception

                            End Try

                        End If

                    Next

                    ' All Опора edits are saved together; a failure shows the error and ends at
                    ' EXITT.
                    Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)
                    Form1.Database1DataSet1.Опора.AcceptChanges()

                Catch ex As Exception
                    MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + vbCritical, Title:="Ошибка")
                    GoTo EXITT
                End Try

                Try

                    ' Catalog rows refer to items in column 14, the ^-list written from ANALOG,
                    ' and in column 20, ^-groups of *-parts. Both columns are rewritten. The
                    ' edited row is scanned too, so its own column 14 also gets the new key.
                    For j As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                        If Form1.Database1DataSet1.Каталог.Rows(j).Item(14).ToString.Contains(REQNUM) Then
                            Try
                                Dim razbivka() As String = Form1.Database1DataSet1.Каталог.Rows(j).Item(14).ToString.Split("^")
                                Dim rez As String = ""
                                For jj As Integer = 0 To razbivka.Length - 1
                                    If jj = 0 Then
                                        If razbivka(jj) = REQNUM Then
                                            rez = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                        Else
                                            rez = razbivka(jj)
                                        End If
                                    Else
                                        If razbivka(jj) = REQNUM Then
                                            rez = rez + "^" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                        Else
                                            rez = rez & "^" & razbivka(jj)
                                        End If
                                    End If
                                Next
                                Form1.Database1DataSet1.Каталог.Rows(j).Item(14) = rez
                            Catch ex As Exception

                            End Try

                        End If

                        ' Unlike Опора column 12, the groups here are rejoined one by one, so any
                        ' number of groups is kept.
                        If Form1.Database1DataSet1.Каталог.Rows(j).Item(20).ToString.Contains(REQNUM) Then
                            Try
                                Dim razbivka() As String = Form1.Database1DataSet1.Каталог.Rows(j).Item(20).ToString.Split("^")
                                For jj As Integer = 0 To razbivka.Length - 1
                                    Dim razbivka1() As String = razbivka(jj).Split("*")
                                    Dim rez1 As String = ""
                                    For k As Integer = 0 To razbivka1.Length - 1
                                        If k = 0 Then
                                            If razbivka1(k) = REQNUM Then
                                                rez1 = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                            Else
                                                rez1 = razbivka1(k)
                                            End If
                                        Else
                                            If razbivka1(k) = REQNUM Then
                                                rez1 = rez1 + "*" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                            Else
                                                rez1 = rez1 & "*" & razbivka1(k)
                                            End If
                                        End If
                                    Next
                                    razbivka(jj) = rez1

                                Next
                                ' The rewritten groups are joined again with ^ in their original
                                ' order.
                                Dim rez2 As String = ""
                                For jj As Integer = 0 To razbivka.Length - 1
                                    If jj = 0 Then
                                        rez2 = razbivka(jj)
                                    Else
                                        rez2 = rez2 & "^" & razbivka(jj)
                                    End If
                                Next
                                Form1.Database1DataSet1.Каталог.Rows(j).Item(20) = rez2
                            Catch ex As Exception

                            End Try

                        End If

                    Next

                    ' Errors from this step are swallowed with no message, and the handler still
                    ' goes on to refresh the grid and close the form.
                    Form1.КаталогTableAdapter1.Update(Form1.Database1DataSet1.Каталог)
                    Form1.Database1DataSet1.Каталог.AcceptChanges()

                Catch ex As Exception

                End Try


                Try
                    Каталог.DGV.Item(0, Каталог.NomDGV).Value = DataGridView2.Rows(0).Cells(1).Value
                    Каталог.DGV.Item(1, Каталог.NomDGV).Value = DataGridView2.Rows(1).Cells(1).Value
                    Каталог.DGV.Item(2, Каталог.NomDGV).Value = DataGridView2.Rows(2).Cells(1).Value
                Catch ex As Exception

                End Try
                ' When the edited type is new, it is added to Каталог.ToolStripComboBox2; existing
                ' entries are not added again.
                Try
                    If DataGridView2.Rows(2).Cells(1).Value <> "" Then
                        If Not Каталог.ToolStripComboBox2.Items.Contains(DataGridView2.Rows(2).Cells(1).Value) Then
                            Каталог.ToolStripComboBox2.Items.Add(DataGridView2.Rows(2).Cells(1).Value)
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' The form closes only after both the tables and the catalog grid have been
                ' updated.
                kof = 1
                Me.Close()
                Try
                    Dim form As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                      .Height = rng.Next(100, 100)
                    }

                    form.Show()
                Catch ex As Exception

                End Try
                GoTo EXIT00
            End If

' Every rejected or failed save ends here. The save button comes back and the form stays open for
' correction.
EXITT:
            Try
                ToolStripTextBox1.Visible = False
                ToolStripButton2.Visible = True
            Catch ex As Exception

            End Try
' Both outcomes end here by making the catalog window's toolbar visible again.
EXIT00:
            Каталог.ToolStrip1.Visible = True
        End If
    End Sub

End Class
