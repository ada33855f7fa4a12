''' <summary>
''' Lets the user map the tab-separated text held in BIG_DATA.BufObmen onto columns of the BIG_DATA
''' grid, then imports it. On load, the cells of the first line become rows of DataGridView1,
''' numbered from 1. The user picks a field name for each row in column 2 or deletes the row with
''' column 3. The mouse-down, dirty-state and value-changed handlers work together so that a pick is
''' committed at once and no field name is held by two rows. ToolStripButton13 then rebuilds
''' DataGridView100 from every non-blank line, routing each cell through the row whose number
''' matches its position, fixes the auto-sized widths and closes the form.
''' </summary>
Public Class BIG_DATA__Буфер
#Region "Открытие клиентского интерфейса"
    Dim stroka As Integer
    ''' <summary>
    ''' Column of the last mouse press on DataGridView1. CellMouseDown sets it, and the dirty-state
    ''' handler reads it to tell that a change came from the field-name column 2.
    ''' </summary>
    Dim colum As Integer
    Private Sub BIGDATA_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The text is split on CR only, so with CRLF line ends each later piece starts with an
            ' LF, which is stripped per cell. If BufObmen is Nothing, Split throws and the outer
            ' empty Catch leaves the grid empty.
            Dim buf_stroki As String() = BIG_DATA.BufObmen.Split(Chr(13)) 'делим по строкам
            Try
                ' Only the first line builds the mapping because of the Exit For at the end of the
                ' body. An empty buffer still yields one empty cell and so one row.
                For qw = 0 To buf_stroki.Length - 1 'проходим по строкам
                    Dim buf_bukvi As String() = buf_stroki(qw).Split(Chr(9)) 'делим по буквам
                    For er = 0 To buf_bukvi.Length - 1 'проходим по ячейкам
                        If buf_bukvi(er).Contains(vbLf) Then buf_bukvi(er) = buf_bukvi(er).Replace(vbLf, "")
                        ' Each cell becomes one row. Column 0 gets RowCount read after the add, so
                        ' numbering starts at 1: cells "A", "B", "C" give rows "1", "2", "3".
                        ' These strings are not renumbered later, so after a deletion the
                        ' remaining numbers still equal the pasted cell positions that the import
                        ' matches with er + 1.
                        DataGridView1.Rows.Add()
                        'добавляем строку номер строки
                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CType(DataGridView1.RowCount, String)
                        'добавляем строку содержимое
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = buf_bukvi(er)
                    Next
                    Exit For 'выходим проходы по строкам т.к. мы засунули в таблицу только одну строку
                Next
            Catch j As Exception
                ' Only errors inside the row loop reach this message; a failure in the split above
                ' goes silently to the outer Catch.
                MessageBox.Show("INPUT ERROR") 'вывод сообщения о неправильном вводе
            End Try
        Catch ex As Exception
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Fires as soon as the value in a cell starts to change. When the last press was in column 2,
    ''' dropping the current cell ends the edit and commits the chosen value. That makes
    ''' CellValueChanged and its duplicate check run at once instead of when the user leaves the
    ''' cell.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Try
            If colum = 2 Then
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' A click in column 2 makes that cell current, starts editing with its text selected,
            ' and sends F4, the key that opens a combo box list.
            If e.ColumnIndex = 2 Then
                DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)
                If DataGridView1.CurrentCell.IsInEditMode = False Then
                    DataGridView1.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
            'Удаление строк
            If e.ColumnIndex = 3 Then
                ' Deleting a row takes that pasted cell out of the mapping, so the import ignores
                ' the cell at that position. The other rows keep their numbers.
                DataGridView1.Rows.RemoveAt(e.RowIndex)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mouse down comes before the click and edit events, so colum already holds the pressed column
    ''' when the dirty-state handler runs.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            stroka = e.RowIndex
            colum = e.ColumnIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps field names unique: after any cell change, every other row whose column 2 equals the
    ''' changed row's column 2 is cleared, so the newest pick wins. Example: row 1 holds "Марка" and
    ''' the user sets row 3 to "Марка", so row 1 becomes empty. Each clearing sets a value and
    ''' raises this event again for that row.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Try
            For i = 0 To DataGridView1.RowCount - 1
                If i <> e.RowIndex Then
                    If DataGridView1.Item(2, i).Value = DataGridView1.Item(2, e.RowIndex).Value Then
                        DataGridView1.Item(2, i).Value = Nothing
                    End If

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the target grid and its menu checks, fills DataGridView100 from the buffer using the
    ''' field names chosen here, fixes the widths and closes this form. If the setup statements
    ''' before the parsing throw, the outer empty Catch skips everything else and the form stays
    ''' open.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton13.Click
        Try
            ' Content-based auto-size is on for these columns only while rows are loaded. The
            ' width block near the end reads the resulting widths and keeps them.
            BIG_DATA.DataGridView100.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells 'автоширина
            BIG_DATA.DataGridView100.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells 'авторизация величины ячейки по размеру значения
            BIG_DATA.DataGridView100.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            BIG_DATA.DataGridView100.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            BIG_DATA.DataGridView100.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            BIG_DATA.DataGridView100.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            BIG_DATA.DataGridView100.Columns(37).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' All existing target rows are dropped, so each import replaces rather than appends.
            BIG_DATA.DataGridView100.RowCount = 0

            ' Column 4 is always shown. The optional columns start hidden and are shown below only
            ' when some mapping row names their field.
            BIG_DATA.DataGridView100.Columns(4).Visible = True
            BIG_DATA.DataGridView100.Columns(5).Visible = False
            BIG_DATA.DataGridView100.Columns(7).Visible = False
            BIG_DATA.DataGridView100.Columns(8).Visible = False
            BIG_DATA.DataGridView100.Columns(34).Visible = False
            BIG_DATA.DataGridView100.Columns(35).Visible = False
            BIG_DATA.DataGridView100.Columns(36).Visible = False
            BIG_DATA.DataGridView100.Columns(37).Visible = False
            BIG_DATA.DataGridView100.Columns(32).Visible = False
            BIG_DATA.DataGridView100.Columns(33).Visible = False
            BIG_DATA.DataGridView100.Columns(38).Visible = False
            BIG_DATA.DataGridView100.Columns(39).Visible = False
            BIG_DATA.DataGridView100.Columns(40).Visible = False

            ' Menu checks are reset the same way: item 36 is checked, and the others are checked
            ' again only by the matching field branches below.
            BIG_DATA.ToolStripMenuItem36.Checked = True
            BIG_DATA.ToolStripMenuItem37.Checked = False
            BIG_DATA.ToolStripMenuItem40.Checked = False
            BIG_DATA.ToolStripMenuItem41.Checked = False
            BIG_DATA.ToolStripMenuItem42.Checked = False
            BIG_DATA.ToolStripMenuItem45.Checked = False
            BIG_DATA.ToolStripMenuItem46.Checked = False
            BIG_DATA.ToolStripMenuItem53.Checked = False
            BIG_DATA.ToolStripMenuItem54.Checked = False
            BIG_DATA.ToolStripMenuItem55.Checked = False


            Try 'попробовать загрузить в программу
                Dim buf_stroki As String() = BIG_DATA.BufObmen.Split(Chr(13)) 'делим строки
                Try
                    For qw = 0 To buf_stroki.Length - 1 'проходим по строкам
                        ' Blank pieces are skipped. For "a\tb\r\n" the split gives "a\tb" and a
                        ' piece holding only an LF, which becomes empty here and adds no row.
                        If (buf_stroki(qw).Replace("& vbLf &", "").Replace(vbLf, "")) <> "" Then
                            Dim buf_bukvi As String() = buf_stroki(qw).Split(Chr(9)) 'делим по буквам
                            ' Every non-blank line becomes one row, the first line included, with
                            ' fixed defaults in columns 0, 42 and 9.
                            BIG_DATA.DataGridView100.Rows.Add() 'добавляем строку в таблицу после заголовка
                            BIG_DATA.DataGridView100.Item(0, BIG_DATA.DataGridView100.RowCount - 1).Value = True 'добавляем  первую колонку
                            BIG_DATA.DataGridView100.Item(42, BIG_DATA.DataGridView100.RowCount - 1).Value = "Добавить"
                            BIG_DATA.DataGridView100.Item(9, BIG_DATA.DataGridView100.RowCount - 1).Value = "Линейная арматура"

                            ' Mapped columns are blanked first, so a field with no chosen source,
                            ' or a cell missing from a short line, reads as an empty string rather
                            ' than Nothing.
                            BIG_DATA.DataGridView100.Item(1, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(2, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(3, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(4, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(5, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(7, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(8, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(34, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(36, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(37, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(32, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(33, BIG_DATA.DataGridView100.RowCount - 1).Value = ""
                            BIG_DATA.DataGridView100.Item(38, BIG_DATA.DataGridView100.RowCount - 1).Value = ""


                            'курс 1 рубль - добавить все в одну строку

                            BIG_DATA.DataGridView100.Item(35, BIG_DATA.DataGridView100.RowCount - 1).Value = "RUB"
                            ' Together with column 35 above, the currency and delivery-term
                            ' columns get defaults even when their fields are not mapped. The
                            ' price and FOB branches below write the same values again.
                            BIG_DATA.DataGridView100.Item(39, BIG_DATA.DataGridView100.RowCount - 1).Value = "RUB"
                            BIG_DATA.DataGridView100.Item(40, BIG_DATA.DataGridView100.RowCount - 1).Value = "FOB"


                            ' Each cell is routed by position: cell er is matched to the mapping
                            ' row whose column 0 reads er + 1. Example: with mapping rows 1 =
                            ' "Марка" and 2 = "Наименование", the line "X\tCable" puts X in column
                            ' 1 and Cable in column 2. Cells with no mapping row, or whose row has
                            ' no field chosen, are dropped.
                            For er = 0 To buf_bukvi.Length - 1 'проходим по ячейкам
                                ' The LF left at the start of each line after the CR split is
                                ' removed here.
                                If buf_bukvi(er).Contains(vbLf) Then buf_bukvi(er) = buf_bukvi(er).Replace(vbLf, "")
                                For zx = 0 To DataGridView1.RowCount - 1
                                    If DataGridView1.Item(0, zx).Value = CType(er + 1, String) Then
                                        If DataGridView1.Item(2, zx).Value = "Марка" Then
                                            BIG_DATA.DataGridView100.Item(1, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Наименование" Then
                                            BIG_DATA.DataGridView100.Item(2, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Поставщик" Then
                                            BIG_DATA.DataGridView100.Item(3, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Описание" Then
                                            BIG_DATA.DataGridView100.Item(4, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        ' Optional fields also make their target column visible
                                        ' and tick the menu item paired with it. As a result, only
                                        ' the mapped optional fields appear in the grid.
                                        If DataGridView1.Item(2, zx).Value = "Артикул" Then
                                            BIG_DATA.DataGridView100.Columns(5).Visible = True
                                            BIG_DATA.ToolStripMenuItem37.Checked = True
                                            BIG_DATA.DataGridView100.Item(5, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Напряжение, кВ" Then
                                            BIG_DATA.DataGridView100.Columns(7).Visible = True
                                            BIG_DATA.ToolStripMenuItem40.Checked = True
                                            BIG_DATA.DataGridView100.Item(7, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "ГОСТ" Then
                                            BIG_DATA.DataGridView100.Columns(8).Visible = True
                                            BIG_DATA.ToolStripMenuItem41.Checked = True
                                            BIG_DATA.DataGridView100.Item(8, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        ' A retail price also shows column 35 and fills it with
                                        ' "RUB" next to the price in column 34.
                                        If DataGridView1.Item(2, zx).Value = "Розничная цена" Then
                                            BIG_DATA.DataGridView100.Columns(34).Visible = True
                                            BIG_DATA.DataGridView100.Columns(35).Visible = True
                                            BIG_DATA.ToolStripMenuItem42.Checked = True
                                            BIG_DATA.DataGridView100.Item(34, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                            BIG_DATA.DataGridView100.Item(35, BIG_DATA.DataGridView100.RowCount - 1).Value = "RUB"
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Масса, г" Then
                                            BIG_DATA.DataGridView100.Columns(36).Visible = True
                                            BIG_DATA.ToolStripMenuItem45.Checked = True
                                            BIG_DATA.DataGridView100.Item(36, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Сечение жилы, мм2" Then
                                            BIG_DATA.DataGridView100.Columns(37).Visible = True
                                            BIG_DATA.ToolStripMenuItem46.Checked = True
                                            BIG_DATA.DataGridView100.Item(37, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Минимальная партия закупки, шт." Then
                                            BIG_DATA.DataGridView100.Columns(32).Visible = True
                                            BIG_DATA.ToolStripMenuItem53.Checked = True
                                            BIG_DATA.DataGridView100.Item(32, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        If DataGridView1.Item(2, zx).Value = "Максимальная партия закупки, шт." Then
                                            BIG_DATA.DataGridView100.Columns(33).Visible = True
                                            BIG_DATA.ToolStripMenuItem54.Checked = True
                                            BIG_DATA.DataGridView100.Item(33, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                        End If
                                        ' Delivery terms fill three columns: the value in 38 plus
                                        ' the fixed "RUB" and "FOB" in 39 and 40.
                                        If DataGridView1.Item(2, zx).Value = "Условия поставки, FOB" Then
                                            BIG_DATA.DataGridView100.Columns(38).Visible = True
                                            BIG_DATA.DataGridView100.Columns(39).Visible = True
                                            BIG_DATA.DataGridView100.Columns(40).Visible = True
                                            BIG_DATA.ToolStripMenuItem55.Checked = True
                                            BIG_DATA.DataGridView100.Item(38, BIG_DATA.DataGridView100.RowCount - 1).Value = buf_bukvi(er)
                                            BIG_DATA.DataGridView100.Item(39, BIG_DATA.DataGridView100.RowCount - 1).Value = "RUB"
                                            BIG_DATA.DataGridView100.Item(40, BIG_DATA.DataGridView100.RowCount - 1).Value = "FOB"
                                        End If

                                        ' Row numbers are distinct, so the search stops at the
                                        ' first match.
                                        Exit For
                                    End If
                                Next
                            Next
                        End If

                    Next
                Catch j As Exception
                    ' Rows added before the failing line stay in the grid, and execution continues
                    ' to the width block and closes the form.
                    MessageBox.Show("INPUT ERROR") 'вывод сообщения о неправильном вводе
                End Try
            Catch ex As Exception
            End Try

            Try 'попробовать загрузить в программу
                ' For each auto-sized column, the width computed from the new content is read,
                ' auto-size is turned off, and that width is set back. The column keeps its fitted
                ' size but no longer resizes itself on later changes.
                Dim shirinaKolonki As Integer = 0
                shirinaKolonki = BIG_DATA.DataGridView100.Columns(1).Width
                'Фикс бага с пропажей первой колонки после экспорта из буфера обмена(видимо из-за настройки BIG_DATA.DataGridView100.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells)
                BIG_DATA.DataGridView100.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                BIG_DATA.DataGridView100.Columns(1).Width = shirinaKolonki

                shirinaKolonki = BIG_DATA.DataGridView100.Columns(2).Width
                BIG_DATA.DataGridView100.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                BIG_DATA.DataGridView100.Columns(2).Width = shirinaKolonki

                shirinaKolonki = BIG_DATA.DataGridView100.Columns(3).Width
                BIG_DATA.DataGridView100.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                BIG_DATA.DataGridView100.Columns(3).Width = shirinaKolonki

                shirinaKolonki = BIG_DATA.DataGridView100.Columns(5).Width
                BIG_DATA.DataGridView100.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                BIG_DATA.DataGridView100.Columns(5).Width = shirinaKolonki

                shirinaKolonki = BIG_DATA.DataGridView100.Columns(7).Width
                BIG_DATA.DataGridView100.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                BIG_DATA.DataGridView100.Columns(7).Width = shirinaKolonki

                shirinaKolonki = BIG_DATA.DataGridView100.Columns(8).Width
                BIG_DATA.DataGridView100.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                BIG_DATA.DataGridView100.Columns(8).Width = shirinaKolonki

                shirinaKolonki = BIG_DATA.DataGridView100.Columns(37).Width
                BIG_DATA.DataGridView100.Columns(37).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                BIG_DATA.DataGridView100.Columns(37).Width = shirinaKolonki

                ' Nothing is left current or selected in the target grid after the import.
                BIG_DATA.DataGridView100.CurrentCell = Nothing
                BIG_DATA.DataGridView100.ClearSelection()
            Catch er As Exception
                'для фикса бага
            End Try


            ' Reached after any import that got past the setup statements, including one that
            ' showed INPUT ERROR.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
