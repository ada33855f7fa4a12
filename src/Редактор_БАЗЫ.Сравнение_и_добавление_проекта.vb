' Handles clicks in DataGridView10, the grid of remote typical projects, and either compares a
' project with its local twin in DataGridView1 or imports it into the local dataset. A click in
' column 10 fills the two grids of Редактор_БАЗЫ_Info: the remote side always, and the local side
' only when a local project has the same code, with each of the six fields marked equal or not. A
' click in column 11 on a row with status "2" runs the import in a fixed order: the project row,
' then wires, then poles with the posts and fittings they list, each table written by its
' TableAdapter before its grid is redrawn. Status lives in cell tags as "0" (differs), "1"
' (matches) or "2" (new), each with its own icon and colours, and each stage snapshots its grid's
' tags before adding rows and writes them back after the save. Imported remote rows are switched
' to "1", which keeps a later click from importing them again, and the toolbar shows a text box
' during the import and is reset after every click.
Imports System.Windows.Forms.ListView
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Редактор_БАЗЫ
    Inherits Form

    '______________________________________________________________________________________
    'ПОИСК В ТАБЛИЦЕ ТИПОВЫЕ ПРОЕКТЫ

    Private Sub DataGridView10_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellClick
        'кнопка посмотреть
        Try


            ' View button. Setting RowCount to 0 and then 6 drops the old rows, so colours,
            ' tooltips and icons from the last project shown do not carry over. By default only
            ' the remote side is shown, in a narrow window.
            If e.ColumnIndex = 10 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 6
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 6

                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 200

                Редактор_БАЗЫ_Info.DataGridView2(1, 0).Value = "Шифр проекта"
                Редактор_БАЗЫ_Info.DataGridView2(0, 0).Value = DataGridView10(2, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2(1, 1).Value = "Описание проекта"
                Редактор_БАЗЫ_Info.DataGridView2(0, 1).Value = DataGridView10(3, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2(1, 2).Value = "Категория проекта"
                Редактор_БАЗЫ_Info.DataGridView2(0, 2).Value = DataGridView10(4, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2(1, 3).Value = "Тяжение, кН"
                Редактор_БАЗЫ_Info.DataGridView2(0, 3).Value = DataGridView10(5, e.RowIndex).Value.ToString.Replace("*", "ц. -").Replace("^", "; ")

                Редактор_БАЗЫ_Info.DataGridView2(1, 4).Value = "Список проводов"
                Редактор_БАЗЫ_Info.DataGridView2(0, 4).Value = "наведите на ячейку мышь..."
                Редактор_БАЗЫ_Info.DataGridView2(0, 4).ToolTipText = DataGridView10(0, e.RowIndex).Tag.ToString.Replace("^", vbCr).Replace("#", " ")

                Редактор_БАЗЫ_Info.DataGridView2(1, 5).Value = "Список опор"
                Редактор_БАЗЫ_Info.DataGridView2(0, 5).Value = "наведите на ячейку мышь..."
                ' Column 1 tag holds the pole list, and an empty list shows a note instead. The
                ' wire list from column 0 shows "^" as line breaks and "#" as spaces.
                If DataGridView10(1, e.RowIndex).Tag = "" Then
                    Редактор_БАЗЫ_Info.DataGridView2(0, 5).ToolTipText = "В типовом проекте нет опор!"
                Else
                    Редактор_БАЗЫ_Info.DataGridView2(0, 5).ToolTipText = DataGridView10(1, e.RowIndex).Tag.ToString.Replace("^", vbCr)
                End If


                ' The local side opens only when a local project has the same code in column 2.
                ' The first such row is used and the window widens. With no match the remote side
                ' stays alone.
                If DataGridView1.RowCount <> 0 Then
                    ' When no local row has this code, the local grid keeps its six empty rows,
                    ' its column 2 stays hidden and Panel1 stays collapsed.
                    For u = 0 To DataGridView1.RowCount - 1
                        ' Codes are compared as cell Objects with the VB = operator, so two cells
                        ' match by their contents and not by reference.
                        If DataGridView10(2, e.RowIndex).Value = DataGridView1(2, u).Value Then
                            Редактор_БАЗЫ_Info.DataGridView1(0, 0).Value = "Шифр проекта"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 0).Value = DataGridView1(2, u).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 1).Value = "Описание проекта"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 1).Value = DataGridView1(3, u).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 2).Value = "Категория проекта"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 2).Value = DataGridView1(4, u).Value
                            Редактор_БАЗЫ_Info.DataGridView1(0, 3).Value = "Тяжение, кН"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 3).Value = DataGridView1(5, u).Value.ToString.Replace("*", "ц. -").Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView1(0, 4).Value = "Список проводов"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 4).Value = "наведите на ячейку мышь..."
                            Редактор_БАЗЫ_Info.DataGridView1(1, 4).ToolTipText = DataGridView1(0, u).Tag.ToString.Replace("^", vbCr).Replace("#", " ")
                            Редактор_БАЗЫ_Info.DataGridView1(0, 5).Value = "Список опор"
                            Редактор_БАЗЫ_Info.DataGridView1(1, 5).Value = "наведите на ячейку мышь..."
                            ' In VB a Nothing tag compares equal to "", so a local project with no
                            ' pole tag at all also gets the note.
                            If DataGridView1(1, u).Tag = "" Then
                                Редактор_БАЗЫ_Info.DataGridView1(1, 5).ToolTipText = "В типовом проекте нет опор!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1(1, 5).ToolTipText = DataGridView1(1, u).Tag.ToString.Replace("^", vbCr)
                            End If

                            ' Rows 0 to 3 are compared by value, and rows 4 and 5 by tooltip,
                            ' where the lists are kept. Only mismatches are coloured, since fresh
                            ' rows start with the default colour. If a comparison throws, the
                            ' remaining markers are skipped but the window still opens.
                            Try
                                For z = 0 To 3
                                    ' The two info grids are laid out as mirrors. The local one
                                    ' keeps labels in column 0, values in column 1 and the marker
                                    ' icon in column 2, while the remote one keeps values in
                                    ' column 0 and labels in column 1. So value cell (1, z) on the
                                    ' left is compared with (0, z) on the right, for example the
                                    ' two codes in row 0.
                                    If Редактор_БАЗЫ_Info.DataGridView1(1, z).Value = Редактор_БАЗЫ_Info.DataGridView2(0, z).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1(2, z).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1(2, z).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1(1, z).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2(0, z).Style.ForeColor = Color.Red
                                    End If
                                Next
                                'Проверка проводов
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 4).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 4).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 4).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 4).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 4).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 4).Style.ForeColor = Color.Red
                                End If
                                'Проверка опор
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 5).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 5).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 5).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 5).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 5).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 5).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' Leaving here skips the remaining local rows. The window stays 1200
                            ' wide only in this matched case, and 600 otherwise.
                            Exit For
                        End If
                    Next
                End If

                Редактор_БАЗЫ_Info.Text = "Информация по типовому проекту"
                ' Show(Me) opens the window owned by this form. When it is already open it is only
                ' brought forward, so repeated clicks refill and reuse one window and never open a
                ' second.
                If Редактор_БАЗЫ_Info.Visible Then Редактор_БАЗЫ_Info.Activate() Else Редактор_БАЗЫ_Info.Show(Me)
                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()
                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
            End If


            'кнопка добавить
            'ПОМНИ. СМ. ЧТО БЫЛО РАНЬШЕ. В ПОИСКЕ ЭТО ЯЧЕЙКИ 0,1,3,4 А ВСТАВКЕ 2,3,4,5
            '_____________________________________________________________________________________________________________________
            If e.ColumnIndex = 11 Then
                ' Only a remote project with status "2", new, can be added. After a successful add
                ' its status is "1", so another click does nothing but the toolbar reset at the
                ' end.
                If DataGridView10(9, e.RowIndex).Tag = "2" Then
                    Dim msgText As String
                    Dim titl As String
                    Dim msgStyle As MsgBoxStyle
                    Dim result As MsgBoxResult
                    ' The prompt names the project by its code from column 2, on its own line
                    ' after vbCr.
                    msgText = "Вы уверены, что хотите добавить типовой проект" + vbCr + DataGridView10(2, e.RowIndex).Value + " ???"
                    titl = "Сообщение"
                    msgStyle = MsgBoxStyle.YesNoCancel
                    ' The buttons, the question icon and TopMostMsg are passed as one sum of style
                    ' flags. The returned button decides whether the import goes on.
                    result = MsgBox(msgText, CInt(msgStyle) + MsgBoxStyle.Question + TopMostMsg, titl)
                    ' Anything but Yes ends the import. Exit Try still reaches the toolbar reset
                    ' after the outer Try.
                    If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then Exit Try


                    ' The steps below index DataGridView1 by position and take its last row as the
                    ' added project.
                    If ComboBox2.SelectedIndex <> 0 Then ComboBox2.SelectedIndex = 0 ' сбрасываем фильтр

                    'таблица "Проект"_______________________________________________________________________________________________________________
                    ToolStripTextBox1.Visible = True
                    ' These three controls are hidden while ToolStripTextBox1 shows. The four
                    ' lines after the outer End Try undo all four settings, however the click
                    ' ends.
                    ToolStripLabel1.Visible = False
                    ToolStripButton14.Visible = False
                    ToolStripSplitButton1.Visible = False
                    ' Repaints the form now, so the toolbar swap shows while the import keeps the
                    ' UI thread busy.
                    Update()
                    ' The new project id is one above the largest existing id, and an empty table
                    ' gives 1. Example: ids 3, 7, 5 give 8. If an id cannot be compared, the catch
                    ' keeps the largest found so far.
                    Dim max As Integer = 0
                    ' ord first holds the project statuses and lists. It is redimensioned later
                    ' for the wire snapshot, with a different row count and meaning.
                    Dim ord(,) As String
                    Try
                        ' Item 0 is the project id. Each value is compared with max through VB
                        ' late binding, so ids stored as numbers or as numeric text both count.
                        For i = 0 To Database1DataSet1.Проект.Rows.Count - 1
                            If Database1DataSet1.Проект.Rows(i)(0) > max Then max = Database1DataSet1.Проект.Rows(i)(0)
                        Next
                    Catch ex As Exception

                    End Try
                    ' With no rows max stays 0, so the first project gets id 1. The id comes from
                    ' the rows loaded in Database1DataSet1.
                    max += 1

                    'сохраняем данные по номеру провода,номеру опоры и статусу чтобы потом переавить нумерацию и изменение цвета    
                    ReDim ord(DataGridView1.RowCount, 2)
                    ' For each local row the snapshot keeps three things: in slot 0 the status tag
                    ' from column 9, in slot 1 the wire list from column 0's tag, and in slot 2
                    ' the pole list from column 1's tag. With three local rows, slots 0 to 2 are
                    ' filled here and slot 3 is left for the new project.
                    For y = 0 To DataGridView1.RowCount - 1
                        ' The status is "0", "1" or "2", the values the write-back loop below
                        ' draws.
                        ord(y, 0) = DataGridView1(9, y).Tag
                        ord(y, 1) = DataGridView1(0, y).Tag
                        ord(y, 2) = DataGridView1(1, y).Tag
                    Next
                    'заносим проект

                    Dim newRow As DataRow
                    ' NewRow gives a detached row with the table's schema. It is not part of the
                    ' table until Rows.Add below.
                    newRow = Database1DataSet1.Проект.NewRow()
                    With newRow
                        ' Item 0 gets the computed id. Items 1 to 7 come from remote grid columns
                        ' 2 to 8, so grid column n lands in item n - 1.
                        .Item(0) = max
                        .Item(1) = DataGridView10(2, e.RowIndex).Value
                        .Item(2) = DataGridView10(3, e.RowIndex).Value
                        .Item(3) = DataGridView10(4, e.RowIndex).Value
                        .Item(4) = DataGridView10(5, e.RowIndex).Value
                        .Item(5) = DataGridView10(6, e.RowIndex).Value
                        .Item(6) = DataGridView10(7, e.RowIndex).Value
                        .Item(7) = DataGridView10(8, e.RowIndex).Value
                    End With
                    ' The row enters the table in the Added state, and the adapter Update on the
                    ' next line inserts it into the database.
                    Database1DataSet1.Проект.Rows.Add(newRow)
                    ПроектTableAdapter1.Update(Database1DataSet1.Проект)
                    ' Marks the rows unchanged, so a later Update does not send them again.
                    Database1DataSet1.Проект.AcceptChanges()

                    ' The added project shows as the last grid row. It is marked matching, and its
                    ' reserved snapshot slot gets status "1" and the remote wire and pole lists.
                    DataGridView1(9, DataGridView1.RowCount - 1).Tag = "1"
                    ' With three old local rows the grid now has four, and index 3 is the spare
                    ' slot that the ReDim reserved.
                    ord(DataGridView1.RowCount - 1, 0) = "1"
                    ' The new project's wire and pole lists are set from the remote tags, so a
                    ' later comparison with the remote project finds both lists equal.
                    ord(DataGridView1.RowCount - 1, 1) = DataGridView10(0, e.RowIndex).Tag
                    ord(DataGridView1.RowCount - 1, 2) = DataGridView10(1, e.RowIndex).Tag

                    ' The code cell's tooltip shows the description.
                    DataGridView1(2, DataGridView1.RowCount - 1).ToolTipText = DataGridView1(3, DataGridView1.RowCount - 1).Value

                    ' Write-back by position assumes the existing rows keep their order and the
                    ' new project comes last. Column 0 is renumbered from 1 at the same time.
                    For w = 0 To DataGridView1.RowCount - 1
                        ' Row numbers are rewritten as text 1, 2, 3 in display order, so the new
                        ' last row gets the next number.
                        DataGridView1(0, w).Value = CStr(w + 1)
                        ' Tags come back from the snapshot by row position, and the status colours
                        ' below are drawn from the same snapshot value.
                        DataGridView1(9, w).Tag = ord(w, 0)
                        DataGridView1(0, w).Tag = ord(w, 1)
                        DataGridView1(1, w).Tag = ord(w, 2)
                        ' A status that is none of "0", "1" or "2", such as Nothing, enters no
                        ' block here, and the row keeps whatever icon and colours it already has.
                        If ord(w, 0) = "0" Then
                            DataGridView1(9, w).Value = My.Resources.Неравно
                            DataGridView1(9, w).ToolTipText = "Проекты НЕ соответствуют!!!"
                            DataGridView1(2, w).Style.ForeColor = Color.Red
                            DataGridView1(0, w).Style.ForeColor = Color.Red
                            DataGridView1(4, w).Style.ForeColor = Color.Red
                        End If
                        ' Matching rows get the equal icon and black text in the number, code and
                        ' category columns, the same three columns the other two states paint red.
                        If ord(w, 0) = "1" Then
                            DataGridView1(9, w).Value = My.Resources.равно
                            DataGridView1(9, w).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                            DataGridView1(2, w).Style.ForeColor = Color.Black
                            DataGridView1(0, w).Style.ForeColor = Color.Black
                            DataGridView1(4, w).Style.ForeColor = Color.Black
                        End If
                        ' Status "2" uses the plus icon. Its colours are the same red as "0", so
                        ' only the icon and tooltip tell a new row from a differing one.
                        If ord(w, 0) = "2" Then
                            DataGridView1(9, w).Value = My.Resources.Плюс
                            DataGridView1(9, w).ToolTipText = "Новый типовой проект!!!"
                            DataGridView1(2, w).Style.ForeColor = Color.Red
                            DataGridView1(0, w).Style.ForeColor = Color.Red
                            DataGridView1(4, w).Style.ForeColor = Color.Red
                        End If
                    Next
                    ' The old selection is cleared, then the new project row is selected and made
                    ' current so it is in view.
                    DataGridView1.CurrentCell = Nothing
                    DataGridView1.ClearSelection()
                    ' Only the last row is selected, the row the new project is expected to
                    ' occupy.
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True

                    ' Making a cell of that row current also scrolls the grid so the row is in
                    ' view.
                    DataGridView1.CurrentCell = DataGridView1(0, DataGridView1.RowCount - 1)

                    ' Setting the remote row to "1" is what blocks a second import. Clearing
                    ' column 11 removes its add-button content.
                    DataGridView10(9, e.RowIndex).Tag = "1"
                    ' The remote row now looks like any matching row: equal icon and black number,
                    ' code and category.
                    DataGridView10(9, e.RowIndex).Value = My.Resources.равно
                    DataGridView10(2, e.RowIndex).Style.ForeColor = Color.Black
                    DataGridView10(0, e.RowIndex).Style.ForeColor = Color.Black
                    DataGridView10(4, e.RowIndex).Style.ForeColor = Color.Black
                    ' DBNull empties the cell. Even if it is clicked again, the status check at
                    ' the top of this branch now fails.
                    DataGridView10(11, e.RowIndex).Value = DBNull.Value


                    'Таблица "Провода"__________________________________________________________________________________________________________________
                    Try

                        ' Wire statuses are kept by the value in column 1, not by position, so the
                        ' write-back finds each row wherever it lands. Rows absent from this
                        ' snapshot, such as wires imported now, are given "1" afterwards.
                        ReDim ord(DataGridView2.RowCount - 1, 2)

                        ' Each wire row is keyed by its column 1 value and keeps its status from
                        ' column 29's tag. ord is sized to the current row count, one slot per
                        ' wire.
                        For i = 0 To DataGridView2.RowCount - 1
                            ord(i, 0) = DataGridView2(1, i).Value
                            ord(i, 1) = DataGridView2(29, i).Tag
                        Next
                        ' Clearing the current cell and calling EndEdit commits any edit in
                        ' progress before the wire table is changed.
                        DataGridView2.CurrentCell = Nothing
                        DataGridView2.EndEdit()
                        ' Each "^" item is one wire as three "#"-separated fields, for example
                        ' "A#B#C^D#E#F". A project without wires has no items. When the wire
                        ' table has rows, an item with fewer than three fields throws in the flag
                        ' loop below, and the add ends with the error's message.
                        Dim massPR() As String = DataGridView10(0, e.RowIndex).Tag.ToString.Split("^")
                        ' Split on an empty string returns one empty item, not none, so an empty
                        ' tag is replaced by an empty array. That single item would have no fields
                        ' 1 and 2 to read.
                        If DataGridView10(0, e.RowIndex).Tag.ToString = "" Then massPR = New String() {}
                        ' Column 10 of each wire holds one "0" or "1" flag per project,
                        ' "^"-separated, in the order of DataGridView1 rows. The new project is
                        ' the last row, so every existing wire gets one flag appended: "1" if it
                        ' is in the imported list, else "0". Example: "1^0" becomes "1^0^1".
                        For y = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            ' f becomes 1 once this local wire is found in the imported list, and
                            ' it decides between appending "^1" and "^0".
                            Dim f As Integer = 0
                            For u = 0 To massPR.Length - 1
                                Dim mass() As String = massPR(u).Split("#")
                                ' The key joins list fields 0, 1 and 2 and compares them with row
                                ' items 1, 2 and 7 joined. Example: the item "A#B#C" matches a row
                                ' whose items 1, 2 and 7 are "A", "B" and "C".
                                If mass(0) & mass(1) & mass(2) = Database1DataSet1.Провода_Ункомтех.Rows(y)(1) + Database1DataSet1.Провода_Ункомтех.Rows(y)(2) + Database1DataSet1.Провода_Ункомтех.Rows(y)(7) Then
                                    ' The flag is appended to the string already in item 10. The
                                    ' row becomes Modified and is written by the adapter Update
                                    ' after the copy loop.
                                    Database1DataSet1.Провода_Ункомтех.Rows(y)(10) += "^1"
                                    f = 1
                                    Exit For
                                End If
                            Next
                            ' A wire the imported project does not use still gets a flag, so every
                            ' string keeps one entry per local project.
                            If f = 0 Then Database1DataSet1.Провода_Ункомтех.Rows(y)(10) += "^0"
                        Next

                        Try
                            'берем провода из удаленного типового проекта и их заносим
                            Dim maxpr As Integer = 0
                            Try
                                ' Item 0 is the wire id. The scan works like the project id scan,
                                ' and a value that cannot be compared ends it with the largest id
                                ' found so far.
                                For i = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                    If Database1DataSet1.Провода_Ункомтех.Rows(i)(0) > maxpr Then maxpr = Database1DataSet1.Провода_Ункомтех.Rows(i)(0)
                                Next
                            Catch ex As Exception

                            End Try
                            ' New wire ids start one above the largest existing id and go up by
                            ' one per imported wire.
                            maxpr += 1
                            ' Only wires not yet in the local table are imported. The key is row
                            ' fields 1, 2 and 7 joined, compared with the three list fields
                            ' joined. Rows.Count is read again on each pass, so a wire added
                            ' earlier in this loop counts as present and a repeated item is not
                            ' added twice.
                            For y = 0 To massPR.Length - 1 'массив проводов строки из удаленного проекта
                                ' f marks whether this imported wire already exists locally. Only
                                ' f = 0 leads to a copy from the remote grid.
                                Dim f As Integer = 0
                                ' mass holds the wire's three fields. A malformed item that throws
                                ' while the key is built lands in the silent catch after this
                                ' loop, which ends the copy but still lets the save below run.
                                Dim mass() As String = massPR(y).Split("#") 'каждый элемент провода в таблице
                                'сравниваем каждый провод с массивом проводов, берем только новые
                                For z = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                    'если провод из типового проекта имеется в массиве проводов в 2000
                                    If mass(0) & mass(1) & mass(2) = Database1DataSet1.Провода_Ункомтех.Rows(z)(1) + Database1DataSet1.Провода_Ункомтех.Rows(z)(2) + Database1DataSet1.Провода_Ункомтех.Rows(z)(7) Then
                                        ' One match is enough. The wire is already local and
                                        ' nothing is copied for it.
                                        f = 1
                                        Exit For
                                    End If
                                Next
                                ' ComboBox22 is put on index 0 before the remote wire grid is
                                ' searched, the same step taken with ComboBox2 before the project
                                ' import.
                                If f = 0 Then
                                    If ComboBox22.SelectedIndex <> 0 Then ComboBox22.SelectedIndex = 0
                                    For i = 0 To DataGridView20.RowCount - 1
                                        ' DataGridView20 columns 2, 3 and 8 hold the same key as
                                        ' local items 1, 2 and 7. In the copy below, remote grid
                                        ' column n feeds item n - 1 throughout.
                                        If mass(0) & mass(1) & mass(2) = DataGridView20(2, i).Value + DataGridView20(3, i).Value + DataGridView20(8, i).Value Then
                                            Dim newrow1 As DataRow
                                            newrow1 = Database1DataSet1.Провода_Ункомтех.NewRow()
                                            With newrow1
                                                ' maxpr is the id for this wire. It moves up by one
                                                ' only after a row is actually added.
                                                .Item(0) = maxpr
                                                .Item(1) = DataGridView20(2, i).Value
                                                .Item(2) = DataGridView20(3, i).Value
                                                .Item(3) = DataGridView20(4, i).Value
                                                .Item(4) = DataGridView20(5, i).Value
                                                .Item(5) = DataGridView20(6, i).Value
                                                .Item(7) = DataGridView20(8, i).Value
                                                .Item(8) = DataGridView20(9, i).Value
                                                ' Items 6 and 9 are not assigned and keep the new
                                                ' row's defaults. Item 10 first gets the remote flag
                                                ' string, which is replaced below by one in local
                                                ' order.
                                                .Item(10) = DataGridView20(11, i).Value
                                                Try
                                                    ' mass2 holds the remote flags split at "^", one for
                                                    ' each remote project row.
                                                    Dim mass2() As String = DataGridView20(11, i).Value.ToString.Split("^")
                                                    ' str collects the rebuilt flags, one per local
                                                    ' project, joined by "^".
                                                    Dim str As String = ""
                                                    ' Rebuilds the per-project flag string for the
                                                    ' imported wire in local project order. The remote
                                                    ' string in column 11 holds one flag per row of
                                                    ' DataGridView10, so mass2(a) is read by that grid's
                                                    ' row position. Example: remote projects P1, P2, P3
                                                    ' with flags "1^0^1" and local projects P3, P1, P4
                                                    ' give "1^1^0". P4 has no remote counterpart and
                                                    ' gets "0".
                                                    For l = 0 To DataGridView1.RowCount - 1
                                                        ' w records whether local project l has a remote
                                                        ' twin. Without one it gets a "0" flag after the
                                                        ' inner loop.
                                                        Dim w As Integer = 0
                                                        For a = 0 To DataGridView10.RowCount - 1
                                                            ' Twins are found by project code, column 2 in both
                                                            ' grids, and the first remote row with that code is
                                                            ' used.
                                                            If DataGridView10(2, a).Value = DataGridView1(2, l).Value Then
                                                                w = 1
                                                                If str = "" Then
                                                                    ' mass2(a) is the remote flag of twin a, so str
                                                                    ' takes that project's flag in the position of the
                                                                    ' local project.
                                                                    str = mass2(a)
                                                                Else
                                                                    str += "^" & mass2(a)
                                                                End If
                                                                Try
                                                                    ' Only local projects whose remote counterpart uses
                                                                    ' this wire are touched. The last row is the project
                                                                    ' imported just now, and its wire list already came
                                                                    ' from the remote tag.
                                                                    If mass2(a) = "1" And l <> DataGridView1.RowCount - 1 Then
                                                                        ' Removing this wire from the remote project's list
                                                                        ' may leave exactly the local list. Then the local
                                                                        ' project lacked only this wire and takes the remote
                                                                        ' list whole. Example: "A#B#C^D#E#F" minus "^D#E#F"
                                                                        ' gives "A#B#C". The second Replace covers the wire
                                                                        ' standing first, as in "D#E#F^A#B#C".
                                                                        If DataGridView10(0, a).Tag.ToString.Replace("^" + DataGridView20(2, i).Value + "#" + DataGridView20(3, i).Value + "#" + DataGridView20(8, i).Value, "") = DataGridView1(0, l).Tag Or DataGridView10(0, a).Tag.ToString.Replace(DataGridView20(2, i).Value + "#" + DataGridView20(3, i).Value + "#" + DataGridView20(8, i).Value + "^", "") = DataGridView1(0, l).Tag Then

                                                                            'sotprove
                                                                            DataGridView1(0, l).Tag = DataGridView10(0, a).Tag

                                                                            Try
                                                                                ' Both sides are marked matching only when wire
                                                                                ' list, pole list, description, category and tension
                                                                                ' are all equal. Otherwise both go to "0". That also
                                                                                ' keeps the remote row from the add button, which
                                                                                ' needs "2".
                                                                                If DataGridView10(0, a).Tag = DataGridView1(0, l).Tag And DataGridView10(1, a).Tag = DataGridView1(1, l).Tag And DataGridView10(3, a).Value = DataGridView1(3, l).Value And DataGridView10(4, a).Value = DataGridView1(4, l).Value And DataGridView10(5, a).Value = DataGridView1(5, l).Value Then
                                                                                    DataGridView1(9, l).Tag = "1"
                                                                                    DataGridView1(9, l).Tag = "1"
                                                                                    DataGridView1(9, l).Value = My.Resources.равно
                                                                                    DataGridView1(9, l).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                                    DataGridView1(2, l).Style.ForeColor = Color.Black
                                                                                    DataGridView1(0, l).Style.ForeColor = Color.Black
                                                                                    DataGridView1(4, l).Style.ForeColor = Color.Black

                                                                                    DataGridView10(9, a).Tag = "1"
                                                                                    DataGridView10(9, a).Value = My.Resources.равно
                                                                                    DataGridView10(9, a).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                                    ' DBNull removes the add button's content, and the
                                                                                    ' emptied tooltip drops its hint.
                                                                                    DataGridView10(11, a).Value = DBNull.Value
                                                                                    DataGridView10(11, a).ToolTipText = ""
                                                                                    DataGridView10(2, a).Style.ForeColor = Color.Black
                                                                                    DataGridView10(0, a).Style.ForeColor = Color.Black
                                                                                    DataGridView10(4, a).Style.ForeColor = Color.Black

                                                                                Else
                                                                                    ' Unlike the matching branch, this one leaves the
                                                                                    ' remote row's column 11 cell and its tooltip as
                                                                                    ' they were.
                                                                                    DataGridView1(9, l).Tag = "0"
                                                                                    DataGridView1(9, l).Value = My.Resources.Неравно
                                                                                    DataGridView1(9, l).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                                    DataGridView1(2, l).Style.ForeColor = Color.Red
                                                                                    DataGridView1(0, l).Style.ForeColor = Color.Red
                                                                                    DataGridView1(4, l).Style.ForeColor = Color.Red

                                                                                    DataGridView10(9, a).Tag = "0"
                                                                                    DataGridView10(9, a).Value = My.Resources.Неравно
                                                                                    DataGridView10(9, a).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                                    DataGridView10(2, a).Style.ForeColor = Color.Red
                                                                                    DataGridView10(0, a).Style.ForeColor = Color.Red
                                                                                    DataGridView10(4, a).Style.ForeColor = Color.Red
                                                                                End If

                                                                            Catch ex As Exception

                                                                            End Try

                                                                            'sotprove
                                                                        Else
                                                                            ' Otherwise the wire is added to the local project's
                                                                            ' own list, with "^" before it when the list is not
                                                                            ' empty.
                                                                            If DataGridView1(0, l).Tag = "" Then
                                                                                DataGridView1(0, l).Tag = DataGridView20(2, i).Value + "#" _
                                                              + DataGridView20(3, i).Value + "#" _
                                                              + DataGridView20(8, i).Value
                                                                            Else
                                                                                DataGridView1(0, l).Tag = DataGridView1(0, l).Tag + "^" + DataGridView20(2, i).Value + "#" _
                                                              + DataGridView20(3, i).Value + "#" _
                                                              + DataGridView20(8, i).Value
                                                                            End If

                                                                        End If
                                                                    End If
                                                                Catch ex As Exception

                                                                End Try
                                                                ' Each local project uses only its first remote
                                                                ' twin, so it contributes exactly one flag to str.
                                                                Exit For
                                                            End If
                                                        Next
                                                        ' This keeps str at one flag per local project, even
                                                        ' for a project that exists only locally.
                                                        If w = 0 Then
                                                            If str = "" Then
                                                                str = "0"
                                                            Else
                                                                str += "^0"
                                                            End If
                                                        End If
                                                    Next
                                                    ' Overwrites the remote flag string set above. If
                                                    ' anything in this block throws, this line is
                                                    ' skipped and the wire keeps the remote string in
                                                    ' remote project order.
                                                    .Item(10) = str
                                                Catch ex As Exception

                                                End Try
                                                ' Items 11 to 27 come from columns 12 to 28, still
                                                ' one grid column above the item index.
                                                .Item(11) = DataGridView20(12, i).Value
                                                .Item(12) = DataGridView20(13, i).Value
                                                .Item(13) = DataGridView20(14, i).Value
                                                .Item(14) = DataGridView20(15, i).Value
                                                .Item(15) = DataGridView20(16, i).Value
                                                .Item(16) = DataGridView20(17, i).Value
                                                .Item(17) = DataGridView20(18, i).Value
                                                .Item(18) = DataGridView20(19, i).Value
                                                .Item(19) = DataGridView20(20, i).Value
                                                .Item(20) = DataGridView20(21, i).Value
                                                .Item(21) = DataGridView20(22, i).Value
                                                .Item(22) = DataGridView20(23, i).Value
                                                .Item(23) = DataGridView20(24, i).Value
                                                .Item(24) = DataGridView20(25, i).Value
                                                .Item(25) = DataGridView20(26, i).Value
                                                .Item(26) = DataGridView20(27, i).Value
                                                .Item(27) = DataGridView20(28, i).Value
                                            End With
                                            ' Once added here, the row counts in Rows.Count. A
                                            ' later item of the same list with the same key
                                            ' therefore finds it in the existence check and is not
                                            ' copied again.
                                            Database1DataSet1.Провода_Ункомтех.Rows.Add(newrow1)
                                            maxpr += 1
                                            DataGridView20(29, i).Tag = "1"
                                            DataGridView20(29, i).Value = My.Resources.равно
                                            DataGridView20(29, i).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                            ' Column 31 is emptied, removing the remote wire's
                                            ' new-item content.
                                            DataGridView20(31, i).Value = DBNull.Value
                                            ' The number and key columns 2, 3 and 8 go black, the
                                            ' same columns the redraw below colours for local
                                            ' wires.
                                            DataGridView20(2, i).Style.ForeColor = Color.Black
                                            DataGridView20(0, i).Style.ForeColor = Color.Black
                                            DataGridView20(3, i).Style.ForeColor = Color.Black
                                            DataGridView20(8, i).Style.ForeColor = Color.Black
                                            ' Only the first remote row with the key is imported.
                                            ' Its status becomes "1" and column 31 is cleared, so
                                            ' it is no longer offered as new.
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next

                        Catch ex As Exception

                        End Try


                        ' Update here only repaints the grid. The TableAdapter call writes the
                        ' added rows and the appended flags. It runs even when the import loop
                        ' failed, because that failure is caught inside.
                        DataGridView2.Update()
                        Провода_УнкомтехTableAdapter.Update(Database1DataSet1.Провода_Ункомтех)
                        ' After this the wire table holds no pending changes, so a later adapter
                        ' Update of wires starts clean.
                        Database1DataSet1.Провода_Ункомтех.AcceptChanges()

                        'перерисовываем таблицу провода
                        For y = 0 To DataGridView2.RowCount - 1
                            ' Every wire row is renumbered from 1 and then looked up in the
                            ' snapshot by its column 1 value.
                            DataGridView2(0, y).Value = CStr(y + 1)
                            ' ord now has one slot per wire row counted before the import, so rows
                            ' added since then have no entry to find here.
                            For i = 0 To ord.GetLength(0) - 1
                                If DataGridView2(1, y).Value = ord(i, 0) Then
                                    ' The snapshot status is restored first and then drawn by the
                                    ' three blocks below. A status outside "0", "1" and "2" is
                                    ' restored but not drawn.
                                    DataGridView2(29, y).Tag = ord(i, 1)
                                    If ord(i, 1) = "0" Then
                                        DataGridView2(29, y).Value = My.Resources.Неравно
                                        DataGridView2(29, y).ToolTipText = "Провода НЕ соответствуют!!!"
                                        DataGridView2(2, y).Style.ForeColor = Color.Red
                                        DataGridView2(0, y).Style.ForeColor = Color.Red
                                        DataGridView2(3, y).Style.ForeColor = Color.Red
                                        DataGridView2(8, y).Style.ForeColor = Color.Red
                                    End If
                                    If ord(i, 1) = "1" Then
                                        DataGridView2(29, y).Value = My.Resources.равно
                                        DataGridView2(29, y).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                        DataGridView2(2, y).Style.ForeColor = Color.Black
                                        DataGridView2(0, y).Style.ForeColor = Color.Black
                                        DataGridView2(3, y).Style.ForeColor = Color.Black
                                        DataGridView2(8, y).Style.ForeColor = Color.Black
                                    End If
                                    If ord(i, 1) = "2" Then
                                        DataGridView2(29, y).Value = My.Resources.Плюс
                                        DataGridView2(29, y).ToolTipText = "Новый провод!!!"
                                        DataGridView2(2, y).Style.ForeColor = Color.Red
                                        DataGridView2(0, y).Style.ForeColor = Color.Red
                                        DataGridView2(3, y).Style.ForeColor = Color.Red
                                        DataGridView2(8, y).Style.ForeColor = Color.Red
                                    End If
                                    ' The first snapshot entry with the same key wins.
                                    Exit For
                                End If
                            Next
                        Next

                        ' Rows left without a status, every wire imported just now among them, are
                        ' shown as matching.
                        For y = 0 To DataGridView2.RowCount - 1
                            ' A row counts as unset when its tag is Nothing or an empty string.
                            If DataGridView2(29, y).Tag = "" Or DataGridView2(29, y).Tag = Nothing Then
                                DataGridView2(29, y).Tag = "1"
                                DataGridView2(29, y).Value = My.Resources.равно
                                DataGridView2(29, y).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                DataGridView2(2, y).Style.ForeColor = Color.Black
                                DataGridView2(0, y).Style.ForeColor = Color.Black
                                DataGridView2(3, y).Style.ForeColor = Color.Black
                                DataGridView2(8, y).Style.ForeColor = Color.Black
                            End If
                        Next

                    Catch ex As Exception
                        ' Rethrowing sends the error to the outer catch, which shows its message
                        ' and skips the pole stage. The project row saved earlier stays in the
                        ' database.
                        Throw
                    End Try

                    'Таблица "Опора"_______________________________________________________________________________________________________________
                    Try
                        ' Snapshot arrays and their upper bounds k1 to k3 are fixed before
                        ' anything is added, so the write-back loops cover only the old rows. A
                        ' grid with no rows gives a bound of -1 and an empty loop.
                        Dim arpr(,) As String = New String(DataGridView3.RowCount - 1, 2) {}
                        Dim kats(,) As String = New String(DataGridView4.RowCount - 1, 2) {}
                        Dim pozview(,) As String = New String(DataGridView5.RowCount - 1, 2) {}
                        ' k1 to k3 keep the counts taken here. The redraw loops later read the
                        ' snapshots only up to these bounds, even after the grids grow.
                        Dim k1 As Integer = DataGridView3.RowCount - 1
                        Dim k2 As Integer = DataGridView4.RowCount - 1
                        Dim k3 As Integer = DataGridView5.RowCount - 1
                        ' Clearing the current cell ends any open edit before the bound table gets
                        ' new rows.
                        DataGridView3.CurrentCell = Nothing
                        DataGridView3.EndEdit()

                        ' z1, z2 and z3 turn 1 when the first pole, post or fitting is added. Each
                        ' one gates its own snapshot, id scan, save and redraw.
                        Dim z1 As Integer = 0
                        Dim z2 As Integer = 0
                        Dim z3 As Integer = 0
                        ' The three id counters start at 0 and get their real start value from the
                        ' scan done on the first addition of each kind.
                        Dim maxopora As Integer = 0
                        Dim maxstoiki As Integer = 0
                        Dim maxkatolog As Integer = 0

                        ' Every remote pole row is scanned, not only those in the project's pole
                        ' tag. The match is on the project code in column 12.
                        For y = 0 To DataGridView30.RowCount - 1
                            ' Only remote poles of the imported project are brought in, where
                            ' column 12 holds the project code and the status is "2".
                            If DataGridView10(2, e.RowIndex).Value = DataGridView30(12, y).Value And DataGridView30(27, y).Tag = "2" Then
                                ' ComboBox23 is put on index 0 before pole rows are added, like
                                ' the other combo resets in this import.
                                If ComboBox23.SelectedIndex <> 0 Then ComboBox23.SelectedIndex = 0


                                ' The snapshot and the id scan run once, on the first new pole,
                                ' and later poles just take the next id. If the project has no new
                                ' poles, z1 stays 0 and the pole table is neither saved nor
                                ' redrawn.
                                If z1 = 0 Then
                                    ' The local pole snapshot keeps the key from column 1 and the
                                    ' status from column 27's tag, read back later only up to k1.
                                    For i = 0 To DataGridView3.RowCount - 1
                                        arpr(i, 0) = DataGridView3(1, i).Value
                                        arpr(i, 1) = DataGridView3(27, i).Tag
                                    Next
                                    Try
                                        For i = 0 To Database1DataSet1.Опора.Rows.Count - 1
                                            ' Item 0 is the pole id. As with projects, a value
                                            ' that cannot be compared ends the scan early with the
                                            ' largest id seen.
                                            If Database1DataSet1.Опора.Rows(i)(0) > maxopora Then maxopora = Database1DataSet1.Опора.Rows(i)(0)
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    maxopora += 1
                                    z1 = 1
                                Else
                                    ' Later poles of the same project take consecutive ids.
                                    ' Example: a largest existing id of 40 gives 41, 42 and 43 for
                                    ' three poles.
                                    maxopora += 1
                                End If

                                Dim newrowOp As DataRow
                                newrowOp = Database1DataSet1.Опора.NewRow()

                                'добавляем в таблицу опора__________________________________________________________________________________
                                With newrowOp
                                    ' Items 1 to 4 come from remote pole columns 2 to 5, so grid
                                    ' column n again feeds item n - 1.
                                    .Item(0) = maxopora
                                    .Item(1) = DataGridView30(2, y).Value
                                    .Item(2) = DataGridView30(3, y).Value
                                    .Item(3) = DataGridView30(4, y).Value
                                    .Item(4) = DataGridView30(5, y).Value

                                    Try
                                        ' The current post cell is cleared, and EndEdit below ends
                                        ' any edit, before posts may be added to their table.
                                        DataGridView4.CurrentCell = Nothing
                                        ' Column 5 lists the pole's posts, "^"-separated. Each
                                        ' item is matched against remote post columns 2 and 12
                                        ' joined by "*".
                                        Dim massKatal() As String = DataGridView30(5, y).Value.ToString.Split("^")


                                        DataGridView4.EndEdit()


                                        ' Each post name in the pole's list is looked up in the
                                        ' remote post grid. Remote posts already at "1" or "0" are
                                        ' not imported.
                                        For u = 0 To massKatal.Length - 1
                                            For i = 0 To DataGridView40.RowCount - 1
                                                ' Example: the list item "X*Y" matches a remote post
                                                ' whose column 2 is "X" and column 12 is "Y".
                                                If massKatal(u) = DataGridView40(2, i).Value + "*" + DataGridView40(12, i).Value And DataGridView40(14, i).Tag = "2" Then
                                                    ' ComboBox24 is put on index 0 before posts are
                                                    ' added.
                                                    If ComboBox24.SelectedIndex <> 0 Then ComboBox24.SelectedIndex = 0
                                                    ' The post snapshot and id scan run on the first
                                                    ' post imported in this click, and that run serves
                                                    ' all poles.
                                                    If z2 = 0 Then
                                                        For j = 0 To DataGridView4.RowCount - 1
                                                            kats(j, 0) = DataGridView4(1, j).Value
                                                            kats(j, 1) = DataGridView4(14, j).Tag
                                                        Next
                                                        Try
                                                            For j = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                                                If Database1DataSet1._Стойка_ж_б.Rows(j)(0) > maxstoiki Then maxstoiki = Database1DataSet1._Стойка_ж_б.Rows(j)(0)
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                        maxstoiki += 1
                                                        z2 = 1
                                                    Else
                                                        maxstoiki += 1
                                                    End If
                                                    Dim newrow1 As DataRow
                                                    newrow1 = Database1DataSet1._Стойка_ж_б.NewRow()

                                                    With newrow1
                                                        ' Items 1 to 8 come from columns 2 to 9 and items 10
                                                        ' to 12 from columns 11 to 13. Item 9 is not set.
                                                        .Item(0) = maxstoiki
                                                        .Item(1) = DataGridView40(2, i).Value
                                                        .Item(2) = DataGridView40(3, i).Value
                                                        .Item(3) = DataGridView40(4, i).Value
                                                        .Item(4) = DataGridView40(5, i).Value
                                                        .Item(5) = DataGridView40(6, i).Value
                                                        .Item(6) = DataGridView40(7, i).Value
                                                        .Item(7) = DataGridView40(8, i).Value
                                                        .Item(8) = DataGridView40(9, i).Value
                                                        .Item(10) = DataGridView40(11, i).Value
                                                        .Item(11) = DataGridView40(12, i).Value
                                                        .Item(12) = DataGridView40(13, i).Value
                                                        ' The post row is only added to the dataset here. It
                                                        ' is saved with the other posts once all poles are
                                                        ' processed.
                                                        Database1DataSet1._Стойка_ж_б.Rows.Add(newrow1)

                                                        ' The status leaves "2", so another pole listing the
                                                        ' same post does not add it a second time.
                                                        DataGridView40(14, i).Tag = "1"
                                                        DataGridView40(14, i).Value = My.Resources.равно
                                                        DataGridView40(14, i).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                        ' Column 16 is emptied, the same step done to the
                                                        ' remote wire's column 31 and the pole's column 29.
                                                        DataGridView40(16, i).Value = DBNull.Value
                                                        DataGridView40(2, i).Style.ForeColor = Color.Black
                                                        DataGridView40(0, i).Style.ForeColor = Color.Black
                                                        DataGridView40(12, i).Style.ForeColor = Color.Black
                                                    End With
                                                    ' Only the first remote post matching a name is
                                                    ' imported, and then the next name in the list is
                                                    ' tried.
                                                    Exit For
                                                End If


                                            Next
                                        Next

                                    Catch ex As Exception

                                    End Try


                                    ' The pole row is filled in two parts around the post import.
                                    ' Items 5 to 9 come from columns 6 to 10, item 10 is not set,
                                    ' and items 11 and 12 come from columns 12 and 13.
                                    .Item(5) = DataGridView30(6, y).Value
                                    .Item(6) = DataGridView30(7, y).Value
                                    .Item(7) = DataGridView30(8, y).Value
                                    .Item(8) = DataGridView30(9, y).Value
                                    .Item(9) = DataGridView30(10, y).Value
                                    .Item(11) = DataGridView30(12, y).Value
                                    .Item(12) = DataGridView30(13, y).Value
                                    Try
                                        ' The current fitting cell is cleared, and EndEdit below
                                        ' ends any edit, before fittings may be added.
                                        DataGridView5.CurrentCell = Nothing
                                        ' Column 13 holds fitting groups split by "^". Each group
                                        ' is a run of "*"-separated triples whose first field is
                                        ' matched against remote columns 2 and 11 joined by a
                                        ' space.
                                        Dim massKatal() As String = DataGridView30(13, y).Value.ToString.Split("^")


                                        DataGridView5.EndEdit()

                                        For u = 0 To massKatal.Length - 1
                                            ' A group of one or two fields gives a negative bound,
                                            ' 1/3 - 1 or 2/3 - 1, and is not looked up. An empty
                                            ' column 13 splits into one empty group and is skipped
                                            ' the same way.
                                            Dim massKatal1() As String = massKatal(u).Split("*")
                                            ' The bound uses real division. 7 fields give 7/3 - 1
                                            ' ≈ 1.33, so r takes 0 and 1, and the field after the
                                            ' last full triple is not looked at.
                                            For r = 0 To (massKatal1.Length / 3 - 1)
                                                ' Fittings are looked up only among remote rows
                                                ' still at status "2", so each one is imported at
                                                ' most once in this click.
                                                For i = 0 To DataGridView50.RowCount - 1
                                                    ' Example: the first field "K L" matches a remote
                                                    ' fitting whose column 2 is "K" and column 11 is
                                                    ' "L".
                                                    If massKatal1(r * 3) = DataGridView50(2, i).Value + " " + DataGridView50(11, i).Value And DataGridView50(24, i).Tag = "2" Then
                                                        ' ComboBox21 is put on index 0 before fittings are
                                                        ' added.
                                                        If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
                                                        ' z3 is set by whichever fitting list adds the first
                                                        ' catalog row.
                                                        If z3 = 0 Then
                                                            For j = 0 To DataGridView5.RowCount - 1
                                                                pozview(j, 0) = DataGridView5(1, j).Value
                                                                pozview(j, 1) = DataGridView5(24, j).Tag
                                                            Next
                                                            Try
                                                                For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Database1DataSet1.Каталог.Rows(j)(0) > maxkatolog Then maxkatolog = Database1DataSet1.Каталог.Rows(j)(0)
                                                                Next
                                                            Catch ex As Exception

                                                            End Try
                                                            maxkatolog += 1
                                                            z3 = 1
                                                        Else
                                                            maxkatolog += 1
                                                        End If
                                                        Dim newrow1 As DataRow
                                                        newrow1 = Database1DataSet1.Каталог.NewRow()

                                                        With newrow1
                                                            ' Items 1 to 6 come from columns 2 to 7 and items 8
                                                            ' to 22 from columns 9 to 23. Item 7 is not set.
                                                            .Item(0) = maxkatolog
                                                            .Item(1) = DataGridView50(2, i).Value
                                                            .Item(2) = DataGridView50(3, i).Value
                                                            .Item(3) = DataGridView50(4, i).Value
                                                            .Item(4) = DataGridView50(5, i).Value
                                                            .Item(5) = DataGridView50(6, i).Value
                                                            .Item(6) = DataGridView50(7, i).Value
                                                            .Item(8) = DataGridView50(9, i).Value
                                                            .Item(9) = DataGridView50(10, i).Value
                                                            .Item(10) = DataGridView50(11, i).Value
                                                            .Item(11) = DataGridView50(12, i).Value
                                                            .Item(12) = DataGridView50(13, i).Value
                                                            .Item(13) = DataGridView50(14, i).Value
                                                            .Item(14) = DataGridView50(15, i).Value
                                                            .Item(15) = DataGridView50(16, i).Value
                                                            .Item(16) = DataGridView50(17, i).Value
                                                            .Item(17) = DataGridView50(18, i).Value
                                                            .Item(18) = DataGridView50(19, i).Value
                                                            .Item(19) = DataGridView50(20, i).Value
                                                            .Item(20) = DataGridView50(21, i).Value
                                                            .Item(21) = DataGridView50(22, i).Value
                                                            .Item(22) = DataGridView50(23, i).Value
                                                            ' The catalog row is only added to the dataset here.
                                                            ' It is saved once, after all poles.
                                                            Database1DataSet1.Каталог.Rows.Add(newrow1)

                                                            ' Marking "1" keeps the same fitting from being
                                                            ' imported again by the other list or by another
                                                            ' pole.
                                                            DataGridView50(24, i).Tag = "1"
                                                            DataGridView50(24, i).Value = My.Resources.равно
                                                            DataGridView50(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                            DataGridView50(2, i).Style.ForeColor = Color.Black
                                                            DataGridView50(3, i).Style.ForeColor = Color.Black
                                                            DataGridView50(0, i).Style.ForeColor = Color.Black
                                                            DataGridView50(11, i).Style.ForeColor = Color.Black
                                                            ' Column 26 is emptied as the remote fitting leaves
                                                            ' the new state.
                                                            DataGridView50(26, i).Value = DBNull.Value
                                                        End With
                                                        ' Only the first matching remote fitting is imported
                                                        ' for each name, and the loop goes on with the next
                                                        ' triple.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Catch ex As Exception

                                    End Try


                                    ' An empty column 14 is stored as an empty string.
                                    If DataGridView30(14, y).Value = Nothing Then DataGridView30(14, y).Value = ""
                                    ' Item 13 receives the pole's column 14 after the blank fix on
                                    ' the line above.
                                    .Item(13) = DataGridView30(14, y).Value
                                    .Item(14) = DataGridView30(15, y).Value
                                    .Item(15) = DataGridView30(16, y).Value
                                    .Item(16) = DataGridView30(17, y).Value

                                    Try
                                        ' Column 17 holds a second fittings list, "^"-separated
                                        ' and read the same way, except that the name sits one
                                        ' field later.
                                        Dim massKatal() As String = DataGridView30(17, y).Value.ToString.Split("^")

                                        'перебираем каждый кватернион
                                        For u = 0 To massKatal.Length - 1
                                            ' Groups with fewer than four fields give a negative
                                            ' bound in the loop below and are not looked up.
                                            ' Example: 3 fields give 2/3 - 1. An empty column 17
                                            ' gives one empty group and is skipped too.
                                            Dim massKatal1() As String = massKatal(u).Split("*")
                                            ' Here each group starts with one extra field, so
                                            ' names sit at 1, 4 and so on. Example: 7 fields give
                                            ' (7 - 1)/3 - 1 = 1, so names at positions 1 and 4 are
                                            ' looked up.
                                            For r = 0 To ((massKatal1.Length - 1) / 3 - 1) 'перебираем каждую позицию кватерниона
                                                For i = 0 To DataGridView50.RowCount - 1
                                                    ' This is the same lookup as the first list: remote
                                                    ' fittings at status "2", key columns 2 and 11
                                                    ' joined by a space, first match only.
                                                    If massKatal1(r * 3 + 1) = DataGridView50(2, i).Value + " " + DataGridView50(11, i).Value And DataGridView50(24, i).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
                                                        ' z3 is shared with the fittings loop above. The
                                                        ' catalog snapshot and id scan happen once for both
                                                        ' lists, and ids keep counting from maxkatolog.
                                                        If z3 = 0 Then
                                                            For j = 0 To DataGridView5.RowCount - 1
                                                                pozview(j, 0) = DataGridView5(1, j).Value
                                                                pozview(j, 1) = DataGridView5(24, j).Tag
                                                            Next
                                                            Try
                                                                For j = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Database1DataSet1.Каталог.Rows(j)(0) > maxkatolog Then maxkatolog = Database1DataSet1.Каталог.Rows(j)(0)
                                                                Next
                                                            Catch ex As Exception

                                                            End Try
                                                            maxkatolog += 1
                                                            z3 = 1
                                                        Else
                                                            maxkatolog += 1
                                                        End If
                                                        Dim newrow1 As DataRow
                                                        newrow1 = Database1DataSet1.Каталог.NewRow()

                                                        With newrow1
                                                            .Item(0) = maxkatolog
                                                            .Item(1) = DataGridView50(2, i).Value
                                                            .Item(2) = DataGridView50(3, i).Value
                                                            .Item(3) = DataGridView50(4, i).Value
                                                            .Item(4) = DataGridView50(5, i).Value
                                                            .Item(5) = DataGridView50(6, i).Value
                                                            .Item(6) = DataGridView50(7, i).Value
                                                            .Item(8) = DataGridView50(9, i).Value
                                                            .Item(9) = DataGridView50(10, i).Value
                                                            .Item(10) = DataGridView50(11, i).Value
                                                            .Item(11) = DataGridView50(12, i).Value
                                                            .Item(12) = DataGridView50(13, i).Value
                                                            .Item(13) = DataGridView50(14, i).Value
                                                            .Item(14) = DataGridView50(15, i).Value
                                                            .Item(15) = DataGridView50(16, i).Value
                                                            .Item(16) = DataGridView50(17, i).Value
                                                            .Item(17) = DataGridView50(18, i).Value
                                                            .Item(18) = DataGridView50(19, i).Value
                                                            .Item(19) = DataGridView50(20, i).Value
                                                            .Item(20) = DataGridView50(21, i).Value
                                                            .Item(21) = DataGridView50(22, i).Value
                                                            .Item(22) = DataGridView50(23, i).Value
                                                            ' Like every catalog row added in this click, it
                                                            ' waits for the single catalog save after the pole
                                                            ' loop.
                                                            Database1DataSet1.Каталог.Rows.Add(newrow1)

                                                            DataGridView50(24, i).Tag = "1"
                                                            DataGridView50(24, i).Value = My.Resources.равно
                                                            DataGridView50(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                            DataGridView50(2, i).Style.ForeColor = Color.Black
                                                            DataGridView50(3, i).Style.ForeColor = Color.Black
                                                            DataGridView50(0, i).Style.ForeColor = Color.Black
                                                            DataGridView50(11, i).Style.ForeColor = Color.Black
                                                            DataGridView50(26, i).Value = DBNull.Value
                                                        End With
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' Items 17 to 21 come from pole columns 18 to 22, finishing
                                    ' the copy after the second fittings list.
                                    .Item(17) = DataGridView30(18, y).Value
                                    .Item(18) = DataGridView30(19, y).Value
                                    .Item(19) = DataGridView30(20, y).Value
                                    .Item(20) = DataGridView30(21, y).Value
                                    .Item(21) = DataGridView30(22, y).Value

                                    ' An empty column 23 is stored as an empty string.
                                    If DataGridView30(23, y).Value <> Nothing Then
                                        .Item(22) = DataGridView30(23, y).Value
                                    Else
                                        .Item(22) = ""
                                    End If
                                    ' The last three columns are always blank for an imported
                                    ' pole.
                                    .Item(23) = ""
                                    .Item(24) = ""
                                    .Item(25) = ""

                                End With
                                ' The pole row is added only after its posts and fittings. A
                                ' failure in either list is caught silently and still lets the
                                ' pole in.
                                Database1DataSet1.Опора.Rows.Add(newrowOp)
                                ' The remote pole becomes "1" and column 29 is emptied, so a later
                                ' click does not import it again.
                                DataGridView30(27, y).Tag = "1"
                                DataGridView30(27, y).Value = My.Resources.равно
                                DataGridView30(27, y).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                DataGridView30(29, y).Value = DBNull.Value

                                ' The number, code and columns 3 and 12 go black, the columns the
                                ' pole redraw below colours.
                                DataGridView30(2, y).Style.ForeColor = Color.Black
                                DataGridView30(0, y).Style.ForeColor = Color.Black
                                DataGridView30(3, y).Style.ForeColor = Color.Black
                                DataGridView30(12, y).Style.ForeColor = Color.Black
                            End If
                        Next
                        ' Saved and redrawn only if at least one pole was added. Posts and
                        ' fittings below follow the same rule with z2 and z3.
                        If z1 = 1 Then
                            ' Update only repaints the grid. ОпораTableAdapter writes the added
                            ' poles on the next line.
                            DataGridView3.Update()
                            ОпораTableAdapter.Update(Database1DataSet1.Опора)
                            ' After AcceptChanges the added pole rows no longer count as pending
                            ' changes.
                            Database1DataSet1.Опора.AcceptChanges()
                            Try
                                'перерисовываем таблицу опоры
                                For y = 0 To DataGridView3.RowCount - 1
                                    ' Each pole row is renumbered from 1, and its status is found
                                    ' in arpr by its column 1 value.
                                    DataGridView3(0, y).Value = CStr(y + 1)
                                    ' The loop stops at k1, so only poles present before the
                                    ' import can be matched. The rest are handled by the unset-tag
                                    ' loop after it.
                                    For i = 0 To k1
                                        If DataGridView3(1, y).Value = arpr(i, 0) Then
                                            DataGridView3(27, y).Tag = arpr(i, 1)
                                            If arpr(i, 1) = "0" Then
                                                DataGridView3(27, y).Value = My.Resources.Неравно
                                                DataGridView3(27, y).ToolTipText = "Опоры НЕ соответствуют!!!"
                                                DataGridView3(2, y).Style.ForeColor = Color.Red
                                                DataGridView3(0, y).Style.ForeColor = Color.Red
                                                DataGridView3(3, y).Style.ForeColor = Color.Red
                                                DataGridView3(12, y).Style.ForeColor = Color.Red
                                            End If
                                            If arpr(i, 1) = "1" Then
                                                DataGridView3(27, y).Value = My.Resources.равно
                                                DataGridView3(27, y).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                                DataGridView3(2, y).Style.ForeColor = Color.Black
                                                DataGridView3(0, y).Style.ForeColor = Color.Black
                                                DataGridView3(3, y).Style.ForeColor = Color.Black
                                                DataGridView3(12, y).Style.ForeColor = Color.Black
                                            End If
                                            If arpr(i, 1) = "2" Then
                                                ' New poles show red text and the plus icon, and the
                                                ' icon is set last in this block.
                                                DataGridView3(27, y).ToolTipText = "Новая опора!!!"
                                                DataGridView3(2, y).Style.ForeColor = Color.Red
                                                DataGridView3(0, y).Style.ForeColor = Color.Red
                                                DataGridView3(3, y).Style.ForeColor = Color.Red
                                                DataGridView3(12, y).Style.ForeColor = Color.Red
                                                DataGridView3(27, y).Value = My.Resources.Плюс
                                            End If
                                            ' The first snapshot match wins.
                                            Exit For
                                        End If
                                    Next
                                Next
                                For y = 0 To DataGridView3.RowCount - 1
                                    ' Poles without a restored status, the imported ones among
                                    ' them, are shown as matching.
                                    If DataGridView3(27, y).Tag = "" Or DataGridView3(27, y).Tag = Nothing Then
                                        DataGridView3(27, y).Tag = "1"
                                        DataGridView3(27, y).Value = My.Resources.равно
                                        DataGridView3(27, y).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                        DataGridView3(2, y).Style.ForeColor = Color.Black
                                        DataGridView3(0, y).Style.ForeColor = Color.Black
                                        DataGridView3(3, y).Style.ForeColor = Color.Black
                                        DataGridView3(12, y).Style.ForeColor = Color.Black
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        End If
                        ' Posts are saved and redrawn only if at least one post was imported. The
                        ' redraw reads kats up to k2.
                        If z2 = 1 Then
                            DataGridView4.Update()
                            Стойка_ж_бTableAdapter.Update(Database1DataSet1._Стойка_ж_б)
                            Database1DataSet1._Стойка_ж_б.AcceptChanges()
                            Try
                                'перерисовываем таблицу стойки
                                For y = 0 To DataGridView4.RowCount - 1
                                    ' Renumbering and restore work as for poles, keyed by column
                                    ' 1, with the status in column 14's tag.
                                    DataGridView4(0, y).Value = CStr(y + 1)
                                    For i = 0 To k2
                                        If DataGridView4(1, y).Value = kats(i, 0) Then
                                            DataGridView4(14, y).Tag = kats(i, 1)
                                            If kats(i, 1) = "0" Then
                                                DataGridView4(14, y).Value = My.Resources.Неравно
                                                DataGridView4(14, y).ToolTipText = "Стойки НЕ соответствуют!!!"
                                                DataGridView4(2, y).Style.ForeColor = Color.Red
                                                DataGridView4(0, y).Style.ForeColor = Color.Red
                                                DataGridView4(12, y).Style.ForeColor = Color.Red
                                            End If
                                            If kats(i, 1) = "1" Then
                                                DataGridView4(14, y).Value = My.Resources.равно
                                                DataGridView4(14, y).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                DataGridView4(2, y).Style.ForeColor = Color.Black
                                                DataGridView4(0, y).Style.ForeColor = Color.Black
                                                DataGridView4(12, y).Style.ForeColor = Color.Black
                                            End If
                                            If kats(i, 1) = "2" Then
                                                DataGridView4(14, y).ToolTipText = "Новая стойка!!!"
                                                DataGridView4(2, y).Style.ForeColor = Color.Red
                                                DataGridView4(0, y).Style.ForeColor = Color.Red
                                                DataGridView4(12, y).Style.ForeColor = Color.Red
                                                DataGridView4(14, y).Value = My.Resources.Плюс
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Next
                                For y = 0 To DataGridView4.RowCount - 1

                                    ' Posts without a restored status, the imported ones among
                                    ' them, are shown as matching.
                                    If DataGridView4(14, y).Tag = "" Or DataGridView4(14, y).Tag = Nothing Then
                                        DataGridView4(14, y).Tag = "1"
                                        DataGridView4(14, y).Value = My.Resources.равно
                                        DataGridView4(14, y).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                        DataGridView4(2, y).Style.ForeColor = Color.Black
                                        DataGridView4(0, y).Style.ForeColor = Color.Black
                                        DataGridView4(12, y).Style.ForeColor = Color.Black
                                    End If

                                Next
                            Catch ex As Exception

                            End Try
                        End If
                        ' Catalog rows from both fittings lists are saved by this one Update.
                        If z3 = 1 Then
                            DataGridView5.Update()
                            КаталогTableAdapter.Update(Database1DataSet1.Каталог)
                            Database1DataSet1.Каталог.AcceptChanges()
                            Try
                                For y = 0 To DataGridView5.RowCount - 1
                                    ' Fitting rows are renumbered, and their statuses restored
                                    ' from pozview by column 1 up to k3, with the status in column
                                    ' 24's tag.
                                    DataGridView5(0, y).Value = CStr(y + 1)
                                    For i = 0 To k3
                                        If DataGridView5(1, y).Value = pozview(i, 0) Then
                                            DataGridView5(24, y).Tag = pozview(i, 1)
                                            If pozview(i, 1) = "0" Then
                                                DataGridView5(24, y).Value = My.Resources.Неравно
                                                DataGridView5(24, y).ToolTipText = "Позиции НЕ соответствуют!!!"
                                                DataGridView5(2, y).Style.ForeColor = Color.Red
                                                DataGridView5(3, y).Style.ForeColor = Color.Red
                                                DataGridView5(0, y).Style.ForeColor = Color.Red
                                                DataGridView5(11, y).Style.ForeColor = Color.Red
                                            End If
                                            If pozview(i, 1) = "1" Then
                                                DataGridView5(24, y).Value = My.Resources.равно
                                                DataGridView5(24, y).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                DataGridView5(2, y).Style.ForeColor = Color.Black
                                                DataGridView5(3, y).Style.ForeColor = Color.Black
                                                DataGridView5(0, y).Style.ForeColor = Color.Black
                                                DataGridView5(11, y).Style.ForeColor = Color.Black
                                            End If
                                            If pozview(i, 1) = "2" Then
                                                DataGridView5(24, y).ToolTipText = "Новая позиция арматуры!!!"
                                                DataGridView5(2, y).Style.ForeColor = Color.Red
                                                DataGridView5(3, y).Style.ForeColor = Color.Red
                                                DataGridView5(0, y).Style.ForeColor = Color.Red
                                                DataGridView5(11, y).Style.ForeColor = Color.Red
                                                DataGridView5(24, y).Value = My.Resources.Плюс
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Next
                                For y = 0 To DataGridView5.RowCount - 1
                                    ' Fittings without a restored status, the imported ones among
                                    ' them, are shown as matching.
                                    If DataGridView5(24, y).Tag = "" Or DataGridView5(24, y).Tag = Nothing Then
                                        DataGridView5(24, y).Tag = "1"
                                        DataGridView5(24, y).Value = My.Resources.равно
                                        DataGridView5(24, y).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                        DataGridView5(2, y).Style.ForeColor = Color.Black
                                        DataGridView5(3, y).Style.ForeColor = Color.Black
                                        DataGridView5(0, y).Style.ForeColor = Color.Black
                                        DataGridView5(11, y).Style.ForeColor = Color.Black
                                    End If

                                Next
                            Catch ex As Exception

                            End Try
                        End If

                    Catch ex As Exception
                        ' As with wires, a pole-stage error goes to the outer catch and its
                        ' message. The project and wires are saved by then, while poles, posts or
                        ' fittings not yet saved stay as pending rows in the dataset.
                        Throw
                    End Try

                    ' The toast is only a notice. Any error in creating or showing it is
                    ' swallowed, so the import still ends normally.
                    Try
                        ' rng.Next with equal bounds returns that bound, so the first argument is
                        ' always 2000 and the height always 100.
                        Dim toast = New ToastForm(rng.Next(2000, 2000), "Типовой проект добавлен!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                        toast.Show()
                    Catch ex As Exception

                    End Try

                End If
            End If
        Catch ex As Exception
            ' A header click (row -1) throws in the column branches and stays silent.
            If e.RowIndex >= 0 Then MsgBox(ex.Message, MsgBoxStyle.Critical, "Сообщение")
        End Try
        ' Runs after every click on any column, after a cancel and after a caught error, so the
        ' toolbar is always restored.
        ToolStripTextBox1.Visible = False
        ' With the label, button and split button back and the text box hidden, the toolbar is as
        ' it was before the click.
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub


End Class
