' Loads a chosen SQL Server Compact file into DataGridView10 to DataGridView50 and compares their
' rows with those of DataGridView1 to DataGridView5, marking each row on both sides as matching,
' different or new. One click handler runs the whole sequence: confirmation, a form rebuild after
' an earlier load, five SELECT * fills, column set-up by position, three appended image columns
' per grid, row numbering and per-project tags. Five comparison stages then pair rows on key
' columns, check the other fields and store status "1", "0" or "2" in the status-column tags on
' both sides. A second loop per stage turns those tags into icons and colours, and РавныЗначения
' supplies equality that tolerates DBNull.
Imports System.Data.SqlServerCe
Imports System.Data
Imports System.Drawing.Printing
Imports System
Imports System.Data.SQLite
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole load-and-compare sequence in one pass inside the click event. The set-up
    ''' after the fills and the two tag-building passes sit under the outer Try. Each of the five
    ''' comparison stages has its own Try with an empty Catch, so an exception stops only that stage
    ''' and the later stages still run. An exception anywhere else under the outer Try ends the load
    ''' with the failure message at the bottom.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        Try
            Dim msg As String
            msg = "Загрузить базу данных???"
            Dim style As MsgBoxStyle
            style = MsgBoxStyle.YesNoCancel
            Dim title As String
            title = "Сообщение"

            Dim response As MsgBoxResult
            response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' YesNoCancel can return only Yes, No or Cancel, so only Yes carries on. Exit Try
            ' jumps past the outer Catch to the clean-up lines at the end of the handler, which
            ' show the progress-related controls in their idle state again.
            If response = vbNo Or response = vbCancel Or
                response = vbAbort Or response = vbIgnore Then Exit Try
            ' The rebuild has its own empty Catch, so an error while rebuilding is ignored and the
            ' handler goes on to the file dialog with whatever controls exist at that moment.
            Try
                ' A data source on the catalog grid means a database was loaded before.
                ' Rebuilding the controls drops that load's image columns, tags and marks, so they
                ' are not added a second time. The load handler is then run again for the rebuilt
                ' controls. If the file dialog is cancelled afterwards, the previous data is
                ' already gone.
                If DataGridView50.DataSource IsNot Nothing Then
                    ' The form stays hidden while its controls are removed and created again, and
                    ' is shown before the load handler is run for the new controls.
                    Me.Visible = False
                    ' The controls are copied to an array before the collection is cleared.
                    ' Disposing is then done from the copy, so the loop does not walk a collection
                    ' that is being emptied, and every old control has already left the form when
                    ' it is disposed.
                    Dim старые(Me.Controls.Count - 1) As Control
                    Me.Controls.CopyTo(старые, 0)
                    Me.Controls.Clear()
                    For Each c As Control In старые
                        c.Dispose()
                    Next
                    Me.InitializeComponent()
                    Me.Update()
                    Me.Refresh()
                    Me.Visible = True
                    Редактор_Load(Me, New EventArgs)
                End If
            Catch ex As Exception
            End Try
            ' The pattern *.sdf* also admits extensions that merely begin with .sdf. The dialog
            ' opens in the База folder under the program's start-up folder, and FileName is
            ' cleared so that a name picked earlier is not offered again.
            OpenFileDialog1.Filter = "Файл базы данных (*.sdf*)|*.sdf*"
            OpenFileDialog1.InitialDirectory = Application.StartupPath & "\База"
            OpenFileDialog1.FileName = ""
            ' Если в диалоговом окне была нажата кнопка ОК
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'загрузка файла базы данных
                TabControl1.Visible = True
                ' All five combo boxes are put on their first item before any new data is bound.
                ' They are enabled further down, once the grids have been set up.
                ComboBox2.SelectedIndex = 0
                ComboBox21.SelectedIndex = 0
                ComboBox22.SelectedIndex = 0
                ComboBox23.SelectedIndex = 0
                ComboBox24.SelectedIndex = 0
                ' The connection string is only the chosen path after Data Source. The same path
                ' is kept in Baza. The connection stays open just for the five fills below and is
                ' closed as soon as they are done.
                cn = New SqlCeConnection("Data Source = " + OpenFileDialog1.FileName)
                Baza = OpenFileDialog1.FileName
                Dim cmd As New SqlCeCommand
                cn.Open()

                Try
                    ' Each table gets its own adapter and DataSet, and the grid is bound to that
                    ' DataTable. Writing a value into a bound cell below, such as a row number or
                    ' an empty string in place of DBNull, goes into these DataTables. Every column
                    ' index used from here on is a position in the SELECT * result, so each table
                    ' must keep its column order and count for the set-up and comparison code to
                    ' address the right fields.
                    Dim dataadapter10 As New SqlCeDataAdapter("SELECT * FROM Проект", cn)
                    Dim dataset10 As New DataSet()
                    dataadapter10.Fill(dataset10)
                    DataGridView10.DataSource = dataset10.Tables(0)
                    Dim dataadapter20 As New SqlCeDataAdapter("SELECT * FROM  [Провода Ункомтех]", cn)
                    Dim dataset20 As New DataSet()
                    dataadapter20.Fill(dataset20)
                    DataGridView20.DataSource = dataset20.Tables(0)
                    Dim dataadapter30 As New SqlCeDataAdapter("SELECT * FROM  [Опора]", cn)
                    Dim dataset30 As New DataSet()
                    dataadapter30.Fill(dataset30)
                    DataGridView30.DataSource = dataset30.Tables(0)
                    ' The brackets let a table name that contains a space and a slash be used as a
                    ' single identifier in the query.
                    Dim dataadapter40 As New SqlCeDataAdapter("SELECT * FROM " + "[" + "Стойка ж/б" + "]", cn)
                    Dim dataset40 As New DataSet()
                    dataadapter40.Fill(dataset40)
                    DataGridView40.DataSource = dataset40.Tables(0)
                    Dim dataadapter50 As New SqlCeDataAdapter("SELECT * FROM " + "[" + "Каталог" + "]", cn)
                    Dim dataset50 As New DataSet()
                    dataadapter50.Fill(dataset50)
                    DataGridView50.DataSource = dataset50.Tables(0)
                Catch ex As Exception
                    ' Any missing table or failed fill lands here. After the message the load
                    ' ends, so nothing below runs with partly filled grids.
                    Try
                        MsgBox("Выберите базу данных для ЛЭП ПРО!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        cn.Close()
                        Exit Try
                    Catch
                    End Try
                    ' Nothing has been hidden yet when this exit is taken, so skipping the shared
                    ' clean-up at the end of the handler leaves no control hidden. The tab control
                    ' made visible above stays visible.
                    Exit Sub
                End Try
                ' All five result sets are now held in memory, so the connection is closed before
                ' the long work on the grids begins.
                cn.Close()
                ' Pages 1 to 4 of TabControl1 are made current one after another, so each of them
                ' has been selected once. The control ends on page 4, and TabControl2 on its first
                ' page.
                TabControl1.SelectedIndex = 1
                TabControl1.SelectedIndex = 2
                TabControl1.SelectedIndex = 3
                TabControl1.SelectedIndex = 4
                TabControl2.SelectedIndex = 0
                TabControl2.Update()
                ' Hidden for the length of the load. It is made visible again only at the end of
                ' the successful path, so after an error caught by the outer Catch it stays
                ' hidden.
                ToolStripSplitButton1.Visible = False
                ProgressBar1.Minimum = 0
                ' Each comparison stage calls PerformStep once per row of its loaded grid, so the
                ' five loops together reach this maximum. With 3 projects, 10 wires, 5 poles, 4
                ' posts and 20 catalog rows, Maximum is 42 and the bar is full after the fifth
                ' stage. If a stage throws part-way through, the bar stops short of full.
                ProgressBar1.Maximum = DataGridView10.RowCount + DataGridView20.RowCount + DataGridView30.RowCount + DataGridView40.RowCount + DataGridView50.RowCount
                ProgressBar1.Value = 0
                ProgressBar1.Step = 1
                ProgressBar1.Visible = True
                ' GroupBox1 is hidden during the load and shown again by the clean-up lines at the
                ' end of the handler.
                GroupBox1.Visible = False
                ComboBox2.Enabled = True
                ComboBox21.Enabled = True
                ComboBox22.Enabled = True
                ComboBox23.Enabled = True
                ComboBox24.Enabled = True
                Try
                    ' The default text colour is set to black on all five grids. Rows are then
                    ' coloured one by one by the comparison stages, red where they differ or are
                    ' new and black where they match.
                    DataGridView10.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView20.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView30.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView40.DefaultCellStyle.ForeColor = Color.Black
                    DataGridView50.DefaultCellStyle.ForeColor = Color.Black
                Catch ex As Exception
                End Try
                ' In the project grid only column 0, column 2 (the code) and column 4 (the
                ' category) stay visible. Column 0 receives the row number further down, and the
                ' hidden column 3 becomes the tooltip of the code cell. Columns 0 and 1 also carry
                ' the wire and pole tags that the comparison uses.
                DataGridView10.Columns(1).Visible = False
                DataGridView10.Columns(2).HeaderText = "Шифр проекта"
                DataGridView10.Columns(2).ToolTipText = "Шифр типового проекта"
                DataGridView10.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView10.Columns(3).Visible = False
                DataGridView10.Columns(4).HeaderText = "Категория проекта"
                DataGridView10.Columns(4).ToolTipText = "Категория типового проекта"
                DataGridView10.Columns(4).Width = 150
                DataGridView10.Columns(5).Visible = False
                DataGridView10.Columns(6).Visible = False
                DataGridView10.Columns(7).Visible = False
                DataGridView10.Columns(8).Visible = False
                DataGridView10.Columns(4).ReadOnly = True
                DataGridView10.Columns(2).ReadOnly = True
                DataGridView10.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView10.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView10.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView10.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The three image columns are appended after the nine table columns, so they
                ' become columns 9, 10 and 11. The comparison writes the status icon into column 9
                ' and clears column 11 for rows found on both sides. Those indices fit only while
                ' the Проект table has exactly nine columns.
                Dim column1 As New DataGridViewImageColumn
                With column1
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия типовому проекту!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView10.Columns.Add(column1)
                Dim column11 As New DataGridViewImageColumn
                With column11
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.info_8770.ToBitmap
                End With
                ' The second column always shows the information icon. Nothing in this handler
                ' changes its cells.
                DataGridView10.Columns.Add(column11)
                Dim column111 As New DataGridViewImageColumn
                With column111
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.button_ok_9181
                End With
                DataGridView10.Columns.Add(column111)
                ' The last column's cells display NullValue when their value is DBNull. With
                ' NullValue set to Nothing, a cell that the comparison sets to DBNull shows no
                ' image.
                DataGridView10.Columns(DataGridView10.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing

                ' In the wire grid, columns 0, 2 (type), 3 (brand) and 8 (maker) stay visible. The
                ' loop below hides 9 to 28, so the table is expected to have 29 columns, and the
                ' appended image columns land at 29, 30 and 31. Column 11 stays hidden but holds
                ' the per-project flag list that links wires to projects.
                DataGridView20.Columns(1).Visible = False
                DataGridView20.Columns(2).HeaderText = "Тип"
                DataGridView20.Columns(2).ToolTipText = "Тип провода"
                DataGridView20.Columns(2).Width = 130
                DataGridView20.Columns(2).ReadOnly = True
                DataGridView20.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView20.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView20.Columns(3).HeaderText = "Марка"
                DataGridView20.Columns(3).ToolTipText = "Марка провода"
                DataGridView20.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView20.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView20.Columns(3).ReadOnly = True
                DataGridView20.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView20.Columns(4).Visible = False
                DataGridView20.Columns(5).Visible = False
                DataGridView20.Columns(6).Visible = False
                DataGridView20.Columns(7).Visible = False
                DataGridView20.Columns(8).HeaderText = "Изготовитель"
                DataGridView20.Columns(8).ToolTipText = "Завод-изготовитель"
                DataGridView20.Columns(8).Width = 230
                DataGridView20.Columns(8).ReadOnly = True
                DataGridView20.Columns(8).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView20.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                For i As Integer = 9 To 28
                    DataGridView20.Columns(i).Visible = False
                Next
                Dim column2 As New DataGridViewImageColumn
                With column2
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия провода!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView20.Columns.Add(column2)
                Dim column22 As New DataGridViewImageColumn
                With column22
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.info_8770.ToBitmap
                End With
                DataGridView20.Columns.Add(column22)
                Dim column222 As New DataGridViewImageColumn
                With column222
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.button_ok_9181
                End With
                DataGridView20.Columns.Add(column222)
                DataGridView20.Columns(DataGridView20.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing
                ' The wire grid is sorted by type before the row numbers are written, so the
                ' numbers follow the sorted order. The wire tags built for the projects list the
                ' wires in this same order.
                DataGridView20.Sort(DataGridView20.Columns(2), System.ComponentModel.ListSortDirection.Ascending)

                ' In the pole grid, columns 0, 2 (brand), 3 (description) and 12 (project) stay
                ' visible. The comparison addresses the first appended column as 27 and clears
                ' column 29, which fits a table of 27 columns.
                DataGridView30.Columns(1).Visible = False
                DataGridView30.Columns(2).HeaderText = "Марка"
                DataGridView30.Columns(2).ToolTipText = "Марка опоры"
                DataGridView30.Columns(2).Width = 180
                DataGridView30.Columns(2).ReadOnly = True
                DataGridView30.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView30.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView30.Columns(3).HeaderText = "Описание"
                DataGridView30.Columns(3).ToolTipText = "Описание опоры"
                DataGridView30.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView30.Columns(3).ReadOnly = True
                DataGridView30.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView30.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                For i As Integer = 4 To 11
                    DataGridView30.Columns(i).Visible = False
                Next
                DataGridView30.Columns(12).HeaderText = "Типовой проект"
                DataGridView30.Columns(12).ToolTipText = "Типовой проект"
                DataGridView30.Columns(12).Width = 160
                DataGridView30.Columns(12).ReadOnly = True
                DataGridView30.Columns(12).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView30.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The loop runs to the column count as it stands before the image columns are
                ' appended, so it hides every remaining table column. Moved below the three
                ' Columns.Add calls, it would hide the image columns as well.
                For i As Integer = 13 To DataGridView30.ColumnCount - 1
                    DataGridView30.Columns(i).Visible = False
                Next
                ' Sorting by project code groups the poles of each project together. The pole tags
                ' built for the projects list the brands in this order.
                DataGridView30.Sort(DataGridView30.Columns(12), System.ComponentModel.ListSortDirection.Ascending)

                Dim column3 As New DataGridViewImageColumn
                With column3
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия опоры!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView30.Columns.Add(column3)
                Dim column33 As New DataGridViewImageColumn
                With column33
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.info_8770.ToBitmap
                End With
                DataGridView30.Columns.Add(column33)
                Dim column333 As New DataGridViewImageColumn
                With column333
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.button_ok_9181
                End With
                DataGridView30.Columns.Add(column333)
                DataGridView30.Columns(DataGridView30.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing

                ' In the post grid, only columns 0, 2 (brand) and 12 (maker) stay visible. The
                ' three image columns land at 14, 15 and 16, which fits a table of 14 columns, and
                ' 14 is used as the status column below.
                DataGridView40.Columns(1).Visible = False
                DataGridView40.Columns(2).HeaderText = "Марка"
                DataGridView40.Columns(2).ToolTipText = "Марка стойки"
                DataGridView40.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView40.Columns(2).ReadOnly = True
                DataGridView40.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView40.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                For i As Integer = 3 To 11
                    DataGridView40.Columns(i).Visible = False
                Next
                DataGridView40.Columns(12).HeaderText = "Изготовитель"
                DataGridView40.Columns(12).ToolTipText = "Завод-изготовитель"
                DataGridView40.Columns(12).Width = 250
                DataGridView40.Columns(12).ReadOnly = True
                DataGridView40.Columns(12).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView40.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView40.Columns(13).Visible = False

                Dim column4 As New DataGridViewImageColumn
                With column4
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия опоры!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView40.Columns.Add(column4)
                Dim column44 As New DataGridViewImageColumn
                With column44
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.info_8770.ToBitmap
                End With
                DataGridView40.Columns.Add(column44)
                Dim column444 As New DataGridViewImageColumn
                With column444
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.button_ok_9181
                End With
                DataGridView40.Columns.Add(column444)
                DataGridView40.Columns(DataGridView40.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing
                ' The grid applies one sort column at a time, so the second call replaces the
                ' first and the grid ends up ordered by column 12, the maker.
                DataGridView40.Sort(DataGridView40.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView40.Sort(DataGridView40.Columns(12), System.ComponentModel.ListSortDirection.Ascending)

                ' In the catalog grid, columns 0, 2 (brand), 3 (description) and 11 (maker) stay
                ' visible. Hiding columns 12 to 23 implies 24 table columns, so the image columns
                ' land at 24, 25 and 26, matching the indices used by the catalog comparison.
                DataGridView50.Columns(1).Visible = False
                DataGridView50.Columns(2).HeaderText = "Марка"
                DataGridView50.Columns(2).ToolTipText = "Марка позиции каталога"
                DataGridView50.Columns(2).Width = 150
                DataGridView50.Columns(2).ReadOnly = True
                DataGridView50.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView50.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView50.Columns(3).HeaderText = "Описание"
                DataGridView50.Columns(3).ToolTipText = "Описание позиции каталога"
                DataGridView50.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DataGridView50.Columns(3).ReadOnly = True
                DataGridView50.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView50.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                For i As Integer = 4 To 10
                    DataGridView50.Columns(i).Visible = False
                Next
                DataGridView50.Columns(11).HeaderText = "Изготовитель"
                DataGridView50.Columns(11).ToolTipText = "Завод-изготовитель"
                DataGridView50.Columns(11).Width = 200
                DataGridView50.Columns(11).ReadOnly = True
                DataGridView50.Columns(11).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridView50.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                For i As Integer = 12 To 23
                    DataGridView50.Columns(i).Visible = False
                Next

                Dim column5 As New DataGridViewImageColumn
                With column5
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Столбец соответствия позиции каталога!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                End With
                DataGridView50.Columns.Add(column5)
                Dim column55 As New DataGridViewImageColumn
                With column55
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Информация о соответствии!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.info_8770.ToBitmap
                End With
                DataGridView50.Columns.Add(column55)
                Dim column555 As New DataGridViewImageColumn
                With column555
                    .HeaderText = ""
                    .Width = 30
                    .ToolTipText = "Добавить изменения в базу!"
                    .Resizable = DataGridViewTriState.False
                    .ImageLayout = DataGridViewImageCellLayout.Zoom
                    .Image = My.Resources.button_ok_9181
                End With
                DataGridView50.Columns.Add(column555)
                DataGridView50.Columns(DataGridView50.ColumnCount - 1).DefaultCellStyle.NullValue = Nothing

                ' Update handles paint requests that are already pending, and Refresh then redraws
                ' each grid with its new columns before the long loops that follow.
                DataGridView10.Update()
                DataGridView20.Update()
                DataGridView30.Update()
                DataGridView40.Update()
                DataGridView50.Update()
                DataGridView10.Refresh()
                DataGridView20.Refresh()
                DataGridView30.Refresh()
                DataGridView40.Refresh()
                DataGridView50.Refresh()

                ' Column 0 of each grid is overwritten with a 1-based row number kept as a string,
                ' for example "1", "2" and "3" for three rows. Since column 0 is a bound column,
                ' the numbers go into the loaded DataTable in place of whatever the table held
                ' there.
                For i As Integer = 0 To DataGridView10.RowCount - 1
                    DataGridView10.Item(0, i).Value = CStr(i + 1)
                    ' Both tags start as an empty string because the tag-building passes below
                    ' test for "" to tell whether an entry is the first one or must be appended
                    ' after a "^".
                    DataGridView10.Item(0, i).Tag = "" ' Провода типового проекта
                    DataGridView10.Item(1, i).Tag = "" ' Марки опор типового проекта
                    ' The hidden column 3 is shown as the tooltip of the visible code cell.
                    ' Convert.ToString turns a DBNull there into an empty tooltip.
                    DataGridView10.Item(2, i).ToolTipText = Convert.ToString(DataGridView10.Item(3, i).Value)
                Next
                For i As Integer = 0 To DataGridView20.RowCount - 1
                    DataGridView20.Item(0, i).Value = CStr(i + 1)
                    ' The hidden column 6 of each wire becomes the tooltip of its brand cell.
                    DataGridView20.Item(3, i).ToolTipText = DataGridView20.Item(6, i).Value
                Next

                For i As Integer = 0 To DataGridView30.RowCount - 1
                    DataGridView30.Item(0, i).Value = CStr(i + 1)
                    DataGridView30.Item(0, i).Tag = ""
                Next
                For i As Integer = 0 To DataGridView40.RowCount - 1
                    DataGridView40.Item(0, i).Value = CStr(i + 1)
                    DataGridView40.Item(0, i).Tag = ""
                    ' The hidden column 3 of each post becomes the tooltip of its brand cell.
                    DataGridView40.Item(2, i).ToolTipText = DataGridView40.Item(3, i).Value
                Next
                For i As Integer = 0 To DataGridView50.RowCount - 1
                    DataGridView50.Item(0, i).Value = CStr(i + 1)
                    DataGridView50.Item(0, i).Tag = ""
                Next
                '============ Связи сведений в 20-0: основная таблица-таблица проводов ================
                'Перечень типовых проектов столбец DataGridView20[11,i].Value
                'В таблицу 10 из таблицы 20 в столбец [0] сумма проводов его типового проекта
                Try
                    For i As Integer = 0 To DataGridView20.RowCount - 1
                        ' Column 11 of a wire holds one flag per project, joined with "^". The
                        ' flags are matched by position against the project rows, in the order the
                        ' query returned them. With three projects, "0^1^1" attaches this wire to
                        ' the second and third project rows. A flag list of any other length is
                        ' skipped, so that wire is attached to no project, as is a wire with no list
                        ' (DBNull).
                        If Not IsDBNull(DataGridView20.Item(11, i).Value) AndAlso DataGridView20.Item(11, i).Value <> "" Then
                            ' Split on "^" gives one string per project. Only an entry equal to
                            ' exactly "1" counts as membership; any other text, including "0" or
                            ' an empty entry, leaves the wire out of that project.
                            Dim a() As String = DataGridView20.Item(11, i).Value.ToString.Split("^")
                            If a.Length = DataGridView10.RowCount Then ' в таблицах одинаковое количество строки
                                For j As Integer = 0 To a.Length - 1 ' сумма проводов строки
                                    If a(j) = "1" Then ' вхождение типового проекта в провода строки
                                        ' The first wire of a project is stored as
                                        ' type#brand#maker without a separator, and each further
                                        ' wire is appended after a "^". Two wires on project row 0
                                        ' give a column 0 tag of the form "T1#B1#M1^T2#B2#M2", in
                                        ' the wire grid's sorted order.
                                        If DataGridView10.Item(0, j).Tag = "" Then
                                            DataGridView10.Item(0, j).Tag = DataGridView20.Item(2, i).Value & "#" & DataGridView20.Item(3, i).Value & "#" & DataGridView20.Item(8, i).Value
                                        Else
                                            DataGridView10.Item(0, j).Tag = DataGridView10.Item(0, j).Tag.ToString & "^" & DataGridView20.Item(2, i).Value & "#" & DataGridView20.Item(3, i).Value & "#" & DataGridView20.Item(8, i).Value
                                        End If
                                    End If
                                Next
                            Else
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                '============ Связи сведений в 30-0: основная таблица-таблица опор ================
                Try
                    For i As Integer = 0 To DataGridView30.RowCount - 1
                        For j As Integer = 0 To DataGridView10.RowCount - 1
                            ' A pole belongs to a project when its column 12 text equals the
                            ' project code in column 2. The project's column 1 tag collects the
                            ' pole brands joined with "^", in the pole grid's order, which is
                            ' sorted by column 12. A pole or project with no code (DBNull) is
                            ' passed over.
                            If Not IsDBNull(DataGridView30.Item(12, i).Value) AndAlso Not IsDBNull(DataGridView10.Item(2, j).Value) AndAlso DataGridView30.Item(12, i).Value = DataGridView10.Item(2, j).Value Then
                                ' As with the wires, the first brand is stored on its own and each
                                ' further brand is appended after a "^", so two poles give a tag
                                ' of the form "P1^P2".
                                If DataGridView10.Item(1, j).Tag = "" Then
                                    DataGridView10.Item(1, j).Tag = DataGridView30.Item(2, i).Value
                                Else
                                    DataGridView10.Item(1, j).Tag = DataGridView10.Item(1, j).Tag.ToString & "^" & DataGridView30.Item(2, i).Value
                                End If
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try

                'Сверка таблиц типовых проектов
                Try
                    ' For each loaded project, DataGridView1 is scanned from the top for the first
                    ' row with an equal code in column 2. A paired row is marked "1" if the wire
                    ' tag, the pole tag and columns 3 to 5 all agree, and "0" otherwise. A loaded
                    ' project with no pair is marked "2" as new.
                    For i As Integer = 0 To DataGridView10.RowCount - 1
                        ' The progress bar advances once per loaded project, whether or not a pair
                        ' is found in DataGridView1.
                        ProgressBar1.PerformStep()
                        Dim k As Integer = 0
                        For j As Integer = 0 To DataGridView1.RowCount - 1
                            ' если значение DataGridView10.Item(5, i).Value DBNull то DataGridView10.Item(5, i).Value=""
                            If DataGridView10.Item(5, i).Value IsNot DBNull.Value Then
                            Else
                                ' РавныЗначения already treats DBNull as an empty string, so this
                                ' replacement does not change the outcome of the comparison. It
                                ' does write "" into the loaded table.
                                DataGridView10.Item(5, i).Value = ""
                            End If
                            ' Pairing is done on the project code alone. Exit For below stops at
                            ' the first DataGridView1 row with that code, so any later row with
                            ' the same code is never examined.
                            If РавныЗначения(DataGridView10.Item(2, i).Value, DataGridView1.Item(2, j).Value) Then
                                'сверка информации о типовом проекте по всем полям
                                If DataGridView10.Item(0, i).Tag = DataGridView1.Item(0, j).Tag And DataGridView10.Item(1, i).Tag = DataGridView1.Item(1, j).Tag And
                                РавныЗначения(DataGridView10.Item(3, i).Value, DataGridView1.Item(3, j).Value) And
                                РавныЗначения(DataGridView10.Item(4, i).Value, DataGridView1.Item(4, j).Value) And
                                РавныЗначения(DataGridView10.Item(5, i).Value, DataGridView1.Item(5, j).Value) Then
                                    ' The paired DataGridView1 row gets the same status in its
                                    ' tag, so the second loop can paint it afterwards. If two
                                    ' loaded projects pair with the same DataGridView1 row, the
                                    ' status of the later one remains.
                                    DataGridView1.Item(9, j).Tag = "1"
                                    DataGridView10.Item(9, i).Tag = "1"
                                    DataGridView10.Item(9, i).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                                    DataGridView10.Item(9, i).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                    ' Setting the add-changes cell to DBNull makes it show the
                                    ' column's empty NullValue, so rows found on both sides lose
                                    ' that button. Only rows marked new keep the image set on the
                                    ' column.
                                    DataGridView10.Item(11, i).Value = DBNull.Value
                                    DataGridView10.Item(11, i).ToolTipText = ""
                                    DataGridView10.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView10.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView10.Item(4, i).Style.ForeColor = Color.Black
                                Else ' знак "не равно"
                                    DataGridView10.Item(9, i).Tag = "0"
                                    DataGridView1.Item(9, j).Tag = "0"
                                    DataGridView10.Item(9, i).Value = My.Resources.Resources.Неравно
                                    DataGridView10.Item(9, i).ToolTipText = "Проекты НЕ соответствуют!!!"
                                    DataGridView10.Item(11, i).Value = DBNull.Value
                                    ' The number, code and category of a differing project are
                                    ' coloured red. Its add-changes cell is cleared in the same
                                    ' way as for a matching row.
                                    DataGridView10.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView10.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView10.Item(4, i).Style.ForeColor = Color.Red
                                End If
                                ' k records that a pair was found. A loaded row left at 0 after
                                ' the scan has no counterpart and is marked new below.
                                k = 1
                                Exit For
                            End If
                        Next
                        ' Status "2" with a plus icon marks a loaded project whose code does not
                        ' appear in DataGridView1.
                        If k = 0 Then ' Новый типовой проект
                            DataGridView10.Item(9, i).Tag = "2"
                            DataGridView10.Item(9, i).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            DataGridView10.Item(9, i).ToolTipText = "Новый типовой проект!!!"
                            DataGridView10.Item(2, i).Style.ForeColor = Color.Red
                            DataGridView10.Item(0, i).Style.ForeColor = Color.Red
                            DataGridView10.Item(4, i).Style.ForeColor = Color.Red
                        End If
                    Next
                    ' DataGridView1 rows take their icon from the status set during the loop
                    ' above. Any tag other than "1" or "0", which includes a row that no loaded
                    ' project paired with, is rewritten to "2" and shown as new.
                    For ii As Integer = 0 To DataGridView1.RowCount - 1
                        If DataGridView1.Item(9, ii).Tag = "1" Then
                            DataGridView1.Item(9, ii).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                            DataGridView1.Item(9, ii).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                            DataGridView1.Item(2, ii).Style.ForeColor = Color.Black
                            DataGridView1.Item(0, ii).Style.ForeColor = Color.Black
                            DataGridView1.Item(4, ii).Style.ForeColor = Color.Black
                        Else
                            If DataGridView1.Item(9, ii).Tag = "0" Then
                                DataGridView1.Item(9, ii).Value = My.Resources.Resources.Неравно ' знак "не равно"
                                DataGridView1.Item(9, ii).ToolTipText = "Проекты НЕ соответствуют!!!"
                                DataGridView1.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView1.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView1.Item(4, ii).Style.ForeColor = Color.Red
                            Else
                                DataGridView1.Item(9, ii).Tag = "2"
                                DataGridView1.Item(9, ii).ToolTipText = "Новый типовой проект!!!"
                                DataGridView1.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView1.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView1.Item(4, ii).Style.ForeColor = Color.Red
                                DataGridView1.Item(9, ii).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                'Сверка таблиц типовых проектов завершена!
                DataGridView10.Visible = False
                ' DataGridView10 has just been hidden for the remaining stages. The clean-up at
                ' the end of the handler shows it again.
                Try
                    For i As Integer = 0 To DataGridView20.RowCount - 1
                        ProgressBar1.PerformStep()
                        Dim k As Integer = 0
                        ' A wire pairs with the first DataGridView2 row that has the same type,
                        ' brand and maker. Exit For stops the scan there, so a later row with the
                        ' same key is never looked at.
                        For j As Integer = 0 To DataGridView2.RowCount - 1
                            'сверка информации all fields
                            If РавныЗначения(DataGridView20.Item(2, i).Value, DataGridView2.Item(2, j).Value) AndAlso РавныЗначения(DataGridView20.Item(3, i).Value, DataGridView2.Item(3, j).Value) AndAlso
                        РавныЗначения(DataGridView20.Item(8, i).Value, DataGridView2.Item(8, j).Value) Then
                                ' Rows are paired on type, brand and maker (columns 2, 3 and 8),
                                ' each compared on its own. Columns 7, 10 and
                                ' 11 are left out of the field check. Column 11 is the per-project
                                ' flag list, so a change in project membership alone leaves the
                                ' wire marked as matching; it shows only on the project rows,
                                ' through their wire tags.
                                If РавныЗначения(DataGridView20.Item(4, i).Value, DataGridView2.Item(4, j).Value) And
                                   РавныЗначения(DataGridView20.Item(5, i).Value, DataGridView2.Item(5, j).Value) And
                                   РавныЗначения(DataGridView20.Item(6, i).Value, DataGridView2.Item(6, j).Value) And
                                   РавныЗначения(DataGridView20.Item(9, i).Value, DataGridView2.Item(9, j).Value) And
                                   РавныЗначения(DataGridView20.Item(12, i).Value, DataGridView2.Item(12, j).Value) And
                                   РавныЗначения(DataGridView20.Item(13, i).Value, DataGridView2.Item(13, j).Value) And
                                   РавныЗначения(DataGridView20.Item(14, i).Value, DataGridView2.Item(14, j).Value) And
                                   РавныЗначения(DataGridView20.Item(15, i).Value, DataGridView2.Item(15, j).Value) And
                                   РавныЗначения(DataGridView20.Item(16, i).Value, DataGridView2.Item(16, j).Value) And
                                   РавныЗначения(DataGridView20.Item(17, i).Value, DataGridView2.Item(17, j).Value) And
                                   РавныЗначения(DataGridView20.Item(18, i).Value, DataGridView2.Item(18, j).Value) And
                                   РавныЗначения(DataGridView20.Item(19, i).Value, DataGridView2.Item(19, j).Value) And
                                   РавныЗначения(DataGridView20.Item(20, i).Value, DataGridView2.Item(20, j).Value) And
                                   РавныЗначения(DataGridView20.Item(21, i).Value, DataGridView2.Item(21, j).Value) And
                                   РавныЗначения(DataGridView20.Item(22, i).Value, DataGridView2.Item(22, j).Value) And
                                   РавныЗначения(DataGridView20.Item(23, i).Value, DataGridView2.Item(23, j).Value) And
                                   РавныЗначения(DataGridView20.Item(24, i).Value, DataGridView2.Item(24, j).Value) And
                                   РавныЗначения(DataGridView20.Item(25, i).Value, DataGridView2.Item(25, j).Value) And
                                   РавныЗначения(DataGridView20.Item(26, i).Value, DataGridView2.Item(26, j).Value) And
                                   РавныЗначения(DataGridView20.Item(27, i).Value, DataGridView2.Item(27, j).Value) And
                                   РавныЗначения(DataGridView20.Item(28, i).Value, DataGridView2.Item(28, j).Value) Then
                                    ' The status goes into column 29's tag on both sides, the
                                    ' first column appended after the 29 table columns. The second
                                    ' loop reads the tags on the DataGridView2 side.
                                    DataGridView2.Item(29, j).Tag = "1"
                                    DataGridView20.Item(29, i).Tag = "1"
                                    DataGridView20.Item(29, i).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                                    DataGridView20.Item(29, i).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                    ' Column 31 is the add-changes column. Clearing it to DBNull
                                    ' hides its button for wires found on both sides, which leaves
                                    ' the button only on new wires.
                                    DataGridView20.Item(31, i).Value = DBNull.Value
                                    DataGridView20.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView20.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView20.Item(3, i).Style.ForeColor = Color.Black
                                    DataGridView20.Item(8, i).Style.ForeColor = Color.Black
                                Else ' знак "не равно"
                                    DataGridView20.Item(29, i).Tag = "0"
                                    DataGridView2.Item(29, j).Tag = "0"
                                    DataGridView20.Item(29, i).Value = My.Resources.Resources.Неравно ' знак "не равно" соответствие проекта
                                    DataGridView20.Item(29, i).ToolTipText = "Провода НЕ соответствуют!!!"
                                    DataGridView20.Item(31, i).Value = DBNull.Value
                                    DataGridView20.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView20.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView20.Item(3, i).Style.ForeColor = Color.Red
                                    DataGridView20.Item(8, i).Style.ForeColor = Color.Red
                                End If
                                k = 1
                                Exit For
                            End If
                        Next
                        ' A loaded wire with no DataGridView2 row of the same type, brand and
                        ' maker is marked "2" as new, with its number, type, brand and maker in
                        ' red.
                        If k = 0 Then ' Новая позиция провода
                            DataGridView20.Item(29, i).Tag = "2"
                            DataGridView20.Item(29, i).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            DataGridView20.Item(29, i).ToolTipText = "Новый провод!!!"
                            DataGridView20.Item(2, i).Style.ForeColor = Color.Red
                            DataGridView20.Item(0, i).Style.ForeColor = Color.Red
                            DataGridView20.Item(3, i).Style.ForeColor = Color.Red
                            DataGridView20.Item(8, i).Style.ForeColor = Color.Red
                        End If
                    Next

                    ' Any DataGridView2 tag other than "1" or "0" is turned into "2", so a wire
                    ' that no loaded row paired with is shown as new.
                    For ii As Integer = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(29, ii).Tag = "1" Then
                            DataGridView2.Item(29, ii).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                            DataGridView2.Item(29, ii).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                            DataGridView2.Item(2, ii).Style.ForeColor = Color.Black
                            DataGridView2.Item(0, ii).Style.ForeColor = Color.Black
                            DataGridView2.Item(3, ii).Style.ForeColor = Color.Black
                            DataGridView2.Item(8, ii).Style.ForeColor = Color.Black
                        Else
                            If DataGridView2.Item(29, ii).Tag = "0" Then
                                DataGridView2.Item(29, ii).Value = My.Resources.Resources.Неравно ' знак "не равно"
                                DataGridView2.Item(29, ii).ToolTipText = "Провода НЕ соответствуют!!!"
                                DataGridView2.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, ii).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, ii).Style.ForeColor = Color.Red
                            Else
                                DataGridView2.Item(29, ii).Tag = "2"
                                DataGridView2.Item(29, ii).ToolTipText = "Новый провод!!!"
                                DataGridView2.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, ii).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, ii).Style.ForeColor = Color.Red
                                DataGridView2.Item(29, ii).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                'Сверка таблиц проводов завершена!
                Try
                    For i As Integer = 0 To DataGridView30.RowCount - 1
                        ' A DBNull in column 14 is replaced by an empty string in the loaded
                        ' table. Column 14 is not part of the field check below, so this has no
                        ' effect on the status.
                        If DataGridView30.Item(14, i).Value IsNot DBNull.Value Then
                        Else
                            DataGridView30.Item(14, i).Value = ""
                        End If
                        ProgressBar1.PerformStep()
                        Dim k As Integer = 0
                        ' A pole pairs with the first DataGridView3 row that has the same brand
                        ' and project code. A loaded pole with no such row keeps k at 0 and is
                        ' marked new.
                        For j As Integer = 0 To DataGridView3.RowCount - 1
                            'сверка информации о проекте по всем полям
                            If РавныЗначения(DataGridView30.Item(2, i).Value, DataGridView3.Item(2, j).Value) AndAlso РавныЗначения(DataGridView30.Item(12, i).Value, DataGridView3.Item(12, j).Value) Then

                                ' Poles are paired on brand and project (columns 2 and 12, each
                                ' compared on its own). Columns 11, 14 and 23 to 26 are outside the
                                ' field check.
                                If РавныЗначения(DataGridView30.Item(3, i).Value, DataGridView3.Item(3, j).Value) And
                                   РавныЗначения(DataGridView30.Item(4, i).Value, DataGridView3.Item(4, j).Value) And
                                   РавныЗначения(DataGridView30.Item(5, i).Value, DataGridView3.Item(5, j).Value) And
                                   РавныЗначения(DataGridView30.Item(6, i).Value, DataGridView3.Item(6, j).Value) And
                                   РавныЗначения(DataGridView30.Item(7, i).Value, DataGridView3.Item(7, j).Value) And
                                   РавныЗначения(DataGridView30.Item(8, i).Value, DataGridView3.Item(8, j).Value) And
                                   РавныЗначения(DataGridView30.Item(9, i).Value, DataGridView3.Item(9, j).Value) And
                                   РавныЗначения(DataGridView30.Item(10, i).Value, DataGridView3.Item(10, j).Value) And
                                   РавныЗначения(DataGridView30.Item(13, i).Value, DataGridView3.Item(13, j).Value) And
                                   РавныЗначения(DataGridView30.Item(15, i).Value, DataGridView3.Item(15, j).Value) And
                                   РавныЗначения(DataGridView30.Item(16, i).Value, DataGridView3.Item(16, j).Value) And
                                   РавныЗначения(DataGridView30.Item(17, i).Value, DataGridView3.Item(17, j).Value) And
                                   РавныЗначения(DataGridView30.Item(18, i).Value, DataGridView3.Item(18, j).Value) And
                                   РавныЗначения(DataGridView30.Item(19, i).Value, DataGridView3.Item(19, j).Value) And
                                   РавныЗначения(DataGridView30.Item(20, i).Value, DataGridView3.Item(20, j).Value) And
                                   РавныЗначения(DataGridView30.Item(21, i).Value, DataGridView3.Item(21, j).Value) And
                                   РавныЗначения(DataGridView30.Item(22, i).Value, DataGridView3.Item(22, j).Value) Then
                                    ' Column 27 is the first appended column after the 27 table
                                    ' columns. Column 29, the add-changes column, is cleared here
                                    ' so only new poles keep their button.
                                    DataGridView30.Item(27, i).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                                    DataGridView30.Item(27, i).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                    DataGridView30.Item(29, i).Value = DBNull.Value
                                    DataGridView3.Item(27, j).Tag = "1"
                                    DataGridView30.Item(27, i).Tag = "1"
                                    DataGridView30.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView30.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView30.Item(3, i).Style.ForeColor = Color.Black
                                    DataGridView30.Item(12, i).Style.ForeColor = Color.Black
                                Else ' знак "не равно"
                                    DataGridView30.Item(27, i).Value = My.Resources.Resources.Неравно ' знак "не равно" соответствие проекта
                                    DataGridView30.Item(27, i).ToolTipText = "Опоры НЕ соответствуют!!!"
                                    DataGridView30.Item(29, i).Value = DBNull.Value
                                    DataGridView3.Item(27, j).Tag = "0"
                                    DataGridView30.Item(27, i).Tag = "0"
                                    DataGridView30.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView30.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView30.Item(3, i).Style.ForeColor = Color.Red
                                    DataGridView30.Item(12, i).Style.ForeColor = Color.Red
                                End If
                                k = 1
                                Exit For
                            End If
                        Next
                        ' A new pole gets the plus icon and red number, brand, description and
                        ' project, so it stands out among the poles of the same project.
                        If k = 0 Then ' Новая опора
                            DataGridView30.Item(27, i).Tag = "2"
                            DataGridView30.Item(27, i).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            DataGridView30.Item(27, i).ToolTipText = "Новая опора!!!"
                            DataGridView30.Item(2, i).Style.ForeColor = Color.Red
                            DataGridView30.Item(0, i).Style.ForeColor = Color.Red
                            DataGridView30.Item(3, i).Style.ForeColor = Color.Red
                            DataGridView30.Item(12, i).Style.ForeColor = Color.Red
                        End If
                    Next
                    ' DataGridView3 rows with any tag other than "1" or "0" are marked "2" and
                    ' shown as new poles.
                    For ii As Integer = 0 To DataGridView3.RowCount - 1
                        If DataGridView3.Item(27, ii).Tag = "1" Then
                            DataGridView3.Item(27, ii).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                            DataGridView3.Item(27, ii).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                            DataGridView3.Item(2, ii).Style.ForeColor = Color.Black
                            DataGridView3.Item(0, ii).Style.ForeColor = Color.Black
                            DataGridView3.Item(3, ii).Style.ForeColor = Color.Black
                            DataGridView3.Item(12, ii).Style.ForeColor = Color.Black
                        Else
                            If DataGridView3.Item(27, ii).Tag = "0" Then
                                DataGridView3.Item(27, ii).Value = My.Resources.Resources.Неравно ' знак "не равно"
                                DataGridView3.Item(27, ii).ToolTipText = "Опоры НЕ соответствуют!!!"
                                DataGridView3.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView3.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView3.Item(3, ii).Style.ForeColor = Color.Red
                                DataGridView3.Item(12, ii).Style.ForeColor = Color.Red
                            Else
                                DataGridView3.Item(27, ii).Tag = "2"
                                DataGridView3.Item(27, ii).ToolTipText = "Новая опора!!!"
                                DataGridView3.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView3.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView3.Item(3, ii).Style.ForeColor = Color.Red
                                DataGridView3.Item(12, ii).Style.ForeColor = Color.Red
                                DataGridView3.Item(27, ii).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                'Сверка таблиц  опор завершена!
                Try
                    For i As Integer = 0 To DataGridView40.RowCount - 1
                        ProgressBar1.PerformStep()
                        Dim k As Integer = 0
                        ' A post pairs with the first DataGridView4 row that has the same brand
                        ' and maker, and Exit For ends the scan at that row.
                        For j As Integer = 0 To DataGridView4.RowCount - 1
                            'сверка информации по всем полям
                            If РавныЗначения(DataGridView40.Item(2, i).Value, DataGridView4.Item(2, j).Value) AndAlso РавныЗначения(DataGridView40.Item(12, i).Value, DataGridView4.Item(12, j).Value) Then
                                ' Posts are paired on brand and maker (columns 2 and 12, each
                                ' compared on its own). Column 10 is not compared.
                                If DataGridView40.Item(3, i).Value = DataGridView4.Item(3, j).Value And
                                   DataGridView40.Item(4, i).Value = DataGridView4.Item(4, j).Value And
                                   DataGridView40.Item(5, i).Value = DataGridView4.Item(5, j).Value And
                                   DataGridView40.Item(6, i).Value = DataGridView4.Item(6, j).Value And
                                   DataGridView40.Item(7, i).Value = DataGridView4.Item(7, j).Value And
                                   DataGridView40.Item(8, i).Value = DataGridView4.Item(8, j).Value And
                                   DataGridView40.Item(9, i).Value = DataGridView4.Item(9, j).Value And
                                   DataGridView40.Item(11, i).Value = DataGridView4.Item(11, j).Value And
                                   DataGridView40.Item(13, i).Value = DataGridView4.Item(13, j).Value Then
                                    ' Column 14 holds the status on both sides, and column 16, the
                                    ' add-changes column, is cleared for posts found on both
                                    ' sides.
                                    DataGridView4.Item(14, j).Tag = "1"
                                    DataGridView40.Item(14, i).Tag = "1"
                                    DataGridView40.Item(14, i).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                                    DataGridView40.Item(14, i).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    DataGridView40.Item(16, i).Value = DBNull.Value
                                    DataGridView40.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView40.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView40.Item(12, i).Style.ForeColor = Color.Black
                                Else ' знак "не равно"
                                    DataGridView40.Item(14, i).Tag = "0"
                                    DataGridView4.Item(14, j).Tag = "0"
                                    DataGridView40.Item(14, i).Value = My.Resources.Resources.Неравно ' знак "не равно" соответствие проекта
                                    DataGridView40.Item(14, i).ToolTipText = "Стойки НЕ соответствуют!!!"
                                    DataGridView40.Item(16, i).Value = DBNull.Value
                                    DataGridView40.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView40.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView40.Item(12, i).Style.ForeColor = Color.Red
                                End If
                                k = 1
                                Exit For
                            End If
                        Next
                        ' A loaded post with no DataGridView4 row of the same brand and maker is
                        ' marked "2" and coloured red.
                        If k = 0 Then ' Новая стойка
                            DataGridView40.Item(14, i).Tag = "2"
                            DataGridView40.Item(14, i).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            DataGridView40.Item(14, i).ToolTipText = "Новая стойка!!!"
                            DataGridView40.Item(2, i).Style.ForeColor = Color.Red
                            DataGridView40.Item(0, i).Style.ForeColor = Color.Red
                            DataGridView40.Item(12, i).Style.ForeColor = Color.Red
                        End If
                    Next
                    ' Any DataGridView4 tag other than "1" or "0" becomes "2", so posts absent
                    ' from the loaded grid are shown as new.
                    For ii As Integer = 0 To DataGridView4.RowCount - 1
                        If DataGridView4.Item(14, ii).Tag = "1" Then
                            DataGridView4.Item(14, ii).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                            DataGridView4.Item(14, ii).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView4.Item(2, ii).Style.ForeColor = Color.Black
                            DataGridView4.Item(0, ii).Style.ForeColor = Color.Black
                            DataGridView4.Item(12, ii).Style.ForeColor = Color.Black
                        Else
                            If DataGridView4.Item(14, ii).Tag = "0" Then
                                DataGridView4.Item(14, ii).Value = My.Resources.Resources.Неравно ' знак "не равно"
                                DataGridView4.Item(14, ii).ToolTipText = "Стойки НЕ соответствуют!!!"
                                DataGridView4.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView4.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView4.Item(12, ii).Style.ForeColor = Color.Red
                            Else
                                DataGridView4.Item(14, ii).Tag = "2"
                                DataGridView4.Item(14, ii).ToolTipText = "Новая стойка!!!"
                                DataGridView4.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView4.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView4.Item(12, ii).Style.ForeColor = Color.Red
                                DataGridView4.Item(14, ii).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                'Сверка таблиц стоек завершена!
                Try
                    For i As Integer = 0 To DataGridView50.RowCount - 1
                        ProgressBar1.PerformStep()
                        Dim k As Integer = 0
                        ' A catalog row pairs with the first DataGridView5 row that has the same
                        ' brand and maker, columns 2 and 11.
                        For j As Integer = 0 To DataGridView5.RowCount - 1
                            ' сверка информации all fields
                            If РавныЗначения(DataGridView50.Item(2, i).Value, DataGridView5.Item(2, j).Value) AndAlso РавныЗначения(DataGridView50.Item(11, i).Value, DataGridView5.Item(11, j).Value) Then
                                ' Before the field check, DBNull in columns 19 to 23 of the loaded
                                ' row is replaced by an empty string, so those cells go into the
                                ' plain = comparison as "". Only the loaded side is changed.
                                ' DataGridView5 values are used as they are.
                                For z As Integer = 19 To 23
                                    If DataGridView50.Item(z, i).Value IsNot DBNull.Value Then
                                    Else
                                        DataGridView50.Item(z, i).Value = ""
                                    End If
                                Next
                                ' Catalog rows are paired on brand and maker (columns 2 and 11, each
                                ' compared on its own). Up to column 23, only column 8 is left out of
                                ' the field check.
                                If DataGridView50.Item(2, i).Value = DataGridView5.Item(2, j).Value And
                                   DataGridView50.Item(3, i).Value = DataGridView5.Item(3, j).Value And
                                   DataGridView50.Item(4, i).Value = DataGridView5.Item(4, j).Value And
                                   DataGridView50.Item(5, i).Value = DataGridView5.Item(5, j).Value And
                                   DataGridView50.Item(6, i).Value = DataGridView5.Item(6, j).Value And
                                   DataGridView50.Item(7, i).Value = DataGridView5.Item(7, j).Value And
                                   DataGridView50.Item(9, i).Value = DataGridView5.Item(9, j).Value And
                                   DataGridView50.Item(10, i).Value = DataGridView5.Item(10, j).Value And
                                   DataGridView50.Item(11, i).Value = DataGridView5.Item(11, j).Value And
                                   DataGridView50.Item(12, i).Value = DataGridView5.Item(12, j).Value And
                                   DataGridView50.Item(13, i).Value = DataGridView5.Item(13, j).Value And
                                   DataGridView50.Item(14, i).Value = DataGridView5.Item(14, j).Value And
                                   DataGridView50.Item(15, i).Value = DataGridView5.Item(15, j).Value And
                                   DataGridView50.Item(16, i).Value = DataGridView5.Item(16, j).Value And
                                   DataGridView50.Item(17, i).Value = DataGridView5.Item(17, j).Value And
                                   DataGridView50.Item(18, i).Value = DataGridView5.Item(18, j).Value And
                                   DataGridView50.Item(19, i).Value = DataGridView5.Item(19, j).Value And
                                   DataGridView50.Item(20, i).Value = DataGridView5.Item(20, j).Value And
                                   DataGridView50.Item(21, i).Value = DataGridView5.Item(21, j).Value And
                                   DataGridView50.Item(22, i).Value = DataGridView5.Item(22, j).Value And
                                   DataGridView50.Item(23, i).Value = DataGridView5.Item(23, j).Value Then
                                    ' Column 24 holds the status on both sides, and column 26, the
                                    ' add-changes column, is cleared for rows found on both sides.
                                    DataGridView5.Item(24, j).Tag = "1"
                                    DataGridView50.Item(24, i).Tag = "1"
                                    DataGridView50.Item(24, i).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                                    DataGridView50.Item(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                    DataGridView50.Item(26, i).Value = DBNull.Value
                                    DataGridView50.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView50.Item(3, i).Style.ForeColor = Color.Black
                                    DataGridView50.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView50.Item(11, i).Style.ForeColor = Color.Black
                                Else ' знак "несоответствие"
                                    DataGridView50.Item(24, i).Tag = "0"
                                    DataGridView5.Item(24, j).Tag = "0"
                                    DataGridView50.Item(24, i).Value = My.Resources.Resources.Неравно ' знак "несоответствие" проекта
                                    DataGridView50.Item(24, i).ToolTipText = "Позиции НЕ соответствуют!!!"
                                    DataGridView50.Item(26, i).Value = DBNull.Value
                                    DataGridView50.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView50.Item(3, i).Style.ForeColor = Color.Red
                                    DataGridView50.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView50.Item(11, i).Style.ForeColor = Color.Red
                                End If
                                k = 1
                                Exit For
                            End If
                        Next
                        ' An unpaired catalog row is marked "2" and coloured red. The loop below
                        ' gives its columns 19 to 23 the same DBNull-to-empty replacement that
                        ' paired rows got.
                        If k = 0 Then ' Новая позиция каталога
                            DataGridView50.Item(24, i).Tag = "2"
                            DataGridView50.Item(24, i).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            DataGridView50.Item(24, i).ToolTipText = "Новая позиция арматуры!!!"
                            DataGridView50.Item(2, i).Style.ForeColor = Color.Red
                            DataGridView50.Item(3, i).Style.ForeColor = Color.Red
                            DataGridView50.Item(0, i).Style.ForeColor = Color.Red
                            DataGridView50.Item(11, i).Style.ForeColor = Color.Red
                            For z As Integer = 19 To 23
                                If DataGridView50.Item(z, i).Value IsNot DBNull.Value Then
                                Else
                                    DataGridView50.Item(z, i).Value = ""
                                End If
                            Next
                        End If
                    Next
                    ' Any DataGridView5 tag other than "1" or "0" becomes "2", so catalog rows
                    ' absent from the loaded grid are shown as new.
                    For ii As Integer = 0 To DataGridView5.RowCount - 1
                        If DataGridView5.Item(24, ii).Tag = "1" Then
                            DataGridView5.Item(24, ii).Value = My.Resources.Resources.равно ' знак "равно" соответствие проекта
                            DataGridView5.Item(24, ii).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                            DataGridView5.Item(2, ii).Style.ForeColor = Color.Black
                            DataGridView5.Item(3, ii).Style.ForeColor = Color.Black
                            DataGridView5.Item(0, ii).Style.ForeColor = Color.Black
                            DataGridView5.Item(11, ii).Style.ForeColor = Color.Black
                        Else
                            If DataGridView5.Item(24, ii).Tag = "0" Then
                                DataGridView5.Item(24, ii).Value = My.Resources.Resources.Неравно ' знак "не равно"
                                DataGridView5.Item(24, ii).ToolTipText = "Позиции НЕ соответствуют!!!"
                                DataGridView5.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView5.Item(3, ii).Style.ForeColor = Color.Red
                                DataGridView5.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView5.Item(11, ii).Style.ForeColor = Color.Red
                            Else
                                DataGridView5.Item(24, ii).Tag = "2"
                                DataGridView5.Item(24, ii).ToolTipText = "Новая позиция арматуры!!!"
                                DataGridView5.Item(2, ii).Style.ForeColor = Color.Red
                                DataGridView5.Item(3, ii).Style.ForeColor = Color.Red
                                DataGridView5.Item(0, ii).Style.ForeColor = Color.Red
                                DataGridView5.Item(11, ii).Style.ForeColor = Color.Red
                                DataGridView5.Item(24, ii).Value = My.Resources.Resources.Плюс ' знак "плюс"
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                'Сверка таблицы каталога гарнитуры завершена!

                DataGridView5.Columns(24).Visible = True
                ' The status columns of DataGridView1 to DataGridView5 are at the same positions
                ' as the first appended column of their loaded counterparts (9, 29, 27, 14 and
                ' 24). They are made visible only after all five comparison stages have run.
                DataGridView4.Columns(14).Visible = True
                DataGridView3.Columns(27).Visible = True
                DataGridView2.Columns(29).Visible = True
                DataGridView1.Columns(9).Visible = True

                ToolStripLabel1.Text = "База данных ЗАГРУЖЕНА!"
                ' Clearing the selection and the current cell leaves no project row highlighted
                ' when the results are first shown.
                DataGridView10.ClearSelection()
                DataGridView10.CurrentCell = Nothing
                ' The toast is only a notice. An error while creating or showing it is ignored,
                ' because the load has already finished.
                Try
                    Dim custom As New ToastForm(rng.Next(2000, 2000), "База данных загружена!!!") With {.Height = rng.Next(100, 100)}
                    custom.Show()
                Catch
                End Try

                ' Shown again only on this successful path, matching the point near the start of
                ' loading where it was hidden.
                ToolStripSplitButton1.Visible = True
            End If
        Catch ex As Exception
            ' Closing is wrapped in its own Try because the failure may have happened before the
            ' connection was created or opened.
            Try
                cn.Close()
            Catch

            End Try
            ' Reached by any exception not caught by an inner Try, for example a column index past
            ' the end of a table that has fewer columns than the set-up code expects.
            MsgBox("База данных НЕ загружена!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            ToolStripLabel1.Text = "База данных НЕ загружена!"
        End Try
        ' This is reached after success, after failure, after a declined prompt and after a
        ' cancelled dialog; a failed table fill exits after its message.
        DataGridView10.Visible = True
        ' The bar is emptied and hidden whatever the outcome, and GroupBox1, hidden during the
        ' load, is shown again.
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False
        GroupBox1.Visible = True
    End Sub

    ' DBNull on either side is compared as an empty string.
    Private Shared Function РавныЗначения(a As Object, b As Object) As Boolean
        ' Convert.ToString turns DBNull into an empty string and any other value into its text. So
        ' DBNull equals DBNull and DBNull equals "", while DBNull against 0 compares "" with "0"
        ' and is unequal.
        If a Is DBNull.Value OrElse b Is DBNull.Value Then Return Convert.ToString(a) = Convert.ToString(b)
        ' With neither side DBNull, the late-bound = of Visual Basic compares the two objects by
        ' value, so for example an Integer 70 and a Decimal 70 count as equal.
        Return a = b
    End Function

End Class
