' Loads and creates open-trench records for the trench editor form. PEREKL finds the row of
' Первоначальная_База.DataGridView8 whose name matches ComboBox1 and whose type is "Открытая
' траншея". It unpacks that row's delimited text columns into the Baza array, DataGridView2, check
' boxes, text boxes and DataGridView4, and fills lookup combo boxes from DataGridView6 and
' DataGridView7. A change of ComboBox1's selection runs PEREKL, so Button1_Click creates a row and
' then selects its name to load it. Button13_Click and its sibling buttons throw away edits by
' calling the matching reload routine after a Yes answer.
Imports System.Data.SqlServerCe

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the whole form from the stored record for the name in ComboBox1. Each stage has its
    ''' own empty Try block, so if one column fails to parse, the stages after it still load.
    ''' </summary>
    Private Sub PEREKL()
        Try
            ' Baza is cleared for rows 0 to 200 and columns 0 to 6 before parsing. Column 6 is
            ' built by appending, so without this reset the previous trench's text would stay in
            ' front of the new one.
            For row As Integer = 0 To 200
                For col As Integer = 0 To 6
                    Baza(row, col) = ""
                Next
            Next
        Catch ex As Exception

        End Try
        Try
            ' Every display field is reset before the search, so a name with no matching row
            ' leaves an empty form rather than the previous trench.
            TabControl3.Dock = DockStyle.Top
            DataGridView2.Visible = 1
            ComboBox2.Items.Clear()
            ComboBox3.SelectedItem = Nothing
            ComboBox8.SelectedItem = Nothing
            Label2.Text = "Вид участка:"
            DataGridView2.Rows.Clear()
            DataGridView1.Rows.Clear()
            DataGridView4.Rows.Clear()
            TextBox30.Text = ""
            ComboBox31.Text = Nothing
            TextBox32.Text = ""
            TextBox33.Text = ""
            TextBox34.Text = ""

        Catch ex As Exception

        End Try
        Try
            ' Only the first row whose name equals ComboBox1.Text and whose type is "Открытая
            ' траншея" is loaded; the Exit For at the end of the block stops the search there.
            For st As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1

                If Первоначальная_База.DataGridView8.Item(1, st).Value = ComboBox1.Text And Первоначальная_База.DataGridView8.Item(2, st).Value = "Открытая траншея" Then
                    ' bnomer keeps the grid row index of the loaded record.
                    bnomer = st
                    ' An empty column 3 means the record has no sections, so the section fields
                    ' are blanked and nothing is added to ComboBox2.
                    If Первоначальная_База.DataGridView8.Item(3, st).Value = "" Then

                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        ComboBox3.SelectedItem = Nothing
                    Else

                        ' Column 3 holds sections separated by "#". Each section is split on "^":
                        ' the first six fields go to Baza columns 0 to 5, and every later field is
                        ' joined again with "^" into column 6. For example "0^0^0^0^0^x*..^y*.."
                        ' gives column 6 "x*..^y*..". Fewer than six fields, or more than 201
                        ' sections, throws and ends the section loop through the catch below.
                        Dim uchastki() As String = Первоначальная_База.DataGridView8.Item(3, st).Value.ToString.Split(New Char() {"#"c})

                        ' Перебираем строки


                        ' Cтроки
                        Try
                            For L As Integer = 0 To uchastki.Length - 1
                                Dim stroki() As String = uchastki(L).Split(New Char() {"^"c})

                                ' Столбцы
                                Baza(L, 0) = stroki(0)
                                Baza(L, 1) = stroki(1)
                                Baza(L, 2) = stroki(2)
                                Baza(L, 3) = stroki(3)
                                Baza(L, 4) = stroki(4)
                                Baza(L, 5) = stroki(5)
                                For j As Integer = 6 To stroki.Length - 1
                                    If j = 6 Then
                                        Baza(L, 6) = Baza(L, 6) + stroki(j)
                                    Else
                                        Baza(L, 6) = Baza(L, 6) + "^" + stroki(j)
                                    End If
                                Next

                                ' Each parsed section adds one ComboBox2 entry, numbered from the
                                ' current item count, so three sections give "Участок №1" to
                                ' "Участок №3".
                                ComboBox2.Items.Add("Участок №" & (ComboBox2.Items.Count + 1))
                                ' MOZHNOIZM stays 0 while rows for this section are added and is
                                ' set back to 1 afterwards. The inner catch sits inside the loop,
                                ' so it is reset even when filling throws.
                                MOZHNOIZM = 0

                                Try
                                    If Baza(L, 6).ToString <> "" Then
                                        ' Baza column 6 lists grid rows separated by "^", and each
                                        ' row's fields are separated by "*". The default record's
                                        ' empty column 6 adds no rows.
                                        Dim uchastki4() As String = Baza(L, 6).ToString.Split(New Char() {"^"c})

                                        ' Перебираем строки

                                        For k As Integer = 0 To uchastki4.Length - 1
                                            Dim stroki4() As String = uchastki4(k).Split(New Char() {"*"c})
                                            ' Cтроки
                                            DataGridView2.Rows.Add()
                                            ' Column 0 shows the section's first field plus one,
                                            ' so a stored "0" is shown as "1". This expects that
                                            ' field to be an integer.
                                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = (CInt(stroki(0)) + 1).ToString()
                                            DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = stroki4(0)
                                            DataGridView2.Item(1, DataGridView2.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                            ' Field 1 drives the check box in column 2: "0" is
                                            ' unchecked and any other text is checked. Field 7
                                            ' drives column 8 the same way.
                                            If stroki4(1) = "0" Then
                                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = False
                                            Else
                                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = True
                                            End If

                                            DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = stroki4(2)
                                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = stroki4(3)
                                            ' The stored units "м2" and "м3" are shown with
                                            ' superscripts; any other unit is copied as it is.
                                            If stroki4(4) = "м2" Then
                                                DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = "м²"
                                            End If
                                            If stroki4(4) = "м3" Then
                                                DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = "м³"
                                            End If
                                            If stroki4(4) <> "м2" And stroki4(4) <> "м3" Then
                                                DataGridView2.Item(5, DataGridView2.RowCount - 1).Value = stroki4(4)
                                            End If
                                            DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = stroki4(5)
                                            DataGridView2.Item(7, DataGridView2.RowCount - 1).Value = stroki4(6)
                                            DataGridView2.Item(7, DataGridView2.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                            If stroki4(7) = "0" Then
                                                DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = False
                                            Else
                                                DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = True
                                            End If

                                            ' Field 8 goes to column 10, so columns 9 and 11 are
                                            ' not filled from the record.
                                            DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = stroki4(8)
                                            ' Field 9 is optional. Rows with only nine fields get
                                            ' an empty column 12.
                                            If stroki4.Length >= 10 Then
                                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = stroki4(9)
                                            Else
                                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = ""
                                            End If
                                            ' Only rows with exactly twelve fields keep fields 10
                                            ' and 11, joined with "*", in the Tag of column 2. All
                                            ' other rows get an empty Tag.
                                            If stroki4.Length = 12 Then
                                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Tag = stroki4(10) + "*" + stroki4(11)
                                            Else
                                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Tag = ""
                                            End If

                                        Next
                                        ' Clearing the current cell and selection leaves no row
                                        ' highlighted after the grid is filled.
                                        DataGridView2.CurrentCell = Nothing
                                        DataGridView2.ClearSelection()
                                    End If
                                Catch ex As Exception

                                End Try
                                MOZHNOIZM = 1
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                    Try
                        ReplacePicture(PictureBox1, Nothing)
                        ' Column 4 is a file name relative to put. If it is missing or cannot be
                        ' opened, the catch clears the picture and both paths. Pamkartinka and
                        ' PamkartinkaOLD start equal after each load.
                        PictureBox1.Image = Image.FromFile(put + Первоначальная_База.DataGridView8.Item(4, st).Value)
                        Pamkartinka = put + Первоначальная_База.DataGridView8.Item(4, st).Value
                        PamkartinkaOLD = put + Первоначальная_База.DataGridView8.Item(4, st).Value
                    Catch ex As Exception

                        PictureBox1.Image = Nothing
                        Pamkartinka = ""
                        PamkartinkaOLD = ""
                    End Try
                    Try
                        ' Column 5 holds at least 17 "^" fields. Fields 0 to 5 set the six check
                        ' boxes ("1" is checked), fields 6 to 10 fill TextBox4M to TextBox8M,
                        ' fields 11 to 13 choose each button's image and Tag, and fields 14 to 16
                        ' fill TextBox8 to TextBox10. With the default
                        ' "0^1^0^0^0^0^1^1^0,5^0,5^0,5^1^1^1^^^", only CheckBox2M is checked, all
                        ' three buttons show Back with Tag "1", and the last three boxes are
                        ' empty.
                        Dim Parametri() As String = Первоначальная_База.DataGridView8.Item(5, st).Value.ToString.Split(New Char() {"^"c})
                        If Parametri(0) = "1" Then
                            CheckBox1M.Checked = True
                        Else
                            CheckBox1M.Checked = False
                        End If
                        If Parametri(1) = "1" Then
                            CheckBox2M.Checked = True
                        Else
                            CheckBox2M.Checked = False
                        End If
                        If Parametri(2) = "1" Then
                            CheckBox3M.Checked = True
                        Else
                            CheckBox3M.Checked = False
                        End If
                        If Parametri(3) = "1" Then
                            CheckBox4M.Checked = True
                        Else
                            CheckBox4M.Checked = False
                        End If
                        If Parametri(4) = "1" Then
                            CheckBox5M.Checked = True
                        Else
                            CheckBox5M.Checked = False
                        End If
                        If Parametri(5) = "1" Then
                            CheckBox6M.Checked = True
                        Else
                            CheckBox6M.Checked = False
                        End If
                        TextBox4M.Text = Parametri(6)
                        TextBox5M.Text = Parametri(7)
                        TextBox6M.Text = Parametri(8)
                        TextBox7M.Text = Parametri(9)
                        TextBox8M.Text = Parametri(10)
                        ' A button's Tag mirrors its stored flag: "0" pairs with the Forward image
                        ' and anything else with Back.
                        If Parametri(11) = "0" Then
                            Button1M.BackgroundImage = My.Resources.Forward.ToBitmap
                            Button1M.Tag = "0"
                        Else
                            Button1M.BackgroundImage = My.Resources.Back.ToBitmap
                            Button1M.Tag = "1"
                        End If
                        If Parametri(12) = "0" Then
                            Button2M.BackgroundImage = My.Resources.Forward.ToBitmap
                            Button2M.Tag = "0"
                        Else
                            Button2M.BackgroundImage = My.Resources.Back.ToBitmap
                            Button2M.Tag = "1"
                        End If
                        If Parametri(13) = "0" Then
                            Button3M.BackgroundImage = My.Resources.Forward.ToBitmap
                            Button3M.Tag = "0"
                        Else
                            Button3M.BackgroundImage = My.Resources.Back.ToBitmap
                            Button3M.Tag = "1"
                        End If
                        TextBox8.Text = Parametri(14)
                        TextBox9.Text = Parametri(15)
                        TextBox10.Text = Parametri(16)
                    Catch ex As Exception

                    End Try
                    Try
                        ' DBNull is tested first, so the string comparison on the next branch only
                        ' sees a real value. A non-empty column 6 shows Button15 and stores the
                        ' name in FailDWG.
                        If Первоначальная_База.DataGridView8.Item(6, st).Value Is DBNull.Value Then
                            Button15.Visible = False
                            FailDWG = ""
                        ElseIf Первоначальная_База.DataGridView8.Item(6, st).Value = "" Then
                            Button15.Visible = False
                            FailDWG = ""
                        Else
                            Button15.Visible = True
                            FailDWG = Первоначальная_База.DataGridView8.Item(6, st).Value
                        End If
                    Catch
                    End Try
                    Try
                        If Первоначальная_База.DataGridView8.Item(7, st).Value <> "" Then
                            ' Column 7 holds DataGridView4 values separated by "^". With a single
                            ' entry, NumericUpDown1 is set to 1 and that entry, split on "*",
                            ' gives the combo value and the column 2 text for the last row.
                            Dim Del() As String = Первоначальная_База.DataGridView8.Item(7, st).Value.ToString.Split(New Char() {"^"c})
                            If Del.Length = 1 Then
                                Try
                                    NumericUpDown1.Value = 1
                                    Dim SimbolSpl() As String = Del(0).Split(New Char() {"*"c})
                                    If SimbolSpl.Length = 1 Then
                                        Try
                                            Dim CellC As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 0), DataGridViewComboBoxCell)
                                            ' The combo value is only written if the cell's item
                                            ' list already contains it; otherwise the cell keeps
                                            ' its previous value.
                                            If CellC.Items.Contains(SimbolSpl(0)) = True Then
                                                DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = SimbolSpl(0)
                                            End If
                                        Catch
                                        End Try
                                    Else
                                        Try
                                            Dim CellC As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 0), DataGridViewComboBoxCell)
                                            If CellC.Items.Contains(SimbolSpl(0)) = True Then
                                                DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = SimbolSpl(0)
                                            End If
                                            DataGridView4.Item(2, DataGridView4.RowCount - 1).Value = SimbolSpl(1)
                                        Catch
                                        End Try
                                    End If
                                Catch
                                End Try
                            End If
                            If Del.Length > 1 Then
                                ' With several entries the count is (length + 1) / 2, so five
                                ' entries give 3. Entries at even positions are "value*text"
                                ' pairs, and entries at odd positions are copied straight into
                                ' column 2 of the row with the same index. Flag switches between
                                ' the two cases.
                                NumericUpDown1.Value = (Del.Length + 1) / 2
                                Dim Flag As Integer = 0
                                For z As Integer = 0 To Del.Length - 1
                                    If Flag = 0 Then
                                        Dim SimbolSpl() As String = Del(z).Split(New Char() {"*"c})
                                        If SimbolSpl.Length = 1 Then
                                            Try
                                                Dim CellC As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, z), DataGridViewComboBoxCell)
                                                If CellC.Items.Contains(SimbolSpl(0)) = True Then
                                                    DataGridView4.Item(1, z).Value = SimbolSpl(0)
                                                End If
                                            Catch
                                            End Try
                                        Else
                                            Try
                                                Dim CellC As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, z), DataGridViewComboBoxCell)
                                                If CellC.Items.Contains(SimbolSpl(0)) = True Then
                                                    DataGridView4.Item(1, z).Value = SimbolSpl(0)
                                                End If
                                                DataGridView4.Item(2, z).Value = SimbolSpl(1)
                                            Catch
                                            End Try
                                        End If
                                        Flag = 1
                                    Else
                                        DataGridView4.Item(2, z).Value = Del(z)
                                        Flag = 0
                                    End If
                                Next
                            End If


                        Else
                            ' An empty column 7 sets NumericUpDown1 to 0.
                            NumericUpDown1.Value = 0
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        If Первоначальная_База.DataGridView8.Item(9, st).Value Is DBNull.Value Then
                            ToolStripLabel1.Text = ""
                        ElseIf Первоначальная_База.DataGridView8.Item(9, st).Value = "" Then
                            ToolStripLabel1.Text = ""
                        Else
                            ' Column 9 code "1" marks user-corrected data and "2" marks user-added
                            ' data. Any other value leaves the label text as it was cleared or set
                            ' earlier.
                            If Первоначальная_База.DataGridView8.Item(9, st).Value = "1" Then
                                ToolStripLabel1.Text = "Данные откорректированы пользователем!"
                            End If
                            If Первоначальная_База.DataGridView8.Item(9, st).Value = "2" Then
                                ToolStripLabel1.Text = "Данные добавлены пользователем!"
                            End If
                        End If
                        ' SVOISTVA(0) keeps a copy of the status text shown on the label.
                        SVOISTVA(0) = ToolStripLabel1.Text
                    Catch
                    End Try
                    Try
                        TextBox30.Text = ComboBox1.Text
                        If Первоначальная_База.DataGridView8.Item(10, st).Value <> "" Then
                            Dim Fio() As String = Первоначальная_База.DataGridView8.Item(10, st).Value.ToString.Split(New Char() {"^"c})
                            ' Column 10 is used only when it has exactly four "^" fields.
                            ' Otherwise these boxes keep the blank values set at the start. An
                            ' empty first field leaves ComboBox31 unchanged.
                            If Fio.Length = 4 Then
                                If Fio(0) = "" Then
                                Else
                                    ComboBox31.Text = Fio(0)
                                End If

                                TextBox32.Text = Fio(1)
                                TextBox33.Text = Fio(2)
                                TextBox34.Text = Fio(3)
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Exit For
                End If
            Next
            ' Loading sections resets the section editor fields and shows the section count in the
            ' group caption.
            If ComboBox2.Items.Count > 0 Then
                GroupBox1.Text = "Участок траншеи: (всего " & ComboBox2.Items.Count & ")"
                Try
                    Plita = ""
                    ComboBox4.SelectedItem = Nothing
                    ComboBox6.SelectedItem = Nothing
                    ComboBox7.SelectedItem = Nothing
                    TextBox6.Text = ""
                    TextBox7.Text = ""
                    ComboBox5.SelectedItem = Nothing
                    TextBox5.Text = ""
                    TextBox4.Text = ""
                    DataGridView1.Rows.Clear()
                Catch ex As Exception

                End Try

                Try
                    ' The lookup lists are filled only while ComboBox6 is empty. Once a "Плита"
                    ' row exists they are built once and kept across later reloads; with no
                    ' "Плита" rows they are rebuilt on every call.
                    If ComboBox6.Items.Count = 0 Then
                        ComboBox4.Items.Clear()
                        ComboBox11.Items.Clear()
                        ComboBox6.Items.Clear()
                        ComboBox5.Items.Clear()
                        ComboBox8.Items.Clear()
                        For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                            ' Column 3 of DataGridView6 decides the target: "Плита" goes to
                            ' ComboBox6, "Слой" to both ComboBox5 and ComboBox8, and "Труба" to
                            ' ComboBox11. Each entry joins columns 1 and 9 with a space.
                            If Первоначальная_База.DataGridView6.Item(3, i).Value = "Плита" Then
                                ComboBox6.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                            End If
                            If Первоначальная_База.DataGridView6.Item(3, i).Value = "Слой" Then
                                ComboBox5.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                                ComboBox8.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)


                            End If
                            If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                                ComboBox11.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                            End If

                        Next
                        ' Every DataGridView7 row becomes a ComboBox4 entry made of columns 1 and
                        ' 4.
                        For j As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                            ComboBox4.Items.Add(Первоначальная_База.DataGridView7.Item(1, j).Value + " " + Первоначальная_База.DataGridView7.Item(4, j).Value)
                        Next
                    End If
                Catch ex As Exception

                End Try
            Else
                GroupBox1.Text = "Участок траншеи:"
            End If


        Catch ex As Exception

        End Try

        Try
            If ComboBox2.Items.Count > 0 Then
                ' Items.Clear at the start left no selection, so choosing index 0 is a real change
                ' and raises ComboBox2's SelectedIndexChanged event for the first section.
                ComboBox2.SelectedIndex = 0
            End If
        Catch
        End Try
    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' A new trench selection reloads the form, and the tooltip then shows the full name
            ' even when the box is too narrow to display it.
            PEREKL()
            ToolTip1.SetToolTip(ComboBox1, ComboBox1.Text)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates a new open-trench record. The form stays disabled while the name dialog is open.
    ''' Every exit jumps to label 10, so the form is enabled again on each path.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Enabled = False
        Try

            ' MOZHNO and Naimen are cleared so that only values set during the dialog count. The
            ' dialog's own result is ignored; MOZHNO = 0 cancels.
            MOZHNO = 0
            Naimen = ""

            Varint = 1

            Dim RG As New Кабель_название()
            If RG.ShowDialog = DialogResult.OK Then

            End If
            If MOZHNO = 0 Then GoTo 10


        Catch ex As Exception

        End Try

        Try
            If Naimen = "" Then
                MsgBox("Название траншеи пустым быть не может!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 10
            End If

            ' An empty name or a name already in ComboBox1 is refused before anything is written.
            If ComboBox1.Items.Contains(Naimen) = True Then
                MsgBox("Такое название уже существует!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo 10
            End If


            ComboBox1.Items.Add(Naimen)
            TextBox30.Text = Naimen
            ComboBox31.Text = Nothing
            TextBox32.Text = ""
            TextBox33.Text = ""
            TextBox34.Text = ""
            Try
                Dim Dat As DataTable
                Dat = Первоначальная.dsТраншея.Tables(0)
                Dim DatRow As DataRow
                DatRow = Dat.NewRow()
                ' The new key is the last DataGridView8 row's column 0 plus one, so 17 there gives
                ' 18. With an empty grid this lookup throws and the catch below runs.
                DatRow(0) = Первоначальная_База.DataGridView8.Item(0, Первоначальная_База.DataGridView8.Rows.Count - 1).Value + 1
                DatRow(1) = Naimen
                DatRow(2) = "Открытая траншея"
                ' The default sections hold one section with five zero fields and an empty field
                ' list, so PEREKL creates "Участок №1" with no grid rows.
                DatRow(3) = "0^0^0^0^0^^"
                DatRow(4) = ""
                DatRow(5) = "0^1^0^0^0^0^1^1^0,5^0,5^0,5^1^1^1^^^"
                DatRow(6) = ""
                DatRow(7) = ""
                DatRow(8) = ""
                ' Code "2" is the value PEREKL shows as user-added data.
                DatRow(9) = "2"
                DatRow(10) = ""
                DatRow(11) = ""
                DatRow(12) = ""
                DatRow(13) = ""
                DatRow(14) = ""
                Dat.Rows.Add(DatRow)
                Первоначальная_База.DataGridView8.DataSource = Dat


                Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0))

                ' The table adapter writes the new row to the database before the status is set.
                ' Any failure in building or saving the row goes to ОтменитьДобавление with the
                ' combo, the name and the exception.
                ToolStripLabel1.Text = "Данные добавлены пользователем!"
                SVOISTVA(0) = ToolStripLabel1.Text
            Catch ex As Exception
                ОтменитьДобавление(ComboBox1, Naimen, ex)
                GoTo 10
            End Try

            ' Selecting the new name raises ComboBox1_SelectedIndexChanged, which runs PEREKL and
            ' loads the form from the row just added.
            ComboBox1.SelectedItem = Naimen

        Catch ex As Exception

        End Try

10:
        ' Label 10 is the single exit point, whether the dialog was cancelled, the name was
        ' rejected, saving failed or the record was added.
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Five buttons share this handler. Each discards unsaved edits for its own tab after a
    ''' confirmation.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click, Button13D.Click, Button13U.Click, Button13G.Click, Button25.Click
        Try
            Dim MESSAGE As String = "Вы уверены, что хотите ОТМЕНИТЬ все изменения???"
            Dim TITLE As String
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            TITLE = "Сообщение"
            Dim Response As MsgBoxResult
            Response = MsgBox(MESSAGE, Style + vbQuestion + TopMostMsg, TITLE)
            ' Only a Yes answer continues; No, Cancel and any other listed result leave the form
            ' as it is.
            If (Response = vbNo) Or (Response = vbCancel) Or (Response = vbAbort) Or (Response = vbIgnore) Then
                Exit Sub
            End If
            ' Reloading from DataGridView8 replaces every field on the form and discards edits
            ' that were not saved.
            ' The tab's record reloads as stored (open trench, road crossing, joint pit, closed crossing, metal).
            Select Case True
                Case sender Is Button13D : PEREKLD()
                Case sender Is Button13U : PEREKLU()
                Case sender Is Button13G : PEREKLG()
                Case sender Is Button25 : PEREKLM()
                Case Else : PEREKL()
            End Select

        Catch ex As Exception

        End Try

    End Sub

End Class
