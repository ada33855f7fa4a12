' Manages two editable tables on the cable calculation form, presets its inputs and resets its
' results. Move buttons shift a row of DataGridView10 one place at a time by removing it and
' inserting it again, but refuse rows whose first cell has a yellow background. Delete buttons
' remove the row holding the current cell. Failures caused by a missing selection become short
' ToastForm messages. ZAPOLNENIE writes a fixed set of inputs, including rows 0 to 2 of
' DataGridView10, and OBNULENIE sets the result boxes to "0" and empties two result grids.
Imports System.Data.SQLite
Imports System.Data.SqlServerCe
Imports System.Data.OleDb

Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton22_Click(sender As Object, e As EventArgs) Handles ToolStripButton22.Click
        'Кнопка сдвига вниз строк в таблице
        Try
            ' The empty-grid check comes first because CurrentRow and SelectedCells(0) below have
            ' nothing to refer to otherwise; the message box is system-modal.
            If DataGridView10.RowCount = 0 Then
                MsgBox("Заполните таблицу!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            'определяем индекс строки редактируемой. Если строка не редактируемая, то можно её двигать
            Dim tekStroka = DataGridView10.CurrentRow.Index
            ' Only the background colour of column 0 decides whether a row may move; a yellow row
            ' stays where it is.
            If DataGridView10.Item(0, tekStroka).Style.BackColor <> Color.Yellow Then
                With DataGridView10
                    Dim countrows = .Rows.Count 'количество строк всего
                    Dim a = .SelectedCells(0).OwningRow.Index 'индекс строки выделенной
                    ' The last row cannot go lower, so the handler leaves quietly; with 3 rows, a
                    ' = 2 equals countrows - 1.
                    If a = countrows - 1 Then Exit Sub
                    Dim i = .SelectedCells(0).OwningColumn.Index 'индекс столбца выделенного
                    Dim rw As DataGridViewRow
                    rw = .Rows(a)
                    ' After removal the rows below shift up by one, so inserting at a + 1 puts the
                    ' row after its former lower neighbour; with rows 0 to 2 and a = 1, old row 2
                    ' becomes index 1 and the moved row lands at 2.
                    .Rows.Remove(rw)
                    .Rows.Insert(a + 1, rw)
                    ' Selection and CurrentCell follow the moved row in the same column, so
                    ' repeated clicks keep moving the same row.
                    .ClearSelection()

                    .Rows(a + 1).Cells(i).Selected = True
                    .CurrentCell = .Rows(a + 1).Cells(i)
                End With
            Else
                Try
                    ' Both bounds passed to rng.Next are equal, and the toast's own failures are
                    ' swallowed so nothing escapes the handler.
                    Dim Message = New ToastForm(rng.Next(2000, 2000), "Данную строку нельзя опустить!!!")
                    Message.Height = rng.Next(100, 100)
                    Message.Show()
                Catch ex As Exception
                End Try
            End If
        Catch
            ' This unfiltered catch handles any failure in the block above, for example no
            ' selected cell, and shows it as a request to select a row or cell.
            Try
                Dim Message = New ToastForm(rng.Next(2000, 2000), "Выделите строку/ячейку!!!")
                Message.Height = rng.Next(100, 100)
                Message.Show()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub ToolStripButton23_Click(sender As Object, e As EventArgs) Handles ToolStripButton23.Click
        'Кнопка сдвига вверх строк в таблице
        Try
            If DataGridView10.RowCount = 0 Then
                MsgBox("Заполните таблицу!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            'определяем индекс строки редактируемой. Если строка не редактируемая, то можно её двигать
            Dim tekStroka = DataGridView10.CurrentRow.Index
            If DataGridView10.Item(0, tekStroka).Style.BackColor <> Color.Yellow Then
                With DataGridView10
                    Dim countrows = .Rows.Count 'количество строк всего
                    Dim a = .SelectedCells(0).OwningRow.Index 'индекс строки выделенной
                    ' Row 0 cannot go higher, so the handler leaves quietly.
                    If a = 0 Then Exit Sub
                    Dim i = .SelectedCells(0).OwningColumn.Index 'индекс столбца выделенного
                    Dim rw As DataGridViewRow
                    rw = .Rows(a)
                    .Rows.Remove(rw)
                    ' Mirrors the downward move: with a = 2, the row is reinserted at 1 and the
                    ' old row 1 shifts to 2.
                    .Rows.Insert(a - 1, rw)
                    .ClearSelection()

                    .Rows(a - 1).Cells(i).Selected = True
                    .CurrentCell = .Rows(a - 1).Cells(i)
                End With
            Else
                Try
                    Dim Message = New ToastForm(rng.Next(2000, 2000), "Данную строку нельзя поднять!!!")
                    Message.Height = rng.Next(100, 100)
                    Message.Show()
                Catch ex As Exception
                End Try
            End If
        Catch
            Try
                Dim Message = New ToastForm(rng.Next(2000, 2000), "Выделите строку/ячейку!!!")
                Message.Height = rng.Next(100, 100)
                Message.Show()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        'Кнопка удаления строк в таблице
        Try
            ' Unlike the move buttons, deletion ignores the yellow marking; with no current cell,
            ' the failing access jumps to the toast.
            DataGridView10.Rows.RemoveAt(DataGridView10.CurrentCell.RowIndex)
        Catch ex As Exception
            Try
                Dim Message = New ToastForm(rng.Next(2000, 2000), "Выделите строку/ячейку!!!")
                Message.Height = rng.Next(100, 100)
                Message.Show()
            Catch ex1 As Exception
            End Try
        End Try
    End Sub

    Private Sub ToolStripButton25_Click(sender As Object, e As EventArgs) Handles ToolStripButton25.Click
        Try
            DataGridView10.Rows.Add()
            ' Columns 1 to 8 of the new last row get the text "0" and column 0 stays blank; any
            ' failure is swallowed without a message.
            DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = "0"
            DataGridView10.Item(2, DataGridView10.RowCount - 1).Value = "0"
            DataGridView10.Item(3, DataGridView10.RowCount - 1).Value = "0"
            DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = "0"
            DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = "0"
            DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = "0"
            DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = "0"
            DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = "0"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Try
            ' DataGridView20 rows are added blank, and errors are swallowed.
            DataGridView20.Rows.Add()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            ' Removes the row of the current cell in DataGridView20; the same toast as for
            ' DataGridView10 covers a missing current cell.
            DataGridView20.Rows.RemoveAt(DataGridView20.CurrentCell.RowIndex)
        Catch ex As Exception
            Try
                Dim Message = New ToastForm(rng.Next(2000, 2000), "Выделите строку/ячейку!!!")
                Message.Height = rng.Next(100, 100)
                Message.Show()
            Catch ex1 As Exception
            End Try
        End Try
    End Sub

    Public Sub ZAPOLNENIE()
        Try
            ' Numbers are stored as text, with a comma as the decimal separator in values such as
            ' "0,8".
            TextBox1.Text = "110"
            TextBox4.Text = "903"

            TextBox6.Text = "50000"
            TextBox7.Text = "0,8"
            TextBox8.Text = "0,8"
            ' If a SelectedIndex is beyond a combo box's item count, the call throws and the empty
            ' catch skips every later assignment, leaving the form only partly filled.
            ComboBox201.SelectedIndex = 1 'ПВХ
            ComboBox202.SelectedIndex = 8  'AL (ФОЛЬГА АЛЮМИНИЕВАЯ)
            ComboBox203.SelectedIndex = 0 'СОТОВАЯ
            TextBox204.Text = "225" 'изоляция ø (Н4) 
            TextBox205.Text = "12,8" 'ленты tp (S)
            ComboBox208.SelectedIndex = 0 'В ОДИН СЛОЙ
            TextBox220.Text = "0,78" 'Vp
            TextBox221.Text = "1,5" 'KN
            TextBox501.Text = "15" ' счетверенная
            TextBox502.Text = "20" 'счетверенная
            TextBox503.Text = "1,65" 'счетверенная
            TextBox504.Text = "1,65" 'счетверенная
            TextBox505.Text = "150" 'счетверенная
            TextBox506.Text = "3,5" 'счетверенная
            TextBox507.Text = "3,5" 'счетверенная

            ' Item takes the column first and then the row; column 0 numbers the three rows 1 to
            ' 3, so the grid must already hold at least three rows.
            DataGridView10.Item(0, 0).Value = "1"
            DataGridView10.Item(0, 1).Value = "2"
            DataGridView10.Item(0, 2).Value = "3"

            ' Only columns 1 and 3 get row-specific values; columns 2 and 4 to 8 are set to "0"
            ' for all three rows.
            DataGridView10.Item(1, 0).Value = "229"
            DataGridView10.Item(1, 1).Value = "200"
            DataGridView10.Item(1, 2).Value = "226"

            DataGridView10.Item(2, 0).Value = "0"
            DataGridView10.Item(2, 1).Value = "0"
            DataGridView10.Item(2, 2).Value = "0"

            DataGridView10.Item(3, 0).Value = "135"
            DataGridView10.Item(3, 1).Value = "116"
            DataGridView10.Item(3, 2).Value = "133"

            DataGridView10.Item(4, 0).Value = "0"
            DataGridView10.Item(4, 1).Value = "0"
            DataGridView10.Item(4, 2).Value = "0"

            DataGridView10.Item(5, 0).Value = "0"
            DataGridView10.Item(5, 1).Value = "0"
            DataGridView10.Item(5, 2).Value = "0"

            DataGridView10.Item(6, 0).Value = "0"
            DataGridView10.Item(6, 1).Value = "0"
            DataGridView10.Item(6, 2).Value = "0"

            DataGridView10.Item(7, 0).Value = "0"
            DataGridView10.Item(7, 1).Value = "0"
            DataGridView10.Item(7, 2).Value = "0"

            DataGridView10.Item(8, 0).Value = "0"
            DataGridView10.Item(8, 1).Value = "0"
            DataGridView10.Item(8, 2).Value = "0"

        Catch ex As Exception
        End Try
    End Sub

    Public Sub OBNULENIE()
        Try

            'ОБНУЛЯЕМ
            TextBox301.Text = "0"
            ' The numbered result boxes are reset to the text "0" so they show zero instead of
            ' stale values.
            TextBox302.Text = "0"
            TextBox303.Text = "0"
            TextBox304.Text = "0"
            TextBox305.Text = "0"
            TextBox306.Text = "0"
            TextBox307.Text = "0"
            TextBox308.Text = "0"

            TextBox100.Text = "0"
            TextBox101.Text = "0"
            TextBox102.Text = "0"
            TextBox103.Text = "0"
            TextBox104.Text = "0"
            TextBox105.Text = "0"
            TextBox106.Text = "0"
            ' Setting RowCount to 0 removes every row from both result grids; if that assignment
            ' fails, the catch skips the label and input resets that follow.
            DataGridView100.RowCount = 0
            DataGridView101.RowCount = 0
            ' The total label is reset together with the tables it summarises.
            ToolStripLabel6.Text = "Суммарное значение = 0 м" 'ИТОГО м

            ' Boxes 107 to 110 are set to empty text, while 111 to 113 are set to "0".
            TextBox107.Text = "" 'ввод элемента
            TextBox108.Text = "" 'ввод оси
            TextBox109.Text = "" 'ввод замечаний
            TextBox110.Text = "" 'ввод коэф...
            TextBox111.Text = "0" 'ввод элемента
            TextBox112.Text = "0" 'ввод оси
            TextBox113.Text = "0" 'ввод замечаний
        Catch
        End Try
    End Sub

End Class
