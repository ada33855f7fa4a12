' Edits a three-level table in DataGridView330 whose structure is kept only in cell back colors:
' rows colored (255,192,192) are sections, yellow rows are categories, and every other row is an
' item. Numbering, moving, deleting and sorting all read these colors, mostly in column 1, to find
' where a section or category run starts and ends, and they write number text into column 0.
' Moving a row and deleting one item row keep the numbers in order themselves. Deleting a whole
' section or category only removes rows and asks the user to run numbering afterwards. Hover
' coloring never touches the two header colors, so the structure survives mouse movement.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives a flat sequence 1, 2, 3… to every row whose column 0 is not section-colored and blanks
    ''' column 0 of section rows. Unlike the other handlers it reads the color of column 0, not
    ''' column 1, and it numbers category rows like items.
    ''' </summary>
    Private Sub ToolStripMenuItem51_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem51.Click
        Try
            Dim i As Integer = 1
            Dim j As Integer = 1
            Dim k As Integer = 0

            For n = 0 To DataGridView330.RowCount - 1
                If DataGridView330.Item(0, n).Style.BackColor <> Color.FromArgb((255), (192), (192)) Then
                    DataGridView330.Item(0, n).Value = CStr(i)
                    i = i + 1
                Else
                    DataGridView330.Item(0, n).Value = ""
                End If
            Next

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100. Its own Try keeps a toast failure from reaching the outer
                ' handler.
                Dim t As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {
                        .Height = rng.Next(100, 100)
                  }
                t.Show()

            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds hierarchical numbers in column 0. i is one past the current section number, k is one
    ''' past the current category number (1 means none yet in this section), and n is the next item
    ''' number. Example: section, category, item, item, category, section, item gives 1, 1.1, 1.1.1,
    ''' 1.1.2, 1.2, 2, 2.1.
    ''' </summary>
    Private Sub ToolStripMenuItem52_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem52.Click
        Try
            Dim i As Integer = 1
            Dim j As Integer = 1
            Dim k As Integer = 1
            Dim n As Integer = 1
            ' st becomes 1 at the first section row and stays 1, so the jump below happens only
            ' once.
            Dim st As Integer = 0

            For x = 0 To DataGridView330.RowCount - 1
                If DataGridView330.Item(0, x).Style.BackColor = Color.FromArgb((255), (192), (192)) Then
                    ' When categories came before any section, the first section continues after
                    ' them. Example: category, item, category, section gives 1, 1.1, 2, 3, because
                    ' k is 3 there and i is set to it.
                    If k <> 1 And st = 0 Then
                        i = k
                        st = 1
                    End If
                    st = 1

                    DataGridView330.Item(0, x).Value = CStr(i)
                    i = i + 1
                    ' Resetting k and n starts category and item counting again inside the new
                    ' section.
                    k = 1
                    n = 1

                Else

                    If DataGridView330.Item(1, x).Style.BackColor = Color.Yellow Then
                        ' i = 1 means no section has been seen yet, so a category is numbered at
                        ' the top level.
                        If i = 1 Then
                            DataGridView330.Item(0, x).Value = CStr(k)
                            k = k + 1
                            n = 1
                        Else
                            DataGridView330.Item(0, x).Value = CStr(i - 1) + "." + CStr(k)
                            k = k + 1
                            n = 1
                        End If
                    Else
                        ' An item with no section before it takes the last category number, k - 1.
                        ' An item before any header at all gets 0.n, because k is still 1.
                        If i = 1 Then
                            DataGridView330.Item(0, x).Value = CStr(k - 1) + "." + CStr(n)
                            n = n + 1
                        Else
                            ' k = 1 means no category yet in this section, so the item hangs
                            ' directly under the section number.
                            If k = 1 Then
                                DataGridView330.Item(0, x).Value = CStr(i - 1) + "." + CStr(n)
                                n = n + 1
                            Else
                                DataGridView330.Item(0, x).Value = CStr(i - 1) + "." + CStr(k - 1) + "." + CStr(n)
                                n = n + 1
                            End If
                        End If
                    End If

                End If
            Next

            Try
                Dim t As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                t.Show()

            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Undoes the hover color from CellMouseMove on the row being left. Only cells that are not
    ''' yellow or section-colored are set back to white on black, so header markings survive.
    ''' </summary>
    Private Sub DataGridView330_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView330.CellMouseLeave
        Try
            ' Row or column −1 are header cells, which have no Item to recolor.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then

                For col = 0 To DataGridView330.ColumnCount - 1
                    If DataGridView330.Item(col, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView330.Item(col, e.RowIndex).Style.BackColor <> Color.FromArgb((255), (192), (192)) Then
                        DataGridView330.Item(col, e.RowIndex).Style.BackColor = Color.White
                        DataGridView330.Item(col, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Colors each non-header cell of the hovered row according to the style setting
    ''' Первоначальная.STILLEPRPO: 0 gives light green, 1 gives light grey, 2 gives MistyRose. Any
    ''' other value leaves the row as it is.
    ''' </summary>
    Private Sub DataGridView330_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView330.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then

                For col = 0 To DataGridView330.ColumnCount - 1
                    If DataGridView330.Item(col, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView330.Item(col, e.RowIndex).Style.BackColor <> Color.FromArgb((255), (192), (192)) Then
                        If Первоначальная.STILLEPRPO = 0 Then
                            DataGridView330.Item(col, e.RowIndex).Style.BackColor = Color.FromArgb((192), (255), (192))
                            DataGridView330.Item(col, e.RowIndex).Style.ForeColor = Color.Black
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            DataGridView330.Item(col, e.RowIndex).Style.BackColor = Color.FromArgb((224), (224), (224))
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            DataGridView330.Item(col, e.RowIndex).Style.BackColor = Color.MistyRose
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the current item row one place down. It refuses when the current row is a header and
    ''' does nothing when the row is last or the next row is a header, so items never cross a
    ''' section or category boundary.
    ''' </summary>
    Private Sub ToolStripButton67_Click(sender As Object, e As EventArgs) Handles ToolStripButton67.Click
        Try
            ' r comes from CurrentRow and r2 from the first selected cell. The move uses r2 and
            ' the number swap uses r, so the two are expected to be the same row.
            Dim r As Integer = DataGridView330.CurrentRow.Index
            Dim d() As String = Convert.ToString(DataGridView330.Item(0, (r)).Value).Split(".")
            If DataGridView330.Item(1, r).Style.BackColor <> Color.FromArgb((255), (192), (192)) And DataGridView330.Item(1, r).Style.BackColor <> Color.Yellow Then
                With DataGridView330
                    Dim count As Integer = .Rows.Count
                    Dim r2 As Integer = .SelectedCells.Item(0).OwningRow.Index
                    If r2 = count - 1 Then Exit Sub
                    If DataGridView330.Item(1, r2 + 1).Style.BackColor = Color.FromArgb((255), (192), (192)) Or DataGridView330.Item(1, r2 + 1).Style.BackColor = Color.Yellow Then Exit Sub
                    Dim c2 As Integer = .SelectedCells.Item(0).OwningColumn.Index
                    Dim rowToMove As System.Windows.Forms.DataGridViewRow = .Rows(r2)
                    ' The row is removed and inserted again, so its cells and styles travel with
                    ' it. A DataGridViewRow must leave the collection before it can be inserted at
                    ' a new index.
                    .Rows.Remove(rowToMove)
                    .Rows.Insert(r2 + 1, rowToMove)
                    .ClearSelection()
                    .Rows(r2 + 1).Cells(c2).Selected = True
                    .CurrentCell = .Rows(r2 + 1).Cells(c2)

                    ' The moved row carries its old number, so column 0 values of r and r + 1 are
                    ' swapped back. Example: rows 1.2 and 1.3 become 1.3 and 1.2 after the move,
                    ' and the swap restores 1.2 above 1.3.
                    Try
                        Dim z As String = DataGridView330.Item(0, r).Value
                        DataGridView330.Item(0, r).Value = DataGridView330.Item(0, r + 1).Value
                        DataGridView330.Item(0, r + 1).Value = z
                    Catch ex As Exception
                    End Try
                End With
            Else
                MsgBox("Данную строку нельзя опустить!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the move-down handler. It lifts the current item row one place and stops at row 0
    ''' or when the row above is a section or category.
    ''' </summary>
    Private Sub ToolStripButton68_Click(sender As Object, e As EventArgs) Handles ToolStripButton68.Click
        Try
            Dim r As Integer = DataGridView330.CurrentRow.Index
            Dim d() As String = Convert.ToString(DataGridView330.Item(0, (r)).Value).Split(".")
            If DataGridView330.Item(1, r).Style.BackColor <> Color.FromArgb((255), (192), (192)) And DataGridView330.Item(1, r).Style.BackColor <> Color.Yellow Then
                With DataGridView330
                    Dim count As Integer = .Rows.Count
                    Dim r2 As Integer = .SelectedCells.Item(0).OwningRow.Index
                    If r2 = 0 Then Exit Sub
                    If DataGridView330.Item(1, r2 - 1).Style.BackColor = Color.FromArgb((255), (192), (192)) Or DataGridView330.Item(1, r2 - 1).Style.BackColor = Color.Yellow Then Exit Sub
                    Dim c2 As Integer = .SelectedCells.Item(0).OwningColumn.Index
                    Dim rowToMove As System.Windows.Forms.DataGridViewRow = .Rows(r2)
                    .Rows.Remove(rowToMove)
                    .Rows.Insert(r2 - 1, rowToMove)
                    .ClearSelection()
                    .Rows(r2 - 1).Cells(c2).Selected = True
                    .CurrentCell = .Rows(r2 - 1).Cells(c2)
                    ' Swaps column 0 back for the same reason as when moving down, so the numbers
                    ' stay in order by position.
                    Try
                        Dim z As String = DataGridView330.Item(0, r).Value
                        DataGridView330.Item(0, r).Value = DataGridView330.Item(0, r - 1).Value
                        DataGridView330.Item(0, r - 1).Value = z
                    Catch ex As Exception
                    End Try
                End With
            Else
                MsgBox("Данную строку нельзя поднять!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delete clears and Ctrl+V pastes into every selected cell except column 5. Column 5 is the
    ''' column whose content click deletes rows in CellContentClick.
    ''' </summary>
    Private Sub DataGridView330_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView330.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For i = 0 To DataGridView330.SelectedCells.Count - 1
                    If DataGridView330.SelectedCells.Item(i).ColumnIndex <> 5 Then
                        DataGridView330.SelectedCells.Item(i).Value = ""
                    End If
                Next
            End If
            If e.KeyCode = Keys.V And e.Control Then
                For i = 0 To DataGridView330.SelectedCells.Count - 1
                    If DataGridView330.SelectedCells.Item(i).ColumnIndex <> 5 Then
                        ' The whole clipboard text goes into each selected cell. It is not split
                        ' across cells by tabs or lines.
                        DataGridView330.SelectedCells.Item(i).Value = Clipboard.GetText()
                    End If
                Next
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an empty row below the current cell. If there is no current cell, the property
    ''' access throws and the Catch appends the row at the end instead.
    ''' </summary>
    Private Sub ToolStripButton69_Click(sender As Object, e As EventArgs) Handles ToolStripButton69.Click
        Try
            DataGridView330.Rows.Insert((DataGridView330.CurrentCell.RowIndex) + 1)
        Catch ex As Exception
            DataGridView330.Rows.Add()
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the current row, and what goes with it depends on its color: only the item, a
    ''' category with its items, or a section with everything up to the next section.
    ''' </summary>
    Private Sub ToolStripButton70_Click(sender As Object, e As EventArgs) Handles ToolStripButton70.Click
        Try
            If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.FromArgb((255), (192), (192)) Then
                Dim row As Integer = DataGridView330.CurrentRow.Index
                ' The deleted item's number is split into parts, for example "1.2.3" gives {1, 2,
                ' 3}. The rows that follow then take over numbers starting from it.
                Dim m() As String = Convert.ToString(DataGridView330.Item(0, (row)).Value).Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)
                DataGridView330.Rows.RemoveAt(DataGridView330.CurrentRow.Index)
                ' After RemoveAt, index row holds the row that was below, so renumbering starts
                ' there and runs until the next header. Example: deleting 1.2.3 from 1.2.3, 1.2.4,
                ' 1.2.5 leaves 1.2.3, 1.2.4. A number with more than three parts, or none,
                ' renumbers nothing.
                For k = row To DataGridView330.Rows.Count - 1
                    If DataGridView330.Item(1, k).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, k).Style.BackColor = Color.FromArgb((255), (192), (192)) Then Exit For
                    If m.Length = 1 Then
                        DataGridView330.Item(0, k).Value = m(0)
                        ' CInt throws on a part that is not numeric. The outer Catch then ends
                        ' renumbering, and the row stays deleted.
                        m(0) = CInt(m(0)) + 1
                    End If
                    If m.Length = 2 Then
                        DataGridView330.Item(0, k).Value = m(0) + "." + m(1)
                        m(1) = CInt(m(1)) + 1
                    End If
                    If m.Length = 3 Then
                        DataGridView330.Item(0, k).Value = m(0) + "." + m(1) + "." + m(2)
                        m(2) = CInt(m(2)) + 1
                    End If
                Next
            Else
                If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                    Dim message As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                    Dim caption As String = "Сообщение"
                    Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                    Dim result As MsgBoxResult
                    result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
                    ' Only Yes goes on. With YesNoCancel, closing the box counts as Cancel.
                    If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then Exit Sub

                    Dim r1 As Integer = DataGridView330.CurrentRow.Index
                    Dim r2 As Integer = r1

                    ' r2 is extended over the items after the category and stops at the next
                    ' category or section row.
                    For i = r1 + 1 To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb((255), (192), (192)) Then Exit For
                        r2 = i
                    Next

                    ' Rows are removed from the bottom up, so the indexes still waiting to be
                    ' removed do not shift.
                    For j = r2 To r1 Step -1
                        DataGridView330.Rows.RemoveAt(j)
                    Next
                    MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                Else
                    Dim message As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                    Dim caption As String = "Сообщение"
                    Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                    Dim result As MsgBoxResult
                    result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
                    If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then Exit Sub

                    Dim r1 As Integer = DataGridView330.CurrentRow.Index
                    Dim r2 As Integer = r1

                    ' A section run stops only at the next section row, so the categories and
                    ' items inside it are removed too.
                    For i = r1 + 1 To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb((255), (192), (192)) Then Exit For
                        r2 = i
                    Next

                    For j = r2 To r1 Step -1
                        DataGridView330.Rows.RemoveAt(j)
                    Next
                    MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same deletion as ToolStripButton70, started by a content click in column 5. It acts on
    ''' CurrentRow rather than e.RowIndex.
    ''' </summary>
    Private Sub DataGridView330_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView330.CellContentClick
        Try


            If e.ColumnIndex = 5 Then
                If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.FromArgb((255), (192), (192)) Then
                    Dim row As Integer = DataGridView330.CurrentRow.Index
                    Dim m() As String = Convert.ToString(DataGridView330.Item(0, (row)).Value).Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)
                    DataGridView330.Rows.RemoveAt(DataGridView330.CurrentRow.Index)
                    For k = row To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, k).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, k).Style.BackColor = Color.FromArgb((255), (192), (192)) Then Exit For
                        If m.Length = 1 Then
                            DataGridView330.Item(0, k).Value = m(0)
                            m(0) = CInt(m(0)) + 1
                        End If
                        If m.Length = 2 Then
                            DataGridView330.Item(0, k).Value = m(0) + "." + m(1)
                            m(1) = CInt(m(1)) + 1
                        End If
                        If m.Length = 3 Then
                            DataGridView330.Item(0, k).Value = m(0) + "." + m(1) + "." + m(2)
                            m(2) = CInt(m(2)) + 1
                        End If
                    Next
                Else
                    If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim message As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim caption As String = "Сообщение"
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim result As MsgBoxResult
                        result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
                        If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then Exit Sub

                        Dim r1 As Integer = DataGridView330.CurrentRow.Index
                        Dim r2 As Integer = r1

                        For i = r1 + 1 To DataGridView330.Rows.Count - 1
                            If DataGridView330.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb((255), (192), (192)) Then Exit For
                            r2 = i
                        Next

                        For j = r2 To r1 Step -1
                            DataGridView330.Rows.RemoveAt(j)
                        Next
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Dim message As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim caption As String = "Сообщение"
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim result As MsgBoxResult
                        result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
                        If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then Exit Sub


                        Dim r1 As Integer = DataGridView330.CurrentRow.Index
                        Dim r2 As Integer = r1

                        For i = r1 + 1 To DataGridView330.Rows.Count - 1
                            If DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb((255), (192), (192)) Then Exit For
                            r2 = i
                        Next

                        For j = r2 To r1 Step -1
                            DataGridView330.Rows.RemoveAt(j)
                        Next

                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the rows after each section or category row, up to the next one or the end, alphabetically by
    ''' column 1, so each category keeps its items under it.
    ''' </summary>
    Private Sub ToolStripButton71_Click(sender As Object, e As EventArgs) Handles ToolStripButton71.Click
        ' Needs the scratch grid DataGridView23 to have at least five columns, because indexes 1
        ' to 4 are written to it.
        Try
            Dim message As String = "Отсортировать таблицу по алфавиту???"
            Dim caption As String = "Сообщение"
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim result As MsgBoxResult
            result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
            If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then Exit Sub

            Dim m As Integer = 0
            Dim n As Integer = 0

            For i = 0 To DataGridView330.RowCount - 1
                If DataGridView330.Item(1, i).Style.BackColor = Color.FromArgb((255), (192), (192)) Or DataGridView330.Item(1, i).Style.BackColor = Color.Yellow Then
                    ' m is the first row after the section or category, and n is the number of rows
                    ' up to the next section or category row or the end of the grid.
                    m = i + 1
                    ' n starts as the number of rows up to the end of the grid and is cut short by
                    ' the first header found.
                    n = DataGridView330.RowCount - m
                    For j = m To DataGridView330.RowCount - 1
                        If DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb((255), (192), (192)) Or DataGridView330.Item(1, j).Style.BackColor = Color.Yellow Then
                            n = j - m
                            Exit For
                        End If
                    Next

                    ' A run of 0 or 1 rows needs no sorting. Example: a header at row 4 and the
                    ' next header at row 8 give m = 5 and n = 3.
                    If n > 1 Then
                        ' The scratch grid is cleared before each run, so rows from an earlier run
                        ' cannot mix in.
                        DataGridView23.Rows.Clear()

                        ' Only the values of columns 1–4 go through the scratch grid and back.
                        ' Column 0 numbers and cell styles stay at their positions; the run holds
                        ' items only, so no category marking is moved off its text.
                        For j = 0 To n - 1
                            DataGridView23.Rows.Add()
                            DataGridView23.Item(1, j).Value = DataGridView330.Item(1, m + j).Value
                            DataGridView23.Item(2, j).Value = DataGridView330.Item(2, m + j).Value
                            DataGridView23.Item(3, j).Value = DataGridView330.Item(3, m + j).Value
                            DataGridView23.Item(4, j).Value = DataGridView330.Item(4, m + j).Value
                        Next
                        ' Sorts by the values in column 1 as compared by the grid, ascending. Rows
                        ' that tie keep no guaranteed order.
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)

                        ' Values are written back to the same positions m to m + n − 1. Rows are
                        ' neither added nor removed, so RowCount and the outer loop index stay
                        ' valid.
                        For j = 0 To n - 1
                            DataGridView330.Item(1, m + j).Value = DataGridView23.Item(1, j).Value
                            DataGridView330.Item(2, m + j).Value = DataGridView23.Item(2, j).Value
                            DataGridView330.Item(3, m + j).Value = DataGridView23.Item(3, j).Value
                            DataGridView330.Item(4, m + j).Value = DataGridView23.Item(4, j).Value
                        Next

                        DataGridView23.Rows.Clear()
                    End If

                End If
            Next
            ' The message is shown even when no run had more than one row.
            MsgBox("Таблица отсортирована!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
        End Try
    End Sub


End Class
