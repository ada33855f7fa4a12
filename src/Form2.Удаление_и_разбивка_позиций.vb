' Handles clicks in a specification grid whose row kinds are told apart only by cell colours:
' yellow in column 1 marks a category header, pink (255,192,192) marks a section in VidSPEC 1, and
' green in column 0 marks a section in VidSPEC 2. A click on the delete column removes one
' position and renumbers its neighbours, or removes a whole category or section after a
' confirmation. The per-pole tables go to a separate routine that deletes a position or a group
' and then renumbers the whole grid. A click on the info column fills the Информация1 form from
' the wire table, or falls back to Form1.INFOKATALOG. A click on the split column replaces an
' assembly row by its parts, looked up in the Каталог table and placed under their category inside
' the section, and then renumbers every row.
Imports DocumentFormat.OpenXml.Bibliography
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is a single CellClick handler for DataGridView13 (and DataGridView130's delete) by column: 12 deletes,
    ''' 8 shows information and 11 splits an assembly. Each block swallows its own exceptions. Exit
    ''' Sub in any block ends the whole handler.
    ''' </summary>
    Private Sub DataGridView13_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView13.CellClick, DataGridView130.CellClick
        'УДАЛЕНИЕ СТРОКИ ИЗ ТАБЛИЦЫ
        Try
            ' A click on a column header has RowIndex -1, so only clicks on data rows of the
            ' delete column reach this branch. VB's And evaluates both sides, which is harmless
            ' here because neither side can throw.
            If e.ColumnIndex = 12 And e.RowIndex >= 0 Then 'если нажата кнопка удаления строки таблицы

                ' The Column 11 visibility check further down sits inside the Else, so for VidSPEC
                ' 3 it is left to Удалить_поопорно, which runs the same check on the grid it is
                ' given.
                If VidSPEC = 3 Then 'монтажные таблицы отдельно
                    Удалить_поопорно(DataGridView130)
                Else
                    ' Holds the number of the deleted row, split into its parts. It becomes the
                    ' first number handed to the rows that move up, and it is incremented after
                    ' each one.
                    Dim i As String()
                    'если удялем строку не по узлу
                    If Me.DataGridView13.Item(1, Me.DataGridView13.CurrentRow.Index).Style.BackColor <> Color.Yellow And Me.DataGridView13.Item(1, Me.DataGridView13.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        ' Captured before RemoveAt. After the removal, this same index addresses
                        ' the row that used to follow, which is where renumbering starts.
                        Dim deletedRow As Integer = Me.DataGridView13.CurrentRow.Index

                        ' For example, "2.3" becomes {"2","3"}. An empty number cell has a Value
                        ' of Nothing, so ToString throws before anything is removed, and the outer
                        ' Catch ends the delete block without a message.
                        i = Me.DataGridView13.Item(0, deletedRow).Value.ToString.Split(".")
                        Me.DataGridView13.Rows.RemoveAt(Me.DataGridView13.CurrentRow.Index)

                        ' Only the rows up to the next category header or section row are
                        ' renumbered. Example: deleting 2.3 from the rows 2.1 to 2.5 turns the
                        ' former 2.4 and 2.5 into 2.3 and 2.4, while rows after the next header
                        ' keep their numbers.
                        For indi As Integer = deletedRow To Me.DataGridView13.Rows.Count - 1
                            If Me.DataGridView13.Item(1, indi).Style.BackColor = Color.Yellow Or Me.DataGridView13.Item(1, indi).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                ' A yellow or pink row in column 1 starts another block, whose
                                ' numbering is independent of the deleted row.
                                Exit For
                            Else
                                ' A number without a dot is treated as a plain counter and shifted
                                ' down by one per row. A non-numeric part makes CInt throw, and
                                ' the outer Catch leaves the remaining rows as they were.
                                If i.Length = 1 Then
                                    Me.DataGridView13.Item(0, indi).Value = i(0)
                                    i(0) = CStr(CInt(i(0)) + 1)
                                End If
                                ' For a two-level number, only the last part moves. The block
                                ' number in i(0) is kept for every row that is renumbered.
                                If i.Length = 2 Then
                                    Me.DataGridView13.Item(0, indi).Value = i(0) & "." & i(1)
                                    i(1) = CStr(CInt(i(1)) + 1)
                                End If
                                ' A three-level number is handled the same way, with only its
                                ' third part stepping.
                                If i.Length = 3 Then
                                    Me.DataGridView13.Item(0, indi).Value = i(0) & "." & i(1) & "." & i(2)
                                    i(2) = CStr(CInt(i(2)) + 1)
                                End If

                            End If

                        Next

                        ' The confirmation toast has its own Try, so a failure to show it cannot
                        ' undo or interrupt the deletion that has already happened.
                        Try
                            Dim toast1 As ToastForm
                            ' Random.Next with equal lower and upper bounds returns that bound, so
                            ' the first argument is always 2000.
                            toast1 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            ' Equal bounds again, so the height is always 100.
                            toast1.Height = rng.Next(100, 100)
                            toast1.Show()

                        Catch ex As Exception 'проверьте правильность названий имен компонентов
                        End Try

                    Else
                        'если удаляем строку по узлу
                        If Me.DataGridView13.Item(1, Me.DataGridView13.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                            'удаляем морду
                            Dim msg1 As String = ""
                            ' Deleting a category header removes the header and all its positions
                            ' down to the next yellow or pink row, so the user is asked first.
                            Dim msg_about As String = ""
                            msg1 = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                            msg_about = "Сообщение"
                            Dim Style4 = MsgBoxStyle.YesNoCancel
                            ' The style is YesNoCancel, so only Yes continues to the removal.
                            ' Every other answer ends the whole handler, which also skips the info
                            ' and split blocks.
                            Dim Response4 = MsgBox(msg1, Style4 + MsgBoxStyle.Question + TopMostMsg, msg_about)
                            If Response4 = MsgBoxResult.No Then Exit Sub
                            If Response4 = MsgBoxResult.Cancel Then Exit Sub
                            If Response4 = MsgBoxResult.Abort Then Exit Sub
                            If Response4 = MsgBoxResult.Ignore Then Exit Sub
                            ' delnom is the header row itself, and the removal range is delnom
                            ' through delnom2.
                            Dim delnom As Integer = Me.DataGridView13.CurrentRow.Index
                            ' delnom2 starts at the clicked row, so a header with no positions
                            ' under it removes only itself.
                            Dim delnom2 As Integer = e.RowIndex
                            'ищим конечную строку 
                            For ti As Integer = delnom + 1 To Me.DataGridView13.Rows.Count - 1
                                If Me.DataGridView13.Item(1, ti).Style.BackColor = Color.Yellow Or Me.DataGridView13.Item(1, ti).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    delnom2 = ti
                                End If
                            Next
                            ' Rows are removed from the bottom up, so the indices of rows not yet
                            ' removed do not shift. Continuing the example, rows 7, 6 and 5 are
                            ' removed in that order.
                            For ti As Integer = delnom2 To delnom Step -1
                                Me.DataGridView13.Rows.RemoveAt(ti)
                            Next
                            ' Nothing is renumbered in this branch, so the numbers after the
                            ' removed block keep their old values until numbering is run again.
                            MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            'если удаляем строку по узлу
                            'удаляем раздел

                            Dim msg1 As String = ""
                            ' The clicked row is a pink section row here, because the outer test
                            ' saw yellow or pink and this is not the yellow case.
                            Dim msg_about As String = ""
                            msg1 = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                            msg_about = "Сообщение"
                            Dim Style4 = MsgBoxStyle.YesNoCancel
                            Dim Response4 = MsgBox(msg1, Style4 + MsgBoxStyle.Question + TopMostMsg, msg_about)
                            If Response4 = MsgBoxResult.No Then Exit Sub
                            If Response4 = MsgBoxResult.Cancel Then Exit Sub
                            If Response4 = MsgBoxResult.Abort Then Exit Sub
                            If Response4 = MsgBoxResult.Ignore Then Exit Sub
                            ' Same range logic as the category case, except for where the scan
                            ' stops.
                            Dim delnom As Integer = Me.DataGridView13.CurrentRow.Index
                            Dim delnom2 As Integer = e.RowIndex
                            'ищим конечную строку 
                            For ti As Integer = delnom + 1 To Me.DataGridView13.Rows.Count - 1
                                ' Only the next pink row ends the scan, so yellow category headers
                                ' inside the section are removed together with their positions.
                                If Me.DataGridView13.Item(1, ti).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    delnom2 = ti
                                End If
                            Next
                            ' Bottom-up removal again keeps the remaining indices valid while rows
                            ' go.
                            For ti As Integer = delnom2 To delnom Step -1
                                Me.DataGridView13.Rows.RemoveAt(ti)
                            Next
                            MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        End If
                    End If
                    'если данных нет, то убираем из таблицы поле для разбивки
                    Try
                        ' Column 11 is hidden first and shown again as soon as any row still holds
                        ' a split string in column 10. This way it disappears when the last
                        ' splittable row is deleted.
                        DataGridView13.Columns(11).Visible = False
                        For item As Integer = 0 To DataGridView13.Rows.Count - 1
                            ' Cells whose Value is Nothing compare equal to "" in late-bound VB
                            ' comparison, so both empty forms count as no data. Exit For stops at
                            ' the first row with data.
                            If DataGridView13.Item(10, item).Value <> "" And DataGridView13.Item(10, item).Value <> Nothing Then
                                DataGridView13.Columns(11).Visible = True
                                Exit For
                            End If
                        Next

                    Catch ex As Exception 'проверьте правильность названий имен компонентов

                    End Try
                End If

            End If
        Catch ex As Exception


        End Try
        'кнопка инфо
        Try
            ' prover becomes 1 only when the wire is found in Провода_Ункомтех. Otherwise the
            ' general catalogue lookup below is used.
            If DataGridView13.CurrentCell.ColumnIndex = 8 Then
                ' Flag checked after the lookup, at the prover = 0 test below.
                Dim prover% = 0
                ' Any failure while filling the info form is swallowed here, so prover keeps its
                ' last value and decides whether the catalogue lookup runs.
                Try
                    'НАЙДЕМ В СПИСКЕ БД ПРОД
                    Информация1.ComboBox2.Items.Clear()
                    Информация1.ComboBox2.Items.Add(DataGridView13.Rows(DataGridView13.CurrentRow.Index).Cells(2).Value)
                    Информация1.ComboBox2.Text = DataGridView13.Rows(DataGridView13.CurrentRow.Index).Cells(2).Value


                    'найдем и обновим информацию
                    Try
                        ' A linear search over Провода_Ункомтех. The first matching row wins
                        ' because of the Exit For after the form is shown.
                        For item2fdsa As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1

                            ' The wire key is columns 1 and 2 of the table joined by a space,
                            ' compared with the text just copied from grid column 2. Grid column 3
                            ' must also equal table column 7, which is shown below as the
                            ' manufacturer. Both must match, so the same mark from two
                            ' manufacturers stays distinct.
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(2).ToString = Информация1.ComboBox2.Text And DataGridView13.Item(3, DataGridView13.CurrentCell.RowIndex).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(7).ToString Then
                                ' Setting the flag before filling the form means that even a
                                ' partly filled form suppresses the catalogue fallback.
                                prover = 1
                                Информация1.RichTextBox1.Text = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(5).ToString
                                Информация1.DataGridView1.Rows.Clear()
                                Информация1.DataGridView1.RowCount = 16

                                Информация1.DataGridView1.Item(0, 0).Value = "Масса провода, кг/км"
                                Информация1.DataGridView1.Item(1, 0).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(4).ToString
                                Информация1.DataGridView1.Item(0, 1).Value = "Наружный диаметр провода, мм"
                                Информация1.DataGridView1.Item(1, 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(3).ToString
                                Информация1.DataGridView1.Item(0, 2).Value = "Завод-изготовитель"
                                Информация1.DataGridView1.Item(1, 2).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(7).ToString
                                Информация1.DataGridView1.Item(0, 3).Value = "Допустимый ток нагрузки, А"
                                Информация1.DataGridView1.Item(1, 3).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(14).ToString
                                Информация1.DataGridView1.Item(0, 4).Value = "Допустимый ток КЗ, кА"
                                Информация1.DataGridView1.Item(1, 4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(17).ToString
                                Информация1.DataGridView1.Item(0, 5).Value = "Удельное активное сопротивление, Ом/км:"
                                Информация1.DataGridView1.Item(1, 5).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(12).ToString
                                Информация1.DataGridView1.Item(0, 6).Value = "Удельное реактивное сопротивление, Ом/км:"
                                Информация1.DataGridView1.Item(1, 6).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(13).ToString
                                Информация1.DataGridView1.Item(0, 7).Value = "Прочность при растяжении жилы, кН:"
                                Информация1.DataGridView1.Item(1, 7).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(8).ToString
                                Информация1.DataGridView1.Item(0, 8).Value = "Максимальная температура эксплуатации, гр.С:"
                                Информация1.DataGridView1.Item(1, 8).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(19).ToString
                                Информация1.DataGridView1.Item(0, 9).Value = "Минимальная температура эксплуатации, гр.С:"
                                Информация1.DataGridView1.Item(1, 9).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(18).ToString
                                Информация1.DataGridView1.Item(0, 10).Value = "Минимальная температура монтажа, гр.С:"
                                Информация1.DataGridView1.Item(1, 10).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(20).ToString
                                Информация1.DataGridView1.Item(0, 15).Value = "ГОСТ:"
                                Информация1.DataGridView1.Item(1, 15).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(16).ToString

                                Информация1.DataGridView1.Item(0, 11).Value = "Количество фазных жил, шт.:"
                                Информация1.DataGridView1.Item(1, 11).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(21).ToString
                                Информация1.DataGridView1.Item(0, 12).Value = "Количество несущих / нулевых жил, шт.:"
                                Информация1.DataGridView1.Item(1, 12).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(22).ToString
                                Информация1.DataGridView1.Item(0, 13).Value = "Модуль упругости, Н/мм²:"
                                Информация1.DataGridView1.Item(1, 13).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(23).ToString
                                Информация1.DataGridView1.Item(0, 14).Value = "Температурный коэффициент линейного расширения, гр.-1:"
                                Информация1.DataGridView1.Item(1, 14).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(24).ToString

                                ' Reads the manufacturer back from the info grid row filled just
                                ' above. PictureBox2 is visible only when that text contains one
                                ' fixed manufacturer name.
                                If Информация1.DataGridView1.Item(1, 2).Value.ToString.Contains("Zalnonix") Then
                                    Информация1.PictureBox2.Visible = True
                                Else
                                    Информация1.PictureBox2.Visible = False
                                End If
                                ' The picture is chosen by the wire type in table column 1. A type
                                ' other than these five leaves whatever image the form already
                                ' showed.
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(1).ToString = "СИП-1" Then : Информация1.PictureBox1.Image = My.Resources.СИП_1 : End If
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(1).ToString = "СИП-2" Then : Информация1.PictureBox1.Image = My.Resources.СИП_2 : End If
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(1).ToString = "СИП-3" Then : Информация1.PictureBox1.Image = My.Resources.СИП_3 : End If
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(1).ToString = "СИП-4" Then : Информация1.PictureBox1.Image = My.Resources.СИП_4 : End If
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(item2fdsa).Item(1).ToString = "АС" Then : Информация1.PictureBox1.Image = My.Resources.Провод_АС : End If

                                Информация1.Show(Me)
                                Информация1.provod = 6
                                ' Stops at the first matching wire, after the form has been shown
                                ' and its provod field set.
                                Exit For
                            End If
                        Next

                    Catch ex As Exception 'проверьте правильность названий имен компонентов
                    End Try


                Catch ex As Exception
                End Try
                ' Reached whenever no wire matched or the wire lookup failed first. The catalogue
                ' is then queried by a "mark manufacturer" string.
                If prover = 0 Then
                    ' When column 2 is blank, the mark is in column 1; the split block below
                    ' writes rows that way when the catalogue has no separate name. Example:
                    ' column 1 "X" and column 3 "Y" give the query "X Y".
                    If DataGridView13.Item(2, DataGridView13.CurrentCell.RowIndex).Value <> "" Then
                        Form1.INFOKATALOG(CStr(DataGridView13.Item(2, DataGridView13.CurrentCell.RowIndex).Value + " " + DataGridView13.Item(3, DataGridView13.CurrentCell.RowIndex).Value))
                    Else
                        Form1.INFOKATALOG(CStr(DataGridView13.Item(1, DataGridView13.CurrentCell.RowIndex).Value + " " + DataGridView13.Item(3, DataGridView13.CurrentCell.RowIndex).Value))
                    End If
                End If
            End If
        Catch ex As Exception


        End Try

        'РАЗБИВКА СТРОКИ НА НЕСКОЛЬКО
        Try
            ' Only rows with a split string reach the split; the Exit Sub below returns at once
            ' for a row without one.
            If DataGridView13.CurrentCell.ColumnIndex = 11 Then
                ' Ending the handler here is harmless because this is the last block.
                If DataGridView13.Item(10, e.RowIndex).Value = "" Or DataGridView13.Item(10, e.RowIndex).Value = Nothing Then Exit Sub
                Dim msg1 As String = ""
                Dim msg_about As String = ""
                ' Column 0 holds the position number, so the prompt names the assembly by its
                ' number.
                msg1 = "Вы уверены, что хотитете разбить узел №" + DataGridView13.Item(0, e.RowIndex).Value + "???"
                msg_about = "Сообщение"
                Dim Style4 = MsgBoxStyle.YesNoCancel
                Dim Response4 = MsgBox(msg1, Style4 + MsgBoxStyle.Question + TopMostMsg, msg_about)
                ' No and Cancel fall past the End If to the end of the handler, so nothing is
                ' changed.
                If Response4 = MsgBoxResult.Yes Then    ' User chose Yes.


                    ' Column 10 lists the assembly's parts separated by "^". Each part is split
                    ' further on "*" below.
                    Dim masRazbiv As String() = DataGridView13.Item(10, e.RowIndex).Value.ToString.Split("^")
                    ' The assembly's own quantity, which every part's quantity is multiplied from.
                    Dim obem As Double = DataGridView13.Item(5, e.RowIndex).Value
                    ' Clearing the selection first means that, at the end, exactly the rows
                    ' touched by this split are selected, because each placement selects its
                    ' target row and nothing clears those selections in between.
                    DataGridView13.ClearSelection()
                    ' yy ends as the nearest green section row at or above the assembly, or 0 when
                    ' there is none. Only the VidSPEC 2 placement uses it.
                    Dim yy% = 0
                    Dim delnom As Integer
                    'узнаем строку начала раздела
                    For ti As Integer = e.RowIndex To 0 Step -1
                        ' A green colour in column 0 marks a section in VidSPEC 2. VidSPEC 1 finds
                        ' its section separately, through pink rows.
                        If DataGridView13.Item(0, ti).Style.BackColor = Color.Green Then
                            yy = ti
                            Exit For
                        End If
                    Next

                    ' delnom is the row just above the removed assembly (row 0 when the assembly
                    ' is first). Each part's placement search below starts from that position.
                    delnom = Math.Max(e.RowIndex - 1, 0)
                    ' The assembly row is removed before any part is placed, so rows inserted at
                    ' its old place close the gap.
                    DataGridView13.Rows.RemoveAt(e.RowIndex)

                    ' Set to 1 after each part is placed.
                    Dim proveryem As Integer = 0
                    ' Parts whose placing failed, one a line.
                    Dim neRazmesheny As String = ""
                    ' One pass per part. Each part is looked up and placed on its own, so one part
                    ' that fails does not stop the others.
                    For ji As Integer = 0 To masRazbiv.Length - 1
                        ' Element 0 is the catalogue key "mark manufacturer". With exactly three
                        ' elements, element 1 is a multiplier. Example: "A B*2*x" places "A B"
                        ' with factor 2, while "A B" alone keeps factor 1.
                        Dim masRazbiv2 As String() = masRazbiv(ji).Split("*")

                        Dim masRazbiv2chislo As Double = 1
                        If masRazbiv2.Length = 3 Then masRazbiv2chislo = CDbl(masRazbiv2(1))
                        ' Each part's search restarts from the same position, because earlier
                        ' placements move the current cell.
                        DataGridView13.CurrentCell = DataGridView13.Item(0, delnom)
                        ' Becomes 1 only when an existing row for the same part is reused, which
                        ' makes the quantity be added instead of overwritten.
                        Dim rowFound As Integer = 0
                        Try
                            ' The first catalogue row whose column 1 and column 10, joined by a
                            ' space, equal the key is used. A key with no match places nothing and
                            ' is not listed in neRazmesheny, which only collects exceptions.
                            For n As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                If masRazbiv2(0) = Form1.Database1DataSet1.Каталог.Rows(n).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(n).Item(10) Then
                                    ' -1 means no target row has been chosen yet. The insert paths
                                    ' test it before creating rows.
                                    Dim targetRow As Integer = -1
                                    ' VidSPEC 1 sections are marked by pink in column 0, and
                                    ' existing rows of the same part are reused.
                                    If VidSPEC = 1 Then
                                        Try
                                            Try
                                                ' Walks up from the row above the removed assembly
                                                ' to the nearest pink section row. It settles on row
                                                ' 0 when no section lies above.
                                                Dim iy As Integer = 0
                                                iy = DataGridView13.CurrentCell.RowIndex
                                                For tyu As Integer = iy To 0 Step -1
                                                    If DataGridView13.Item(0, tyu).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                        DataGridView13.CurrentCell = DataGridView13.Item(0, tyu)
                                                        Exit For
                                                    Else
                                                        If tyu = 0 Then
                                                            DataGridView13.CurrentCell = DataGridView13.Item(0, tyu)
                                                        End If
                                                    End If

                                                Next
                                            Catch
                                                ' If the walk throws, the search falls back to the
                                                ' top of the grid.
                                                DataGridView13.CurrentCell = DataGridView13.Item(0, 0)
                                            End Try

                                            ' Scan the section for a row whose columns 2 and 3
                                            ' match the catalogue part. If one is found, it is
                                            ' reused (rowFound = 1) and its quantity is increased.
                                            For iii As Integer = DataGridView13.CurrentCell.RowIndex + 1 To DataGridView13.RowCount - 1
                                                ' A failed comparison, for example on a DBNull cell,
                                                ' is swallowed, so that row is simply treated as a
                                                ' non-match.
                                                Try
                                                    Dim marka As String = ""
                                                    Dim izgotovitel As String = ""
                                                    marka = Form1.Database1DataSet1.Каталог.Rows(n).Item(1)
                                                    izgotovitel = Form1.Database1DataSet1.Каталог.Rows(n).Item(10)

                                                    ' The reuse test compares grid column 2 with the
                                                    ' catalogue mark. Rows written with the mark in
                                                    ' column 1, because the catalogue had no name, are
                                                    ' never reused and get a new row instead.
                                                    If DataGridView13.Item(2, iii).Value = marka And DataGridView13.Item(3, iii).Value = izgotovitel Then
                                                        targetRow = iii
                                                        DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                        rowFound = 1
                                                        ' GoTo leaves both the loop and the Try and goes
                                                        ' straight to filling the target row.
                                                        GoTo promejytok

                                                    End If
                                                Catch
                                                End Try


                                                ' Reaching the next pink row means the section holds
                                                ' no header for this part's category. A new row is
                                                ' therefore inserted just before that section row.
                                                If DataGridView13.Item(0, iii).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                    If targetRow = -1 Then
                                                        Dim inf As Integer = iii
                                                        ' CheckBox2 decides whether the new row gets a
                                                        ' yellow category header, named from catalogue
                                                        ' column 6, above it.
                                                        If CheckBox2.Checked = True Then
                                                            ' Inserting at iii pushes the pink section row down
                                                            ' by one. The header takes its place at index inf.
                                                            DataGridView13.Rows.Insert(iii, New Object() {})

                                                            DataGridView13.Item(1, inf).Style.BackColor = Color.Yellow
                                                            DataGridView13.Item(1, inf).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(6)
                                                            DataGridView13.Item(1, inf).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                            DataGridView13.Item(8, inf).Value = DBNull.Value
                                                            DataGridView13.Item(11, inf).Value = DBNull.Value
                                                            ' The header number set here is only provisional,
                                                            ' because the full renumbering after all parts
                                                            ' overwrites every number.
                                                            If DataGridView13.RowCount = 1 Then
                                                                DataGridView13.Item(0, DataGridView13.RowCount - 1).Value = "1"
                                                            Else
                                                                Dim masStr As String()
                                                                Dim currPoz As String = ""

                                                                masStr = DataGridView13.Item(0, inf - 1).Value.ToString.Split(".")

                                                                If masStr.Length = 2 Then
                                                                    ' The previous row's number "N.M" gives the header
                                                                    ' N+1, since the string plus 1 is added numerically.
                                                                    ' Example: "3.4" gives "4". Any other form of number
                                                                    ' leaves the header blank.
                                                                    DataGridView13.Item(0, inf).Value = CStr(CInt(masStr(0) + 1))
                                                                Else
                                                                End If
                                                            End If
                                                            ' The part goes into a blank row right under the new
                                                            ' header.
                                                            DataGridView13.Rows.Insert(inf + 1, New Object() {})
                                                            targetRow = inf + 1

                                                        Else

                                                            ' Without a header, the part row alone is inserted
                                                            ' before the next section row.
                                                            DataGridView13.Rows.Insert(inf, New Object() {})
                                                            targetRow = inf


                                                        End If

                                                        DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                        GoTo promejytok
                                                    End If
                                                End If
                                                ' The loop bound was fixed when the For began, so
                                                ' this is the last row that existed before any
                                                ' insertion. Reaching it without a section break
                                                ' means the part is appended at the end of the grid.
                                                If iii = DataGridView13.RowCount - 1 Then
                                                    If CheckBox2.Checked = True Then
                                                        ' A header is appended first when CheckBox2 is
                                                        ' checked, and is numbered from the row above it.
                                                        DataGridView13.Rows.Add()

                                                        DataGridView13.Item(1, DataGridView13.RowCount - 1).Style.BackColor = Color.Yellow
                                                        DataGridView13.Item(1, DataGridView13.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(6)
                                                        DataGridView13.Item(1, DataGridView13.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                        DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                        DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                        If DataGridView13.RowCount = 1 Then
                                                            DataGridView13.Item(0, DataGridView13.RowCount - 1).Value = "1"
                                                        Else
                                                            Dim masStr As String()
                                                            Dim currPoz As String = ""

                                                            ' The header stays unnumbered when the row above has
                                                            ' no number.
                                                            If DataGridView13.Item(0, DataGridView13.RowCount - 2).Value <> Nothing Then
                                                                masStr = DataGridView13.Item(0, DataGridView13.RowCount - 2).Value.ToString.Split(".")

                                                                If masStr.Length = 2 Then
                                                                    DataGridView13.Item(0, DataGridView13.RowCount - 1).Value = CStr(CInt(masStr(0) + 1))
                                                                Else
                                                                End If
                                                            End If
                                                        End If

                                                    End If
                                                    ' The part row always goes after the optional
                                                    ' header. With targetRow set, the loop ends and
                                                    ' control falls through to the fill below.
                                                    DataGridView13.Rows.Add()
                                                    targetRow = DataGridView13.RowCount - 1
                                                    DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                End If
                                                ' This row is already the yellow header of the
                                                ' part's category. Below it, the code either reuses
                                                ' a row of the same part or inserts a new row at the
                                                ' end of the category.
                                                If DataGridView13.Item(1, iii).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(6) And DataGridView13.Item(1, iii).Style.BackColor = Color.Yellow Then
                                                    ' Scans the category's rows for a matching mark and
                                                    ' manufacturer, which is the same reuse test as
                                                    ' above.
                                                    For ik As Integer = iii + 1 To DataGridView13.RowCount - 1
                                                        Try
                                                            Dim marka As String = ""
                                                            Dim izgotovitel As String = ""
                                                            marka = Form1.Database1DataSet1.Каталог.Rows(n).Item(1)
                                                            izgotovitel = Form1.Database1DataSet1.Каталог.Rows(n).Item(10)

                                                            If DataGridView13.Item(2, ik).Value = marka And DataGridView13.Item(3, ik).Value = izgotovitel Then
                                                                targetRow = ik
                                                                DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                                rowFound = 1
                                                                GoTo promejytok

                                                            End If
                                                        Catch
                                                        End Try
                                                        ' Without a match, a new row is inserted just before
                                                        ' the next category header or section row, so the
                                                        ' part stays inside its category.
                                                        If rowFound = 0 Then
                                                            If DataGridView13.Item(1, ik).Style.BackColor = Color.Yellow Or DataGridView13.Item(0, ik).Style.BackColor = Color.FromArgb(255, 192, 192) Then

                                                                DataGridView13.Rows.Insert(ik, New Object() {})
                                                                targetRow = ik
                                                                DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                    ' The category runs to the end of the grid, so the
                                                    ' part is appended.
                                                    If targetRow = -1 Then
                                                        DataGridView13.Rows.Add()
                                                        targetRow = DataGridView13.RowCount - 1
                                                        DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                    End If
                                                    ' The category was handled, so the section scan
                                                    ' stops and control reaches the fill below.
                                                    Exit For


                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' VidSPEC 2: sections are marked by green in column 0 and the
                                    ' scan starts after yy. There is no search for an existing
                                    ' row, so rowFound stays 0 and the quantity is always assigned,
                                    ' never added. A category header is created whatever CheckBox2
                                    ' says.
                                    If VidSPEC = 2 Then
                                        ' Exceptions in this placement are swallowed, and control
                                        ' still reaches the fill below with whatever targetRow
                                        ' holds.
                                        Try

                                            ' Scanning starts after the section row found earlier,
                                            ' or at row 1 when yy stayed 0.
                                            For iii As Integer = yy + 1 To DataGridView13.RowCount - 1

                                                ' The next green row ends the assembly's section. A
                                                ' header and a blank part row are inserted before
                                                ' it.
                                                If DataGridView13.Item(0, iii).Style.BackColor = Color.Green Then
                                                    If targetRow = -1 Then
                                                        Dim headerRow As Integer = iii
                                                        DataGridView13.Rows.Insert(iii, New Object() {})

                                                        ' Unlike VidSPEC 1, the header's alignment is not
                                                        ' set here.
                                                        DataGridView13.Item(1, headerRow).Style.BackColor = Color.Yellow
                                                        DataGridView13.Item(1, headerRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(6)
                                                        DataGridView13.Item(8, headerRow).Value = DBNull.Value
                                                        DataGridView13.Item(11, headerRow).Value = DBNull.Value
                                                        If DataGridView13.RowCount = 1 Then
                                                            DataGridView13.Item(0, DataGridView13.RowCount - 1).Value = "1"
                                                        Else
                                                            Dim masStr As String()
                                                            Dim currPoz As String = ""

                                                            masStr = DataGridView13.Item(0, headerRow - 1).Value.ToString.Split(".")

                                                            If masStr.Length = 2 Then
                                                                ' Numbered provisionally from the previous "N.M"
                                                                ' row, as in VidSPEC 1. The full renumbering
                                                                ' replaces it.
                                                                DataGridView13.Item(0, headerRow).Value = CStr(CInt(masStr(0) + 1))
                                                            Else
                                                            End If
                                                        End If
                                                        DataGridView13.Rows.Insert(headerRow + 1, New Object() {})
                                                        targetRow = headerRow + 1


                                                        DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                        GoTo promejytok
                                                    End If
                                                End If
                                                ' At the last row that existed when the scan began,
                                                ' a header and a part row are appended at the end of
                                                ' the grid.
                                                If iii = DataGridView13.RowCount - 1 Then

                                                    DataGridView13.Rows.Add()

                                                    DataGridView13.Item(1, DataGridView13.RowCount - 1).Style.BackColor = Color.Yellow
                                                    DataGridView13.Item(1, DataGridView13.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(6)
                                                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                                    If DataGridView13.RowCount = 1 Then
                                                        DataGridView13.Item(0, DataGridView13.RowCount - 1).Value = "1"
                                                    Else
                                                        Dim masStr As String()
                                                        Dim currPoz As String = ""

                                                        masStr = DataGridView13.Item(0, DataGridView13.RowCount - 2).Value.ToString.Split(".")

                                                        If masStr.Length = 2 Then
                                                            DataGridView13.Item(0, DataGridView13.RowCount - 1).Value = CStr(CInt(masStr(0) + 1))
                                                        Else
                                                        End If
                                                    End If
                                                    DataGridView13.Rows.Add()
                                                    targetRow = DataGridView13.RowCount - 1
                                                    DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                End If
                                                ' The category header already exists. The new part
                                                ' row goes before the next yellow header or green
                                                ' section row, or at the end of the grid.
                                                If DataGridView13.Item(1, iii).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(6) And DataGridView13.Item(1, iii).Style.BackColor = Color.Yellow Then
                                                    For ik1 As Integer = iii + 1 To DataGridView13.RowCount - 1

                                                        If DataGridView13.Item(1, ik1).Style.BackColor = Color.Yellow Or DataGridView13.Item(0, ik1).Style.BackColor = Color.Green Then
                                                            DataGridView13.Rows.Insert(ik1, New Object() {})
                                                            targetRow = ik1
                                                            DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)

                                                            Exit For
                                                        End If

                                                    Next
                                                    If targetRow = -1 Then
                                                        DataGridView13.Rows.Add()
                                                        targetRow = DataGridView13.RowCount - 1
                                                        DataGridView13.CurrentCell = DataGridView13.Item(1, targetRow)
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    End If
' Every placement path arrives here with targetRow set to the row that will receive the catalogue data.
promejytok:
                                    ' targetRow stays selected, together with the rows of the
                                    ' earlier parts.
                                    DataGridView13.Rows.Item(targetRow).Selected = True


                                    ' When the catalogue has a name in column 2, the name goes to
                                    ' grid column 1 and the mark to column 2. Otherwise the mark
                                    ' goes to column 1 and column 2 stays blank, which is the
                                    ' layout the info fallback also handles.
                                    If Form1.Database1DataSet1.Каталог.Rows(n).Item(2).ToString <> "" Then
                                        DataGridView13.Item(1, targetRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(2)
                                        DataGridView13.Item(2, targetRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(1)
                                    Else
                                        DataGridView13.Item(1, targetRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(1)
                                        DataGridView13.Item(2, targetRow).Value = ""
                                    End If
                                    ' The manufacturer goes to column 3, the second half of the
                                    ' catalogue key.
                                    DataGridView13.Item(3, targetRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(10)
                                    ' The catalogue unit is shown with superscripts, so "м2"
                                    ' becomes "м²" and "м3" becomes "м³".
                                    DataGridView13.Item(4, targetRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(13).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                    If rowFound = 0 Then
                                        ' Example: assembly quantity 5 and multiplier 2 give "10"
                                        ' in a new row.
                                        DataGridView13.Item(5, targetRow).Value = CStr(obem * masRazbiv2chislo)
                                    Else
                                        ' A reused row gets the product added to its quantity.
                                        ' Example: an existing 3 plus 5 × 2 gives 13.
                                        DataGridView13.Item(5, targetRow).Value = CDbl(DataGridView13.Item(5, targetRow).Value) + CDbl(CStr(obem * masRazbiv2chislo))
                                    End If
                                    Try
                                        ' Catalogue column 4 is divided by 1000 and formatted with
                                        ' three decimals. Example: 1250 gives "1.250", with the
                                        ' culture's decimal separator. A value that cannot be
                                        ' converted leaves the cell as it was.
                                        DataGridView13.Item(6, targetRow).Value = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(n).Item(4)) / 1000, "0.000")
                                    Catch

                                    End Try
                                    DataGridView13.Item(7, targetRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(12)
                                    ' Cleared first so that a reused row does not keep an old
                                    ' value when the catalogue has none.
                                    DataGridView13.Item(9, targetRow).Value = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(n).Item(21) IsNot DBNull.Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(n).Item(21) <> "" Then
                                            Dim mas As String() = Form1.Database1DataSet1.Каталог.Rows(n).Item(21).ToString.Split("^")
                                            ' Only the first "^"-separated segment of catalogue
                                            ' column 21 is shown.
                                            DataGridView13.Item(9, targetRow).Value = mas(0)
                                        End If
                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(n).Item(20) IsNot DBNull.Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(n).Item(20) = "" Then
                                            DataGridView13.Item(10, targetRow).Value = ""
                                            DataGridView13.Item(11, targetRow).Value = DBNull.Value
                                        Else
                                            ' The part receives its own split string, so it can
                                            ' itself be split with another click on column 11.
                                            DataGridView13.Item(10, targetRow).Value = Form1.Database1DataSet1.Каталог.Rows(n).Item(20)
                                        End If
                                    Else
                                        ' A DBNull catalogue value is handled like an empty one:
                                        ' no split string and an empty button cell.
                                        DataGridView13.Item(10, targetRow).Value = ""
                                        DataGridView13.Item(11, targetRow).Value = DBNull.Value
                                    End If

                                    Try


                                        ' Column 11 is only switched on here. The hide-then-show
                                        ' pass after all parts decides its final state.
                                        For item2fd As Integer = 0 To DataGridView13.Rows.Count - 1

                                            If DataGridView13.Item(10, item2fd).Value <> "" And DataGridView13.Item(10, item2fd).Value <> Nothing Then
                                                DataGridView13.Columns(11).Visible = True
                                                Exit For
                                            End If
                                        Next

                                    Catch ex As Exception

                                    End Try

                                    ' Strips trailing zeros, and then a trailing separator, from
                                    ' the formatted value. Example: "1.250" becomes "1.25" and
                                    ' "2.000" becomes "2".
                                    Try
                                        Dim vesText As String = ""
                                        vesText = DataGridView13.Item(6, targetRow).Value
                                        If vesText = Nothing Or vesText = "" Then
                                        Else
                                            For item As Integer = vesText.Length - 1 To 0 Step -1
                                                If vesText(item) = "0" Then
                                                    vesText = vesText.Substring(0, vesText.Length - 1)
                                                    ' Setting item to the new length makes the loop's
                                                    ' decrement point it at the new last character.
                                                    item = vesText.Length
                                                Else
                                                    ' The first non-zero character ends the trim, and a
                                                    ' separator left at the end is dropped with it.
                                                    If vesText(item) = "," Or vesText(item) = "." Then vesText = vesText.Substring(0, vesText.Length - 1)
                                                    Exit For
                                                End If
                                            Next
                                            DataGridView13.Item(6, targetRow).Value = vesText
                                        End If

                                    Catch
                                    End Try
                                    ' The part has been placed from the first matching catalogue
                                    ' row, so the catalogue search ends.
                                    proveryem = 1
                                    Exit For
                                End If
                            Next
                        Catch
                            ' Only exceptions not already swallowed by the inner Try blocks reach
                            ' here. The failing key is added on its own line for the final
                            ' message.
                            neRazmesheny = neRazmesheny & vbCrLf & masRazbiv2(0)
                        End Try

                    Next
                    ' Full renumbering uses the same scheme as in the monitoring-table branch:
                    ' section rows (green, or pink in VidSPEC 1) are blank, yellow rows get N, and
                    ' other rows get N.M.
                    Try
                        ' uu2 is the next header number and uu3 the next member number within the
                        ' current header.
                        Dim uu2% = 1
                        Dim uu3% = 1
                        For item As Integer = 0 To DataGridView13.RowCount - 1
                            ' Colours are read from column 0 here, so a section row counts as a
                            ' section only when column 0 carries the green or pink.
                            If DataGridView13.Item(0, item).Style.BackColor <> Color.Green And DataGridView13.Item(0, item).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                If DataGridView13.Item(1, item).Style.BackColor = Color.Yellow Then
                                    DataGridView13.Item(0, item).Value = CStr(uu2)
                                    uu2 += 1
                                    uu3 = 1
                                Else
                                    ' Rows before the first yellow header get block 0. Example: a
                                    ' plain row at the top becomes "0.1".
                                    DataGridView13.Item(0, item).Value = CStr(uu2 - 1) & "." & CStr(uu3)
                                    uu3 += 1
                                End If
                            Else
                                ' Section rows carry no number and do not reset either counter.
                                DataGridView13.Item(0, item).Value = ""
                            End If



                        Next
                    Catch ex As Exception 'проверьте правильность названий имен компонентов
                    End Try

                    Try
                        ' Runs after every part has been placed, so the removed assembly's split
                        ' string no longer counts.
                        DataGridView13.Columns(11).Visible = False
                        For item As Integer = 0 To DataGridView13.Rows.Count - 1
                            If DataGridView13.Item(10, item).Value <> "" And DataGridView13.Item(10, item).Value <> Nothing Then
                                DataGridView13.Columns(11).Visible = True
                                Exit For
                            End If
                        Next

                    Catch ex As Exception 'проверьте правильность названий имен компонентов

                    End Try
                    ' A part that could not be placed is named, and the split is not reported as done.
                    If neRazmesheny <> "" Then MsgBox("Не размещены позиции узла:" & neRazmesheny, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                    ' Reached only when every part either was placed or had no catalogue match.
                    Try
                        Dim toast1 As ToastForm
                        ' Equal bounds again, so the values are fixed at 2000 and 100, the same as
                        ' the delete toast.
                        toast1 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                        toast1.Height = rng.Next(100, 100)
                        toast1.Show()

                    Catch ex As Exception 'проверьте правильность названий имен компонентов
                    End Try

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Delete button of a per-pole list (DataGridView130, DataGridView500): its position ("N.M"), or the whole group
    ''' after asking, then numbered again.
    ''' </summary>
    Sub Удалить_поопорно(DataGridView130 As DataGridView)
                    ' Works only on the grid passed in. The parameter name hides the form's field
                    ' of the same name.
                    Dim i As String()
                    Dim itt = -1
                    ' The row to delete is the current row of the given grid, not e.RowIndex, so
                    ' CurrentRow must already be set.
                    itt = DataGridView130.CurrentRow.Index

                    ' A null number makes ToString throw. This routine has no outer Try, so the
                    ' exception reaches the caller's Catch.
                    i = DataGridView130.Item(0, itt).Value.ToString.Split(".")
                    ' A two-part number "N.M" marks a position inside a group. Any other form,
                    ' including the empty number of a section row, is treated as a group header.
                    If i.Length = 2 Then
                        'удаляем строку
                        DataGridView130.Rows.RemoveAt(itt)

                        ' Only the rest of the same group is renumbered, by decrementing M.
                        ' Example: deleting 3.2 from 3.1 to 3.4 turns 3.3 and 3.4 into 3.2 and
                        ' 3.3.
                        For ii = itt To DataGridView130.Rows.Count - 1
                            'перенумеруем строки
                            i = DataGridView130.Item(0, ii).Value.ToString.Split(".")
                            ' The next header, a number without a dot, ends the group.
                            If i.Length = 1 Then Exit For
                            ' Subtracting 1 from the string converts it to a number.
                            DataGridView130.Item(0, ii).Value = i(0) & "." & CStr(CInt(i(1) - 1))
                        Next
                    Else
                        'удаляем строку


                        Dim msg1 As String = ""
                        ' Deleting a header removes all its members, so the user must confirm.
                        Dim msg_about As String = ""
                        msg1 = "Вы уверены, что хотите удалить всю группу из ТАБЛИЦЫ???"
                        msg_about = "Сообщение"
                        Dim Style4 = MsgBoxStyle.YesNoCancel
                        ' Only Yes continues to the removal. Every other answer ends this routine
                        ' and leaves the grid unchanged.
                        Dim Response4 = MsgBox(msg1, Style4 + MsgBoxStyle.Question + TopMostMsg, msg_about)
                        If Response4 = MsgBoxResult.No Then Exit Sub
                        If Response4 = MsgBoxResult.Cancel Then Exit Sub
                        If Response4 = MsgBoxResult.Abort Then Exit Sub
                        If Response4 = MsgBoxResult.Ignore Then Exit Sub
                        ' The header is removed first, so its first member moves up to index itt.
                        DataGridView130.Rows.RemoveAt(itt)
                        ' Members are removed one at a time at the same index until a number
                        ' without a dot, the next header, appears there.
                        For ii = itt To DataGridView130.Rows.Count - 1
                            i = DataGridView130.Item(0, ii).Value.ToString.Split(".")
                            If i.Length = 1 Then
                                itt = ii
                                Exit For
                            End If
                            ' Removing the row shifts the next one into index ii.
                            DataGridView130.Rows.RemoveAt(ii)
                            ' Cancels the loop's increment, so the row that just moved up into ii
                            ' is examined next.
                            ii = ii - 1
                        Next
                        'перенумеруем строки
                        Try
                            ' Full renumbering. Green or pink in column 0 marks a section row,
                            ' which gets an empty number. Yellow in column 1 marks a group header, which gets
                            ' N and resets the member counter. For example, yellow, plain, plain,
                            ' yellow, plain become 1, 1.1, 1.2, 2, 2.1.
                            Dim yy% = 1
                            ' Member counter within the current group, reset at each header.
                            Dim yy2% = 1
                            For item As Integer = 0 To DataGridView130.RowCount - 1
                                With DataGridView130

                                    ' A row coloured green or pink in column 0 is treated as a
                                    ' section and gets no number.
                                    If DataGridView130.Item(0, item).Style.BackColor <> Color.Green And DataGridView130.Item(0, item).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                        If DataGridView130.Item(1, item).Style.BackColor = Color.Yellow Then
                                            DataGridView130.Item(0, item).Value = CStr(yy)
                                            yy += 1
                                            yy2 = 1
                                        Else
                                            DataGridView130.Item(0, item).Value = CStr(yy - 1) & "." & CStr(yy2)
                                            yy2 += 1
                                        End If
                                    Else
                                        ' Section rows keep an empty number and leave both
                                        ' counters untouched.
                                        DataGridView130.Item(0, item).Value = ""
                                    End If
                                End With

                            Next

                        Catch ex As Exception 'проверьте правильность названий имен компонентов
                        End Try
                    End If

                    'если данных нет, то убираем из таблицы поле для разбивки
                    Try
                        ' Same rule as for the main grid: column 11 is shown only while some row
                        ' still has a split string in column 10.
                        DataGridView130.Columns(11).Visible = False
                        For item As Integer = 0 To DataGridView130.Rows.Count - 1
                            ' Empty strings and Nothing both count as having no split string, and
                            ' the first row that has one ends the scan.
                            If DataGridView130.Item(10, item).Value <> "" And DataGridView130.Item(10, item).Value <> Nothing Then
                                DataGridView130.Columns(11).Visible = True
                                Exit For
                            End If
                        Next

                    Catch ex As Exception 'проверьте правильность названий имен компонентов

                    End Try
    End Sub


End Class
