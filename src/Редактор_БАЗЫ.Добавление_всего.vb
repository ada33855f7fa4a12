' Merges the pending rows of five source grids into the local database in a fixed order, then
' saves and redraws. A pass over DataGridView10 adds each new project and, inside it, that
' project's new wires from DataGridView20 and its supports from DataGridView30, each support
' pulling in the posts of DataGridView40 and the fittings of DataGridView50 that it names. Four
' later passes add whatever wires, supports, posts and fittings are still pending, in that order.
' All passes share per-table id counters and first-use flags held in local variables, and the cell
' Tag markers are the only record of which source rows are still pending, so the order of the
' passes decides by which path each row is added. After the passes, each changed table is written
' through its TableAdapter, and the local grids get their markers back from snapshots taken at the
' start.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Net.Sockets
Imports System.Security
Imports System.Security.AccessControl
Imports System.Array

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every row marked "2" in the source grids into the local dataset tables. Each copied
    ''' row gets a new id and is linked to the projects and supports it belongs to. The changed
    ''' tables are then saved and the markers are redrawn. Marker tags mean: "0" differs (red,
    ''' Неравно icon), "1" matches (black, равно icon), "2" new (red, Плюс icon). An exception in
    ''' the outer Try, such as a failed save, ends the work early and is shown. Rows already added
    ''' stay in the dataset, and tables whose save had not yet run are not written. The toolbar
    ''' restore at moga still runs, because that label sits after End Try.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        ' A GoTo may leave a Try block in VB, which is how the refusal branch reaches moga past
        ' End Try.
        Try
            Dim Message, Title As String
            Dim Response As MsgBoxResult
            ' DefaultButton1 makes Yes the default button, so pressing Enter at the prompt starts
            ' the merge.
            Dim Style = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.YesNoCancel
            Message = "Вы уверены, что хотите добавить ВСЁ???"
            Title = "Сообщение"
            Response = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Title)
            ' Only Yes continues. No and Cancel jump to moga. Abort and Ignore cannot come back
            ' from a Yes/No/Cancel box.
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                ' Nothing has been touched yet at this point. The lists, the toolbar and the grids
                ' change only after a Yes.
                GoTo moga
            End If
            ' All five lists are set back to their first entry before any grid is read. The inner
            ' branches repeat this reset for the list tied to the table they are about to change.
            If ComboBox2.SelectedIndex <> 0 Then
                ' ComboBox2 is reset only here, and no inner branch resets it again. Assigning
                ' SelectedIndex 0 to a list with no items throws, and the outer Catch then ends
                ' the run before anything is added.
                ComboBox2.SelectedIndex = 0
            End If
            ' Going by the table changed right after each inner reset, ComboBox21 goes with
            ' Каталог, ComboBox22 with Провода_Ункомтех, ComboBox23 with Опора and ComboBox24 with
            ' _Стойка_ж_б.
            If ComboBox21.SelectedIndex <> 0 Then
                ComboBox21.SelectedIndex = 0
            End If
            If ComboBox22.SelectedIndex <> 0 Then
                ComboBox22.SelectedIndex = 0
            End If
            If ComboBox23.SelectedIndex <> 0 Then
                ComboBox23.SelectedIndex = 0
            End If
            If ComboBox24.SelectedIndex <> 0 Then
                ComboBox24.SelectedIndex = 0
            End If
            ' This toolbar swap is undone at moga, which runs after cancel, after a normal run,
            ' and after a swallowed exception alike.
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            ' Update repaints the form immediately, so the toolbar change is visible before the
            ' long loops below hold the UI thread.
            Update()
            ' The first tab page is brought forward before the counting starts. The grids below
            ' are read by name, so the page shown does not change which grids are read.
            TabControl2.SelectedIndex = 0
            ' Counts the source projects that will be added, so pr_4 has room for them after the
            ' local rows.
            Dim count_Добавить_в_базу As Integer = 0
            ' The count uses the same test as the project pass below, so the number of slots
            ' reserved equals the number of projects that pass adds.
            For q = 0 To DataGridView10.RowCount - 1
                ' Only tag "2" counts. Rows tagged "0" (differs) or "1" (matches) are never added
                ' by this handler, so they need no slot in pr_4.
                If DataGridView10.Item(9, q).Tag = "2" Then
                    count_Добавить_в_базу += 1
                End If
            Next
            ' For each local project row, pr_4 keeps the marker tag, the column 0 tag (the
            ' wire-key list), the column 1 tag, and the column 1 value that serves as the match
            ' key. There is one extra slot for each new project. Example: 5 local rows and 2 new
            ' projects give bounds (6, 3). Rows 0 to 4 are filled just below, and rows 5 and 6 are
            ' filled as the projects are added.
            Dim pr_4(DataGridView1.RowCount - 1 + count_Добавить_в_базу, 3) As String
            ' The other snapshots hold the column 1 value and the marker tag of each local row,
            ' and their third column is never written. They are taken before any row is added, so
            ' the refresh after the save can put the markers back by matching column 1.
            Dim pr_2(DataGridView2.RowCount - 1, 2) As String
            Dim pr_3(DataGridView3.RowCount - 1, 2) As String
            ' The names do not follow the grids. pr_1 is the snapshot of DataGridView4 (the
            ' _Стойка_ж_б posts), and pr_5 is the snapshot of DataGridView5 (Каталог). The pr_1_
            ' and pr_5_ flags and counters below go with those same tables.
            Dim pr_1(DataGridView4.RowCount - 1, 2) As String
            Dim pr_5(DataGridView5.RowCount - 1, 2) As String
            ' These hold the last used index of each snapshot. Only pr_4_Count3 grows, so new rows
            ' of the other four tables are not in their snapshots and fall through to the default
            ' "matches" pass after the save.
            Dim pr_4_Count3 As Integer = DataGridView1.RowCount - 1
            ' For an empty grid the value is -1, so its restore loop after the save runs no times
            ' and every row falls to the default pass.
            Dim pr_2_Count3 As Integer = DataGridView2.RowCount - 1
            Dim pr_3_Count3 As Integer = DataGridView3.RowCount - 1
            Dim pr_1_Count3 As Integer = DataGridView4.RowCount - 1
            Dim pr_5_Count3 As Integer = DataGridView5.RowCount - 1
            ' Ends any edit in DataGridView3 so that its snapshot reads committed values.
            DataGridView3.CurrentCell = Nothing
            DataGridView3.EndEdit()
            ' Each proverka flag turns to 1 when the first row is added to its table. That is the
            ' moment the table is scanned for its highest id. At the end, the same flag decides
            ' whether the table is saved and its markers are redrawn.
            Dim pr_4_proverka As Integer = 0
            Dim pr_2_proverka As Integer = 0
            Dim pr_3_proverka As Integer = 0
            Dim pr_1_proverka As Integer = 0
            Dim pr_5_proverka As Integer = 0
            ' Each id variable below holds the last id handed out for its table. They are shared by
            ' all passes, so a table that receives rows from several places, such as Каталог from
            ' supports and then on its own, keeps counting upward without repeats.
            Dim idProekta As Integer = 0
            Dim idProvoda As Integer = 0
            Dim idOpory As Integer = 0
            Dim idStoiki As Integer = 0
            Dim idKataloga As Integer = 0
            ' Snapshot of the local project rows, taken before any project is added.
            For w5 = 0 To DataGridView1.RowCount - 1
                ' Tags live on the grid cells, not in Database1DataSet1, so the TableAdapter save
                ' does not carry them. These copies are what gets written back onto the rows
                ' afterwards.
                pr_4(w5, 0) = DataGridView1.Item(9, w5).Tag
                pr_4(w5, 1) = DataGridView1.Item(0, w5).Tag
                pr_4(w5, 2) = DataGridView1.Item(1, w5).Tag
                ' Storing the cell value in a String slot turns it into text. The restore later
                ' compares the cell value with this text.
                pr_4(w5, 3) = DataGridView1.Item(1, w5).Value
            Next
            ' The other four snapshots each take the marker tag from their own grid's marker
            ' column: 24 for fittings, 29 for wires, 27 for supports and 14 for posts.
            For w6 = 0 To DataGridView5.RowCount - 1
                pr_5(w6, 0) = DataGridView5.Item(1, w6).Value
                pr_5(w6, 1) = DataGridView5.Item(24, w6).Tag
            Next
            For w2 = 0 To DataGridView2.RowCount - 1
                pr_2(w2, 0) = DataGridView2.Item(1, w2).Value
                pr_2(w2, 1) = DataGridView2.Item(29, w2).Tag
            Next
            For w3 = 0 To DataGridView3.RowCount - 1
                pr_3(w3, 0) = DataGridView3.Item(1, w3).Value
                pr_3(w3, 1) = DataGridView3.Item(27, w3).Tag
            Next
            For w1 = 0 To DataGridView4.RowCount - 1
                pr_1(w1, 0) = DataGridView4.Item(1, w1).Value
                pr_1(w1, 1) = DataGridView4.Item(14, w1).Tag
            Next

            ' The project pass runs first. Each new project pulls in its new wires, its supports,
            ' and the posts and fittings those supports name, so all of them get linked to it.
            ' Every row added here is marked "1", and that marker is what stops the later
            ' per-table passes from adding the same row a second time.
            For w10 = 0 To DataGridView10.RowCount - 1
                ' Source projects are visited in grid order, so new project ids rise in the order
                ' of the DataGridView10 rows.
                If DataGridView10.Item(9, w10).Tag = "2" Then
                    If pr_4_proverka = 0 Then
                        Try
                            ' The table is scanned for its highest column 0 value only on the
                            ' first row added to it in this run. Example: ids 3, 7 and 12 give 12,
                            ' so the first new project gets 13 and the next one gets 14 without a
                            ' rescan. An empty table leaves the value at 0, so its first id is 1.
                            ' An exception during the scan is swallowed, and the id is built from
                            ' whatever maximum had been reached.
                            For p4 = 0 To Me.Database1DataSet1.Проект.Rows.Count - 1
                                If Me.Database1DataSet1.Проект.Rows(p4).Item(0) > idProekta Then
                                    idProekta = Me.Database1DataSet1.Проект.Rows(p4).Item(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' Later rows just add one to the last id handed out. This holds because
                        ' every row added in this run carries a higher id than anything found by
                        ' the scan.
                        idProekta += 1
                        pr_4_proverka = 1
                    Else
                        idProekta += 1
                    End If
                    ' Table columns 1 to 7 take source grid columns 2 to 8.
                    Dim row4 As DataRow = Me.Database1DataSet1.Проект.NewRow
                    With row4
                        ' Column 0 gets only the new id. The source row's column 0 is not copied,
                        ' so no source id carries over.
                        .Item(0) = idProekta
                        .Item(1) = DataGridView10.Item(2, w10).Value
                        .Item(2) = DataGridView10.Item(3, w10).Value
                        .Item(3) = DataGridView10.Item(4, w10).Value
                        .Item(4) = DataGridView10.Item(5, w10).Value
                        .Item(5) = DataGridView10.Item(6, w10).Value
                        .Item(6) = DataGridView10.Item(7, w10).Value
                        .Item(7) = DataGridView10.Item(8, w10).Value
                    End With
                    ' NewRow alone does not attach the row to the table. Rows.Add puts it in as an
                    ' Added row, and that is what the TableAdapter save at the end inserts.
                    Me.Database1DataSet1.Проект.Rows.Add(row4)
                    ' The new project takes the next free pr_4 slot. The slot stores marker "1",
                    ' the project's wire-key list, its column 1 tag, and its new id as the key, so
                    ' the refresh after the save finds the bound row by that id and marks it.
                    pr_4_Count3 += 1
                    pr_4(pr_4_Count3, 0) = "1"
                    ' The key list is taken from the source row as it is now, before the wire step
                    ' below can change any local list.
                    pr_4(pr_4_Count3, 1) = DataGridView10.Item(0, w10).Tag
                    pr_4(pr_4_Count3, 2) = DataGridView10.Item(1, w10).Tag
                    ' idProekta is an Integer and is stored here as its decimal text, so 13
                    ' becomes "13".
                    pr_4(pr_4_Count3, 3) = idProekta
                    ' The source row now shows as matching, and its column 11 is cleared.
                    DataGridView10.Item(9, w10).Tag = "1"
                    ' Within this handler only the Tag is read back. The icon and the colours are
                    ' for display.
                    DataGridView10.Item(9, w10).Value = My.Resources.Resources.равно
                    DataGridView10.Item(2, w10).Style.ForeColor = Color.Black
                    DataGridView10.Item(0, w10).Style.ForeColor = Color.Black
                    DataGridView10.Item(4, w10).Style.ForeColor = Color.Black
                    DataGridView10.Item(11, w10).Value = DBNull.Value
                    Try
                        ' Ends any edit in DataGridView2 before rows are added to the table behind
                        ' it.
                        DataGridView2.CurrentCell = Nothing
                        DataGridView2.EndEdit()
                        ' The column 0 tag holds the project's wire keys, with "^" between keys
                        ' and "#" between the three parts of one key, as in "A#16#x^B#25#y". A
                        ' project without a tag throws here, and the whole wire step for it is
                        ' skipped.
                        Dim pr_10_Patch_4_pr_4() As String = DataGridView10.Item(0, w10).Tag.ToString.Split(CChar("^"))
                        ' Every row in the table gains a flag, including wires added earlier in
                        ' this click for a previous project, because those rows are already in
                        ' Rows.
                        For pr_2_3 = 0 To Me.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                            ' pr_2_pr_4_pr_9 records whether this wire matched any key of the new
                            ' project.
                            Dim pr_2_pr_4_pr_9 As Integer = 0
                            For pr_10_Patch_4_pr_4_5 = 0 To pr_10_Patch_4_pr_4.Length - 1
                                Dim pr_10_Patch_4_pr_4_5_ver() = pr_10_Patch_4_pr_4(pr_10_Patch_4_pr_4_5).Split(CChar("#"))
                                ' The three key parts and table columns 1, 2 and 7 are each joined
                                ' without a separator before they are compared. A key with fewer
                                ' than three parts throws and ends the wire step for this project.
                                If pr_10_Patch_4_pr_4_5_ver(0) & pr_10_Patch_4_pr_4_5_ver(1) & pr_10_Patch_4_pr_4_5_ver(2) = Me.Database1DataSet1.Провода_Ункомтех.Rows(pr_2_3).Item(1) + Me.Database1DataSet1.Провода_Ункомтех.Rows(pr_2_3).Item(2) + Me.Database1DataSet1.Провода_Ункомтех.Rows(pr_2_3).Item(7) Then
                                    ' Column 10 of every Провода_Ункомтех row is a positional "^"
                                    ' list with one flag per project row: "1" when that project
                                    ' uses the wire and "0" when it does not. Adding a project
                                    ' appends one flag to every existing wire, so the new
                                    ' project's flag always goes last, after the flags of the
                                    ' projects already in the table. A wire that appears in the
                                    ' new project's key list gets "^1".
                                    Me.Database1DataSet1.Провода_Ункомтех.Rows(pr_2_3).Item(10) += "^1"
                                    pr_2_pr_4_pr_9 = 1
                                    Exit For
                                End If
                            Next
                            ' A wire that did not appear anywhere in the new project's key list
                            ' gets "^0", so each existing wire gains exactly one flag for each
                            ' project added.
                            If pr_2_pr_4_pr_9 = 0 Then
                                Me.Database1DataSet1.Провода_Ункомтех.Rows(pr_2_3).Item(10) += "^0"
                            End If
                        Next
                        ' Next, the new source wire for each key is added. It is found in
                        ' DataGridView20 by columns 2, 3 and 8 together with marker "2".
                        For pr_10_Patch_4_pr_4_5 = 0 To pr_10_Patch_4_pr_4.Length - 1
                            ' A key whose wire was already added, and is therefore marked "1",
                            ' finds no row here and adds nothing.
                            Dim pr_10_Patch_4_pr_4_6_ver() = pr_10_Patch_4_pr_4(pr_10_Patch_4_pr_4_5).Split(CChar("#"))
                            For pr_2_0 = 0 To DataGridView20.RowCount - 1
                                ' The source wire's key is built from columns 2, 3 and 8, in the
                                ' same order as the parts of the project's key. So "A#16#x"
                                ' matches a row whose three columns read A, 16 and x.
                                If pr_10_Patch_4_pr_4_6_ver(0) & pr_10_Patch_4_pr_4_6_ver(1) & pr_10_Patch_4_pr_4_6_ver(2) = DataGridView20.Item(2, pr_2_0).Value + DataGridView20.Item(3, pr_2_0).Value + DataGridView20.Item(8, pr_2_0).Value And DataGridView20.Item(29, pr_2_0).Tag = "2" Then
                                    If ComboBox22.SelectedIndex <> 0 Then
                                        ComboBox22.SelectedIndex = 0
                                    End If
                                    If pr_2_proverka = 0 Then
                                        Try
                                            For p4 = 0 To Me.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                If Me.Database1DataSet1.Провода_Ункомтех.Rows(p4).Item(0) > idProvoda Then
                                                    idProvoda = Me.Database1DataSet1.Провода_Ункомтех.Rows(p4).Item(0)
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        idProvoda += 1
                                        pr_2_proverka = 1
                                    Else
                                        idProvoda += 1
                                    End If
                                    ' Table columns 6 and 9 are not set here and keep whatever the
                                    ' new row starts with.
                                    Dim row2 As DataRow = Me.Database1DataSet1.Провода_Ункомтех.NewRow
                                    With row2
                                        .Item(0) = idProvoda
                                        .Item(1) = DataGridView20.Item(2, pr_2_0).Value
                                        .Item(2) = DataGridView20.Item(3, pr_2_0).Value
                                        .Item(3) = DataGridView20.Item(4, pr_2_0).Value
                                        .Item(4) = DataGridView20.Item(5, pr_2_0).Value
                                        .Item(5) = DataGridView20.Item(6, pr_2_0).Value
                                        .Item(7) = DataGridView20.Item(8, pr_2_0).Value
                                        .Item(8) = DataGridView20.Item(9, pr_2_0).Value
                                        ' Column 10 first takes the source list from grid column
                                        ' 11 unchanged. If the remap below throws, this raw value
                                        ' is what gets saved.
                                        .Item(10) = DataGridView20.Item(11, pr_2_0).Value
                                        Try
                                            ' The source flag list in grid column 11 is ordered by
                                            ' DataGridView10 rows. It is rebuilt here in
                                            ' DataGridView1 row order, and projects are matched on
                                            ' column 2. Example: source flags "1^0^1"; local row 0
                                            ' matches source row 1, local row 1 matches no source
                                            ' row, local row 2 matches source row 0. The rebuilt
                                            ' list is "0^0^1". A source list with fewer flags than
                                            ' DataGridView10 has rows throws here and leaves the
                                            ' raw value.
                                            Dim pr_2_6_5_4 As String = DataGridView20.Item(11, pr_2_0).Value.ToString
                                            Dim pr_2_6_5_4_3() As String = pr_2_6_5_4.Split(CChar("^"))
                                            Dim pr_10_Patch_4_pr_4_7_Txt_o As String = ""
                                            For pr_10_Patch_4_pr_4_7 = 0 To DataGridView1.RowCount - 1
                                                ' pr_10_Patch_4_pr_4_8 records whether this local
                                                ' project found a source project with the same
                                                ' column 2.
                                                Dim pr_10_Patch_4_pr_4_8 As Integer = 0
                                                For pr_10_Patch_4_pr_4_9 = 0 To DataGridView10.RowCount - 1
                                                    ' Projects are paired by their column 2 values, not
                                                    ' by row position, so the two grids may list the
                                                    ' projects in different orders.
                                                    If DataGridView10.Item(2, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(2, pr_10_Patch_4_pr_4_7).Value Then
                                                        pr_10_Patch_4_pr_4_8 = 1
                                                        ' The first entry is written without a leading "^".
                                                        ' So three local projects give three entries and two
                                                        ' separators, as in "0^0^1".
                                                        If pr_10_Patch_4_pr_4_7_Txt_o = "" Then
                                                            pr_10_Patch_4_pr_4_7_Txt_o = pr_2_6_5_4_3(pr_10_Patch_4_pr_4_9)
                                                        Else
                                                            pr_10_Patch_4_pr_4_7_Txt_o = pr_10_Patch_4_pr_4_7_Txt_o & "^" & pr_2_6_5_4_3(pr_10_Patch_4_pr_4_9)
                                                        End If
                                                        ' This Try guards only the reconciliation, so an
                                                        ' error there does not lose the flag already
                                                        ' appended for this project.
                                                        Try
                                                            ' Only a project whose remapped flag for this wire
                                                            ' is "1" is reconciled, and the last DataGridView1
                                                            ' row is left out of this step.
                                                            If pr_2_6_5_4_3(pr_10_Patch_4_pr_4_9) = "1" And pr_10_Patch_4_pr_4_7 <> DataGridView1.RowCount - 1 Then
                                                                ' Tests whether the local project's key list equals
                                                                ' the source project's list with this wire's key
                                                                ' removed. The key may sit in the middle or at the
                                                                ' end of the list ("^key") or at the start ("key^").
                                                                ' Example: the source list is "A#1#x^B#2#y" and this
                                                                ' wire is "B#2#y", which leaves "A#1#x". If the
                                                                ' local list is "A#1#x", the local project lacked
                                                                ' only this new wire and takes the full source list.
                                                                If DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag.ToString.Replace("^" + DataGridView20.Item(2, pr_2_0).Value + "#" + DataGridView20.Item(3, pr_2_0).Value + "#" + DataGridView20.Item(8, pr_2_0).Value, "") = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag Or DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag.ToString.Replace(DataGridView20.Item(2, pr_2_0).Value + "#" + DataGridView20.Item(3, pr_2_0).Value + "#" + DataGridView20.Item(8, pr_2_0).Value + "^", "") = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag Then
                                                                    ' After the local project takes the source list, it
                                                                    ' is checked again on the two key lists, the column
                                                                    ' 1 tags and columns 3, 4 and 5. Both grids get
                                                                    ' marker "1" when all of them agree and "0"
                                                                    ' otherwise.
                                                                    DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag
                                                                    Try
                                                                        ' The key lists compared first are always equal
                                                                        ' here, because the local tag was just set to the
                                                                        ' source tag. The outcome therefore rests on the
                                                                        ' column 1 tags and on columns 3, 4 and 5.
                                                                        If DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag And DataGridView10.Item(1, pr_10_Patch_4_pr_4_9).Tag = DataGridView1.Item(1, pr_10_Patch_4_pr_4_7).Tag And DataGridView10.Item(3, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(3, pr_10_Patch_4_pr_4_7).Value And DataGridView10.Item(4, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(4, pr_10_Patch_4_pr_4_7).Value And DataGridView10.Item(5, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(5, pr_10_Patch_4_pr_4_7).Value Then
                                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Tag = "1"
                                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Tag = "1"
                                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Value = My.Resources.Resources.равно
                                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                            DataGridView1.Item(2, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Black
                                                                            DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Black
                                                                            DataGridView1.Item(4, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Black
                                                                            ' The pr_4 entry is written as well, because the
                                                                            ' refresh after the save writes pr_4 back onto
                                                                            ' DataGridView1 and would otherwise restore the old
                                                                            ' marker and key list.
                                                                            pr_4(pr_10_Patch_4_pr_4_7, 0) = "1"
                                                                            pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag
                                                                            ' The source project is marked "1" as well, and its
                                                                            ' column 11 note and tooltip are cleared, so neither
                                                                            ' grid shows the pair as differing.
                                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Tag = "1"
                                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Value = My.Resources.Resources.равно
                                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                            DataGridView10.Item(11, pr_10_Patch_4_pr_4_9).Value = DBNull.Value
                                                                            DataGridView10.Item(11, pr_10_Patch_4_pr_4_9).ToolTipText = ""
                                                                            DataGridView10.Item(2, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Black
                                                                            DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Black
                                                                            DataGridView10.Item(4, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Black
                                                                        Else
                                                                            ' On a mismatch the local key list has still been
                                                                            ' replaced by the source list. Only the markers
                                                                            ' record that the projects differ.
                                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Tag = "0"
                                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Value = My.Resources.Resources.Неравно
                                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                            DataGridView1.Item(2, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Red
                                                                            DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Red
                                                                            DataGridView1.Item(4, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Red
                                                                            ' pr_4 gets marker "0" and the full source list, so
                                                                            ' after the save the row is redrawn red with that
                                                                            ' list.
                                                                            pr_4(pr_10_Patch_4_pr_4_7, 0) = "0"
                                                                            pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag
                                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Tag = "0"
                                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Value = My.Resources.Resources.Неравно
                                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                            DataGridView10.Item(2, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Red
                                                                            DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Red
                                                                            DataGridView10.Item(4, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Red
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    ' In every other case, this wire's key is added to
                                                                    ' the local project's key list in the same "a#b#c"
                                                                    ' form. An empty list starts with the key on its
                                                                    ' own.
                                                                    If DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = "" Then
                                                                        DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = DataGridView20.Item(2, pr_2_0).Value + "#" + DataGridView20.Item(3, pr_2_0).Value + "#" + DataGridView20.Item(8, pr_2_0).Value
                                                                        ' pr_4 follows the grid tag in both branches, so the
                                                                        ' longer list survives the restore after the save.
                                                                        pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag
                                                                    Else
                                                                        ' In the project pass, keys are handled in list
                                                                        ' order, so appending converges. With local "A#1#x"
                                                                        ' and source "A#1#x^B#2#y^C#3#z", wire B leaves the
                                                                        ' source as "A#1#x^C#3#z", which does not match, so
                                                                        ' the local list becomes "A#1#x^B#2#y". Wire C then
                                                                        ' leaves the source as "A#1#x^B#2#y", which matches,
                                                                        ' and the local project takes the full source list.
                                                                        DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag + "^" + DataGridView20.Item(2, pr_2_0).Value + "#" + DataGridView20.Item(3, pr_2_0).Value + "#" + DataGridView20.Item(8, pr_2_0).Value
                                                                        pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag
                                                                    End If
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        ' Only the first source project with that column 2
                                                        ' is used. A repeated column 2 further down
                                                        ' DataGridView10 contributes no flag.
                                                        Exit For
                                                    End If
                                                Next
                                                ' A local project with no source project of the same
                                                ' column 2 value still gets a "0" entry. This keeps
                                                ' the rebuilt list exactly one entry per
                                                ' DataGridView1 row.
                                                If pr_10_Patch_4_pr_4_8 = 0 Then
                                                    If pr_10_Patch_4_pr_4_7_Txt_o = "" Then
                                                        pr_10_Patch_4_pr_4_7_Txt_o = "0"
                                                    Else
                                                        pr_10_Patch_4_pr_4_7_Txt_o = pr_10_Patch_4_pr_4_7_Txt_o & "^" & "0"
                                                    End If
                                                End If
                                            Next
                                            row2.Item(10) = pr_10_Patch_4_pr_4_7_Txt_o
                                        Catch ex As Exception
                                        End Try
                                        ' Table columns 11 to 27 take grid columns 12 to 28 one
                                        ' for one. They are set after the remap Try, so a failed
                                        ' remap does not stop them.
                                        row2.Item(11) = DataGridView20.Item(12, pr_2_0).Value
                                        row2.Item(12) = DataGridView20.Item(13, pr_2_0).Value
                                        row2.Item(13) = DataGridView20.Item(14, pr_2_0).Value
                                        row2.Item(14) = DataGridView20.Item(15, pr_2_0).Value
                                        row2.Item(15) = DataGridView20.Item(16, pr_2_0).Value
                                        row2.Item(16) = DataGridView20.Item(17, pr_2_0).Value
                                        row2.Item(17) = DataGridView20.Item(18, pr_2_0).Value
                                        row2.Item(18) = DataGridView20.Item(19, pr_2_0).Value
                                        row2.Item(19) = DataGridView20.Item(20, pr_2_0).Value
                                        row2.Item(20) = DataGridView20.Item(21, pr_2_0).Value
                                        row2.Item(21) = DataGridView20.Item(22, pr_2_0).Value
                                        row2.Item(22) = DataGridView20.Item(23, pr_2_0).Value
                                        row2.Item(23) = DataGridView20.Item(24, pr_2_0).Value
                                        row2.Item(24) = DataGridView20.Item(25, pr_2_0).Value
                                        row2.Item(25) = DataGridView20.Item(26, pr_2_0).Value
                                        row2.Item(26) = DataGridView20.Item(27, pr_2_0).Value
                                        row2.Item(27) = DataGridView20.Item(28, pr_2_0).Value
                                    End With
                                    ' The source wire is marked "1" so the wire pass below skips
                                    ' it.
                                    Me.Database1DataSet1.Провода_Ункомтех.Rows.Add(row2)
                                    DataGridView20.Item(29, pr_2_0).Tag = "1"
                                    DataGridView20.Item(29, pr_2_0).Value = My.Resources.Resources.равно
                                    DataGridView20.Item(29, pr_2_0).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                    DataGridView20.Item(31, pr_2_0).Value = DBNull.Value
                                    DataGridView20.Item(2, pr_2_0).Style.ForeColor = Color.Black
                                    DataGridView20.Item(0, pr_2_0).Style.ForeColor = Color.Black
                                    DataGridView20.Item(3, pr_2_0).Style.ForeColor = Color.Black
                                    DataGridView20.Item(8, pr_2_0).Style.ForeColor = Color.Black
                                    ' Only the first marked row per key is added. Once it is added
                                    ' its marker is "1", so it cannot match again.
                                    Exit For
                                End If
                            Next
                        Next
                    Catch ex As Exception
                    End Try
                    ' Supports are handled in their own Try, so a failure in the wire step does
                    ' not stop them from being added.
                    Try
                        ' A support is marked "1" after its first add and cannot then match
                        ' another project, so each source support is added at most once per click.
                        For pr_3_0 = 0 To DataGridView30.RowCount - 1
                            ' A source support belongs to this project when its column 12 equals
                            ' the project's column 2. Only supports still marked "2" are added.
                            If DataGridView10.Item(2, w10).Value = DataGridView30.Item(12, pr_3_0).Value And DataGridView30.Item(27, pr_3_0).Tag = "2" Then
                                If ComboBox23.SelectedIndex <> 0 Then
                                    ComboBox23.SelectedIndex = 0
                                End If
                                If pr_3_proverka = 0 Then
                                    Try
                                        For p4 = 0 To Me.Database1DataSet1.Опора.Rows.Count - 1
                                            If Me.Database1DataSet1.Опора.Rows(p4).Item(0) > idOpory Then
                                                idOpory = Me.Database1DataSet1.Опора.Rows(p4).Item(0)
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    idOpory += 1
                                    pr_3_proverka = 1
                                Else
                                    idOpory += 1
                                End If
                                Dim row3 As DataRow = Me.Database1DataSet1.Опора.NewRow
                                ' Table columns 1 to 4 take support grid columns 2 to 5. The post
                                ' and fitting steps run inside this With block, between the groups
                                ' of support fields.
                                With row3
                                    .Item(0) = idOpory
                                    .Item(1) = DataGridView30.Item(2, pr_3_0).Value
                                    .Item(2) = DataGridView30.Item(3, pr_3_0).Value
                                    .Item(3) = DataGridView30.Item(4, pr_3_0).Value
                                    .Item(4) = DataGridView30.Item(5, pr_3_0).Value
                                    Try
                                        ' Ends any edit in DataGridView4 before posts are added.
                                        DataGridView4.CurrentCell = Nothing
                                        ' Column 5 of a support holds its post keys, with "^"
                                        ' between keys. Each key is column 2 and column 12 of a
                                        ' DataGridView40 row joined by "*". Each new post found is
                                        ' added to _Стойка_ж_б before the support row itself is
                                        ' added. A missing value throws and skips the posts, but
                                        ' the support row is still built.
                                        Dim pr_3_4_pr_1() As String = DataGridView30.Item(5, pr_3_0).Value.ToString.Split(CChar("^"))
                                        DataGridView4.EndEdit()
                                        For pr_3_4_pr_1_0 = 0 To pr_3_4_pr_1.Length - 1
                                            For pr_1_0 = 0 To DataGridView40.RowCount - 1
                                                ' Post keys match on exact text. For example, the
                                                ' key "C*5" matches a row whose column 2 is C and
                                                ' whose column 12 is 5.
                                                If pr_3_4_pr_1(pr_3_4_pr_1_0) = DataGridView40.Item(2, pr_1_0).Value + "*" + DataGridView40.Item(12, pr_1_0).Value And DataGridView40.Item(14, pr_1_0).Tag = "2" Then
                                                    If ComboBox24.SelectedIndex <> 0 Then
                                                        ComboBox24.SelectedIndex = 0
                                                    End If
                                                    If pr_1_proverka = 0 Then
                                                        Try
                                                            For p4 = 0 To Me.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                                                If Me.Database1DataSet1._Стойка_ж_б.Rows(p4).Item(0) > idStoiki Then
                                                                    idStoiki = Me.Database1DataSet1._Стойка_ж_б.Rows(p4).Item(0)
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                        idStoiki += 1
                                                        pr_1_proverka = 1
                                                    Else
                                                        idStoiki += 1
                                                    End If
                                                    ' Table column 9 is not set for posts and keeps what
                                                    ' the new row starts with. Grid column 10 is not
                                                    ' read.
                                                    Dim row1 As DataRow = Me.Database1DataSet1._Стойка_ж_б.NewRow
                                                    With row1
                                                        .Item(0) = idStoiki
                                                        .Item(1) = DataGridView40.Item(2, pr_1_0).Value
                                                        .Item(2) = DataGridView40.Item(3, pr_1_0).Value
                                                        .Item(3) = DataGridView40.Item(4, pr_1_0).Value
                                                        .Item(4) = DataGridView40.Item(5, pr_1_0).Value
                                                        .Item(5) = DataGridView40.Item(6, pr_1_0).Value
                                                        .Item(6) = DataGridView40.Item(7, pr_1_0).Value
                                                        .Item(7) = DataGridView40.Item(8, pr_1_0).Value
                                                        .Item(8) = DataGridView40.Item(9, pr_1_0).Value
                                                        .Item(10) = DataGridView40.Item(11, pr_1_0).Value
                                                        .Item(11) = DataGridView40.Item(12, pr_1_0).Value
                                                        .Item(12) = DataGridView40.Item(13, pr_1_0).Value
                                                    End With
                                                    Me.Database1DataSet1._Стойка_ж_б.Rows.Add(row1)
                                                    ' Marking the post "1" keeps later supports and the
                                                    ' post pass from adding it again.
                                                    DataGridView40.Item(14, pr_1_0).Tag = "1"
                                                    DataGridView40.Item(14, pr_1_0).Value = My.Resources.Resources.равно
                                                    DataGridView40.Item(14, pr_1_0).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                    DataGridView40.Item(16, pr_1_0).Value = DBNull.Value
                                                    DataGridView40.Item(2, pr_1_0).Style.ForeColor = Color.Black
                                                    DataGridView40.Item(0, pr_1_0).Style.ForeColor = Color.Black
                                                    DataGridView40.Item(12, pr_1_0).Style.ForeColor = Color.Black
                                                    ' Only the first marked post per key is taken.
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' Grid columns 6 to 10 fill table columns 5 to 9. Table column
                                    ' 10 is not set here.
                                    .Item(5) = DataGridView30.Item(6, pr_3_0).Value
                                    .Item(6) = DataGridView30.Item(7, pr_3_0).Value
                                    .Item(7) = DataGridView30.Item(8, pr_3_0).Value
                                    .Item(8) = DataGridView30.Item(9, pr_3_0).Value
                                    .Item(9) = DataGridView30.Item(10, pr_3_0).Value
                                    ' Table column 11 stores the project link from grid column 12,
                                    ' the value just compared with the project's column 2.
                                    .Item(11) = DataGridView30.Item(12, pr_3_0).Value
                                    ' Table column 12 stores grid column 13, the same fitting text
                                    ' that the step below splits.
                                    .Item(12) = DataGridView30.Item(13, pr_3_0).Value
                                    Try
                                        ' Ends any edit in DataGridView5 before fittings are
                                        ' added.
                                        DataGridView5.CurrentCell = Nothing
                                        ' Column 13 holds fitting groups, with "^" between groups
                                        ' and "*" inside a group, and is read in threes. The first
                                        ' item of each three is matched against DataGridView50
                                        ' column 2, a space, and column 11.
                                        Dim pr_3_12_pr_5() As String = DataGridView30.Item(13, pr_3_0).Value.ToString.Split(CChar("^"))
                                        DataGridView5.EndEdit()
                                        For pr_3_12_pr_5_2 = 0 To pr_3_12_pr_5.Length - 1
                                            ' A group with fewer than three items gives a negative
                                            ' bound, such as 2/3 - 1 = -0.33 for two items, and
                                            ' reads nothing.
                                            Dim pr_3_12_pr_5_3_verh As String() = pr_3_12_pr_5(pr_3_12_pr_5_2).Split(CChar("*"))
                                            ' The division gives a Double bound, so only whole
                                            ' groups of three are read. Example: 7 items give 7/3
                                            ' - 1 = 1.33, so k runs 0 and 1 and items 0 and 3 are
                                            ' matched. Item 6 is not matched.
                                            For pr_3_12_pr_5_4 = 0 To (pr_3_12_pr_5_3_verh.Length / 3) - 1
                                                For pr_5_0 = 0 To DataGridView50.RowCount - 1
                                                    ' Only fittings still marked "2" can match, and each
                                                    ' is marked "1" once added. So a fitting named by
                                                    ' several supports is added only once.
                                                    If pr_3_12_pr_5_3_verh(pr_3_12_pr_5_4 * 3) = DataGridView50.Item(2, pr_5_0).Value + " " + DataGridView50.Item(11, pr_5_0).Value And DataGridView50.Item(24, pr_5_0).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then
                                                            ComboBox21.SelectedIndex = 0
                                                        End If
                                                        If pr_5_proverka = 0 Then
                                                            Try
                                                                For p4 = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Me.Database1DataSet1.Каталог.Rows(p4).Item(0) > idKataloga Then
                                                                        idKataloga = Me.Database1DataSet1.Каталог.Rows(p4).Item(0)
                                                                    End If
                                                                Next
                                                            Catch ex As Exception
                                                            End Try
                                                            idKataloga += 1
                                                            pr_5_proverka = 1
                                                        Else
                                                            idKataloga += 1
                                                        End If
                                                        ' Table column 7 is not set and keeps what the new
                                                        ' row starts with. Grid column 8 is not read.
                                                        Dim row5 As DataRow = Me.Database1DataSet1.Каталог.NewRow
                                                        With row5
                                                            .Item(0) = idKataloga
                                                            .Item(1) = DataGridView50.Item(2, pr_5_0).Value
                                                            .Item(2) = DataGridView50.Item(3, pr_5_0).Value
                                                            .Item(3) = DataGridView50.Item(4, pr_5_0).Value
                                                            .Item(4) = DataGridView50.Item(5, pr_5_0).Value
                                                            .Item(5) = DataGridView50.Item(6, pr_5_0).Value
                                                            .Item(6) = DataGridView50.Item(7, pr_5_0).Value
                                                            .Item(8) = DataGridView50.Item(9, pr_5_0).Value
                                                            .Item(9) = DataGridView50.Item(10, pr_5_0).Value
                                                            .Item(10) = DataGridView50.Item(11, pr_5_0).Value
                                                            .Item(11) = DataGridView50.Item(12, pr_5_0).Value
                                                            .Item(12) = DataGridView50.Item(13, pr_5_0).Value
                                                            .Item(13) = DataGridView50.Item(14, pr_5_0).Value
                                                            .Item(14) = DataGridView50.Item(15, pr_5_0).Value
                                                            .Item(15) = DataGridView50.Item(16, pr_5_0).Value
                                                            .Item(16) = DataGridView50.Item(17, pr_5_0).Value
                                                            .Item(17) = DataGridView50.Item(18, pr_5_0).Value
                                                            .Item(18) = DataGridView50.Item(19, pr_5_0).Value
                                                            .Item(19) = DataGridView50.Item(20, pr_5_0).Value
                                                            .Item(20) = DataGridView50.Item(21, pr_5_0).Value
                                                            .Item(21) = DataGridView50.Item(22, pr_5_0).Value
                                                            .Item(22) = DataGridView50.Item(23, pr_5_0).Value
                                                        End With
                                                        Me.Database1DataSet1.Каталог.Rows.Add(row5)
                                                        ' Marking the fitting "1" keeps the column 17 step,
                                                        ' other supports and the fitting pass from adding it
                                                        ' again.
                                                        DataGridView50.Item(24, pr_5_0).Tag = "1"
                                                        DataGridView50.Item(24, pr_5_0).Value = My.Resources.Resources.равно
                                                        DataGridView50.Item(24, pr_5_0).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50.Item(2, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(3, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(0, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(11, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(26, pr_5_0).Value = DBNull.Value
                                                        ' Exit For ends the search for this item at its
                                                        ' first match, and the next group of three is then
                                                        ' looked up.
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' An empty column 14 is replaced with "" in the grid cell
                                    ' itself, and that is the value the row receives.
                                    If DataGridView30.Item(14, pr_3_0).Value = Nothing Then
                                        DataGridView30.Item(14, pr_3_0).Value = ""
                                    End If
                                    .Item(13) = DataGridView30.Item(14, pr_3_0).Value
                                    .Item(14) = DataGridView30.Item(15, pr_3_0).Value
                                    .Item(15) = DataGridView30.Item(16, pr_3_0).Value
                                    ' Table column 16 stores grid column 17, the text that the
                                    ' second fitting step reads.
                                    .Item(16) = DataGridView30.Item(17, pr_3_0).Value
                                    Try
                                        ' Column 17 uses the same "^" and "*" layout, but one
                                        ' leading item comes before the groups of three. The item
                                        ' matched is therefore the second of each three.
                                        Dim pr_3_17_pr_5() As String = DataGridView30.Item(17, pr_3_0).Value.ToString.Split(CChar("^"))
                                        For pr_3_17_pr_5_2 = 0 To pr_3_17_pr_5.Length - 1
                                            Dim pr_3_17_pr_5_3_verh As String() = pr_3_17_pr_5(pr_3_17_pr_5_2).Split(CChar("*"))
                                            ' Example: 7 items give (7 - 1)/3 - 1 = 1, so k runs 0
                                            ' and 1 and items 1 and 4 are matched against
                                            ' DataGridView50.
                                            For pr_3_17_pr_5_4 = 0 To ((pr_3_17_pr_5_3_verh.Length - 1) / 3) - 1
                                                For pr_5_0 = 0 To DataGridView50.RowCount - 1
                                                    If pr_3_17_pr_5_3_verh(pr_3_17_pr_5_4 * 3 + 1) = DataGridView50.Item(2, pr_5_0).Value + " " + DataGridView50.Item(11, pr_5_0).Value And DataGridView50.Item(24, pr_5_0).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then
                                                            ComboBox21.SelectedIndex = 0
                                                        End If
                                                        If pr_5_proverka = 0 Then
                                                            Try
                                                                For p4 = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Me.Database1DataSet1.Каталог.Rows(p4).Item(0) > idKataloga Then
                                                                        idKataloga = Me.Database1DataSet1.Каталог.Rows(p4).Item(0)
                                                                    End If
                                                                Next
                                                            Catch ex As Exception
                                                            End Try
                                                            idKataloga += 1
                                                            pr_5_proverka = 1
                                                        Else
                                                            idKataloga += 1
                                                        End If
                                                        Dim row5 As DataRow = Me.Database1DataSet1.Каталог.NewRow
                                                        With row5
                                                            .Item(0) = idKataloga
                                                            .Item(1) = DataGridView50.Item(2, pr_5_0).Value
                                                            .Item(2) = DataGridView50.Item(3, pr_5_0).Value
                                                            .Item(3) = DataGridView50.Item(4, pr_5_0).Value
                                                            .Item(4) = DataGridView50.Item(5, pr_5_0).Value
                                                            .Item(5) = DataGridView50.Item(6, pr_5_0).Value
                                                            .Item(6) = DataGridView50.Item(7, pr_5_0).Value
                                                            .Item(8) = DataGridView50.Item(9, pr_5_0).Value
                                                            .Item(9) = DataGridView50.Item(10, pr_5_0).Value
                                                            .Item(10) = DataGridView50.Item(11, pr_5_0).Value
                                                            .Item(11) = DataGridView50.Item(12, pr_5_0).Value
                                                            .Item(12) = DataGridView50.Item(13, pr_5_0).Value
                                                            .Item(13) = DataGridView50.Item(14, pr_5_0).Value
                                                            .Item(14) = DataGridView50.Item(15, pr_5_0).Value
                                                            .Item(15) = DataGridView50.Item(16, pr_5_0).Value
                                                            .Item(16) = DataGridView50.Item(17, pr_5_0).Value
                                                            .Item(17) = DataGridView50.Item(18, pr_5_0).Value
                                                            .Item(18) = DataGridView50.Item(19, pr_5_0).Value
                                                            .Item(19) = DataGridView50.Item(20, pr_5_0).Value
                                                            .Item(20) = DataGridView50.Item(21, pr_5_0).Value
                                                            .Item(21) = DataGridView50.Item(22, pr_5_0).Value
                                                            .Item(22) = DataGridView50.Item(23, pr_5_0).Value
                                                        End With
                                                        ' This add shares idKataloga and pr_5_proverka with
                                                        ' the column 13 step and with the fitting pass, so
                                                        ' catalogue ids keep rising across all three.
                                                        Me.Database1DataSet1.Каталог.Rows.Add(row5)
                                                        DataGridView50.Item(24, pr_5_0).Tag = "1"
                                                        DataGridView50.Item(24, pr_5_0).Value = My.Resources.Resources.равно
                                                        DataGridView50.Item(24, pr_5_0).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50.Item(2, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(3, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(0, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(11, pr_5_0).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(26, pr_5_0).Value = DBNull.Value
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    .Item(17) = DataGridView30.Item(18, pr_3_0).Value
                                    .Item(18) = DataGridView30.Item(19, pr_3_0).Value
                                    .Item(19) = DataGridView30.Item(20, pr_3_0).Value
                                    .Item(20) = DataGridView30.Item(21, pr_3_0).Value
                                    .Item(21) = DataGridView30.Item(22, pr_3_0).Value
                                    ' An empty column 23 is stored as "". Table columns 23 to 25
                                    ' always start as "" for supports added here.
                                    If DataGridView30.Item(23, pr_3_0).Value <> Nothing Then
                                        .Item(22) = DataGridView30.Item(23, pr_3_0).Value
                                    Else
                                        .Item(22) = ""
                                    End If
                                    .Item(23) = ""
                                    .Item(24) = ""
                                    .Item(25) = ""
                                End With
                                ' The support row joins Опора only after the whole With block, so
                                ' the posts and fittings it names are already in their tables by
                                ' then.
                                Me.Database1DataSet1.Опора.Rows.Add(row3)
                                ' The support is marked "1" so the support pass below skips it.
                                DataGridView30.Item(27, pr_3_0).Tag = "1"
                                DataGridView30.Item(27, pr_3_0).Value = My.Resources.Resources.равно
                                DataGridView30.Item(27, pr_3_0).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                DataGridView30.Item(29, pr_3_0).Value = DBNull.Value
                                DataGridView30.Item(2, pr_3_0).Style.ForeColor = Color.Black
                                DataGridView30.Item(0, pr_3_0).Style.ForeColor = Color.Black
                                DataGridView30.Item(3, pr_3_0).Style.ForeColor = Color.Black
                                DataGridView30.Item(12, pr_3_0).Style.ForeColor = Color.Black
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Next
            ' Wires still marked "2" were not reached through any new project. They are added here
            ' with the same flag remap, and their ids continue from idProvoda.
            For w20 = 0 To DataGridView20.RowCount - 1
                If DataGridView20.Item(29, w20).Tag = "2" Then
                    Dim row2 As DataRow
                    If pr_2_proverka = 0 Then
                        Try
                            For p4 = 0 To Me.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                If Me.Database1DataSet1.Провода_Ункомтех.Rows(p4).Item(0) > idProvoda Then
                                    idProvoda = Me.Database1DataSet1.Провода_Ункомтех.Rows(p4).Item(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        idProvoda += 1
                        pr_2_proverka = 1
                    Else
                        idProvoda += 1
                    End If
                    row2 = Me.Database1DataSet1.Провода_Ункомтех.NewRow
                    With row2
                        .Item(0) = idProvoda
                        .Item(1) = DataGridView20.Item(2, w20).Value
                        .Item(2) = DataGridView20.Item(3, w20).Value
                        .Item(3) = DataGridView20.Item(4, w20).Value
                        .Item(4) = DataGridView20.Item(5, w20).Value
                        .Item(5) = DataGridView20.Item(6, w20).Value
                        .Item(7) = DataGridView20.Item(8, w20).Value
                        .Item(8) = DataGridView20.Item(9, w20).Value
                        .Item(10) = DataGridView20.Item(11, w20).Value
                        ' This is the same flag remap and key-list reconciliation as in the
                        ' project pass, keyed on this wire's columns 2, 3 and 8.
                        Try
                            ' Wires reaching this pass were not added through any new project's
                            ' key list, so the remap and the reconciliation are what link them to
                            ' projects.
                            Dim pr_2_6_5_4 As String = DataGridView20.Item(11, w20).Value.ToString
                            Dim pr_2_6_5_4_3() As String = pr_2_6_5_4.Split(CChar("^"))
                            Dim pr_10_Patch_4_pr_4_7_Txt_o As String = ""
                            For pr_10_Patch_4_pr_4_7 = 0 To DataGridView1.RowCount - 1
                                Dim pr_10_Patch_4_pr_4_8 As Integer = 0
                                For pr_10_Patch_4_pr_4_9 = 0 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(2, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(2, pr_10_Patch_4_pr_4_7).Value Then
                                        pr_10_Patch_4_pr_4_8 = 1
                                        If pr_10_Patch_4_pr_4_7_Txt_o = "" Then
                                            pr_10_Patch_4_pr_4_7_Txt_o = pr_2_6_5_4_3(pr_10_Patch_4_pr_4_9)
                                        Else
                                            pr_10_Patch_4_pr_4_7_Txt_o = pr_10_Patch_4_pr_4_7_Txt_o & "^" & pr_2_6_5_4_3(pr_10_Patch_4_pr_4_9)
                                        End If
                                        Try
                                            ' As above, only a project whose flag is "1" and that
                                            ' is not the last DataGridView1 row is reconciled.
                                            If pr_2_6_5_4_3(pr_10_Patch_4_pr_4_9) = "1" And pr_10_Patch_4_pr_4_7 <> DataGridView1.RowCount - 1 Then
                                                ' Key lists that earlier wires in this click
                                                ' extended or replaced are compared as they stand
                                                ' now. So a wire added here can complete a list that
                                                ' earlier wires began.
                                                If DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag.ToString.Replace("^" + DataGridView20.Item(2, w20).Value + "#" + DataGridView20.Item(3, w20).Value + "#" + DataGridView20.Item(8, w20).Value, "") = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag Or DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag.ToString.Replace(DataGridView20.Item(2, w20).Value + "#" + DataGridView20.Item(3, w20).Value + "#" + DataGridView20.Item(8, w20).Value + "^", "") = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag Then
                                                    DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag
                                                    Try
                                                        If DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag And DataGridView10.Item(1, pr_10_Patch_4_pr_4_9).Tag = DataGridView1.Item(1, pr_10_Patch_4_pr_4_7).Tag And DataGridView10.Item(3, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(3, pr_10_Patch_4_pr_4_7).Value And DataGridView10.Item(4, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(4, pr_10_Patch_4_pr_4_7).Value And DataGridView10.Item(5, pr_10_Patch_4_pr_4_9).Value = DataGridView1.Item(5, pr_10_Patch_4_pr_4_7).Value Then
                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Tag = "1"
                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Tag = "1"
                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Value = My.Resources.Resources.равно
                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                            DataGridView1.Item(2, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Black
                                                            DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Black
                                                            DataGridView1.Item(4, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Black
                                                            pr_4(pr_10_Patch_4_pr_4_7, 0) = "1"
                                                            pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag
                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Tag = "1"
                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Value = My.Resources.Resources.равно
                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                            DataGridView10.Item(11, pr_10_Patch_4_pr_4_9).Value = DBNull.Value
                                                            DataGridView10.Item(11, pr_10_Patch_4_pr_4_9).ToolTipText = ""
                                                            DataGridView10.Item(2, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Black
                                                            DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Black
                                                            DataGridView10.Item(4, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Black
                                                        Else
                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Tag = "0"
                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).Value = My.Resources.Resources.Неравно
                                                            DataGridView1.Item(9, pr_10_Patch_4_pr_4_7).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                            DataGridView1.Item(2, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Red
                                                            DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Red
                                                            DataGridView1.Item(4, pr_10_Patch_4_pr_4_7).Style.ForeColor = Color.Red
                                                            pr_4(pr_10_Patch_4_pr_4_7, 0) = "0"
                                                            pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Tag
                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Tag = "0"
                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).Value = My.Resources.Resources.Неравно
                                                            DataGridView10.Item(9, pr_10_Patch_4_pr_4_9).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                            DataGridView10.Item(2, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Red
                                                            DataGridView10.Item(0, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Red
                                                            DataGridView10.Item(4, pr_10_Patch_4_pr_4_9).Style.ForeColor = Color.Red
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                Else
                                                    If DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = "" Then
                                                        DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = DataGridView20.Item(2, w20).Value + "#" + DataGridView20.Item(3, w20).Value + "#" + DataGridView20.Item(8, w20).Value
                                                        pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag
                                                    Else
                                                        DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag + "^" + DataGridView20.Item(2, w20).Value + "#" + DataGridView20.Item(3, w20).Value + "#" + DataGridView20.Item(8, w20).Value
                                                        pr_4(pr_10_Patch_4_pr_4_7, 1) = DataGridView1.Item(0, pr_10_Patch_4_pr_4_7).Tag
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Exit For
                                    End If
                                Next
                                If pr_10_Patch_4_pr_4_8 = 0 Then
                                    If pr_10_Patch_4_pr_4_7_Txt_o = "" Then
                                        pr_10_Patch_4_pr_4_7_Txt_o = "0"
                                    Else
                                        pr_10_Patch_4_pr_4_7_Txt_o = pr_10_Patch_4_pr_4_7_Txt_o & "^" & "0"
                                    End If
                                End If
                            Next
                            row2.Item(10) = pr_10_Patch_4_pr_4_7_Txt_o
                        Catch ex As Exception
                        End Try
                        ' As in the project pass, these fields are set after the remap Try, so
                        ' they are filled whether or not the remap finished.
                        row2.Item(11) = DataGridView20.Item(12, w20).Value
                        row2.Item(12) = DataGridView20.Item(13, w20).Value
                        row2.Item(13) = DataGridView20.Item(14, w20).Value
                        row2.Item(14) = DataGridView20.Item(15, w20).Value
                        row2.Item(15) = DataGridView20.Item(16, w20).Value
                        row2.Item(16) = DataGridView20.Item(17, w20).Value
                        row2.Item(17) = DataGridView20.Item(18, w20).Value
                        row2.Item(18) = DataGridView20.Item(19, w20).Value
                        row2.Item(19) = DataGridView20.Item(20, w20).Value
                        row2.Item(20) = DataGridView20.Item(21, w20).Value
                        row2.Item(21) = DataGridView20.Item(22, w20).Value
                        row2.Item(22) = DataGridView20.Item(23, w20).Value
                        row2.Item(23) = DataGridView20.Item(24, w20).Value
                        row2.Item(24) = DataGridView20.Item(25, w20).Value
                        row2.Item(25) = DataGridView20.Item(26, w20).Value
                        row2.Item(26) = DataGridView20.Item(27, w20).Value
                        row2.Item(27) = DataGridView20.Item(28, w20).Value
                    End With
                    Me.Database1DataSet1.Провода_Ункомтех.Rows.Add(row2)
                    ' No pass after this one reads DataGridView20, so this marker serves the
                    ' display and keeps the next click of this handler from adding the wire again.
                    DataGridView20.Item(29, w20).Tag = "1"
                    DataGridView20.Item(29, w20).Value = My.Resources.Resources.равно
                    DataGridView20.Item(29, w20).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                    DataGridView20.Item(31, w20).Value = DBNull.Value
                    DataGridView20.Item(2, w20).Style.ForeColor = Color.Black
                    DataGridView20.Item(0, w20).Style.ForeColor = Color.Black
                    DataGridView20.Item(3, w20).Style.ForeColor = Color.Black
                    DataGridView20.Item(8, w20).Style.ForeColor = Color.Black
                End If
            Next
            ' Supports still marked "2" were not reached through a new project. The checks below
            ' decide whether each is linked, stored unlinked, or skipped.
            For w30 = 0 To DataGridView30.RowCount - 1
                If DataGridView30.Item(27, w30).Tag = "2" Then
                    ' Проверка_1 becomes 1 when some local project's column 2 equals this
                    ' support's column 12, that is, when the project it points to is present
                    ' locally.
                    Dim Проверка_1 As Integer = 0
                    ' This Try covers only the two checks. If one throws, Проверка_1 keeps the
                    ' value reached so far, and the support is still added.
                    Try
                        ' The link is looked up among the local projects in DataGridView1, not
                        ' among the source projects.
                        For pr_3_0 = 0 To DataGridView1.RowCount - 1
                            If DataGridView1.Item(2, pr_3_0).Value = DataGridView30.Item(12, w30).Value Then
                                Проверка_1 = 1
                                Exit For
                            End If
                        Next
                        ' If no such project exists and a local support with the same column 2 and
                        ' an empty column 12 is found, the support is already present without a
                        ' link. The row is skipped by jumping to vra, which sits just before Next,
                        ' so the loop moves on to the next source support.
                        If Проверка_1 = 0 Then
                            For pr_3_0 = 0 To DataGridView3.RowCount - 1
                                ' The duplicate test looks only at column 2 and an empty link. The
                                ' other columns of the local support are not compared.
                                If DataGridView3.Item(2, pr_3_0).Value = DataGridView30.Item(2, w30).Value And DataGridView3.Item(12, pr_3_0).Value = "" Then
                                    ' The skipped support keeps marker "2". It is neither added
                                    ' nor redrawn.
                                    GoTo vra
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                    If pr_3_proverka = 0 Then
                        Try
                            For pr_3_0 = 0 To Me.Database1DataSet1.Опора.Rows.Count - 1
                                If Me.Database1DataSet1.Опора.Rows(pr_3_0).Item(0) > idOpory Then
                                    idOpory = Me.Database1DataSet1.Опора.Rows(pr_3_0).Item(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        idOpory += 1
                        pr_3_proverka = 1
                    Else
                        idOpory += 1
                    End If
                    Dim row3 As DataRow = Me.Database1DataSet1.Опора.NewRow
                    With row3
                        ' The row is laid out as in the project pass, except that table column 11
                        ' depends on Проверка_1.
                        .Item(0) = idOpory
                        .Item(1) = DataGridView30.Item(2, w30).Value
                        .Item(2) = DataGridView30.Item(3, w30).Value
                        .Item(3) = DataGridView30.Item(4, w30).Value
                        .Item(4) = DataGridView30.Item(5, w30).Value
                        ' The same post lookup as in the project pass: new posts named in column 5
                        ' are added before the support row.
                        Try
                            DataGridView4.CurrentCell = Nothing
                            Dim pr_3_4_pr_1() As String = DataGridView30.Item(5, w30).Value.ToString.Split(CChar("^"))
                            DataGridView4.EndEdit()
                            For pr_3_4_pr_1_0 = 0 To pr_3_4_pr_1.Length - 1
                                For pr_1_0 = 0 To DataGridView40.RowCount - 1
                                    If pr_3_4_pr_1(pr_3_4_pr_1_0) = DataGridView40.Item(2, pr_1_0).Value + "*" + DataGridView40.Item(12, pr_1_0).Value And DataGridView40.Item(14, pr_1_0).Tag = "2" Then
                                        If ComboBox24.SelectedIndex <> 0 Then
                                            ComboBox24.SelectedIndex = 0
                                        End If
                                        If pr_1_proverka = 0 Then
                                            Try
                                                For p4 = 0 To Me.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                                    If Me.Database1DataSet1._Стойка_ж_б.Rows(p4).Item(0) > idStoiki Then
                                                        idStoiki = Me.Database1DataSet1._Стойка_ж_б.Rows(p4).Item(0)
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            idStoiki += 1
                                            pr_1_proverka = 1
                                        Else
                                            idStoiki += 1
                                        End If
                                        Dim row1 As DataRow = Me.Database1DataSet1._Стойка_ж_б.NewRow
                                        With row1
                                            .Item(0) = idStoiki
                                            .Item(1) = DataGridView40.Item(2, pr_1_0).Value
                                            .Item(2) = DataGridView40.Item(3, pr_1_0).Value
                                            .Item(3) = DataGridView40.Item(4, pr_1_0).Value
                                            .Item(4) = DataGridView40.Item(5, pr_1_0).Value
                                            .Item(5) = DataGridView40.Item(6, pr_1_0).Value
                                            .Item(6) = DataGridView40.Item(7, pr_1_0).Value
                                            .Item(7) = DataGridView40.Item(8, pr_1_0).Value
                                            .Item(8) = DataGridView40.Item(9, pr_1_0).Value
                                            .Item(10) = DataGridView40.Item(11, pr_1_0).Value
                                            .Item(11) = DataGridView40.Item(12, pr_1_0).Value
                                            .Item(12) = DataGridView40.Item(13, pr_1_0).Value
                                        End With
                                        Me.Database1DataSet1._Стойка_ж_б.Rows.Add(row1)
                                        DataGridView40.Item(14, pr_1_0).Tag = "1"
                                        DataGridView40.Item(14, pr_1_0).Value = My.Resources.Resources.равно
                                        DataGridView40.Item(14, pr_1_0).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                        DataGridView40.Item(16, pr_1_0).Value = DBNull.Value
                                        DataGridView40.Item(2, pr_1_0).Style.ForeColor = Color.Black
                                        DataGridView40.Item(0, pr_1_0).Style.ForeColor = Color.Black
                                        DataGridView40.Item(12, pr_1_0).Style.ForeColor = Color.Black
                                        Exit For
                                    End If
                                Next
                            Next
                        Catch ex As Exception
                        End Try
                        .Item(5) = DataGridView30.Item(6, w30).Value
                        .Item(6) = DataGridView30.Item(7, w30).Value
                        .Item(7) = DataGridView30.Item(8, w30).Value
                        .Item(8) = DataGridView30.Item(9, w30).Value
                        .Item(9) = DataGridView30.Item(10, w30).Value
                        ' Without a matching local project, the support is stored with an empty
                        ' link in column 11, which is the same state the duplicate check above
                        ' looks for.
                        If Проверка_1 = 0 Then
                            .Item(11) = ""
                        Else
                            ' Otherwise the link is grid column 12 unchanged, the value that
                            ' matched a local project's column 2.
                            .Item(11) = DataGridView30.Item(12, w30).Value
                        End If
                        .Item(12) = DataGridView30.Item(13, w30).Value
                        ' The same fitting lookup on column 13, reading the first item of each
                        ' whole group of three.
                        Try
                            DataGridView5.CurrentCell = Nothing
                            Dim pr_3_12_pr_5() As String = DataGridView30.Item(13, w30).Value.ToString.Split(CChar("^"))
                            DataGridView5.EndEdit()
                            For pr_3_12_pr_5_2 = 0 To pr_3_12_pr_5.Length - 1
                                Dim pr_3_12_pr_5_3_verh As String() = pr_3_12_pr_5(pr_3_12_pr_5_2).Split(CChar("*"))
                                For pr_3_12_pr_5_4 = 0 To (pr_3_12_pr_5_3_verh.Length / 3) - 1
                                    For pr_5_0 = 0 To DataGridView50.RowCount - 1
                                        If pr_3_12_pr_5_3_verh(pr_3_12_pr_5_4 * 3) = DataGridView50.Item(2, pr_5_0).Value + " " + DataGridView50.Item(11, pr_5_0).Value And DataGridView50.Item(24, pr_5_0).Tag = "2" Then
                                            If ComboBox21.SelectedIndex <> 0 Then
                                                ComboBox21.SelectedIndex = 0
                                            End If
                                            If pr_5_proverka = 0 Then
                                                Try
                                                    For p4 = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1
                                                        If Me.Database1DataSet1.Каталог.Rows(p4).Item(0) > idKataloga Then
                                                            idKataloga = Me.Database1DataSet1.Каталог.Rows(p4).Item(0)
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                                idKataloga += 1
                                                pr_5_proverka = 1
                                            Else
                                                idKataloga += 1
                                            End If
                                            Dim row5 As DataRow = Me.Database1DataSet1.Каталог.NewRow
                                            With row5
                                                .Item(0) = idKataloga
                                                .Item(1) = DataGridView50.Item(2, pr_5_0).Value
                                                .Item(2) = DataGridView50.Item(3, pr_5_0).Value
                                                .Item(3) = DataGridView50.Item(4, pr_5_0).Value
                                                .Item(4) = DataGridView50.Item(5, pr_5_0).Value
                                                .Item(5) = DataGridView50.Item(6, pr_5_0).Value
                                                .Item(6) = DataGridView50.Item(7, pr_5_0).Value
                                                .Item(8) = DataGridView50.Item(9, pr_5_0).Value
                                                .Item(9) = DataGridView50.Item(10, pr_5_0).Value
                                                .Item(10) = DataGridView50.Item(11, pr_5_0).Value
                                                .Item(11) = DataGridView50.Item(12, pr_5_0).Value
                                                .Item(12) = DataGridView50.Item(13, pr_5_0).Value
                                                .Item(13) = DataGridView50.Item(14, pr_5_0).Value
                                                .Item(14) = DataGridView50.Item(15, pr_5_0).Value
                                                .Item(15) = DataGridView50.Item(16, pr_5_0).Value
                                                .Item(16) = DataGridView50.Item(17, pr_5_0).Value
                                                .Item(17) = DataGridView50.Item(18, pr_5_0).Value
                                                .Item(18) = DataGridView50.Item(19, pr_5_0).Value
                                                .Item(19) = DataGridView50.Item(20, pr_5_0).Value
                                                .Item(20) = DataGridView50.Item(21, pr_5_0).Value
                                                .Item(21) = DataGridView50.Item(22, pr_5_0).Value
                                                .Item(22) = DataGridView50.Item(23, pr_5_0).Value
                                            End With
                                            Me.Database1DataSet1.Каталог.Rows.Add(row5)
                                            DataGridView50.Item(24, pr_5_0).Tag = "1"
                                            DataGridView50.Item(24, pr_5_0).Value = My.Resources.Resources.равно
                                            DataGridView50.Item(24, pr_5_0).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                            DataGridView50.Item(2, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(3, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(0, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(11, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(26, pr_5_0).Value = DBNull.Value
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next
                        Catch ex As Exception
                        End Try
                        If DataGridView30.Item(14, w30).Value = Nothing Then
                            DataGridView30.Item(14, w30).Value = ""
                        End If
                        .Item(13) = DataGridView30.Item(14, w30).Value
                        .Item(14) = DataGridView30.Item(15, w30).Value
                        .Item(15) = DataGridView30.Item(16, w30).Value
                        .Item(16) = DataGridView30.Item(17, w30).Value
                        ' The same fitting lookup on column 17, with one leading item before the
                        ' groups of three.
                        Try
                            Dim pr_3_17_pr_5() As String = DataGridView30.Item(17, w30).Value.ToString.Split(CChar("^"))
                            For pr_3_17_pr_5_2 = 0 To pr_3_17_pr_5.Length - 1
                                Dim pr_3_17_pr_5_3_verh As String() = pr_3_17_pr_5(pr_3_17_pr_5_2).Split(CChar("*"))
                                For pr_3_17_pr_5_4 = 0 To ((pr_3_17_pr_5_3_verh.Length - 1) / 3) - 1
                                    For pr_5_0 = 0 To DataGridView50.RowCount - 1
                                        If pr_3_17_pr_5_3_verh(pr_3_17_pr_5_4 * 3 + 1) = DataGridView50.Item(2, pr_5_0).Value + " " + DataGridView50.Item(11, pr_5_0).Value And DataGridView50.Item(24, pr_5_0).Tag = "2" Then
                                            If ComboBox21.SelectedIndex <> 0 Then
                                                ComboBox21.SelectedIndex = 0
                                            End If
                                            If pr_5_proverka = 0 Then
                                                Try
                                                    For p4 = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1
                                                        If Me.Database1DataSet1.Каталог.Rows(p4).Item(0) > idKataloga Then
                                                            idKataloga = Me.Database1DataSet1.Каталог.Rows(p4).Item(0)
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                                idKataloga += 1
                                                pr_5_proverka = 1
                                            Else
                                                idKataloga += 1
                                            End If
                                            Dim row5 As DataRow = Me.Database1DataSet1.Каталог.NewRow
                                            With row5
                                                .Item(0) = idKataloga
                                                .Item(1) = DataGridView50.Item(2, pr_5_0).Value
                                                .Item(2) = DataGridView50.Item(3, pr_5_0).Value
                                                .Item(3) = DataGridView50.Item(4, pr_5_0).Value
                                                .Item(4) = DataGridView50.Item(5, pr_5_0).Value
                                                .Item(5) = DataGridView50.Item(6, pr_5_0).Value
                                                .Item(6) = DataGridView50.Item(7, pr_5_0).Value
                                                .Item(8) = DataGridView50.Item(9, pr_5_0).Value
                                                .Item(9) = DataGridView50.Item(10, pr_5_0).Value
                                                .Item(10) = DataGridView50.Item(11, pr_5_0).Value
                                                .Item(11) = DataGridView50.Item(12, pr_5_0).Value
                                                .Item(12) = DataGridView50.Item(13, pr_5_0).Value
                                                .Item(13) = DataGridView50.Item(14, pr_5_0).Value
                                                .Item(14) = DataGridView50.Item(15, pr_5_0).Value
                                                .Item(15) = DataGridView50.Item(16, pr_5_0).Value
                                                .Item(16) = DataGridView50.Item(17, pr_5_0).Value
                                                .Item(17) = DataGridView50.Item(18, pr_5_0).Value
                                                .Item(18) = DataGridView50.Item(19, pr_5_0).Value
                                                .Item(19) = DataGridView50.Item(20, pr_5_0).Value
                                                .Item(20) = DataGridView50.Item(21, pr_5_0).Value
                                                .Item(21) = DataGridView50.Item(22, pr_5_0).Value
                                                .Item(22) = DataGridView50.Item(23, pr_5_0).Value
                                            End With
                                            Me.Database1DataSet1.Каталог.Rows.Add(row5)
                                            DataGridView50.Item(24, pr_5_0).Tag = "1"
                                            DataGridView50.Item(24, pr_5_0).Value = My.Resources.Resources.равно
                                            DataGridView50.Item(24, pr_5_0).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                            DataGridView50.Item(2, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(3, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(0, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(11, pr_5_0).Style.ForeColor = Color.Black
                                            DataGridView50.Item(26, pr_5_0).Value = DBNull.Value
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next
                        Catch ex As Exception
                        End Try
                        .Item(17) = DataGridView30.Item(18, w30).Value
                        .Item(18) = DataGridView30.Item(19, w30).Value
                        .Item(19) = DataGridView30.Item(20, w30).Value
                        .Item(20) = DataGridView30.Item(21, w30).Value
                        .Item(21) = DataGridView30.Item(22, w30).Value
                        If DataGridView30.Item(23, w30).Value <> Nothing Then
                            .Item(22) = DataGridView30.Item(23, w30).Value
                        Else
                            .Item(22) = ""
                        End If
                        .Item(23) = ""
                        .Item(24) = ""
                        .Item(25) = ""
                    End With
                    ' The support row is added whether or not the post and fitting steps inside
                    ' the With block finished.
                    Me.Database1DataSet1.Опора.Rows.Add(row3)
                    DataGridView30.Item(27, w30).Tag = "1"
                    DataGridView30.Item(27, w30).Value = My.Resources.Resources.равно
                    DataGridView30.Item(27, w30).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                    DataGridView30.Item(29, w30).Value = DBNull.Value
                    DataGridView30.Item(2, w30).Style.ForeColor = Color.Black
                    DataGridView30.Item(0, w30).Style.ForeColor = Color.Black
                    DataGridView30.Item(3, w30).Style.ForeColor = Color.Black
                    DataGridView30.Item(12, w30).Style.ForeColor = Color.Black
                End If
vra:
            Next
            ' Posts still marked "2" after all supports have been handled are added on their own,
            ' continuing from idStoiki.
            For w40 = 0 To DataGridView40.RowCount - 1
                If DataGridView40.Item(14, w40).Tag = "2" Then
                    If pr_1_proverka = 0 Then
                        Try
                            For p4 = 0 To Me.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                If Me.Database1DataSet1._Стойка_ж_б.Rows(p4).Item(0) > idStoiki Then
                                    idStoiki = Me.Database1DataSet1._Стойка_ж_б.Rows(p4).Item(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        idStoiki += 1
                        pr_1_proverka = 1
                    Else
                        idStoiki += 1
                    End If
                    Dim row1 As DataRow = Me.Database1DataSet1._Стойка_ж_б.NewRow
                    With row1
                        .Item(0) = idStoiki
                        .Item(1) = DataGridView40.Item(2, w40).Value
                        .Item(2) = DataGridView40.Item(3, w40).Value
                        .Item(3) = DataGridView40.Item(4, w40).Value
                        .Item(4) = DataGridView40.Item(5, w40).Value
                        .Item(5) = DataGridView40.Item(6, w40).Value
                        .Item(6) = DataGridView40.Item(7, w40).Value
                        .Item(7) = DataGridView40.Item(8, w40).Value
                        .Item(8) = DataGridView40.Item(9, w40).Value
                        .Item(10) = DataGridView40.Item(11, w40).Value
                        .Item(11) = DataGridView40.Item(12, w40).Value
                        .Item(12) = DataGridView40.Item(13, w40).Value
                    End With
                    Me.Database1DataSet1._Стойка_ж_б.Rows.Add(row1)
                    DataGridView40.Item(14, w40).Tag = "1"
                    DataGridView40.Item(14, w40).Value = My.Resources.Resources.равно
                    DataGridView40.Item(14, w40).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                    DataGridView40.Item(16, w40).Value = DBNull.Value
                    DataGridView40.Item(2, w40).Style.ForeColor = Color.Black
                    DataGridView40.Item(0, w40).Style.ForeColor = Color.Black
                    DataGridView40.Item(12, w40).Style.ForeColor = Color.Black
                End If
            Next
            ' Fittings still marked "2" are added last. idKataloga continues from any numbers already
            ' used for fittings taken through supports.
            For w50 = 0 To DataGridView50.RowCount - 1
                If DataGridView50.Item(24, w50).Tag = "2" Then
                    Dim row5 As DataRow
                    If pr_5_proverka = 0 Then
                        Try
                            For p4 = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1
                                If Me.Database1DataSet1.Каталог.Rows(p4).Item(0) > idKataloga Then
                                    idKataloga = Me.Database1DataSet1.Каталог.Rows(p4).Item(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        idKataloga += 1
                        pr_5_proverka = 1
                    Else
                        idKataloga += 1
                    End If
                    row5 = Me.Database1DataSet1.Каталог.NewRow
                    With row5
                        .Item(0) = idKataloga
                        .Item(1) = DataGridView50.Item(2, w50).Value
                        .Item(2) = DataGridView50.Item(3, w50).Value
                        .Item(3) = DataGridView50.Item(4, w50).Value
                        .Item(4) = DataGridView50.Item(5, w50).Value
                        .Item(5) = DataGridView50.Item(6, w50).Value
                        .Item(6) = DataGridView50.Item(7, w50).Value
                        .Item(8) = DataGridView50.Item(9, w50).Value
                        .Item(9) = DataGridView50.Item(10, w50).Value
                        .Item(10) = DataGridView50.Item(11, w50).Value
                        .Item(11) = DataGridView50.Item(12, w50).Value
                        .Item(12) = DataGridView50.Item(13, w50).Value
                        .Item(13) = DataGridView50.Item(14, w50).Value
                        .Item(14) = DataGridView50.Item(15, w50).Value
                        .Item(15) = DataGridView50.Item(16, w50).Value
                        .Item(16) = DataGridView50.Item(17, w50).Value
                        .Item(17) = DataGridView50.Item(18, w50).Value
                        .Item(18) = DataGridView50.Item(19, w50).Value
                        .Item(19) = DataGridView50.Item(20, w50).Value
                        .Item(20) = DataGridView50.Item(21, w50).Value
                        .Item(21) = DataGridView50.Item(22, w50).Value
                        .Item(22) = DataGridView50.Item(23, w50).Value
                    End With
                    Me.Database1DataSet1.Каталог.Rows.Add(row5)
                    DataGridView50.Item(24, w50).Tag = "1"
                    DataGridView50.Item(24, w50).Value = My.Resources.Resources.равно
                    DataGridView50.Item(24, w50).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                    DataGridView50.Item(2, w50).Style.ForeColor = Color.Black
                    DataGridView50.Item(3, w50).Style.ForeColor = Color.Black
                    DataGridView50.Item(0, w50).Style.ForeColor = Color.Black
                    DataGridView50.Item(11, w50).Style.ForeColor = Color.Black
                    DataGridView50.Item(26, w50).Value = DBNull.Value
                End If
            Next
            ' Each table is saved only when a row was added to it in this run.
            If pr_4_proverka = 1 Then
                ' Update only repaints the grid control. The rows reach the database through the
                ' TableAdapter call that follows.
                DataGridView1.Update()
                ' TableAdapter.Update writes every row of Проект that has pending changes, not
                ' only the rows added here. The saves run in the order Проект, Провода_Ункомтех,
                ' Опора, _Стойка_ж_б, Каталог.
                Me.ПроектTableAdapter1.Update(Me.Database1DataSet1.Проект)
                ' AcceptChanges leaves every row Unchanged, so a later save does not send these
                ' rows again.
                Me.Database1DataSet1.Проект.AcceptChanges()
                ' A failure in the redraw is swallowed, so the save already made stands even if
                ' some markers are not restored.
                Try
                    ' Column 0 becomes the 1-based row number, so the third row shows "3". The
                    ' marker, the wire-key list and the column 1 tag are put back from pr_4 by
                    ' matching column 1 against the stored key, which includes the new projects'
                    ' ids.
                    For q = 0 To DataGridView1.RowCount - 1
                        DataGridView1.Item(0, q).Value = CStr(q + 1)
                        ' The bound is pr_4_Count3, the last filled slot, so unused slots are
                        ' never compared.
                        For w = 0 To pr_4_Count3
                            If DataGridView1.Item(1, q).Value = pr_4(w, 3) Then
                                ' The three tags are written for any match. When the stored marker
                                ' is none of "0", "1" or "2", only the tag changes and the icon is
                                ' left as it was.
                                DataGridView1.Item(9, q).Tag = pr_4(w, 0)
                                DataGridView1.Item(0, q).Tag = pr_4(w, 1)
                                DataGridView1.Item(1, q).Tag = pr_4(w, 2)
                                If pr_4(w, 0) = "0" Then
                                    DataGridView1.Item(9, q).Value = My.Resources.Resources.Неравно
                                    DataGridView1.Item(9, q).ToolTipText = "Проекты НЕ соответствуют!!!"
                                    DataGridView1.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView1.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView1.Item(4, q).Style.ForeColor = Color.Red
                                End If
                                If pr_4(w, 0) = "1" Then
                                    DataGridView1.Item(9, q).Value = My.Resources.Resources.равно
                                    DataGridView1.Item(9, q).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                    DataGridView1.Item(2, q).Style.ForeColor = Color.Black
                                    DataGridView1.Item(0, q).Style.ForeColor = Color.Black
                                    DataGridView1.Item(4, q).Style.ForeColor = Color.Black
                                End If
                                If pr_4(w, 0) = "2" Then
                                    DataGridView1.Item(9, q).Value = My.Resources.Resources.Плюс
                                    DataGridView1.Item(9, q).ToolTipText = "Новый типовой проект!!!"
                                    DataGridView1.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView1.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView1.Item(4, q).Style.ForeColor = Color.Red
                                End If
                                ' The first snapshot entry with that key wins.
                                Exit For
                            End If
                        Next
                    Next
                    ' Rows that still have no marker after the snapshot pass are shown as
                    ' matching.
                    For q = 0 To DataGridView1.RowCount - 1
                        ' A row that was matched to a snapshot entry with an empty marker is also
                        ' caught here and set to "1".
                        If DataGridView1.Item(9, q).Tag = "" Or DataGridView1.Item(9, q).Tag = Nothing Then
                            DataGridView1.Item(9, q).Tag = "1"
                            DataGridView1.Item(9, q).Value = My.Resources.Resources.равно
                            DataGridView1.Item(9, q).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                            DataGridView1.Item(2, q).Style.ForeColor = Color.Black
                            DataGridView1.Item(0, q).Style.ForeColor = Color.Black
                            DataGridView1.Item(4, q).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            ' Провода_Ункомтех is also saved when only a project was added, because adding a
            ' project appends a flag to column 10 of every existing wire even if no new wire came
            ' in.
            If pr_2_proverka = 1 Or pr_4_proverka = 1 Then
                DataGridView2.Update()
                Me.Провода_УнкомтехTableAdapter.Update(Me.Database1DataSet1.Провода_Ункомтех)
                Me.Database1DataSet1.Провода_Ункомтех.AcceptChanges()
                ' This restore has no Try of its own, so an exception in it reaches the outer
                ' Catch, and the saves after it do not run.
                For q = 0 To DataGridView2.RowCount - 1
                    DataGridView2.Item(0, q).Value = CStr(q + 1)
                    ' pr_2 holds only the rows that existed before this run, so new wires get
                    ' their marker from the default pass below.
                    For w = 0 To pr_2_Count3
                        If DataGridView2.Item(1, q).Value = pr_2(w, 0) Then
                            DataGridView2.Item(29, q).Tag = pr_2(w, 1)
                            If pr_2(w, 1) = "0" Then
                                DataGridView2.Item(29, q).Value = My.Resources.Resources.Неравно
                                DataGridView2.Item(29, q).ToolTipText = "Провода НЕ соответствуют!!!"
                                DataGridView2.Item(2, q).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, q).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, q).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, q).Style.ForeColor = Color.Red
                            End If
                            If pr_2(w, 1) = "1" Then
                                DataGridView2.Item(29, q).Value = My.Resources.Resources.равно
                                DataGridView2.Item(29, q).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                DataGridView2.Item(2, q).Style.ForeColor = Color.Black
                                DataGridView2.Item(0, q).Style.ForeColor = Color.Black
                                DataGridView2.Item(3, q).Style.ForeColor = Color.Black
                                DataGridView2.Item(8, q).Style.ForeColor = Color.Black
                            End If
                            If pr_2(w, 1) = "2" Then
                                DataGridView2.Item(29, q).Value = My.Resources.Resources.Плюс
                                DataGridView2.Item(29, q).ToolTipText = "Новый провод!!!"
                                DataGridView2.Item(2, q).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, q).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, q).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, q).Style.ForeColor = Color.Red
                            End If
                            Exit For
                        End If
                    Next
                Next
                For q = 0 To DataGridView2.RowCount - 1
                    ' This covers the new wires and any row whose column 1 was not found in the
                    ' snapshot.
                    If DataGridView2.Item(29, q).Tag = "" Or DataGridView2.Item(29, q).Tag = Nothing Then
                        DataGridView2.Item(29, q).Tag = "1"
                        DataGridView2.Item(29, q).Value = My.Resources.Resources.равно
                        DataGridView2.Item(29, q).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                        DataGridView2.Item(2, q).Style.ForeColor = Color.Black
                        DataGridView2.Item(0, q).Style.ForeColor = Color.Black
                        DataGridView2.Item(3, q).Style.ForeColor = Color.Black
                        DataGridView2.Item(8, q).Style.ForeColor = Color.Black
                    End If
                Next
            End If
            ' Опора is saved and redrawn the same way. New supports are not in pr_3, so they
            ' become "1" in the default pass.
            If pr_3_proverka = 1 Then
                DataGridView3.Update()
                Me.ОпораTableAdapter.Update(Me.Database1DataSet1.Опора)
                Me.Database1DataSet1.Опора.AcceptChanges()
                ' The restores for Опора, _Стойка_ж_б and Каталог each have their own Try, so a
                ' failure in one does not stop the saves that follow.
                Try
                    For q = 0 To DataGridView3.RowCount - 1
                        DataGridView3.Item(0, q).Value = CStr(q + 1)
                        For w = 0 To pr_3_Count3
                            If DataGridView3.Item(1, q).Value = pr_3(w, 0) Then
                                DataGridView3.Item(27, q).Tag = pr_3(w, 1)
                                If pr_3(w, 1) = "0" Then
                                    DataGridView3.Item(27, q).Value = My.Resources.Resources.Неравно
                                    DataGridView3.Item(27, q).ToolTipText = "Опоры НЕ соответствуют!!!"
                                    DataGridView3.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView3.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView3.Item(3, q).Style.ForeColor = Color.Red
                                    DataGridView3.Item(12, q).Style.ForeColor = Color.Red
                                End If
                                If pr_3(w, 1) = "1" Then
                                    DataGridView3.Item(27, q).Value = My.Resources.Resources.равно
                                    DataGridView3.Item(27, q).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                    DataGridView3.Item(2, q).Style.ForeColor = Color.Black
                                    DataGridView3.Item(0, q).Style.ForeColor = Color.Black
                                    DataGridView3.Item(3, q).Style.ForeColor = Color.Black
                                    DataGridView3.Item(12, q).Style.ForeColor = Color.Black
                                End If
                                If pr_3(w, 1) = "2" Then
                                    DataGridView3.Item(27, q).ToolTipText = "Новая опора!!!"
                                    DataGridView3.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView3.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView3.Item(3, q).Style.ForeColor = Color.Red
                                    DataGridView3.Item(12, q).Style.ForeColor = Color.Red
                                    DataGridView3.Item(27, q).Value = My.Resources.Resources.Плюс
                                End If
                                Exit For
                            End If
                        Next
                    Next
                    For q = 0 To DataGridView3.RowCount - 1
                        If DataGridView3.Item(27, q).Tag = "" Or DataGridView3.Item(27, q).Tag = Nothing Then
                            DataGridView3.Item(27, q).Tag = "1"
                            DataGridView3.Item(27, q).Value = My.Resources.Resources.равно
                            DataGridView3.Item(27, q).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                            DataGridView3.Item(2, q).Style.ForeColor = Color.Black
                            DataGridView3.Item(0, q).Style.ForeColor = Color.Black
                            DataGridView3.Item(3, q).Style.ForeColor = Color.Black
                            DataGridView3.Item(12, q).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            ' _Стойка_ж_б is saved and redrawn the same way. New posts are not in pr_1.
            If pr_1_proverka = 1 Then
                DataGridView4.Update()
                Me.Стойка_ж_бTableAdapter.Update(Me.Database1DataSet1._Стойка_ж_б)
                Me.Database1DataSet1._Стойка_ж_б.AcceptChanges()
                Try
                    For q = 0 To DataGridView4.RowCount - 1
                        DataGridView4.Item(0, q).Value = CStr(q + 1)
                        For w = 0 To pr_1_Count3
                            If DataGridView4.Item(1, q).Value = pr_1(w, 0) Then
                                DataGridView4.Item(14, q).Tag = pr_1(w, 1)
                                If pr_1(w, 1) = "0" Then
                                    DataGridView4.Item(14, q).Value = My.Resources.Resources.Неравно
                                    DataGridView4.Item(14, q).ToolTipText = "Стойки НЕ соответствуют!!!"
                                    DataGridView4.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView4.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView4.Item(12, q).Style.ForeColor = Color.Red
                                End If
                                If pr_1(w, 1) = "1" Then
                                    DataGridView4.Item(14, q).Value = My.Resources.Resources.равно
                                    DataGridView4.Item(14, q).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    DataGridView4.Item(2, q).Style.ForeColor = Color.Black
                                    DataGridView4.Item(0, q).Style.ForeColor = Color.Black
                                    DataGridView4.Item(12, q).Style.ForeColor = Color.Black
                                End If
                                If pr_1(w, 1) = "2" Then
                                    DataGridView4.Item(14, q).ToolTipText = "Новая стойка!!!"
                                    DataGridView4.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView4.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView4.Item(12, q).Style.ForeColor = Color.Red
                                    DataGridView4.Item(14, q).Value = My.Resources.Resources.Плюс
                                End If
                                Exit For
                            End If
                        Next
                    Next
                    For q = 0 To DataGridView4.RowCount - 1
                        If DataGridView4.Item(14, q).Tag = "" Or DataGridView4.Item(14, q).Tag = Nothing Then
                            DataGridView4.Item(14, q).Tag = "1"
                            DataGridView4.Item(14, q).Value = My.Resources.Resources.равно
                            DataGridView4.Item(14, q).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView4.Item(2, q).Style.ForeColor = Color.Black
                            DataGridView4.Item(0, q).Style.ForeColor = Color.Black
                            DataGridView4.Item(12, q).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            ' Каталог is saved and redrawn the same way. New fittings are not in pr_5.
            If pr_5_proverka = 1 Then
                DataGridView5.Update()
                Me.КаталогTableAdapter.Update(Me.Database1DataSet1.Каталог)
                Me.Database1DataSet1.Каталог.AcceptChanges()
                Try
                    For q = 0 To DataGridView5.RowCount - 1
                        DataGridView5.Item(0, q).Value = CStr(q + 1)
                        For w = 0 To pr_5_Count3
                            If DataGridView5.Item(1, q).Value = pr_5(w, 0) Then
                                DataGridView5.Item(24, q).Tag = pr_5(w, 1)
                                If pr_5(w, 1) = "0" Then
                                    DataGridView5.Item(24, q).Value = My.Resources.Resources.Неравно
                                    DataGridView5.Item(24, q).ToolTipText = "Позиции НЕ соответствуют!!!"
                                    DataGridView5.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView5.Item(3, q).Style.ForeColor = Color.Red
                                    DataGridView5.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView5.Item(11, q).Style.ForeColor = Color.Red
                                End If
                                If pr_5(w, 1) = "1" Then
                                    DataGridView5.Item(24, q).Value = My.Resources.Resources.равно
                                    DataGridView5.Item(24, q).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                    DataGridView5.Item(2, q).Style.ForeColor = Color.Black
                                    DataGridView5.Item(3, q).Style.ForeColor = Color.Black
                                    DataGridView5.Item(0, q).Style.ForeColor = Color.Black
                                    DataGridView5.Item(11, q).Style.ForeColor = Color.Black
                                End If
                                If pr_5(w, 1) = "2" Then
                                    DataGridView5.Item(24, q).ToolTipText = "Новая позиция арматуры!!!"
                                    DataGridView5.Item(2, q).Style.ForeColor = Color.Red
                                    DataGridView5.Item(3, q).Style.ForeColor = Color.Red
                                    DataGridView5.Item(0, q).Style.ForeColor = Color.Red
                                    DataGridView5.Item(11, q).Style.ForeColor = Color.Red
                                    DataGridView5.Item(24, q).Value = My.Resources.Resources.Плюс
                                End If
                                Exit For
                            End If
                        Next
                    Next
                    For q = 0 To DataGridView5.RowCount - 1
                        If DataGridView5.Item(24, q).Tag = "" Or DataGridView5.Item(24, q).Tag = Nothing Then
                            DataGridView5.Item(24, q).Tag = "1"
                            DataGridView5.Item(24, q).Value = My.Resources.Resources.равно
                            DataGridView5.Item(24, q).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                            DataGridView5.Item(2, q).Style.ForeColor = Color.Black
                            DataGridView5.Item(3, q).Style.ForeColor = Color.Black
                            DataGridView5.Item(0, q).Style.ForeColor = Color.Black
                            DataGridView5.Item(11, q).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "База данных ОБНОВЛЕНА!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception
            End Try
            ' The selection is cleared first, so only the cell chosen next is left highlighted.
            DataGridView1.ClearSelection()
            ' Selects the last project row; an empty grid has none.
            If DataGridView1.RowCount > 0 Then
                DataGridView1.CurrentCell = DataGridView1.Item(0, DataGridView1.RowCount - 1)
                ' Setting CurrentCell also brings the last row into view, and Selected marks its
                ' first cell.
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Selected = True
            End If
        Catch ex As Exception
            ' Only exceptions that no inner Try catches arrive here, such as one from a
            ' TableAdapter save or from the wire-table redraw. The message text is the exception's
            ' own.
            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
        End Try
' Reached after No or Cancel, after a normal run, and after any swallowed exception. Puts the
' toolbar back in its usual state.
moga:
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub
End Class
