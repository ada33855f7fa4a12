' Toolbar handlers for editing a specification table kept in one of two grids, DataGridView13 or
' DataGridView130, chosen by VidSPEC. Rows are either ordinary positions or header rows, told
' apart only by the back color of column 1: yellow rows head a category, and light pink
' (255,192,192) rows head a section, which can contain several categories. Adding opens the
' Добавить form and disables this one. Deleting removes either one position, renumbering the rest
' of its block, or a whole category or section. The move buttons swap a position with its
' neighbour inside its block, and printing sends DataGridView13 to DataGridViewPrinter with some
' columns hidden.
Imports System.Data.SqlServerCe
Imports System.Windows
Imports System.Drawing
Imports System.Drawing.Printing           ' подключаем пространства имён печати
Imports System.Windows.Forms.DataGridView
Imports System.Drawing.Drawing2D
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' &amp;H1000 is the value of MsgBoxStyle.SystemModal. Adding it to a MsgBox style keeps the
    ''' question box above other windows. Together with 32 (MsgBoxStyle.Question), the confirmation
    ''' style below is YesNoCancel + Question + SystemModal.
    ''' </summary>
    ''' <summary>
    ''' VidSPEC selects the grid every handler works on: 3 means DataGridView130, and any other
    ''' value means DataGridView13. Each handler repeats its logic for both grids, so a change to
    ''' one branch has to be mirrored in the other.
    ''' </summary>
    Public VidSPEC As Integer
    ''' <summary>
    ''' Opens the Добавить form so the user can add a row. Any exception, such as having no current
    ''' cell, is swallowed silently and this form stays enabled.
    ''' </summary>
    Private Sub ToolStripButton25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton25.Click
        Try
            ' The target row is checked only when VidSPEC is exactly 2. For 3 or any other value,
            ' the form opens without checking which row is selected.
            If VidSPEC = 2 Then
                If DataGridView13.CurrentCell.RowIndex = -1 Then
                    MsgBox("Выберите опору, куда Вы хотите добавить позицию или первую строку, если хотите добавить провод!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                ' Or evaluates both sides, so this rejects any row whose column 0 is not green and
                ' also rejects row 0 even when it is green.
                If DataGridView13.Item(0, DataGridView13.CurrentCell.RowIndex).Style.BackColor <> Color.Green Or DataGridView13.CurrentCell.RowIndex = 0 Then
                    MsgBox("Выберите строку опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            End If
            Добавить.CheckBox1.Visible = False
            ' Both branches hide CheckBox1, show CheckBox2 and call Show before assigning dobavit.
            ' dobavit is 130 for the DataGridView130 case and 2 otherwise.
            If VidSPEC = 3 Then
                Добавить.CheckBox2.Visible = True
                ' MOZHNO changes from 0 to 1 on the first opening only. Apart from that, the two
                ' branches do the same thing.
                If MOZHNO = 0 Then
                    Добавить.Show()
                    Добавить.dobavit = 130
                    MOZHNO = 1
                Else
                    Добавить.Show()
                    Добавить.dobavit = 130
                End If
            Else
                Добавить.CheckBox2.Visible = True
                If MOZHNO = 0 Then
                    Добавить.Show()
                    Добавить.dobavit = 2
                    MOZHNO = 1
                Else
                    Добавить.Show()
                    Добавить.dobavit = 2
                End If
            End If
            ' Disabling this form keeps the user in Добавить. None of these handlers enables it
            ' again.
            Me.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current row. An ordinary position is removed alone and the rows after it are
    ''' renumbered. A header removes its whole category or section after confirmation and leaves
    ''' renumbering to the user.
    ''' </summary>
    Private Sub ToolStripButton24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton24.Click
        Try
            If VidSPEC = 3 Then
                ' A row is a position when column 1 is neither yellow nor pink. Only such a row
                ' takes the single-row path.
                If DataGridView130.Item(1, DataGridView130.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView130.Item(1, DataGridView130.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim R As Integer = DataGridView130.CurrentRow.Index

                    ' The number is split before the row is removed, so the deleted row's own
                    ' number is the first one handed out again. Example: deleting 2.3 from 2.3,
                    ' 2.4, 2.5 leaves the next rows numbered 2.3 and 2.4.
                    Dim chastiNomera As String() = DataGridView130.Item(0, R).Value.ToString.Split(".")
                    DataGridView130.Rows.RemoveAt(DataGridView130.CurrentRow.Index)

                    ' After RemoveAt, index R holds the row that followed the deleted one.
                    ' Renumbering stops at the next header, so later blocks keep their numbers,
                    ' and a deleted last row makes the loop empty.
                    For i As Integer = R To DataGridView130.Rows.Count - 1
                        If DataGridView130.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView130.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        End If
                        ' Only the last part of the number is incremented, as in 1.2.5, 1.2.6.
                        ' Numbers with more than three parts are left unchanged, and CInt throws
                        ' on a non-integer part, which reaches the outer Catch.
                        If chastiNomera.Length = 1 Then
                            DataGridView130.Item(0, i).Value = chastiNomera(0)
                            chastiNomera(0) = CInt(chastiNomera(0)) + 1
                        End If
                        If chastiNomera.Length = 2 Then
                            DataGridView130.Item(0, i).Value = chastiNomera(0) & "." & chastiNomera(1)
                            chastiNomera(1) = CInt(chastiNomera(1)) + 1
                        End If
                        If chastiNomera.Length = 3 Then
                            DataGridView130.Item(0, i).Value = chastiNomera(0) & "." & chastiNomera(1) & "." & chastiNomera(2)
                            chastiNomera(2) = CInt(chastiNomera(2)) + 1
                        End If
                    Next
                Else
                    ' A yellow header deletes a category. Any other header here is pink and
                    ' deletes a section.
                    If DataGridView130.Item(1, DataGridView130.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim cApt_Number As String
                        Dim cApt_Message As String
                        cApt_Message = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim cApt_Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        cApt_Number = "Сообщение"
                        Dim MsgBoxResult As MsgBoxResult = MsgBox(cApt_Message, cApt_Style + MsgBoxStyle.Question + TopMostMsg, cApt_Number)
                        ' A YesNoCancel box returns only Yes, No or Cancel, so only Yes goes on to
                        ' delete.
                        If MsgBoxResult = MsgBoxResult.No Or MsgBoxResult = MsgBoxResult.Cancel Or MsgBoxResult = MsgBoxResult.Abort Or MsgBoxResult = MsgBoxResult.Ignore Then
                            Exit Sub
                        Else
                            Dim p As Integer = DataGridView130.CurrentRow.Index
                            Dim en As Integer = p
                            ' en ends on the last row before the next yellow or pink header, or on
                            ' the last grid row when none follows. With nothing below the header,
                            ' en stays p and only the header row is removed.
                            For i As Integer = p + 1 To DataGridView130.Rows.Count - 1
                                If DataGridView130.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView130.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    en = i
                                End If
                            Next
                            ' Removing from the bottom up keeps the indexes still to be removed
                            ' valid. Going upward would shift later rows into freed positions and
                            ' delete the wrong ones.
                            For i As Integer = en To p Step -1
                                DataGridView130.Rows.RemoveAt(i)
                            Next
                            MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                    Else
                        Dim cApt_Number As String
                        Dim cApt_Message As String
                        cApt_Message = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim cApt_Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        cApt_Number = "Сообщение"
                        Dim MsgBoxResult As MsgBoxResult = MsgBox(cApt_Message, cApt_Style + MsgBoxStyle.Question + TopMostMsg, cApt_Number)
                        If MsgBoxResult = MsgBoxResult.No Or MsgBoxResult = MsgBoxResult.Cancel Or MsgBoxResult = MsgBoxResult.Abort Or MsgBoxResult = MsgBoxResult.Ignore Then
                            Exit Sub
                        Else
                            Dim p As Integer = DataGridView130.CurrentRow.Index
                            Dim en As Integer = p
                            For i As Integer = p + 1 To DataGridView130.Rows.Count - 1
                                ' For a section only a pink row ends the range, so yellow category
                                ' rows inside it are deleted along with their positions.
                                If DataGridView130.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    en = i
                                End If
                            Next
                            For i As Integer = en To p Step -1
                                DataGridView130.Rows.RemoveAt(i)
                            Next
                            MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                    End If
                End If
                ' Column 11 is hidden, then shown again only if some row still has text in column
                ' 10 after the delete. An error during the scan is swallowed, leaving the column
                ' hidden unless it had already been made visible.
                Try
                    DataGridView130.Columns(11).Visible = False
                    For i As Integer = 0 To DataGridView130.Rows.Count - 1
                        If DataGridView130.Item(10, i).Value <> "" And DataGridView130.Item(10, i).Value <> Nothing Then
                            DataGridView130.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
            Else
                ' DataGridView13 branch; it follows the DataGridView130 logic above step for step.
                If DataGridView13.Item(1, DataGridView13.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView13.Item(1, DataGridView13.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim R As Integer = DataGridView13.CurrentRow.Index

                    Dim chastiNomera As String() = DataGridView13.Item(0, R).Value.ToString.Split(".")
                    DataGridView13.Rows.RemoveAt(DataGridView13.CurrentRow.Index)

                    For i As Integer = R To DataGridView13.Rows.Count - 1
                        If DataGridView13.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView13.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        End If
                        If chastiNomera.Length = 1 Then
                            DataGridView13.Item(0, i).Value = chastiNomera(0)
                            chastiNomera(0) = CInt(chastiNomera(0)) + 1
                        End If
                        If chastiNomera.Length = 2 Then
                            DataGridView13.Item(0, i).Value = chastiNomera(0) & "." & chastiNomera(1)
                            chastiNomera(1) = CInt(chastiNomera(1)) + 1
                        End If
                        If chastiNomera.Length = 3 Then
                            DataGridView13.Item(0, i).Value = chastiNomera(0) & "." & chastiNomera(1) & "." & chastiNomera(2)
                            chastiNomera(2) = CInt(chastiNomera(2)) + 1
                        End If
                    Next
                Else
                    ' Yellow deletes a category, up to the next yellow or pink header.
                    If DataGridView13.Item(1, DataGridView13.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim cApt_Number As String
                        Dim cApt_Message As String
                        cApt_Message = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim cApt_Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        cApt_Number = "Сообщение"
                        Dim MsgBoxResult As MsgBoxResult = MsgBox(cApt_Message, cApt_Style + MsgBoxStyle.Question + TopMostMsg, cApt_Number)
                        If MsgBoxResult = MsgBoxResult.No Or MsgBoxResult = MsgBoxResult.Cancel Or MsgBoxResult = MsgBoxResult.Abort Or MsgBoxResult = MsgBoxResult.Ignore Then
                            Exit Sub
                        Else
                            Dim p As Integer = DataGridView13.CurrentRow.Index
                            Dim en As Integer = p
                            For i As Integer = p + 1 To DataGridView13.Rows.Count - 1
                                If DataGridView13.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView13.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    en = i
                                End If
                            Next
                            For i As Integer = en To p Step -1
                                DataGridView13.Rows.RemoveAt(i)
                            Next
                            MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                    Else
                        Dim cApt_Number As String
                        Dim cApt_Message As String
                        cApt_Message = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim cApt_Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        cApt_Number = "Сообщение"
                        Dim MsgBoxResult As MsgBoxResult = MsgBox(cApt_Message, cApt_Style + MsgBoxStyle.Question + TopMostMsg, cApt_Number)
                        If MsgBoxResult = MsgBoxResult.No Or MsgBoxResult = MsgBoxResult.Cancel Or MsgBoxResult = MsgBoxResult.Abort Or MsgBoxResult = MsgBoxResult.Ignore Then
                            Exit Sub
                        Else
                            Dim p As Integer = DataGridView13.CurrentRow.Index
                            Dim en As Integer = p
                            ' A section ends only at the next pink row, so the categories inside
                            ' it are removed as well.
                            For i As Integer = p + 1 To DataGridView13.Rows.Count - 1
                                If DataGridView13.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                    Exit For
                                Else
                                    en = i
                                End If
                            Next
                            For i As Integer = en To p Step -1
                                DataGridView13.Rows.RemoveAt(i)
                            Next
                            MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                    End If
                End If
                ' The column 11 rescan matches the one for DataGridView130.
                Try
                    DataGridView13.Columns(11).Visible = False
                    For i As Integer = 0 To DataGridView13.Rows.Count - 1
                        If DataGridView13.Item(10, i).Value <> "" And DataGridView13.Item(10, i).Value <> Nothing Then
                            DataGridView13.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Errors from the delete, such as a non-integer number part, are shown to the user
            ' rather than swallowed.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the current position one row down within its block, and keeps the column 0 numbers in
    ''' their original order.
    ''' </summary>
    Private Sub ToolStripButton22_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton22.Click
        Try
            If VidSPEC = 3 Then
                ' o comes from CurrentRow, and r is the same row. The number swap uses o and the
                ' move uses r.
                Dim o As Integer = DataGridView130.CurrentRow.Index
                ' Header rows cannot move, and only they get the error message. The boundary cases
                ' below exit silently.
                If DataGridView130.Item(1, o).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView130.Item(1, o).Style.BackColor <> Color.Yellow Then
                    With Me.DataGridView130
                        Dim c As Integer = .Rows.Count
                        Dim r As Integer = o
                        ' The move stops at the last grid row and just before a header. A position
                        ' therefore never leaves its category or section.
                        If r = c - 1 Then Exit Sub
                        If DataGridView130.Item(1, r + 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView130.Item(1, r + 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        Else
                            ' The column is read before the row is removed, so a failure here,
                            ' such as having no selected cell, leaves the grid unchanged and is
                            ' swallowed by the outer Catch.
                            Dim col As Integer = .SelectedCells(0).OwningColumn.Index
                            ' Remove then Insert moves the row object itself, so all its cells and
                            ' styles travel with it.
                            Dim movedRow As DataGridViewRow = .Rows(r)
                            .Rows.Remove(movedRow)
                            .Rows.Insert(r + 1, movedRow)
                            .ClearSelection()
                            .Rows(r + 1).Cells(col).Selected = True
                            ' Making the moved cell current keeps the moved row selected, so
                            ' repeated clicks keep moving the same row.
                            .CurrentCell = .Rows(r + 1).Cells(col)
                            Try
                                ' After the move, row o holds the former next row and o+1 holds
                                ' the moved row. Swapping column 0 puts the numbers back in order.
                                ' Example: 1.2 A, 1.3 B with A current becomes 1.2 B, 1.3 A.
                                Dim savedNumber As String = DataGridView130.Item(0, o).Value
                                DataGridView130.Item(0, o).Value = DataGridView130.Item(0, o + 1).Value
                                DataGridView130.Item(0, o + 1).Value = savedNumber

                            Catch ex As Exception

                            End Try
                        End If
                    End With
                Else
                    MsgBox("Данную строку нельзя опустить!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End If
            Else
                ' DataGridView13 branch; it mirrors the DataGridView130 move-down logic above.
                Dim o As Integer = DataGridView13.CurrentRow.Index
                If DataGridView13.Item(1, o).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView13.Item(1, o).Style.BackColor <> Color.Yellow Then
                    With Me.DataGridView13
                        Dim c As Integer = .Rows.Count
                        Dim r As Integer = o
                        ' The same boundary rules apply: no move from the last row or into the
                        ' next block.
                        If r = c - 1 Then Exit Sub
                        If DataGridView13.Item(1, r + 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView13.Item(1, r + 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        Else
                            Dim col As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim movedRow As DataGridViewRow = .Rows(r)
                            .Rows.Remove(movedRow)
                            .Rows.Insert(r + 1, movedRow)
                            .ClearSelection()
                            .Rows(r + 1).Cells(col).Selected = True
                            .CurrentCell = .Rows(r + 1).Cells(col)
                            Try
                                ' The number swap restores ascending order in column 0 after the
                                ' rows have traded places.
                                Dim savedNumber As String = DataGridView13.Item(0, o).Value
                                DataGridView13.Item(0, o).Value = DataGridView13.Item(0, o + 1).Value
                                DataGridView13.Item(0, o + 1).Value = savedNumber

                            Catch ex As Exception

                            End Try
                        End If
                    End With
                Else
                    MsgBox("Данную строку нельзя опустить!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the current position one row up within its block. It mirrors the move-down handler
    ''' with r - 1 in place of r + 1.
    ''' </summary>
    Private Sub ToolStripButton23_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton23.Click
        Try
            If VidSPEC = 3 Then
                Dim o As Integer = DataGridView130.CurrentRow.Index
                Dim eer As String() = Convert.ToString(DataGridView130.Item(0, o).Value).Split(".")

                If DataGridView130.Item(1, o).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView130.Item(1, o).Style.BackColor <> Color.Yellow Then
                    With Me.DataGridView130
                        Dim c As Integer = .Rows.Count
                        Dim r As Integer = o
                        ' Row 0 cannot rise, and a row directly below a header stays put, so a
                        ' position cannot move into the previous block.
                        If r = 0 Then Exit Sub
                        If DataGridView130.Item(1, r - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView130.Item(1, r - 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        Else
                            ' The column is captured before the row is removed, so an error here
                            ' leaves the grid as it was.
                            Dim col As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim movedRow As DataGridViewRow = .Rows(r)
                            .Rows.Remove(movedRow)
                            .Rows.Insert(r - 1, movedRow)
                            .ClearSelection()
                            .Rows(r - 1).Cells(col).Selected = True
                            .CurrentCell = .Rows(r - 1).Cells(col)
                            Try
                                ' Row o now holds the former previous row and o-1 holds the moved
                                ' one. Example: 1.2 A, 1.3 B with B current becomes 1.2 B, 1.3 A.
                                Dim savedNumber As String = DataGridView130.Item(0, o).Value
                                DataGridView130.Item(0, o).Value = DataGridView130.Item(0, o - 1).Value
                                DataGridView130.Item(0, o - 1).Value = savedNumber

                            Catch ex As Exception

                            End Try
                        End If
                    End With
                Else
                    MsgBox("Данную строку нельзя поднять!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End If
            Else
                ' DataGridView13 branch; it mirrors the DataGridView130 move-up logic above.
                Dim o As Integer = DataGridView13.CurrentRow.Index
                Dim eer As String() = Convert.ToString(DataGridView13.Item(0, o).Value).Split(".")
                If DataGridView13.Item(1, o).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView13.Item(1, o).Style.BackColor <> Color.Yellow Then
                    With Me.DataGridView13
                        Dim c As Integer = .Rows.Count
                        Dim r As Integer = o
                        ' Same limits as above: no move from row 0 and none across a header.
                        If r = 0 Then Exit Sub
                        If DataGridView13.Item(1, r - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView13.Item(1, r - 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        Else
                            Dim col As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim movedRow As DataGridViewRow = .Rows(r)
                            .Rows.Remove(movedRow)
                            .Rows.Insert(r - 1, movedRow)
                            .ClearSelection()
                            .Rows(r - 1).Cells(col).Selected = True
                            .CurrentCell = .Rows(r - 1).Cells(col)
                            Try
                                ' The swap keeps the numbers ascending while the row contents
                                ' trade places.
                                Dim savedNumber As String = DataGridView13.Item(0, o).Value
                                DataGridView13.Item(0, o).Value = DataGridView13.Item(0, o - 1).Value
                                DataGridView13.Item(0, o - 1).Value = savedNumber

                            Catch ex As Exception

                            End Try
                        End If
                    End With
                Else
                    MsgBox("Данную строку нельзя поднять!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Prints the specification after confirmation.
    ''' </summary>
    Private Sub ToolStripButton26_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton26.Click
        Try
            ' Only DataGridView13 is checked and printed, whatever VidSPEC holds. An empty grid is
            ' refused with an error message.
            If DataGridView13.RowCount = 0 Then
                MsgBox("Заполни общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Else
                Dim cApt_Number As String
                Dim cApt_Message As String
                cApt_Message = "Вы уверены, что хотите распечатать ТАБЛИЦУ???"
                Dim cApt_Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                cApt_Number = "Сообщение"
                Dim MsgBoxResult As MsgBoxResult = MsgBox(cApt_Message, cApt_Style + MsgBoxStyle.Question + TopMostMsg, cApt_Number)
                ' Only Yes prints. No and Cancel leave the grid untouched.
                If MsgBoxResult = MsgBoxResult.No Or MsgBoxResult = MsgBoxResult.Cancel Or MsgBoxResult = MsgBoxResult.Abort Or MsgBoxResult = MsgBoxResult.Ignore Then

                Else
                    ' Columns 8, 11 and 12 are left out of the printout. If StartPrint throws, the
                    ' Finally block still restores the columns and the error is reported below.
                    Dim vis11 As Boolean = DataGridView13.Columns(11).Visible
                    DataGridView13.Columns(8).Visible = False
                    DataGridView13.Columns(11).Visible = False
                    DataGridView13.Columns(12).Visible = False
                    Try
                        ' The grid, two flags and two heading strings are passed to
                        ' DataGridViewPrinter.StartPrint.
                        DataGridViewPrinter.StartPrint(DataGridView13, True, True, "Итоговая спецификация!", "Для расчета СМР!!!")
                    Finally
                        ' Columns 8 and 12 are shown again, and column 11 gets back the
                        ' visibility it had before printing.
                        DataGridView13.Columns(8).Visible = True
                        DataGridView13.Columns(11).Visible = vis11
                        DataGridView13.Columns(12).Visible = True
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Errors from printing, including those that pass through the Finally block, are shown
            ' to the user.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

End Class
