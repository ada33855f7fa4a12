' Shows and hides grid columns from a menu, reorders route rows so that connected segments follow
' one another, and deletes ticked route elements from both the open drawing and DataGridView1. The
' visibility items set fixed column indexes from their tick state. They recolour ToolStripButton4
' or ToolStripButton5 when a whole column group becomes hidden or shown, with the colours picked
' by Первоначальная.STILLEPRPO. The sort runs four passes over the visible rows, each using the
' same remove-and-reinsert step to lift one row, so each pass works on the order the earlier
' passes left. The delete button erases the drawing entity whose handle sits in column 0 of each
' ticked visible row, then removes the queued rows from the grid. Errors inside each step are
' swallowed, so a failing step leaves the grid as far as it got and the next step still runs.
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Assigns Form5 to F2 and runs a message loop on it with Application.Run, so the call returns
    ''' only after that form closes; any exception is swallowed.
    ''' </summary>
    Public Sub ShowCancelWindow()
        Try
            F2 = Form5
            System.Windows.Forms.Application.Run(F2)
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets column 12 to match the item's tick, then recolours ToolStripButton4 only when columns 7
    ''' through 13 are all hidden or all shown; a mixed set keeps the colour it had.
    ''' </summary>
    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        Try
            If (ToolStripMenuItem28.Checked) Then
                DataGridView1.Columns(12).Visible = True
            Else
                DataGridView1.Columns(12).Visible = False
            End If
            Try
                ' VB's And evaluates every operand here; with STILLEPRPO 0 the all-hidden colour
                ' is (255,192,192), with 1 it is Gray, and any other value leaves the colour
                ' unchanged.
                If DataGridView1.Columns(7).Visible = False And DataGridView1.Columns(8).Visible = False And DataGridView1.Columns(9).Visible = False And
                    DataGridView1.Columns(10).Visible = False And DataGridView1.Columns(11).Visible = False And DataGridView1.Columns(12).Visible = False And DataGridView1.Columns(13).Visible = False Then
                    If (Первоначальная.STILLEPRPO = 0) Then
                        ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If (Первоначальная.STILLEPRPO = 1) Then
                        ToolStripButton4.BackColor = Color.Gray
                    End If
                End If
                ' The all-shown case uses (192,255,192) for STILLEPRPO 0 and (224,224,224) for 1,
                ' so the button tells the two complete states apart by colour.
                If DataGridView1.Columns(7).Visible = True And DataGridView1.Columns(8).Visible = True And DataGridView1.Columns(9).Visible = True And
                    DataGridView1.Columns(10).Visible = True And DataGridView1.Columns(11).Visible = True And DataGridView1.Columns(12).Visible = True And DataGridView1.Columns(13).Visible = True Then
                    If (Первоначальная.STILLEPRPO = 0) Then
                        ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If (Первоначальная.STILLEPRPO = 1) Then
                        ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Reopening the drop-down after the click keeps the menu in view, so several columns
            ' can be toggled one after another.
            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the column 12 item, for column 13 of the same 7–13 group and the same
    ''' ToolStripButton4 colour rules.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        Try
            If (ToolStripMenuItem29.Checked) Then
                DataGridView1.Columns(13).Visible = True
            Else
                DataGridView1.Columns(13).Visible = False
            End If
            Try
                If DataGridView1.Columns(7).Visible = False And DataGridView1.Columns(8).Visible = False And DataGridView1.Columns(9).Visible = False And
                    DataGridView1.Columns(10).Visible = False And DataGridView1.Columns(11).Visible = False And DataGridView1.Columns(12).Visible = False And DataGridView1.Columns(13).Visible = False Then
                    If (Первоначальная.STILLEPRPO = 0) Then
                        ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If (Первоначальная.STILLEPRPO = 1) Then
                        ToolStripButton4.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(7).Visible = True And DataGridView1.Columns(8).Visible = True And DataGridView1.Columns(9).Visible = True And
                    DataGridView1.Columns(10).Visible = True And DataGridView1.Columns(11).Visible = True And DataGridView1.Columns(12).Visible = True And DataGridView1.Columns(13).Visible = True Then
                    If (Первоначальная.STILLEPRPO = 0) Then
                        ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If (Первоначальная.STILLEPRPO = 1) Then
                        ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception
            End Try
            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Columns 14 and 15 (the next item) belong to no group, so no button is recoloured for them.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        Try
            If (ToolStripMenuItem30.Checked) Then
                DataGridView1.Columns(14).Visible = True
            Else
                DataGridView1.Columns(14).Visible = False
            End If

            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click
        Try
            If (ToolStripMenuItem31.Checked) Then
                DataGridView1.Columns(15).Visible = True
            Else
                DataGridView1.Columns(15).Visible = False
            End If

            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Columns 16 and 19 are always shown or hidden together; ToolStripButton5 takes the same
    ''' STILLEPRPO colours that ToolStripButton4 uses for its group.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem32.Click
        Try
            If (ToolStripMenuItem32.Checked) Then
                DataGridView1.Columns(16).Visible = True
                DataGridView1.Columns(19).Visible = True
            Else
                DataGridView1.Columns(16).Visible = False
                DataGridView1.Columns(19).Visible = False
            End If
            Try
                If DataGridView1.Columns(16).Visible = False And DataGridView1.Columns(19).Visible = False Then
                    If (Первоначальная.STILLEPRPO = 0) Then
                        ToolStripButton5.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If (Первоначальная.STILLEPRPO = 1) Then
                        ToolStripButton5.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(16).Visible = True And DataGridView1.Columns(19).Visible = True Then
                    If (Первоначальная.STILLEPRPO = 0) Then
                        ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If (Первоначальная.STILLEPRPO = 1) Then
                        ToolStripButton5.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception
            End Try
            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    '==================================
    '==========СОРТИРОВКА ЛИНИЙ==========
    '==================================
    Private Sub ToolStripButton12_ButtonClick(sender As Object, e As System.EventArgs) Handles ToolStripButton12.ButtonClick
        Try
            ' Clicking the main part of the split button opens its menu, the same as clicking its
            ' arrow.
            ToolStripButton12.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        ' koff is 1 while the sort runs and is set back to 0 at metka, which both the empty-grid
        ' jump and the normal end reach.
        koff = 1
        Try
            ' An empty grid shows an error and jumps to metka, skipping the sort.
            If (DataGridView1.Rows.Count = 0) Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo metka
            End If
        Catch ex As Exception
        End Try


        ' When "!Все" is selected, the sort is refused unless the list holds exactly two items.
        If (ComboBox1.Text = "!Все" And (ComboBox1.Items.Count <> 2)) Then
            MsgBox("Не рекомендуется сортировать все линии в файле!!!", vbSystemModal + vbCritical, "Ошибка")

        Else

            Dim message4 As String
            Dim title4 As String
            Dim style4 As MsgBoxStyle
            Dim response4 As MsgBoxResult
            message4 = "Отсортировать по координатам???"    ' Define message.
            style4 = vbYesNoCancel   ' Define buttons.
            title4 = "Сообщение"   ' Define title.
            response4 = MsgBox(message4, style4 + vbQuestion + TopMostMsg, title4)

            ' Any answer other than Yes leaves the grid untouched.
            If response4 = vbNo Or response4 = vbCancel Or response4 = vbAbort Or response4 = vbIgnore Then
            Else
                Try
                    ' koff is held at 0 only while CheckBox2 through CheckBox5 are ticked, then
                    ' set back to 1 for the passes below.
                    koff = 0
                    CheckBox2.Checked = True
                    CheckBox3.Checked = True
                    CheckBox4.Checked = True
                    CheckBox5.Checked = True
                    koff = 1
                Catch ex As Exception
                End Try

                ' Pass 1 finds the chain head; metka3 stays 0 if no row qualifies or a coordinate
                ' fails to parse before a head is found.
                Dim metka3 As Integer = 0

                Try
                    For i11 = 0 To DataGridView1.RowCount - 1
                        ' Only visible cable line, closed crossing and coupling rows take part.
                        ' Column 12 is used as the start point and column 13 as the end point,
                        ' both as "x;y" text parsed with CDbl in the current culture.
                        If (DataGridView1.Rows(i11).Visible = True And (DataGridView1(6, i11).Value = "Кабельная линия" Or DataGridView1(6, i11).Value = "Закрытый переход" Or DataGridView1(6, i11).Value = "Муфта")) Then
                            Dim metka As Integer = 0
                            Dim r11() As String
                            r11 = DataGridView1(12, i11).Value.ToString.Split(";")
                            Dim x3 = CDbl(r11(0))
                            Dim y3 = CDbl(r11(1))
                            For j11 = 0 To DataGridView1.RowCount - 1
                                If (i11 <> j11 And DataGridView1.Rows(j11).Visible = True And (DataGridView1(6, j11).Value = "Кабельная линия" Or DataGridView1(6, j11).Value = "Закрытый переход" Or DataGridView1(6, j11).Value = "Муфта")) Then
                                    Dim r12() As String
                                    r12 = DataGridView1(13, j11).Value.ToString.Split(";")
                                    Dim x4 = CDbl(r12(0))
                                    Dim y4 = CDbl(r12(1))
                                    ' Exact Double equality is used, so a start counts as joined
                                    ' only when another row's end has identical coordinates.
                                    If (x3 = x4 And y3 = y4) Then
                                        metka = 1
                                        Exit For
                                    Else
                                    End If
                                End If
                            Next
                            ' The first row whose start meets no other row's end becomes the head:
                            ' with A (0;0→5;5) and B (5;5→9;9), A's start matches no end, so
                            ' metka3 is A's index.
                            If (metka = 0) Then
                                metka3 = i11
                                Exit For
                            Else
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try

                Try
                    ' Pass 2 walks from the head's index down to 0. Each move lifts the head to
                    ' the index visited next, so it climbs one visible ticked row per step. With
                    ' the head at 3 and rows 0–2 visible and ticked, it goes 3→2→1→0.
                    For i14 = metka3 To 0 Step -1
                        If (DataGridView1.Rows(i14).Visible = True) Then
                            DataGridView1.ClearSelection()
                            ' The move below reads its row from SelectedCells(0), so the current
                            ' cell and the selection must point at this row first.
                            DataGridView1.CurrentCell = DataGridView1(3, i14)
                            DataGridView1(3, i14).Selected = True

                            Try
                                With DataGridView1
                                    ' Row 0 cannot move up, so it is skipped and the outer loop
                                    ' goes on.
                                    Dim quantity4 = .Rows.Count : Dim row4 = .SelectedCells(0).OwningRow.Index : Dim valk4 As Integer = 1 : Dim forj4 As Integer : Dim duplicateindex4 As Integer : If (row4 = 0) Then Continue For
                                    Dim column4 = .SelectedCells(0).OwningColumn.Index : Dim duplicatedelrow4 = .Rows(row4)
                                    ' valk4 counts up until the row above is both visible and
                                    ' ticked in column 1, so hidden or unticked rows are jumped
                                    ' over; if the count reaches row 0, the row is not moved.
                                    Do While .Rows(row4 - valk4).Visible = False Or .Rows(row4 - valk4).Cells(1).Value = False
                                        valk4 += 1
                                        If (row4 - valk4 = 0) Then Continue For
                                    Loop
                                    ' Removing and then reinserting the same DataGridViewRow at
                                    ' row4 - valk4 puts it directly above that visible ticked row:
                                    ' row 5, with row 4 hidden and row 3 ticked, gives valk4 = 2
                                    ' and lands at index 3.
                                    .Rows.Remove(duplicatedelrow4)
                                    .Rows.Insert(row4 - valk4, duplicatedelrow4)
                                    ' The selection follows the moved row to its new index.
                                    .ClearSelection()
                                    .Rows(row4 - valk4).Cells(column4).Selected = True
                                End With
                            Catch ex As Exception
                            End Try

                        End If
                    Next
                Catch ex As Exception
                End Try

                ' Pass 3 links successors: for each visible segment, the first later visible
                ' segment whose start equals this segment's end is pulled up to sit directly after
                ' it.
                Try
                    Dim r11() As String
                    Dim x3 As Double = 0
                    Dim y3 As Double = 0
                    For i11 = 0 To DataGridView1.RowCount - 1
                        If (DataGridView1.Rows(i11).Visible = True) Then
                            If (DataGridView1(6, i11).Value = "Кабельная линия" Or DataGridView1(6, i11).Value = "Закрытый переход" Or DataGridView1(6, i11).Value = "Муфта") Then
                                r11 = DataGridView1(13, i11).Value.ToString.Split(";")
                                x3 = CDbl(r11(0))
                                y3 = CDbl(r11(1))
                                ' The search starts at i11, so a matching row that lies above i11
                                ' is not pulled.
                                For j11 = i11 To DataGridView1.RowCount - 1
                                    If (i11 <> j11 And DataGridView1.Rows(j11).Visible = True) Then
                                        Dim r12() As String
                                        r12 = DataGridView1(12, j11).Value.ToString.Split(";")
                                        Dim x4 = CDbl(r12(0))
                                        Dim y4 = CDbl(r12(1))
                                        If (x3 = x4 And y3 = y4 And (DataGridView1(6, j11).Value = "Кабельная линия" Or DataGridView1(6, j11).Value = "Закрытый переход" Or DataGridView1(6, j11).Value = "Муфта")) Then
                                            Dim indexend = j11
                                            Try
                                                ' Moving from the successor's index down to i11 + 2,
                                                ' and skipping i11 + 1, stops the row at i11 + 1: a
                                                ' successor at 5 for i11 = 2 moves 5→4→3.
                                                For i19 = indexend To i11 + 1 Step -1
                                                    If (DataGridView1.Rows(i19).Visible = True And i19 <> i11 + 1) Then
                                                        DataGridView1.ClearSelection()
                                                        DataGridView1.CurrentCell = DataGridView1(3, i19)
                                                        DataGridView1(3, i19).Selected = True
                                                        Try
                                                            With DataGridView1
                                                                Dim quantity19 = .Rows.Count : Dim row19 = .SelectedCells(0).OwningRow.Index : Dim valk19 As Integer = 1 : Dim forj19 As Integer : Dim duplicateindex19 As Integer : If (row19 = 0) Then Continue For
                                                                Dim column19 = .SelectedCells(0).OwningColumn.Index : Dim duplicatedelrow19 = .Rows(row19)
                                                                Do While .Rows(row19 - valk19).Visible = False Or .Rows(row19 - valk19).Cells(1).Value = False
                                                                    valk19 += 1
                                                                    If (row19 - valk19 = 0) Then Continue For
                                                                Loop
                                                                .Rows.Remove(duplicatedelrow19)
                                                                .Rows.Insert(row19 - valk19, duplicatedelrow19)
                                                                .ClearSelection()
                                                                .Rows(row19 - valk19).Cells(column19).Selected = True
                                                            End With
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            ' Only the first matching successor is handled for
                                            ' each segment.
                                            Exit For
                                        Else
                                        End If
                                    End If
                                Next
                            Else
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' Pass 4 places each visible pipe block, pipe under road or pipe with sleeve row
                ' right after the first other visible row whose column 3 value equals its own.
                Try
                    For i20 = 0 To DataGridView1.RowCount - 1
                        If (DataGridView1.Rows(i20).Visible = True) Then
                            If (DataGridView1(6, i20).Value = "Трубный блок" Or DataGridView1(6, i20).Value = "Труба под дорогой" Or DataGridView1(6, i20).Value = "Труба с футляром") Then
                                For j20 = 0 To DataGridView1.RowCount - 1
                                    If (i20 <> j20 And DataGridView1.Rows(j20).Visible = True) Then
                                        If (DataGridView1(3, j20).Value = DataGridView1(3, i20).Value) Then
                                            Dim indexend = j20
                                            Try
                                                ' The range runs from the pipe's index down to the
                                                ' match + 2, so the pipe moves only when the match
                                                ' lies above it: a pipe at 7 with its match at 2
                                                ' moves 7→6→5→4→3. A match below the pipe makes this
                                                ' loop empty.
                                                For i23 = i20 To indexend + 1 Step -1
                                                    If (DataGridView1.Rows(i23).Visible = True And i23 <> indexend + 1) Then
                                                        DataGridView1.ClearSelection()
                                                        DataGridView1.CurrentCell = DataGridView1(3, i23)
                                                        DataGridView1(3, i23).Selected = True
                                                        Try
                                                            With DataGridView1
                                                                Dim quantity23 = .Rows.Count : Dim row23 = .SelectedCells(0).OwningRow.Index : Dim valk23 As Integer = 1 : Dim forj23 As Integer : Dim duplicateindex23 As Integer : If (row23 = 0) Then Continue For
                                                                Dim column23 = .SelectedCells(0).OwningColumn.Index : Dim duplicatedelrow23 = .Rows(row23)
                                                                Do While .Rows(row23 - valk23).Visible = False Or .Rows(row23 - valk23).Cells(1).Value = False
                                                                    valk23 += 1
                                                                    If (row23 - valk23 = 0) Then Continue For
                                                                Loop
                                                                .Rows.Remove(duplicatedelrow23)
                                                                .Rows.Insert(row23 - valk23, duplicatedelrow23)
                                                                .ClearSelection()
                                                                .Rows(row23 - valk23).Cells(column23).Selected = True
                                                            End With
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try

                                            ' Only the first row with the same column 3 value is
                                            ' used for each pipe row.
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try

                Try
                    ' Random.Next with equal bounds returns that bound, so the toast gets 2000 and
                    ' a height of 100.
                    Dim form10 As New ToastForm(rng.Next(2000, 2000), "Сортировка выполнена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    form10.Show()
                Catch ex As Exception
                End Try

            End If
        End If
metka:
        ' Clearing koff here is the common end of the handler for both the early jump and a
        ' finished or declined sort.
        koff = 0
    End Sub

    '===============================================
    '==========УДАЛИТЬ ВЫБРАННЫЕ ЭЛЕМЕНТЫ==========
    '===============================================
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click


        Try
            ' An empty grid means nothing is loaded, so the handler stops with an error message.
            If (DataGridView1.Rows.Count = 0) Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Dim resultcommand = 0
        Кабель_основная.FunCADminus(resultcommand, AcadApp)
        ' When FunCADminus leaves resultcommand at 1, the handler ends at metka without deleting
        ' anything.
        If (resultcommand = 1) Then
            GoTo metka
        End If


        Try
            Dim databaseitem11
            ' Dim AutCadMas(1000) gives 1001 slots, 0 to 1000. The array grows when more ticked
            ' rows are stored.
            Dim AutCadMas(1000)
            Try
                For i11 = 0 To 1000
                    AutCadMas(i11) = Nothing
                Next
            Catch ex As Exception
            End Try
            ' coundel11 counts the queued rows and is also the next free slot in AutCadMas.
            Dim coundel11 As Integer = 0

            ' If the drawing document cannot be activated, the handler reports it and exits before
            ' any confirmation or deletion.
            Try
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End Try


            Dim message As String
            Dim title As String
            Dim style As MsgBoxStyle
            Dim response As MsgBoxResult
            message = "Вы уверены, что хотите УДАЛИТЬ выбранные элементы трассы???"    ' Define message.
            style = vbYesNoCancel   ' Define buttons.
            title = "Сообщение"   ' Define title.
            response = MsgBox(message, style + vbQuestion + TopMostMsg, title)

            ' Only Yes goes on to delete.
            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
            Else
                Me.DataGridView1.ClearSelection()

                ' Rows are only queued here, because removing them inside this index loop would
                ' shift later rows onto already-visited indexes and skip some.
                For i1 As Integer = 0 To DataGridView1.Rows.Count - 1
                    If (DataGridView1(1, i1).Value = True And DataGridView1.Rows(i1).Visible = True) Then
                        Dim keycur As DataGridViewCell
                        Try
                            ' Column 0 holds the drawing handle. A row whose entity is already
                            ' gone from the drawing is queued; one whose delete fails stays.
                            databaseitem11 = Nothing
                            Try
                                databaseitem11 = Activdoc.HandleToObject(DataGridView1(0, i1).Value)
                            Catch ex As Exception
                            End Try
                            If databaseitem11 IsNot Nothing Then databaseitem11.Delete()
                            ' At the 1002nd queued row, coundel11 is 1001, above the upper bound
                            ' of 1000, so the array is redimensioned to 0..1001 and keeps its
                            ' contents.
                            If (coundel11 > UBound(AutCadMas)) Then ReDim Preserve AutCadMas(coundel11)
                            AutCadMas(coundel11) = DataGridView1.Rows(i1)
                            coundel11 += 1
                        Catch ex As Exception
                        End Try
                    End If
                Next

                ' Grid rows are removed by reference after every entity deletion has run, so the
                ' shifting indexes no longer matter.
                For i14 As Integer = 0 To coundel11 - 1
                    Me.DataGridView1.Rows.Remove(AutCadMas(i14))
                Next
                Try
                    ' The toast is shown for 2000 with a height of 100, the same as after the
                    ' sort; FunActiv is then called on Кабель_основная.
                    Dim form10 As New ToastForm(rng.Next(2000, 2000), "Элемент трассы удален!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                    form10.Show()
                Catch ex As Exception
                End Try
                Кабель_основная.FunActiv()
            End If
        Catch ex As Exception
        End Try
metka:
    End Sub

End Class
