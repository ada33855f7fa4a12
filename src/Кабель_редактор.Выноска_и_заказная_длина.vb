' Lays out and fills a splice editor for the cable route held in DataGridView1. ToolStripButton19
' or ToolStripMenuItem1 opens the editor in the second panel of SplitContainer2. Opening builds
' DataGridView3 with six labelled rows and, for every checked visible splice row, a name column, a
' direction column and a hidden ПЛАН column; the same command, now relabelled, closes the editor.
' Button2 then sums the lengths of cable-line and closed-crossing rows between splices into row 0
' of the ПЛАН columns, writing by column position, so it relies on the layout built at opening.
' Button4 turns those sums into order lengths in row 1, using the values in TextBox3, TextBox4 and
' TextBox5. While the editor is open, DataGridView1 and GroupBox1 are disabled, and koff is 1 only
' while the open/close handler runs.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TextBox5, TextBox3 and TextBox4 supply the phase count, multiplier and added length that
    ''' Button4 reads with CDbl; their KeyPress and TextChanged handlers below keep them numeric,
    ''' with commas as decimal separators.
    ''' </summary>
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Editor grid. Column 0 carries the row labels. Button2 writes plan lengths by position into
    ''' columns 1, 4, 7 and so on, which relies on each splice taking two columns and the plan
    ''' column after it taking the third.
    ''' </summary>
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Opens or closes the editor depending on the button's current text, so the text doubles as
    ''' the open/closed state; any text other than the exact opening label takes the closing branch.
    ''' </summary>
    Private Sub ToolStripButton19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton19.Click, ToolStripMenuItem1.Click
        ' koff stays 1 for the whole handler; every path, including both GoTo exits, falls through
        ' to route, where it returns to 0.
        koff = 1
        If ToolStripButton19.Text = "Редактор выноски МУФТЫ" Then
            Try
                ' An exception while checking the row count is swallowed, and opening continues.
                If DataGridView1.Rows.Count = 0 Then MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo route
            Catch ex As Exception
            End Try
            ' "!Все" is accepted only when ComboBox1 holds exactly two items; with more items the
            ' user must pick one line first, and the editor stays closed.
            If ComboBox1.Text = "!Все" And ComboBox1.Items.Count = 2 Then
            Else
                If ComboBox1.Text = "!Все" Then MsgBox("Выберите линию!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo route
            End If
            Try
                SplitContainer2.Panel2Collapsed = False
                ToolStripButton19.Text = "Закрыть редактор выноски МУФТЫ"
                ToolStripButton19.Image = My.Resources.delete.ToBitmap
                ' Setting ColumnCount to 5 removes the columns appended for later splices by an
                ' earlier opening, and dropping RowCount to 0 before setting it to 6 discards
                ' every old cell value and tooltip.
                DataGridView3.ColumnCount = 5
                DataGridView3.RowCount = 0
                DataGridView3.RowCount = 6
                Try
                    DataGridView3(0, 0).Value = "Длина по плану, м"
                    DataGridView3(0, 1).Value = "Заказная длина, м"
                    DataGridView3(0, 2).Value = "Дополнительная длина, м"
                    DataGridView3(0, 3).Value = "Lплан №2, м"
                    DataGridView3(0, 4).Value = "Lзаказ №2, м"
                    DataGridView3(0, 5).Value = "Lдоп. №2, м"
                Catch ex As Exception
                End Try
                ' Stays 0 until the first splice is written. That splice fills the existing
                ' columns 2 and 3; each later splice appends its own three columns instead.
                Dim pervaya_mufta_gotova As Integer = 0
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    ' Only rows whose column 1 check box is ticked and that are visible take part;
                    ' Button2 applies the same filter, so both count the same splices as long as
                    ' the grid is unchanged in between.
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1.Item(6, i).Value = "Муфта" Then
                            ' Column 23 holds 12 values separated by "^", and its tooltip holds 12
                            ' matching trace notes after the "На трассе: " prefix. Value k goes to
                            ' row k \ 2: even indexes go to the splice-name column and odd indexes
                            ' to the direction column. For example, znach_muft(4) lands in row 2, name
                            ' column.
                            Dim znach_muft As String() = DataGridView1.Item(23, i).Value.ToString.Split("^")
                            Dim na_trasse_muft As String() = DataGridView1.Item(23, i).ToolTipText.Replace("На трассе: ", "").Split("^")
                            ' Columns 12 and 13 hold start and end points as "x;y", and only the X
                            ' parts are compared. Start "10;5" and end "25;3" give 25 >= 10, so
                            ' the header reads "(т. №N)-->"; an end X of 4 gives the "<--" form,
                            ' and equal X counts as rightward. Text that CDbl cannot read throws
                            ' into the outer Catch.
                            Dim nachaloXY As String() = DataGridView1.Item(12, i).Value.ToString.Split(";")
                            Dim konecXY As String() = DataGridView1.Item(13, i).Value.ToString.Split(";")
                            If pervaya_mufta_gotova = 0 Then
                                ' The first splice's name from column 14 becomes the header of
                                ' column 2, and its direction label becomes the header of column
                                ' 3.
                                DataGridView3.Columns(2).HeaderText = DataGridView1.Item(14, i).Value
                                If CDbl(konecXY(0)) >= CDbl(nachaloXY(0)) Then
                                    DataGridView3.Columns(3).HeaderText = "(т. №" + DataGridView1.Item(3, i).Value + ")-->"
                                Else
                                    DataGridView3.Columns(3).HeaderText = "<--(т. №" + DataGridView1.Item(3, i).Value + ")"
                                End If
                                DataGridView3(2, 0).ToolTipText = "На трассе: " + na_trasse_muft(0)
                                DataGridView3(2, 0).Value = znach_muft(0)
                                DataGridView3(3, 0).ToolTipText = "На трассе: " + na_trasse_muft(1)
                                DataGridView3(3, 0).Value = znach_muft(1)
                                DataGridView3(2, 1).ToolTipText = "На трассе: " + na_trasse_muft(2)
                                DataGridView3(2, 1).Value = znach_muft(2)
                                DataGridView3(3, 1).ToolTipText = "На трассе: " + na_trasse_muft(3)
                                DataGridView3(3, 1).Value = znach_muft(3)
                                DataGridView3(2, 2).ToolTipText = "На трассе: " + na_trasse_muft(4)
                                DataGridView3(2, 2).Value = znach_muft(4)
                                DataGridView3(3, 2).ToolTipText = "На трассе: " + na_trasse_muft(5)
                                DataGridView3(3, 2).Value = znach_muft(5)
                                DataGridView3(2, 3).ToolTipText = "На трассе: " + na_trasse_muft(6)
                                DataGridView3(2, 3).Value = znach_muft(6)
                                DataGridView3(3, 3).ToolTipText = "На трассе: " + na_trasse_muft(7)
                                DataGridView3(3, 3).Value = znach_muft(7)
                                DataGridView3(2, 4).ToolTipText = "На трассе: " + na_trasse_muft(8)
                                DataGridView3(2, 4).Value = znach_muft(8)
                                DataGridView3(3, 4).ToolTipText = "На трассе: " + na_trasse_muft(9)
                                DataGridView3(3, 4).Value = znach_muft(9)
                                DataGridView3(2, 5).ToolTipText = "На трассе: " + na_trasse_muft(10)
                                DataGridView3(2, 5).Value = znach_muft(10)
                                DataGridView3(3, 5).ToolTipText = "На трассе: " + na_trasse_muft(11)
                                DataGridView3(3, 5).Value = znach_muft(11)
                                ' A short array on the first splice throws before this point. The
                                ' outer Catch then closes the editor and shows the error.
                                pervaya_mufta_gotova = 1
                            Else
                                ' From the second splice on, three columns are appended per splice
                                ' (name, direction, then ПЛАН), so the splice pair occupies the
                                ' last two columns while the cells below are filled.
                                Dim cColumn1 As New DataGridViewTextBoxColumn
                                With cColumn1
                                    .HeaderText = DataGridView1.Item(14, i).Value
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 150
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 5
                                    .DefaultCellStyle.BackColor = Color.FromArgb(255, 192, 192)
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                DataGridView3.Columns.Add(cColumn1)
                                Dim cColumn As New DataGridViewTextBoxColumn
                                With cColumn
                                    If CDbl(konecXY(0)) >= CDbl(nachaloXY(0)) Then
                                        .HeaderText = "(т. №" + DataGridView1.Item(3, i).Value + ")-->"
                                    Else
                                        .HeaderText = "<--(т. №" + DataGridView1.Item(3, i).Value + ")"
                                    End If
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 150
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 0
                                    .DefaultCellStyle.BackColor = Color.FromArgb(255, 192, 192)
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                DataGridView3.Columns.Add(cColumn)
                                ' Unlike the first splice, a short value or tooltip array here is
                                ' swallowed. Cells are written in order, so those before the
                                ' missing index keep their values, the rest stay empty, and the
                                ' ПЛАН column is still added.
                                Try
                                    DataGridView3(DataGridView3.ColumnCount - 2, 0).ToolTipText = "На трассе: " + na_trasse_muft(0)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 0).Value = znach_muft(0)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 0).ToolTipText = "На трассе: " + na_trasse_muft(1)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 0).Value = znach_muft(1)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 1).ToolTipText = "На трассе: " + na_trasse_muft(2)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 1).Value = znach_muft(2)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 1).ToolTipText = "На трассе: " + na_trasse_muft(3)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 1).Value = znach_muft(3)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 2).ToolTipText = "На трассе: " + na_trasse_muft(4)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 2).Value = znach_muft(4)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 2).ToolTipText = "На трассе: " + na_trasse_muft(5)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 2).Value = znach_muft(5)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 3).ToolTipText = "На трассе: " + na_trasse_muft(6)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 3).Value = znach_muft(6)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 3).ToolTipText = "На трассе: " + na_trasse_muft(7)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 3).Value = znach_muft(7)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 4).ToolTipText = "На трассе: " + na_trasse_muft(8)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 4).Value = znach_muft(8)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 4).ToolTipText = "На трассе: " + na_trasse_muft(9)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 4).Value = znach_muft(9)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 5).ToolTipText = "На трассе: " + na_trasse_muft(10)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 5).Value = znach_muft(10)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 5).ToolTipText = "На трассе: " + na_trasse_muft(11)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 5).Value = znach_muft(11)
                                Catch ex As Exception
                                End Try
                                ' The ПЛАН column after each later splice receives the length of
                                ' the next segment. Its colour follows Первоначальная.STILLEPRPO:
                                ' light green for 0, gray for 1, and the grid default for any
                                ' other value.
                                Dim cColumn0 As New DataGridViewTextBoxColumn
                                With cColumn0
                                    .HeaderText = "ПЛАН"
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 150
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 0
                                    If Первоначальная.STILLEPRPO = 0 Then
                                        .DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192)
                                    End If
                                    If Первоначальная.STILLEPRPO = 1 Then
                                        .DefaultCellStyle.BackColor = Color.Gray
                                    End If

                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                DataGridView3.Columns.Add(cColumn0)
                            End If
                        End If
                    End If
                Next
                ' Every ПЛАН column starts hidden; Button2 makes them visible when it computes
                ' lengths.
                For i As Integer = 0 To DataGridView3.Columns.Count - 1
                    If DataGridView3.Columns(i).HeaderText = "ПЛАН" Then DataGridView3.Columns(i).Visible = False
                Next
                DataGridView3.CurrentCell = Nothing
                DataGridView3.Visible = True
                ' Disabling the main grid and GroupBox1 is the last step, so a failure earlier
                ' leaves them enabled, and the Catch below only has to restore the panel and the
                ' button.
                DataGridView1.Enabled = False
                GroupBox1.Enabled = False
            Catch ex As Exception
                ' Columns already appended stay in DataGridView3 until the next opening trims them
                ' back to five.
                SplitContainer2.Panel2Collapsed = True
                ToolStripButton19.Text = "Редактор выноски МУФТЫ"
                ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap
                MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try
        Else
            ' Closing re-enables the controls disabled at opening; DataGridView3's columns and
            ' values are left as they are.
            DataGridView1.Enabled = True
            GroupBox1.Enabled = True
            SplitContainer2.Panel2Collapsed = True
            ToolStripButton19.Text = "Редактор выноски МУФТЫ"
            ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap
        End If
route:
        koff = 0
    End Sub

    ''' <summary>
    ''' Shows or hides Panel3 and swaps the button arrow to match; the panel's visibility is the
    ''' only state this handler reads.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If Panel3.Visible = True Then
                Panel3.Visible = False
                Button1.BackgroundImage = My.Resources.Forward.ToBitmap
            Else
                Panel3.Visible = True
                Button1.BackgroundImage = My.Resources.Back.ToBitmap
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sums segment lengths between splices into row 0 of the plan columns, taking rows in grid
    ''' order. Cable-line and closed-crossing rows add to a running total, and each splice row
    ''' writes the rounded total to the current plan column and starts a new one. Any exception ends
    ''' the method with no message and keeps the results already written.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Every ПЛАН column is made visible and its six rows are cleared, so order lengths
            ' left in row 1 by an earlier Button4 run are removed too.
            For i As Integer = 0 To DataGridView3.Columns.Count - 1
                If DataGridView3.Columns(i).HeaderText = "ПЛАН" Then
                    DataGridView3.Columns(i).Visible = True
                    For j As Integer = 0 To 5
                        DataGridView3(i, j).Value = ""
                    Next
                End If
            Next
            ' kolvo is the column that receives the next segment: 1 for the stretch before the
            ' first splice, then 4, 7 and so on, three columns per splice.
            Dim alldist As Double = 0
            Dim kolvo As Integer = 1
            ' "!Все" in ComboBox2 takes each row's own length; any other text takes the length
            ' recorded for that line in column 18.
            If ComboBox2.Text = "!Все" Then
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Or DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                            ' Column 9 is preferred, and column 8 is the fallback, used both when
                            ' column 9 is blank and when its text cannot be added as a number. The
                            ' dot becomes a comma before the implicit string-to-Double conversion,
                            ' which reads it as the decimal point under a culture with comma
                            ' decimals.
                            If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                Try
                                    alldist += DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                Catch ex As Exception
                                    alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End Try
                            Else
                                If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                    alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End If
                            End If
                        End If
                        ' A splice closes the current segment, and its own length opens the next
                        ' one. Example: cable 120,4, crossing 30, splice 2, cable 50,6 gives 150
                        ' in column 1 and 52,6 rounded to 53 in column 4. Math.Round rounds halves
                        ' to even, so a total of 150,5 would give 150.
                        If DataGridView1.Item(6, i).Value = "Муфта" Then
                            DataGridView3(kolvo, 0).Value = CStr(Math.Round(alldist))
                            alldist = 0
                            If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                Try
                                    alldist += DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                Catch ex As Exception
                                    alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End Try
                            Else
                                If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                    alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                End If
                            End If
                            ' kolvo has to stay below DataGridView3.ColumnCount. If more splices
                            ' pass the filter than the opening built columns for, the next write
                            ' indexes past the last column, and the outer Catch silently drops the
                            ' remaining segments.
                            kolvo += 3
                        End If
                    End If
                Next
                ' The stretch after the last splice goes to the final plan column; with no splices
                ' at all, the whole sum lands in column 1.
                DataGridView3(kolvo, 0).Value = CStr(Math.Round(alldist))
            Else
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Or DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                            ' Column 18 lists "line*length" entries joined by "^". Only the first
                            ' entry whose line equals ComboBox2.Text counts, and a row without
                            ' such an entry adds nothing.
                            Dim linii_dliny As String() = DataGridView1.Item(18, i).Value.ToString.Split("^")
                            For gt As Integer = 0 To linii_dliny.Length - 1
                                ' An entry without "*" makes liniya_dlina(1) throw, which stops the whole
                                ' computation.
                                Dim liniya_dlina As String() = linii_dliny(gt).Split("*")
                                If liniya_dlina(0) = ComboBox2.Text Then
                                    ' An empty length after "*" falls back to the row's own column
                                    ' 9 or 8 value. With "L1*40^L2*" and line "L2", the row adds
                                    ' its own length, while line "L1" adds 40.
                                    If liniya_dlina(1) = "" Then
                                        If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                            Try
                                                alldist += DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                            Catch ex As Exception
                                                alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End Try
                                        Else
                                            If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                                alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End If
                                        End If
                                    Else
                                        ' The explicit length is added by implicit conversion,
                                        ' without the dot-to-comma replacement used for columns 9
                                        ' and 8.
                                        alldist += liniya_dlina(1)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        ' Closes and reopens a segment as in the "!Все" branch, except that the
                        ' splice's own contribution is also looked up by line in column 18.
                        If DataGridView1.Item(6, i).Value = "Муфта" Then
                            DataGridView3(kolvo, 0).Value = CStr(Math.Round(alldist))
                            alldist = 0
                            Dim linii_dliny As String() = DataGridView1.Item(18, i).Value.ToString.Split("^")
                            For gt As Integer = 0 To linii_dliny.Length - 1
                                Dim liniya_dlina As String() = linii_dliny(gt).Split("*")
                                If liniya_dlina(0) = ComboBox2.Text Then
                                    If liniya_dlina(1) = "" Then
                                        If DataGridView1.Item(9, i).Value <> "" And DataGridView1.Item(9, i).Value <> Nothing Then
                                            Try
                                                alldist += DataGridView1.Item(9, i).Value.ToString.Replace(".", ",")
                                            Catch ex As Exception
                                                alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End Try
                                        Else
                                            If DataGridView1.Item(8, i).Value <> "" And DataGridView1.Item(8, i).Value <> Nothing Then
                                                alldist += DataGridView1.Item(8, i).Value.ToString.Replace(".", ",")
                                            End If
                                        End If
                                    Else
                                        alldist += liniya_dlina(1)
                                    End If
                                    Exit For
                                End If
                            Next
                            kolvo += 3
                        End If
                    End If
                Next
                ' Writes the last segment, as in the "!Все" branch.
                DataGridView3(kolvo, 0).Value = CStr(Math.Round(alldist))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 4. ЗАКАЗНАЯ ДЛИНА: row 1 of every ПЛАН column that Button2 filled gets the order length of its plan length L
    ''' by the panel's labels, «2. Заказная длина = TextBox3 · L + TextBox4» for each of «3. N фаз» (TextBox5):
    ''' N · (1,05 · L + 15), rounded as Button2 rounds L.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            For i As Integer = 0 To DataGridView3.Columns.Count - 1
                ' Appending "" turns a Nothing cell into an empty string, so plan columns that
                ' Button2 left empty are skipped. Example: TextBox5 3, TextBox3 1,05, TextBox4 15
                ' and L 150 give 3 × (157,5 + 15) = 517,5, which Math.Round makes 518. An empty
                ' text box makes CDbl throw, and the empty Catch stops the loop, keeping the
                ' columns already done.
                If DataGridView3.Columns(i).HeaderText = "ПЛАН" AndAlso DataGridView3(i, 0).Value & "" <> "" Then
                    DataGridView3(i, 1).Value = CStr(Math.Round(CDbl(TextBox5.Text) * (CDbl(TextBox3.Text) * CDbl(DataGridView3(i, 0).Value) + CDbl(TextBox4.Text))))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lets through digits, comma, dot and backspace (Chr(8)); any other typed character is dropped
    ''' by setting Handled. Separators are not counted, so several can be typed.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," = False Then
                If e.KeyChar = "." = False Then
                    If Not e.KeyChar = Chr(08) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replacing Text moves the caret to the start, so the saved position is restored afterwards. A
    ''' dot and a comma have the same length, so that position still points to the same place. The
    ''' assignment raises TextChanged again, which finds no dot and stops.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Try
            Dim fy As Integer = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = fy
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same character filter as TextBox3, for the added length.
    ''' </summary>
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," = False Then
                If e.KeyChar = "." = False Then
                    If Not e.KeyChar = Chr(08) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same dot-to-comma conversion and caret restore as TextBox3, for the added length.
    ''' </summary>
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Try
            Dim jk As Integer = TextBox4.SelectionStart
            If TextBox4.Text.Contains(".") Then
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = jk
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Accepts digits and backspace only, so the phase count is typed as a whole number.
    ''' </summary>
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If Not e.KeyChar = Chr(08) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A dot cannot be typed here, so this replacement only affects text assigned through the Text
    ''' property.
    ''' </summary>
    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Try
            Dim kl As Integer = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = kl
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
