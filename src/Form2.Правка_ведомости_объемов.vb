' Edits a hierarchical list held in DataGridView330. A row whose cell has the colour (255,192,192)
' is a section header, a yellow row is a category header, and every other row is an item. Two menu
' handlers write position numbers into column 0, either as a flat count or as
' section.category.item. Toolbar buttons and a click in column 5 move, insert and delete rows, and
' another button sorts the items between headers, using DataGridView23 as a scratch grid. The
' numbering, move, delete and sort handlers find header rows only by cell BackColor, so the hover
' handlers must never recolour yellow or pink cells. Deleting a whole block does not renumber
' anything, so the user is told to run numbering afterwards.
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flat numbering: each row whose column-0 cell is not pink gets the next number, counting
    ''' straight through sections, so yellow category rows are numbered like items. Pink rows get an
    ''' empty number. For example, pink, yellow, item, pink, item gives "", 1, 2, "", 3.
    ''' </summary>
    Private Sub ToolStripMenuItem51_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem51.Click
        Try
            Dim poz As Integer = 1
            Dim poz1 As Integer = 1
            Dim poz2 As Integer = 0
            For i As Integer = 0 To DataGridView330.RowCount - 1
                If DataGridView330.Item(0, i).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    DataGridView330.Item(0, i).Value = CStr(poz)
                    poz = poz + 1
                Else
                    DataGridView330.Item(0, i).Value = ""
                End If
            Next
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100. A failure to show the toast is swallowed so the numbering
                ' already written stays.
                Dim tst2 = New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {
                    .Height = rng.Next(100, 100)
                }
                tst2.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hierarchical numbering. poz is the next section number, poz2 the next category number inside
    ''' the section, and poz3 the next item number inside the category. A pink row resets poz2 and
    ''' poz3, and a yellow row resets poz3. Trace for pink, yellow, item, item, yellow, item, pink,
    ''' item: 1, 1.1, 1.1.1, 1.1.2, 1.2, 1.2.1, 2, 2.1.
    ''' </summary>
    Private Sub ToolStripMenuItem52_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem52.Click
        Try
            Dim poz As Integer = 1
            Dim poz1 As Integer = 1
            Dim poz2 As Integer = 1
            Dim poz3 As Integer = 1
            Dim poz4 As Integer = 0
            For i As Integer = 0 To DataGridView330.RowCount - 1
                ' Sections are detected in column 0 here, but categories are detected in column 1
                ' below.
                If DataGridView330.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    ' Only the first pink row can take this branch, because poz4 then stays 1. If
                    ' categories came before any section, section numbering continues after them.
                    ' For example, yellow, yellow, pink gives 1, 2, 3, since poz2 reached 3 before
                    ' the section.
                    If poz2 <> 1 And poz4 = 0 Then
                        poz = poz2
                        poz4 = 1
                    End If
                    poz4 = 1
                    DataGridView330.Item(0, i).Value = CStr(poz)
                    poz = poz + 1

                    poz2 = 1
                    poz3 = 1
                Else
                    If DataGridView330.Item(1, i).Style.BackColor = Color.Yellow Then
                        ' poz = 1 means no section has been seen yet, so the category is numbered
                        ' on its own.
                        If poz = 1 Then

                            DataGridView330.Item(0, i).Value = CStr(poz2)
                            poz2 = poz2 + 1

                            poz3 = 1
                        Else
                            DataGridView330.Item(0, i).Value = CStr(poz - 1) + "." + CStr(poz2)
                            poz2 = poz2 + 1

                            poz3 = 1
                        End If
                    Else
                        ' Items before any section use poz2 - 1 as their prefix. An item before
                        ' both any section and any category therefore gets "0.1", "0.2" and so on.
                        If poz = 1 Then

                            DataGridView330.Item(0, i).Value = CStr(poz2 - 1) + "." + CStr(poz3)
                            poz3 = poz3 + 1
                        Else
                            ' poz2 = 1 means the current section has had no category yet, so the
                            ' item hangs straight off the section, as in 2.1.
                            If poz2 = 1 Then
                                DataGridView330.Item(0, i).Value = CStr(poz - 1) + "." + CStr(poz3)
                                poz3 = poz3 + 1
                            Else
                                DataGridView330.Item(0, i).Value = CStr(poz - 1) + "." + CStr(poz2 - 1) + "." + CStr(poz3)
                                poz3 = poz3 + 1
                            End If
                        End If
                    End If
                End If
            Next
            Try
                Dim tst2 = New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {
                    .Height = rng.Next(100, 100)
                }
                tst2.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ends the hover highlight by turning the row's cells back to white. Yellow and pink cells are
    ''' skipped so header colours, which the other handlers depend on, survive. Index -1 means the
    ''' pointer is on a header cell, which is ignored.
    ''' </summary>
    Private Sub DataGridView330_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView330.CellMouseLeave
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i As Integer = 0 To DataGridView330.ColumnCount - 1
                    If DataGridView330(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView330(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView330(i, e.RowIndex).Style.BackColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the whole row under the pointer in light green. Header-coloured cells are skipped
    ''' for the same reason as on mouse leave.
    ''' </summary>
    Private Sub DataGridView330_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView330.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i As Integer = 0 To DataGridView330.ColumnCount - 1
                    If DataGridView330(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView330(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView330(i, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves an item row down one place. Header rows cannot move, and an item cannot cross the next
    ''' header or go past the last row, so it stays inside its category or section. The colour test
    ''' uses CurrentRow, while the move itself uses the row of the first selected cell.
    ''' </summary>
    Private Sub ToolStripButton67_Click(sender As Object, e As EventArgs) Handles ToolStripButton67.Click
        Try
            Dim curRow = DataGridView330.CurrentRow.Index
            Dim masRaz() As String
            masRaz = Convert.ToString(DataGridView330.Item(0, curRow).Value).Split(".")
            If DataGridView330.Item(1, curRow).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView330.Item(1, curRow).Style.BackColor <> Color.Yellow Then
                Dim table_to_use As DataGridView = DataGridView330
                Dim rowCount = table_to_use.Rows.Count
                Dim currentCellRowIndex = table_to_use.SelectedCells(0).OwningRow.Index
                ' This is the last row, so there is nothing to swap with.
                If currentCellRowIndex = rowCount - 1 Then Exit Sub

                ' The row below is a header, so the item would leave its block.
                If DataGridView330.Item(1, currentCellRowIndex + 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, currentCellRowIndex + 1).Style.BackColor = Color.Yellow Then Exit Sub

                Dim currentCellColumnIndex = table_to_use.SelectedCells(0).OwningColumn.Index

                ' The same DataGridViewRow object is removed and reinserted one index lower. Its
                ' values and cell styles therefore travel with it.
                Dim currentRowValues = table_to_use.Rows(currentCellRowIndex)
                table_to_use.Rows.Remove(currentRowValues)
                table_to_use.Rows.Insert(currentCellRowIndex + 1, currentRowValues)

                table_to_use.ClearSelection()

                ' The selection and current cell follow the moved row, so repeated clicks keep
                ' moving the same row.
                table_to_use.Rows(currentCellRowIndex + 1).Cells(currentCellColumnIndex).Selected = True
                table_to_use.CurrentCell = table_to_use.Rows(currentCellRowIndex + 1).Cells(currentCellColumnIndex)
                ' Numbers belong to positions, not rows, so swapping column 0 back keeps the
                ' sequence. Moving 1.2 down under 1.3 leaves the moved row showing 1.3 and its
                ' neighbour 1.2. This uses curRow, the current row, while the move used the
                ' selected cell's row, so both must be the same row.
                Try
                    Dim tem As String
                    tem = DataGridView330.Item(0, curRow).Value
                    DataGridView330.Item(0, curRow).Value = DataGridView330.Item(0, curRow + 1).Value
                    DataGridView330.Item(0, curRow + 1).Value = tem
                Catch ex As Exception
                End Try
            Else
                MsgBox("Данную строку нельзя опустить!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves an item row up one place, mirroring the move down. It stops at row 0 and stops when
    ''' the row above is a header.
    ''' </summary>
    Private Sub ToolStripButton68_Click(sender As Object, e As EventArgs) Handles ToolStripButton68.Click
        Try
            Dim curRow = DataGridView330.CurrentRow.Index
            Dim masRaz() As String
            masRaz = Convert.ToString(DataGridView330.Item(0, curRow).Value).Split(".")
            If DataGridView330.Item(1, curRow).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView330.Item(1, curRow).Style.BackColor <> Color.Yellow Then
                Dim table_to_use As DataGridView = DataGridView330
                Dim rowCount = table_to_use.Rows.Count
                Dim currentCellRowIndex = table_to_use.SelectedCells(0).OwningRow.Index
                If currentCellRowIndex = 0 Then Exit Sub

                If DataGridView330.Item(1, currentCellRowIndex - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, currentCellRowIndex - 1).Style.BackColor = Color.Yellow Then Exit Sub

                Dim currentCellColumnIndex = table_to_use.SelectedCells(0).OwningColumn.Index

                Dim currentRowValues = table_to_use.Rows(currentCellRowIndex)
                table_to_use.Rows.Remove(currentRowValues)
                table_to_use.Rows.Insert(currentCellRowIndex - 1, currentRowValues)

                table_to_use.ClearSelection()

                table_to_use.Rows(currentCellRowIndex - 1).Cells(currentCellColumnIndex).Selected = True
                table_to_use.CurrentCell = table_to_use.Rows(currentCellRowIndex - 1).Cells(currentCellColumnIndex)

                ' The same column-0 swap as for the move down, this time with the row above, so
                ' the numbers stay in position order.
                Try
                    Dim tem As String
                    tem = DataGridView330.Item(0, curRow).Value
                    DataGridView330.Item(0, curRow).Value = DataGridView330.Item(0, curRow - 1).Value
                    DataGridView330.Item(0, curRow - 1).Value = tem
                Catch ex As Exception
                End Try
            Else
                MsgBox("Данную строку нельзя поднять!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delete clears every selected cell, and Ctrl+V writes the whole clipboard text into every
    ''' selected cell. Column 5 is skipped in both cases, which is the column whose click deletes
    ''' rows in CellContentClick.
    ''' </summary>
    Private Sub DataGridView330_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView330.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For i As Integer = 0 To DataGridView330.SelectedCells.Count - 1
                    If DataGridView330.SelectedCells.Item(i).ColumnIndex <> 5 Then
                        DataGridView330.SelectedCells.Item(i).Value = ""
                    End If
                Next
            End If
            If e.KeyCode = Keys.V And e.Control = True Then
                For i As Integer = 0 To DataGridView330.SelectedCells.Count - 1
                    If DataGridView330.SelectedCells.Item(i).ColumnIndex <> 5 Then
                        DataGridView330.SelectedCells.Item(i).Value = Clipboard.GetText
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds an empty row directly under the current cell's row. If there is no current cell, the
    ''' access throws, and the catch appends the row at the end instead.
    ''' </summary>
    Private Sub ToolStripButton69_Click(sender As Object, e As EventArgs) Handles ToolStripButton69.Click
        Try
            DataGridView330.Rows.Insert(DataGridView330.CurrentCell.RowIndex + 1)
        Catch ex As Exception
            DataGridView330.Rows.Add()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current row. A plain item is removed at once, and the items after it in the same
    ''' block are renumbered. A category or section header, after confirmation, is removed together
    ''' with everything under it.
    ''' </summary>
    Private Sub ToolStripButton70_Click(sender As Object, e As EventArgs) Handles ToolStripButton70.Click
        Try

            If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then

                Dim curRow = DataGridView330.CurrentRow.Index
                Dim masRaz() As String
                ' Splits the deleted row's number into its parts, dropping empty parts. An empty
                ' number gives zero parts, so the loop below renumbers nothing. A number with more
                ' than three parts is also left alone.
                masRaz = Convert.ToString(DataGridView330.Item(0, curRow).Value).Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)

                ' After this removal, index curRow holds the row that followed the deleted one, so
                ' renumbering starts there with the deleted row's own number.
                DataGridView330.Rows.RemoveAt(DataGridView330.CurrentRow.Index)

                ' Each following item takes the number its predecessor had, until the next header.
                ' For example, deleting 1.2.3 turns 1.2.4 and 1.2.5 into 1.2.3 and 1.2.4. A
                ' non-numeric part makes CInt throw, and the outer catch then stops the
                ' renumbering.
                For i As Integer = curRow To DataGridView330.Rows.Count - 1
                    If DataGridView330.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                        Exit For
                    End If
                    If masRaz.Length = 1 Then
                        DataGridView330.Item(0, i).Value = masRaz(0)
                        masRaz(0) = CInt(masRaz(0)) + 1
                    End If
                    If masRaz.Length = 2 Then
                        DataGridView330.Item(0, i).Value = masRaz(0) + "." + masRaz(1)
                        masRaz(1) = CInt(masRaz(1)) + 1
                    End If
                    If masRaz.Length = 3 Then
                        DataGridView330.Item(0, i).Value = masRaz(0) + "." + masRaz(1) + "." + masRaz(2)
                        masRaz(2) = CInt(masRaz(2)) + 1
                    End If
                Next
            Else
                If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor = Color.Yellow Then

                    Dim message, title As String
                    Dim defValue As Object
                    Dim myStyle As MsgBoxStyle
                    Dim myResponse As MsgBoxResult
                    message = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                    myStyle = MsgBoxStyle.YesNoCancel
                    title = "Сообщение"
                    myResponse = MsgBox(message, myStyle + vbQuestion + TopMostMsg, title)

                    ' Only Yes lets the deletion go ahead.
                    If myResponse = MsgBoxResult.No Or myResponse = MsgBoxResult.Cancel Or myResponse = MsgBoxResult.Abort Or myResponse = MsgBoxResult.Ignore Then
                        Exit Sub
                    End If

                    Dim curRow = DataGridView330.CurrentRow.Index

                    Dim lastRow As Integer = curRow

                    ' A category ends at the next category or section header, or at the last row.
                    ' lastRow ends up as its final item.
                    For g As Integer = curRow + 1 To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, g).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, g).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        Else
                            lastRow = g
                        End If
                    Next
                    ' Rows are removed from the bottom up so that the indexes still to be removed
                    ' do not shift.
                    For i As Integer = lastRow To curRow Step -1
                        DataGridView330.Rows.RemoveAt(i)
                    Next

                    MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                Else

                    Dim message, title As String
                    Dim defValue As Object
                    Dim myStyle As MsgBoxStyle
                    Dim myResponse As MsgBoxResult
                    message = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                    myStyle = MsgBoxStyle.YesNoCancel
                    title = "Сообщение"
                    myResponse = MsgBox(message, myStyle + vbQuestion + TopMostMsg, title)

                    If myResponse = MsgBoxResult.No Or myResponse = MsgBoxResult.Cancel Or myResponse = MsgBoxResult.Abort Or myResponse = MsgBoxResult.Ignore Then
                        Exit Sub
                    End If

                    Dim curRow = DataGridView330.CurrentRow.Index

                    Dim lastRow As Integer = curRow

                    ' A section ends only at the next pink row. Its categories and their items are
                    ' therefore deleted along with it.
                    For g As Integer = curRow + 1 To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, g).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        Else
                            lastRow = g
                        End If
                    Next
                    For i As Integer = lastRow To curRow Step -1
                        DataGridView330.Rows.RemoveAt(i)
                    Next

                    MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A click in column 5 deletes a row using the same rules as the delete button. It acts on
    ''' CurrentRow rather than on e.RowIndex.
    ''' </summary>
    Private Sub DataGridView330_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView330.CellContentClick
        Try

            If e.ColumnIndex = 5 Then

                If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then

                    Dim curRow = DataGridView330.CurrentRow.Index
                    Dim masRaz() As String
                    ' Empty parts are dropped, so an unnumbered row is removed without renumbering
                    ' the rows after it.
                    masRaz = Convert.ToString(DataGridView330.Item(0, curRow).Value).Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)

                    DataGridView330.Rows.RemoveAt(DataGridView330.CurrentRow.Index)

                    ' Following items in the same block take over the numbers, one lower in their
                    ' last part, until the next header.
                    For i As Integer = curRow To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        End If
                        If masRaz.Length = 1 Then
                            DataGridView330.Item(0, i).Value = masRaz(0)
                            masRaz(0) = CInt(masRaz(0)) + 1
                        End If
                        If masRaz.Length = 2 Then
                            DataGridView330.Item(0, i).Value = masRaz(0) + "." + masRaz(1)
                            masRaz(1) = CInt(masRaz(1)) + 1
                        End If
                        If masRaz.Length = 3 Then
                            DataGridView330.Item(0, i).Value = masRaz(0) + "." + masRaz(1) + "." + masRaz(2)
                            masRaz(2) = CInt(masRaz(2)) + 1
                        End If
                    Next

                Else
                    If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor = Color.Yellow Then

                        Dim message, title As String
                        Dim defValue As Object
                        Dim myStyle As MsgBoxStyle
                        Dim myResponse As MsgBoxResult
                        message = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        myStyle = MsgBoxStyle.YesNoCancel
                        title = "Сообщение"
                        myResponse = MsgBox(message, myStyle + vbQuestion + TopMostMsg, title)


                        If myResponse = MsgBoxResult.No Or myResponse = MsgBoxResult.Cancel Or myResponse = MsgBoxResult.Abort Or myResponse = MsgBoxResult.Ignore Then
                            Exit Sub
                        End If

                        Dim curRow = DataGridView330.CurrentRow.Index

                        Dim uz As Integer = curRow

                        ' uz becomes the last row before the next category or section header, or
                        ' the grid's last row.
                        For g As Integer = curRow + 1 To DataGridView330.Rows.Count - 1
                            If DataGridView330.Item(1, g).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, g).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                Exit For
                            Else
                                uz = g
                            End If
                        Next
                        ' Removal runs from the bottom up so the remaining indexes stay valid.
                        For i As Integer = uz To curRow Step -1
                            DataGridView330.Rows.RemoveAt(i)
                        Next

                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else

                        Dim message, title As String
                        Dim defValue As Object
                        Dim myStyle As MsgBoxStyle
                        Dim myResponse As MsgBoxResult

                        message = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        myStyle = MsgBoxStyle.YesNoCancel
                        title = "Сообщение"
                        myResponse = MsgBox(message, myStyle + vbQuestion + TopMostMsg, title)

                        If myResponse = MsgBoxResult.No Or myResponse = MsgBoxResult.Cancel Or myResponse = MsgBoxResult.Abort Or myResponse = MsgBoxResult.Ignore Then
                            Exit Sub
                        End If

                        Dim curRow = DataGridView330.CurrentRow.Index

                        Dim uz As Integer = curRow

                        ' A section runs to the next pink row, so any categories inside it are
                        ' removed too.
                        For g As Integer = curRow + 1 To DataGridView330.Rows.Count - 1
                            If DataGridView330.Item(1, g).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                Exit For
                            Else
                                uz = g
                            End If
                        Next
                        For i As Integer = uz To curRow Step -1
                            DataGridView330.Rows.RemoveAt(i)
                        Next

                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the rows of each section and of each category alphabetically by column 1, so each
    ''' category keeps its items under it. Rows before the first section or category are never sorted.
    ''' </summary>
    Private Sub ToolStripButton71_Click(sender As Object, e As EventArgs) Handles ToolStripButton71.Click
        Try
            Dim message, title As String
            Dim defValue As Object
            Dim myStyle As MsgBoxStyle
            Dim myResponse As MsgBoxResult

            message = "Отсортировать таблицу по алфавиту???"
            myStyle = MsgBoxStyle.YesNoCancel
            title = "Сообщение"
            myResponse = MsgBox(message, myStyle + vbQuestion + TopMostMsg, title)

            ' Only Yes goes on to sort.
            If myResponse = MsgBoxResult.No Or myResponse = MsgBoxResult.Cancel Or myResponse = MsgBoxResult.Abort Or myResponse = MsgBoxResult.Ignore Then
                Exit Sub
            End If

            Dim firstRow As Integer = 0
            Dim spanRows As Integer = 0

            ' Every header row starts a span made of the rows after it.
            For i As Integer = 0 To DataGridView330.RowCount - 1
                If DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, i).Style.BackColor = Color.Yellow Then
                    firstRow = i + 1
                    ' If no later header exists, the span runs to the end of the grid.
                    spanRows = DataGridView330.RowCount - firstRow
                    ' The span ends at the next section or category header, so category headers
                    ' stay in place and only their items are sorted.
                    For ii As Integer = firstRow To DataGridView330.RowCount - 1
                        If DataGridView330.Item(1, ii).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, ii).Style.BackColor = Color.Yellow Then
                            spanRows = ii - firstRow
                            Exit For
                        End If
                    Next
                    ' A span of zero or one row needs no sorting. For example, a section directly
                    ' followed by a category has an empty span.
                    If spanRows > 1 Then
                        ' Only columns 1 to 4 go through the scratch grid. Column 0 keeps the
                        ' position numbers in place, and the column-5 cells are not touched.
                        DataGridView23.Rows.Clear()
                        For v As Integer = 0 To spanRows - 1
                            DataGridView23.Rows.Add()
                            DataGridView23.Item(1, v).Value = DataGridView330.Item(1, firstRow + v).Value
                            DataGridView23.Item(2, v).Value = DataGridView330.Item(2, firstRow + v).Value
                            DataGridView23.Item(3, v).Value = DataGridView330.Item(3, firstRow + v).Value
                            DataGridView23.Item(4, v).Value = DataGridView330.Item(4, firstRow + v).Value
                        Next

                        ' DataGridView23 sorts by column 1 using the grid's own comparison of the
                        ' cell values.
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)

                        For v As Integer = 0 To spanRows - 1
                            ' Values are written back over the same positions. Row objects and
                            ' their cell styles are not moved.
                            DataGridView330.Item(1, firstRow + v).Value = DataGridView23.Item(1, v).Value
                            DataGridView330.Item(2, firstRow + v).Value = DataGridView23.Item(2, v).Value
                            DataGridView330.Item(3, firstRow + v).Value = DataGridView23.Item(3, v).Value
                            DataGridView330.Item(4, firstRow + v).Value = DataGridView23.Item(4, v).Value
                        Next

                        ' The scratch grid is emptied again so the next span starts from zero
                        ' rows.
                        DataGridView23.Rows.Clear()

                    End If

                End If
            Next
            MsgBox("Таблица отсортирована!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
        End Try
    End Sub

End Class
