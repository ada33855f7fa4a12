' Prepares the database editor when the form loads. It turns on double buffering for the grids,
' fills the dataset tables, and then numbers, aligns, sorts and adds tooltips to each grid in
' turn. While doing so it builds cross-reference lists in the Tag of DataGridView1 cells from rows
' of DataGridView2 and DataGridView3, so those grids must already hold their data. Each stage has
' its own Try block, so a failure skips only the rest of that stage. Loading ends on the first tab
' with nothing selected in DataGridView1.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    Private Sub Редактор_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            ' If one of these calls throws, the grids after it in this list stay unbuffered, and
            ' loading still continues.
            SetDoubleBuffered(DataGridView1)
            SetDoubleBuffered(DataGridView2)
            SetDoubleBuffered(DataGridView3)
            SetDoubleBuffered(DataGridView4)
            SetDoubleBuffered(DataGridView5)
            SetDoubleBuffered(DataGridView6)
            SetDoubleBuffered(DataGridView10)
            SetDoubleBuffered(DataGridView20)
            SetDoubleBuffered(DataGridView30)
            SetDoubleBuffered(DataGridView40)
            SetDoubleBuffered(DataGridView50)
            SetDoubleBuffered(DataGridView60)
        Catch ex As Exception
        End Try

        ' All five adapters fill tables of the same dataset in this order, so one failure leaves
        ' the later tables unfilled.
        Try
            '==============================
            'Таблица проекты
            Me.ПроектTableAdapter1.Fill(Me.Database1DataSet1.Проект)

            '==============================
            'Таблица Провода Ункомтех
            Me.Провода_УнкомтехTableAdapter.Fill(Me.Database1DataSet1.Провода_Ункомтех)
            '==============================
            'Таблица Опоры
            Me.ОпораTableAdapter.Fill(Me.Database1DataSet1.Опора)
            '==============================
            'Таблица Стойки ж_б
            Me.Стойка_ж_бTableAdapter.Fill(Me.Database1DataSet1._Стойка_ж_б)
            '==============================
            'Таблица Каталоги
            Me.КаталогTableAdapter.Fill(Me.Database1DataSet1.Каталог)
            '==============================
        Catch ex As Exception
            ' Chr(13) splits the message into lines. Once the dialog closes, Process.Start opens
            ' the application's local user data folder in the shell, and the form keeps loading
            ' with whatever tables were filled.
            MsgBox("Файл базы данных Database1.sdf - повреждён или отсутствует!!!" + Chr(13) + "Скопируйте сохраненную БД или восстановите см.справку!!!" + Chr(13) + "Так же возможно у Вас не установлен SQL!!!",
                   MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Process.Start(Application.LocalUserAppDataPath)
        End Try

        Try
            ' Setting index 0 throws on a combo with no items, which skips the combos after it.
            ComboBox2.SelectedIndex = 0
            ComboBox21.SelectedIndex = 0
            ComboBox22.SelectedIndex = 0
            ComboBox23.SelectedIndex = 0
            ComboBox24.SelectedIndex = 0
        Catch

        End Try

        '*****
        Try
            ' Column 0 gets a 1-based number as text, so row 0 shows "1". The Tags of columns 0
            ' and 1 are cleared so the lists built below start empty.
            For i = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(0, i).Value = CStr(i + 1)
                DataGridView1.Item(0, i).Tag = ""
                DataGridView1.Item(1, i).Tag = ""
                DataGridView1.Item(2, i).ToolTipText = DataGridView1.Item(3, i).Value
            Next
            DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ComboBox1.Text = "Проектирование ВЛ"
        Catch
        End Try
        '*****
        Try
            TabControl2.SelectedIndex = 1
            DataGridView2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Sorting comes before numbering, so the numbers follow the sorted order.
            DataGridView2.Sort(DataGridView2.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
            For i = 0 To DataGridView2.RowCount - 1
                DataGridView2.Item(0, i).Value = CStr(i + 1)
                DataGridView2.Item(0, i).Tag = ""
                DataGridView2.Item(3, i).ToolTipText = DataGridView2.Item(6, i).Value
            Next
        Catch
        End Try

        Try
            For i = 0 To DataGridView2.RowCount - 1
                ' Column 11 holds "^"-separated flags, one for each DataGridView1 row by position.
                ' For example, "1^0^1" with three DataGridView1 rows adds this row's entry to rows
                ' 0 and 2.
                If Not IsDBNull(DataGridView2.Item(11, i).Value) AndAlso DataGridView2.Item(11, i).Value <> "" Then
                    Dim f As String() = DataGridView2.Item(11, i).Value.ToString.Split(New Char() {"^"c})
                    ' A flag count that differs from DataGridView1's row count means positions
                    ' cannot be matched, so the whole row is ignored.
                    If f.Length = DataGridView1.RowCount Then
                        For j = 0 To f.Length - 1
                            If f(j) = "1" Then
                                If DataGridView1.Item(0, j).Tag = "" Then
                                    ' Each entry is column 2, column 3 and column 8 of
                                    ' DataGridView2 joined with "#".
                                    DataGridView1.Item(0, j).Tag = DataGridView2.Item(2, i).Value +
                                        "#" +
                                        DataGridView2.Item(3, i).Value +
                                        "#" +
                                        DataGridView2.Item(8, i).Value
                                Else
                                    ' Later entries are appended after a "^", so the Tag becomes a
                                    ' "^"-separated list of "#"-separated entries.
                                    DataGridView1.Item(0, j).Tag = DataGridView1.Item(0, j).Tag +
                                        "^" +
                                        DataGridView2.Item(2, i).Value +
                                        "#" +
                                        DataGridView2.Item(3, i).Value +
                                        "#" +
                                        DataGridView2.Item(8, i).Value
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch

        End Try

        Try
            For i = 0 To DataGridView3.RowCount - 1
                For j = 0 To DataGridView1.RowCount - 1
                    ' Every DataGridView3 row is compared with every DataGridView1 row. The DBNull
                    ' checks come first, and AndAlso skips the comparison when either value is
                    ' null.
                    If Not IsDBNull(DataGridView3.Item(12, i).Value) AndAlso Not IsDBNull(DataGridView1.Item(2, j).Value) AndAlso DataGridView3.Item(12, i).Value = DataGridView1.Item(2, j).Value Then
                        If DataGridView1.Item(1, j).Tag = "" Then
                            DataGridView1.Item(1, j).Tag = DataGridView3.Item(2, i).Value
                        Else
                            ' Names from matching DataGridView3 rows collect in the column 1 Tag,
                            ' separated by "^".
                            DataGridView1.Item(1, j).Tag = DataGridView1.Item(1, j).Tag.ToString + "^" + DataGridView3.Item(2, i).Value
                        End If
                    End If

                Next

            Next
        Catch

        End Try

        '*****
        Try
            TabControl2.SelectedIndex = 2
            DataGridView3.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView3.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' This sort runs after the Tag lists above, so the order of names in those lists
            ' follows DataGridView3's order before sorting.
            DataGridView3.Sort(DataGridView3.Columns(12), System.ComponentModel.ListSortDirection.Ascending)
            For i = 0 To DataGridView3.RowCount - 1
                DataGridView3.Item(0, i).Value = CStr(i + 1)
                DataGridView3.Item(0, i).Tag = ""
            Next

        Catch
        End Try
        '*****
        Try
            TabControl2.SelectedIndex = 3
            DataGridView4.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView4.Sort(DataGridView4.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
            ' The second sort replaces the first, so the final order is by column 12.
            DataGridView4.Sort(DataGridView4.Columns(12), System.ComponentModel.ListSortDirection.Ascending)
            For i = 0 To DataGridView4.RowCount - 1
                DataGridView4.Item(0, i).Value = CStr(i + 1)
                DataGridView4.Item(0, i).Tag = ""
                DataGridView4.Item(2, i).ToolTipText = DataGridView4.Item(3, i).Value
            Next
        Catch
        End Try

        Try
            TabControl2.SelectedIndex = 4
            DataGridView5.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView5.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            For i = 0 To DataGridView5.RowCount - 1
                DataGridView5.Item(0, i).Value = CStr(i + 1)
                DataGridView5.Item(0, i).Tag = ""
                ' A failure here only ends the null replacement for this row; numbering goes on
                ' for the following rows.
                Try
                    ' DBNull in columns 19 to 23 becomes an empty string, so these cells hold text
                    ' instead of null.
                    For z As Integer = 19 To 23 'Каталог
                        If DataGridView5.Item(z, i).Value Is DBNull.Value Then
                            DataGridView5.Item(z, i).Value = ""
                        End If
                    Next
                Catch

                End Try

            Next

        Catch

        End Try
        ' Returns to the first tab and leaves DataGridView1 with no current cell or selected row.
        TabControl2.SelectedIndex = 0
        DataGridView1.CurrentCell = Nothing
        DataGridView1.ClearSelection()
    End Sub
End Class
