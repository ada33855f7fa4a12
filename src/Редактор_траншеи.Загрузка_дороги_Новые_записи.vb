' Loads one road-crossing record into the form's controls and adds new records of three kinds to
' the trench table, saving them at once. Choosing a name in ComboBox1D runs PEREKLD. PEREKLD
' clears BazaD and the controls, finds the row of DataGridView8 with that name and kind "Дорога",
' and parses its section string into BazaD and DataGridView2D. It then fills the picture, text
' boxes, DWG button and status label, loads the reference lists, and selects the first section. A
' button click passes kind-specific values to НоваяЗапись. НоваяЗапись opens the naming dialog,
' checks the name, appends and saves a row, and then selects the new name.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SQLite

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridView1D As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox11D As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox9D As System.Windows.Forms.ComboBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel

    ''' <summary>
    ''' НоваяЗапись sets this to the kind code (3, 4 or 9) just before it opens Кабель_название.
    ''' </summary>
    Public Varint As Integer 'Назначение режима работы формы

    ''' <summary>
    ''' Passed ByRef for the road kind. НоваяЗапись sets it to 0 before the dialog, and if it is
    ''' still 0 after the dialog closes, no record is added.
    ''' </summary>
    Public MOZHNOD As Integer
    ''' <summary>
    ''' Index in DataGridView8 of the row last loaded by PEREKLD; if no row matches, it keeps its
    ''' previous value.
    ''' </summary>
    Dim bnomerD As Integer

    ''' <summary>
    ''' Column 3 of the row holds sections separated by "#". Each section holds fields separated by
    ''' "^": the first six go to BazaD(a,0..5) and the rest are joined again with "^" into
    ''' BazaD(a,6) as the list of works. Each work is split by "*" into one row of DataGridView2D.
    ''' Example: "0^a^b^c^d^e^w1*0*..^w2*1*.." gives BazaD(0,6) = "w1*0*..^w2*1*.." and two grid
    ''' rows.
    ''' </summary>
    Private Sub PEREKLD()
        Try
            For o = 0 To 200 'Сама База Участков(по 10)
                For g = 0 To 6
                    BazaD(o, g) = ""
                Next
            Next
        Catch
        End Try

        Try
            '1 участок
            TabControl6.Dock = DockStyle.Top
            DataGridView2D.Visible = True

            ComboBox2D.Items.Clear()
            ComboBox3D.SelectedItem = Nothing
            ComboBox8D.SelectedItem = Nothing
            Label2D.Text = "Вид участка:"

            DataGridView2D.Rows.Clear()
            DataGridView1D.Rows.Clear()

            TextBox30D.Text = ""
            ComboBox31D.Text = Nothing
            TextBox32D.Text = ""
            TextBox33D.Text = ""
            TextBox34D.Text = ""
        Catch
        End Try


        Try
            For q = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                ' Only the first row with this name and kind is used, because the loop exits at
                ' the end of this block.
                If Первоначальная_База.DataGridView8.Item(1, q).Value = ComboBox1D.Text And Первоначальная_База.DataGridView8.Item(2, q).Value = "Дорога" Then
                    bnomerD = q

                    ' An empty section string adds no sections, so ComboBox2D stays empty and the
                    ' group title later shows no count.
                    If Первоначальная_База.DataGridView8.Item(3, q).Value = "" Then
                        TextBox1D.Text = ""
                        TextBox2D.Text = ""
                        TextBox3D.Text = ""
                        ComboBox3D.SelectedItem = Nothing
                    Else
                        Dim UCHASTOK() As String
                        UCHASTOK = Первоначальная_База.DataGridView8.Item(3, q).Value.ToString.Split(New Char() {"#"c})
                        Try
                            For a = 0 To UCHASTOK.Length - 1 'Для участков
                                Dim UCHASTOK2() As String
                                UCHASTOK2 = UCHASTOK(a).Split(New Char() {"^"c})
                                ' A section with fewer than six "^" fields raises an index error,
                                ' caught by the outer Try; the remaining sections are then not
                                ' parsed.
                                BazaD(a, 0) = UCHASTOK2(0)
                                BazaD(a, 1) = UCHASTOK2(1)
                                BazaD(a, 2) = UCHASTOK2(2)
                                BazaD(a, 3) = UCHASTOK2(3)
                                BazaD(a, 4) = UCHASTOK2(4)
                                BazaD(a, 5) = UCHASTOK2(5)
                                ' Fields after the sixth are glued back with "^", since the works
                                ' list itself uses "^" as its separator.
                                For d = 6 To UCHASTOK2.Length - 1 'Для данных в участках
                                    If d = 6 Then
                                        BazaD(a, 6) = BazaD(a, 6) + UCHASTOK2(d)
                                    Else
                                        BazaD(a, 6) = BazaD(a, 6) + "^" + UCHASTOK2(d)
                                    End If
                                Next
                                ' Sections are numbered in load order, so the third parsed section
                                ' is listed as "Участок №3".
                                ComboBox2D.Items.Add("Участок №" & ComboBox2D.Items.Count + 1)
                                ' The flag is 0 while this section's works are written to the grid
                                ' and set to 1 after, even when parsing the works fails.
                                MOZHNOIZMD = 0
                                Try
                                    If BazaD(a, 6).ToString() <> "" Then
                                        Dim KPP() As String
                                        KPP = BazaD(a, 6).ToString.Split(New Char() {"^"c})
                                        For k = 0 To KPP.Length - 1 'Готовим для вывода в таблицу КЛС
                                            Dim KP() As String
                                            KP = KPP(k).Split(New Char() {"*"c})
                                            DataGridView2D.Rows.Add()
                                            ' Column 0 shows field 0 of the section plus one, so a
                                            ' stored "0" shows as "1". A non-numeric value raises,
                                            ' and the Try skips the rest of this section's works.
                                            DataGridView2D.Item(0, DataGridView2D.RowCount - 1).Value = CStr(CInt(UCHASTOK2(0)) + 1)
                                            DataGridView2D.Item(1, DataGridView2D.RowCount - 1).Value = KP(0)
                                            DataGridView2D.Item(1, DataGridView2D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                            ' Only "0" leaves the box unchecked; any other value
                                            ' checks it.
                                            If KP(1) = "0" Then DataGridView2D.Item(2, DataGridView2D.RowCount - 1).Value = False Else DataGridView2D.Item(2, DataGridView2D.RowCount - 1).Value = True
                                            DataGridView2D.Item(3, DataGridView2D.RowCount - 1).Value = KP(2)
                                            DataGridView2D.Item(4, DataGridView2D.RowCount - 1).Value = KP(3)
                                            ' Stored units "м2" and "м3" are shown with
                                            ' superscript digits, as "м²" and "м³"; any other unit
                                            ' is shown as stored.
                                            If KP(4) = "м2" Then DataGridView2D.Item(5, DataGridView2D.RowCount - 1).Value = "м" & ChrW(178)
                                            If KP(4) = "м3" Then DataGridView2D.Item(5, DataGridView2D.RowCount - 1).Value = "м" & ChrW(179)
                                            If KP(4) <> "м2" And KP(4) <> "м3" Then DataGridView2D.Item(5, DataGridView2D.RowCount - 1).Value = KP(4)
                                            DataGridView2D.Item(6, DataGridView2D.RowCount - 1).Value = KP(5)
                                            DataGridView2D.Item(7, DataGridView2D.RowCount - 1).Value = KP(6)
                                            DataGridView2D.Item(7, DataGridView2D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                            If KP(7) = "0" Then DataGridView2D.Item(8, DataGridView2D.RowCount - 1).Value = False Else DataGridView2D.Item(8, DataGridView2D.RowCount - 1).Value = True
                                            ' Columns 9 and 11 are not filled from the stored
                                            ' work.
                                            DataGridView2D.Item(10, DataGridView2D.RowCount - 1).Value = KP(8)

                                            ' The tenth field is optional: a work with nine fields
                                            ' gets an empty column 12.
                                            If KP.Length >= 10 Then
                                                DataGridView2D.Item(12, DataGridView2D.RowCount - 1).Value = KP(9)
                                            Else
                                                DataGridView2D.Item(12, DataGridView2D.RowCount - 1).Value = ""
                                            End If

                                            ' Only a work with exactly twelve fields keeps fields
                                            ' 10 and 11, joined with "*", in the Tag of column 2;
                                            ' any other length leaves the Tag empty.
                                            If KP.Length = 12 Then  'Получаем примечание и гиперссылку
                                                DataGridView2D.Item(2, DataGridView2D.RowCount - 1).Tag = KP(10) & "*" & KP(11)
                                            Else
                                                DataGridView2D.Item(2, DataGridView2D.RowCount - 1).Tag = ""
                                            End If
                                        Next
                                        ' With no current cell and no selection, the grid does not
                                        ' highlight a row after loading.
                                        DataGridView2D.CurrentCell = Nothing
                                        DataGridView2D.ClearSelection()
                                    End If
                                Catch
                                End Try
                                MOZHNOIZMD = 1
                            Next
                        Catch
                        End Try
                    End If

                    Try
                        ReplacePicture(PictureBox1D, Nothing)
                        ' The image path is put plus column 4. Both PamkartinkaD and
                        ' PamkartinkaDOLD start equal to it. If the file cannot be loaded, the
                        ' catch clears the picture and both paths.
                        PictureBox1D.Image = Drawing.Image.FromFile(put + Первоначальная_База.DataGridView8.Item(4, q).Value)
                        PamkartinkaD = put + Первоначальная_База.DataGridView8.Item(4, q).Value
                        PamkartinkaDOLD = put + Первоначальная_База.DataGridView8.Item(4, q).Value
                    Catch
                        PictureBox1D.Image = Nothing
                        PamkartinkaD = ""
                        PamkartinkaDOLD = ""
                    End Try

                    Try
                        Dim MASS() As String
                        ' Column 5 holds five "^" fields for the boxes 21, 22, 24, 25 and 26. A
                        ' shorter value raises at the first missing field, and the later boxes
                        ' keep their old text.
                        MASS = Первоначальная_База.DataGridView8.Item(5, q).Value.ToString.Split(New Char() {"^"c})
                        TextBox21D.Text = MASS(0)
                        TextBox22D.Text = MASS(1)
                        TextBox24D.Text = MASS(2)
                        TextBox25D.Text = MASS(3)
                        TextBox26D.Text = MASS(4)
                    Catch
                    End Try

                    Try
                        ' Both DBNull and an empty string hide Button17 and clear FailDWG; any
                        ' other value is kept in FailDWG and the button is shown.
                        If Первоначальная_База.DataGridView8.Item(6, q).Value IsNot DBNull.Value Then
                            If Первоначальная_База.DataGridView8.Item(6, q).Value = "" Then
                                Button17.Visible = False
                                FailDWG = ""
                            Else
                                Button17.Visible = True
                                FailDWG = Первоначальная_База.DataGridView8.Item(6, q).Value
                            End If
                        Else
                            Button17.Visible = False
                            FailDWG = ""
                        End If
                    Catch
                    End Try

                    Try
                        ' Column 9 is the change mark. Empty or DBNull clears the label; "1" and
                        ' "2" set their texts; any other value leaves the previous text in place.
                        If Первоначальная_База.DataGridView8.Item(9, q).Value IsNot DBNull.Value Then
                            If Первоначальная_База.DataGridView8.Item(9, q).Value = "" Then
                                ToolStripLabel1.Text = ""
                            Else
                                If Первоначальная_База.DataGridView8.Item(9, q).Value = "1" Then ToolStripLabel1.Text = "Данные откорректированы пользователем!"
                                If Первоначальная_База.DataGridView8.Item(9, q).Value = "2" Then ToolStripLabel1.Text = "Данные добавлены пользователем!"
                            End If
                        Else
                            ToolStripLabel1.Text = ""
                        End If
                        ' The label text is copied into SVOISTVA(2), the same index НоваяЗапись
                        ' uses for the road kind.
                        SVOISTVA(2) = ToolStripLabel1.Text
                    Catch
                    End Try

                    Try 'Переносим сюда только для 1 участка так как не планируется разделять по участкам(только если появится необходимость)
                        TextBox30D.Text = ComboBox1D.Text

                        ' Column 10 is used only when it splits into exactly four "^" fields. An
                        ' empty first field leaves ComboBox31D as it was cleared above.
                        If Первоначальная_База.DataGridView8.Item(10, q).Value <> "" Then
                            Dim MASSIV() As String
                            MASSIV = Первоначальная_База.DataGridView8.Item(10, q).Value.ToString.Split(New Char() {"^"c})
                            If MASSIV.Length = 4 Then
                                If MASSIV(0) = "" Then
                                Else
                                    ComboBox31D.Text = MASSIV(0)
                                End If
                                TextBox32D.Text = MASSIV(1)
                                TextBox33D.Text = MASSIV(2)
                                TextBox34D.Text = MASSIV(3)
                            End If
                        End If
                    Catch
                    End Try
                    Exit For
                End If
            Next

            ' Everything below needs at least one parsed section; otherwise only the group title
            ' is reset.
            If ComboBox2D.Items.Count > 0 Then

                GroupBox1D.Text = "Участок траншеи: (всего " & ComboBox2D.Items.Count & ")"

                Try
                    PlitaD = ""
                    ' The section controls are emptied before a section is selected, so values
                    ' from the previous record do not remain.
                    ComboBox4D.SelectedItem = Nothing 'Очищаем всё, чтобы потом проверить обновлять или нет
                    ComboBox6D.SelectedItem = Nothing
                    ComboBox7D.SelectedItem = Nothing
                    ComboBox9D.SelectedItem = Nothing

                    TextBox6D.Text = ""
                    TextBox7D.Text = ""

                    ComboBox5D.SelectedItem = Nothing
                    TextBox5D.Text = ""

                    TextBox4D.Text = ""

                    TextBox11D.Text = ""

                    DataGridView1D.Rows.Clear()
                Catch
                End Try

                Try
                    ' The reference lists are filled only while ComboBox6D is empty, which
                    ' normally happens once. If DataGridView6 has no "Плита" row, they are rebuilt
                    ' on every load.
                    If ComboBox6D.Items.Count = 0 Then
                        ComboBox4D.Items.Clear()
                        ComboBox6D.Items.Clear()
                        ComboBox5D.Items.Clear()
                        ComboBox8D.Items.Clear()
                        ComboBox9D.Items.Clear()
                        ' Each item is column 1 and column 9 joined by a space, sorted by the type
                        ' in column 3. Both ComboBox5D and ComboBox8D get the "Слой" items.
                        For o = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 'Вставляем из вкладки "Конструкции дорог"
                            If Первоначальная_База.DataGridView6.Item(3, o).Value = "Плита" Then
                                ComboBox6D.Items.Add(Первоначальная_База.DataGridView6.Item(1, o).Value + " " + Первоначальная_База.DataGridView6.Item(9, o).Value)
                            End If
                            If Первоначальная_База.DataGridView6.Item(3, o).Value = "Слой" Then
                                ComboBox5D.Items.Add(Первоначальная_База.DataGridView6.Item(1, o).Value + " " + Первоначальная_База.DataGridView6.Item(9, o).Value)
                                ComboBox8D.Items.Add(Первоначальная_База.DataGridView6.Item(1, o).Value + " " + Первоначальная_База.DataGridView6.Item(9, o).Value)
                            End If
                            If Первоначальная_База.DataGridView6.Item(3, o).Value = "Труба" Then
                                ComboBox9D.Items.Add(Первоначальная_База.DataGridView6.Item(1, o).Value + " " + Первоначальная_База.DataGridView6.Item(9, o).Value)
                            End If
                        Next
                        ' Coverings get column 1 and column 4 of DataGridView7, with no type
                        ' filter.
                        For o = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1 'Вставляем из вкладки "Виды покрытий и сооружений"
                            ComboBox4D.Items.Add(Первоначальная_База.DataGridView7.Item(1, o).Value + " " + Первоначальная_База.DataGridView7.Item(4, o).Value)
                        Next
                    End If
                Catch
                End Try
            Else
                GroupBox1D.Text = "Участок траншеи:"
            End If
        Catch
        End Try

        Try
            ' The first section is selected last, after BazaD, DataGridView2D and the lists are
            ' ready.
            If ComboBox2D.Items.Count > 0 Then ComboBox2D.SelectedIndex = 0
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' The tooltip shows the whole selected name, which a narrow box may cut off.
    ''' </summary>
    Private Sub ComboBox1D_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1D.SelectedIndexChanged
        Try
            PEREKLD()
            ToolTip1.SetToolTip(ComboBox1D, ComboBox1D.Text)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves three buttons. The kind code, the kind text, the default columns 3 and 5,
    ''' and the SVOISTVA index are chosen by which button was clicked.
    ''' </summary>
    Private Sub Button1D_Click(sender As Object, e As EventArgs) Handles Button1D.Click, Button1U.Click, Button26.Click
        ' For the road kind, the arguments give PEREKLD one section with no works and five empty
        ' text boxes. Its last argument is 2, the index PEREKLD also writes.
        If sender Is Button1U Then
            НоваяЗапись(ComboBox1U, MOZHNOU, NaimenU, 4, "Муфта", "", "^^^^^^^^", 3)
        ElseIf sender Is Button26 Then
            НоваяЗапись(ComboBox1M, MOZHNOM, NaimenM, 9, "Металлоконструкции", "", "", 7)
        Else
            НоваяЗапись(ComboBox1D, MOZHNOD, NaimenD, 3, "Дорога", "0^0^0^0^0^^", "^^^^", 2)
        End If
    End Sub
    ' A new record of the road crossing (Varint 3), the joint pit (Varint 4) or the metal (Varint 9): kind, empty fields 3 and 5, status index.
    Private Sub НоваяЗапись(ComboBox1D As ComboBox, ByRef MOZHNOD As Integer, ByRef NaimenD As String, Вариант As Integer, Вид As String, Поле3 As String, Поле5 As String, св As Integer)
        ' The form is disabled during the dialog and the save. Every path, including both catches
        ' and each GoTo, reaches Vihod and enables it again.
        Me.Enabled = False
        Try
            ' The ByRef values are reset so that only what is set while the dialog is open counts,
            ' not a name left from an earlier add.
            MOZHNOD = 0
            NaimenD = ""
            Varint = Вариант 'Добавление алиаса траншеи
            Dim FORMA = New Кабель_название
            ' The dialog result is not used; only the value of MOZHNOD decides whether the add
            ' goes on.
            If FORMA.ShowDialog() = DialogResult.OK Then
            Else
            End If
            If MOZHNOD = 0 Then GoTo Vihod
        Catch
        End Try
        Try
            If NaimenD = "" Then
                MsgBox("Название траншеи пустым быть не может!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Vihod
            End If
            ' Items.Contains compares the strings exactly, so names that differ only in case or
            ' spaces are both accepted.
            If ComboBox1D.Items.Contains(NaimenD) Then
                MsgBox("Такое название уже существует!!!", vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Vihod
            End If
            ' The name is added to the list before saving. If saving fails, the name and the row
            ' are taken off again.
            ComboBox1D.Items.Add(NaimenD)

            Try
                Dim t As DataTable
                ' The new row goes into table 0 of dsТраншея, which is the table that daТраншея
                ' saves below.
                t = Первоначальная.dsТраншея.Tables(0)

                Dim NewDataRow As DataRow
                NewDataRow = t.NewRow() 'Формируем новую строку
                ' The new key is the key of the last grid row plus one, so 17 gives 18. With an
                ' empty grid the index -1 raises, and the catch below undoes the add.
                NewDataRow(0) = Первоначальная_База.DataGridView8.Item(0, Первоначальная_База.DataGridView8.Rows.Count - 1).Value + 1
                NewDataRow(1) = NaimenD
                NewDataRow(2) = Вид
                ' The empty field 3 of the kind: for the road one section of five zero fields and an
                ' empty sixth field, with no works, so no table rows are created.
                NewDataRow(3) = Поле3
                NewDataRow(4) = ""
                ' Empty fields, matching the boxes filled from column 5 (five for the road).
                NewDataRow(5) = Поле5
                NewDataRow(6) = "" 'Файл DWG
                NewDataRow(7) = "" 'Закрытие траншеи
                NewDataRow(8) = "" 'Закрытие перехода
                NewDataRow(9) = "2" 'Признак изменения   -  "" Без изменений. 1-сведения откорректированы пользователем; 2- сведения добавлены пользователем
                NewDataRow(10) = ""
                NewDataRow(11) = "" 'Согласование перехода
                NewDataRow(12) = "" 'Ввод КМГ
                NewDataRow(13) = ""
                NewDataRow(14) = "" 'Нормативы
                t.Rows.Add(NewDataRow) 'Добавляем строку и в основную таблицу
                Первоначальная_База.DataGridView8.DataSource = t

                Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0)) 'Сохраняем
                ' The label and SVOISTVA(св) are set only after Update returns without an error.
                ToolStripLabel1.Text = "Данные добавлены пользователем!"
                SVOISTVA(св) = ToolStripLabel1.Text
            Catch EX As Exception
                ОтменитьДобавление(ComboBox1D, NaimenD, EX)
                GoTo Vihod
            End Try

            ' For the road kind, selecting the new name raises ComboBox1D_SelectedIndexChanged, so
            ' PEREKLD loads the row that was just saved.
            ComboBox1D.SelectedItem = NaimenD
        Catch
        End Try
Vihod:
        ' Reached on success, on every early exit and after a failed save.
        Me.Enabled = True
    End Sub


End Class
