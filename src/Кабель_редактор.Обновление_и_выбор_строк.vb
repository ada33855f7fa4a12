' Refreshes and check-marks rows of the route editor grid, where column 1 holds a check flag and
' column 6 the element type. Checking a row recolours its cells by type and unlocks the columns
' that type may edit. Unchecking paints them dark green or gray and locks every column but 1. The
' refresh button runs OBNOVLENIEVSE on each checked visible row while a cancel window runs on its
' own thread, then removes rows whose first cell is black after the pass. The shared flag koff is
' set to 1 around writes to column 1 and for the whole refresh, then reset to 0.
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.Management
Imports System.Security.Cryptography
Imports System.Data.SQLite
Imports System.Threading
Imports System.ComponentModel
Imports Newtonsoft.Json


Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar

    ''' <summary>
    ''' Late-bound handle to the cancel window. The refresh button sets it to Nothing before
    ''' starting the thread, then reads its Visible property, first to see that the window has
    ''' opened and later to see that it was closed.
    ''' </summary>
    Public F2 As Object
    ''' <summary>
    ''' Thread that runs ShowCancelWindow during a refresh; it is aborted at label a1 on every exit
    ''' path of the refresh.
    ''' </summary>
    Dim trd As Threading.Thread

    ''' <summary>
    ''' Column 15 is shown only for "Муфта" rows. For other rows only the background and border are
    ''' painted, and Handled suppresses the default painting, so the cell looks blank although its
    ''' value remains. The header row (RowIndex -1) is untouched, and any exception is swallowed so
    ''' painting never fails.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        Try
            If e.ColumnIndex = 15 AndAlso e.RowIndex > -1 Then
                If DataGridView1.Rows(e.RowIndex).Cells(6).Value <> "Муфта" Then
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton13.Click
        Dim ii As Integer = 0
        ' koff stays 1 for the whole refresh and is set back to 0 at a1, whichever path reaches
        ' it.
        koff = 1
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                GoTo a1
            End If
        Catch ex As Exception
        End Try
        Dim result As Integer = 0
        ' When result is 1 after this call, the whole refresh is skipped and only the cleanup at
        ' a1 runs.
        Call Кабель_основная.FunCADminus(result, AcadApp)
        If result = 1 Then
        Else
            Try
                ' Activating the drawing also checks that it is still open. If activation fails,
                ' the file name is recovered from the form title by stripping its prefix, and the
                ' refresh stops.
                Activdoc.Activate()
            Catch
                MsgBox("Файл: " + Me.Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                GoTo a1
            End Try
            Dim message As String = "Вы уверены, что хотите" & vbCr & "ОБНОВИТЬ таблицу???"
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            Dim response As MsgBoxResult = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, title)
            ' Only Yes lets the refresh go on; every other answer jumps straight to cleanup.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then GoTo a1
            Dim colOV As Integer = 0
            Try
                ' The number of checked visible rows becomes the progress bar maximum, so the
                ' second loop, which steps once per such row, ends with a full bar. For example, 5
                ' rows of which 3 are checked and visible give Maximum 3. A failure while counting
                ' is swallowed, leaving the count reached so far.
                For a As Integer = 0 To DataGridView1.Rows.Count - 1 Step +1
                    If DataGridView1(1, a).Value = True And DataGridView1.Rows(a).Visible = True Then colOV = colOV + 1
                Next a
            Catch ex As Exception
            End Try
            With ToolStripProgressBar1
                .Visible = True : .Minimum = 0 : .Maximum = colOV : .Value = 0 : .Step = 1
            End With
            ' Clearing F2 keeps the wait loop below from seeing a window left over from an earlier
            ' run.
            F2 = Nothing
            trd = New Threading.Thread(AddressOf ShowCancelWindow)
            trd.IsBackground = True
            ' The cancel window is a form on its own thread, so that thread needs a
            ' single-threaded apartment. Making it a background thread keeps it from holding the
            ' process open.
            trd.SetApartmentState(System.Threading.ApartmentState.STA)
            trd.Start()
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Try
                ' Busy-waits for up to 10,000,001 polls until the cancel window is visible. While
                ' F2 is still Nothing each read throws and is swallowed. If the window never
                ' appears, the loop simply runs out, and the cancel checks below throw and are
                ' swallowed too, so the pass runs without cancellation.
                For t = 0 To 10000000 Step +1
                    Try
                        If F2.Visible = True Then Exit For
                    Catch ex As Exception
                    End Try
                Next t
            Catch ex As Exception
            End Try
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Try
                For a As Integer = 0 To DataGridView1.Rows.Count - 1 Step +1
                    Try
                        ' Cancellation is checked once per row, before that row is handled. Once
                        ' the window is hidden, a toast appears and control jumps to cleanup. Rows
                        ' already refreshed keep their changes, and no black rows are removed.
                        If F2.Visible = False Then
                            Try
                                ' rng.Next(2000, 2000) always returns 2000, because the bounds are
                                ' equal; likewise the height is always 100.
                                Dim frm As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                                frm.Height = rng.Next(100, 100)
                                frm.Show()
                            Catch ex As Exception
                            End Try
                            GoTo a1
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView1(1, a).Value = True And DataGridView1.Rows(a).Visible = True Then
                        With ToolStripProgressBar1
                            .PerformStep()
                        End With
                        Dim Name3 As Integer = 0
                        ' Name3 starts at 0 for each row. Whatever OBNOVLENIEVSE leaves in it is
                        ' added to ii, which the final message reports as the number of supports
                        ' removed from the file.
                        OBNOVLENIEVSE(a, Name3)
                        ii = ii + Name3
                    End If
                Next a
            Catch ex As Exception
                ' An exception outside the inner Try stops the pass, shows its message and skips
                ' the row removal.
                MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                GoTo a1
            End Try
            Try
                ' Removal runs only after every row has been refreshed, so the indexes passed to
                ' OBNOVLENIEVSE match the grid during the first loop. Stepping a back by one makes
                ' the next iteration recheck the row that moved into the removed row's place.
                For a As Integer = 0 To DataGridView1.Rows.Count - 1 Step +1
                    If DataGridView1(1, a).Value = True And DataGridView1.Rows(a).Visible = True Then
                        If DataGridView1(0, a).Style.BackColor = Color.Black Then
                            DataGridView1.Rows.Remove(DataGridView1.Rows(a))
                            a = a - 1
                        End If
                    End If
                Next a
            Catch ex As Exception
            End Try
            Try
                ' With nothing removed the user gets a short toast; otherwise a modal message
                ' shows the count.
                If ii = 0 Then
                    Try
                        Dim frm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frm.Height = rng.Next(100, 100)
                        frm.Show()
                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Команда выполнена УСПЕШНО!!!" & vbCr & "(Из файла было удалено опор -" + CStr(ii) + "шт.)", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                End If
            Catch ex As Exception
            End Try
        End If
a1:
        Try
            ' Ends the cancel-window thread whether the pass finished, was cancelled or failed. On
            ' early exits the thread was never started, and the resulting exception is swallowed.
            trd.Abort()
        Catch ex As Exception
        End Try
        ToolStripProgressBar1.Visible = False : ToolStripProgressBar1.Value = 0
        koff = 0
    End Sub

    ''' <summary>
    ''' Checks every visible row, recolours its cells by type and opens the type's editable columns,
    ''' then recomputes via DLINA.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Try
            For i As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(i).Visible = True Then
                    Dim row = DataGridView1.Rows(i)
                    ' koff is 1 only while column 1 is written and is cleared straight after.
                    koff = 1
                    DataGridView1.Item(1, row.Index).Value = True
                    koff = 0
                    ' For each column, a cell that is not yellow is recoloured by the type in
                    ' column 6. Yellow cells keep their colour but are still unlocked by the rules
                    ' below. Types that are not listed keep their current colour.
                    For col As Integer = 0 To DataGridView1.Columns.Count - 1
                        '1
                        If DataGridView1.Item(col, row.Index).Style.BackColor <> Color.Yellow Then
                            If DataGridView1.Item(6, row.Index).Value = "Закрытый переход" Then
                                DataGridView1.Item(col, row.Index).Style.BackColor = Color.Blue
                                DataGridView1.Item(col, row.Index).Style.ForeColor = Color.White
                            End If
                            If DataGridView1.Item(6, row.Index).Value = "Муфта" Then
                                DataGridView1.Item(col, row.Index).Style.BackColor = Color.Red
                                DataGridView1.Item(col, row.Index).Style.ForeColor = Color.White
                            End If
                            If DataGridView1.Item(6, row.Index).Value = "Кабельная линия" Or
                               DataGridView1.Item(6, row.Index).Value = "Кабельная полилиния" Or
                               DataGridView1.Item(6, row.Index).Value = "Кабельная мультилиния" Or
                               DataGridView1.Item(6, row.Index).Value = "Универсальная линия" Then
                                DataGridView1.Item(col, row.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                                DataGridView1.Item(col, row.Index).Style.ForeColor = Color.Black
                            End If
                            If DataGridView1.Item(6, row.Index).Value = "Трубный блок" Or
                               DataGridView1.Item(6, row.Index).Value = "Труба под дорогой" Or
                               DataGridView1.Item(6, row.Index).Value = "Труба с футляром" Then
                                DataGridView1.Item(col, row.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                                ' In pipe rows column 3 gets white text on the light cyan
                                ' background, and every other column gets black text.
                                If col = 3 Then
                                    DataGridView1.Item(col, row.Index).Style.ForeColor = Color.White
                                Else
                                    DataGridView1.Item(col, row.Index).Style.ForeColor = Color.Black
                                End If
                            End If
                        End If
                        '1
                        '2
                        If DataGridView1.Item(6, row.Index).Value = "Закрытый переход" Then
                            ' Each type has its own set of editable columns. This block only
                            ' unlocks cells and never locks any. A "Муфта" row also opens column
                            ' 15, which matches the painting rule that shows column 15 only for
                            ' that type. Pipe rows open the fewest columns: 4, 5, 7, 9, 14, 16 and
                            ' 19.
                            If col = 2 Or col = 3 Or col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 10 Or col = 11 Or col = 14 Or col = 16 Or col = 19 Then
                                DataGridView1.Item(col, row.Index).ReadOnly = False
                            End If
                        End If
                        If DataGridView1.Item(6, row.Index).Value = "Муфта" Then
                            If col = 2 Or col = 3 Or col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 10 Or col = 11 Or col = 14 Or col = 15 Or col = 16 Or col = 19 Then
                                DataGridView1.Item(col, row.Index).ReadOnly = False
                            End If
                        End If
                        If DataGridView1.Item(6, row.Index).Value = "Кабельная линия" Or
                           DataGridView1.Item(6, row.Index).Value = "Кабельная полилиния" Or
                           DataGridView1.Item(6, row.Index).Value = "Кабельная мультилиния" Or
                           DataGridView1.Item(6, row.Index).Value = "Универсальная линия" Then
                            If col = 2 Or col = 3 Or col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 10 Or col = 11 Or col = 16 Or col = 19 Then
                                DataGridView1.Item(col, row.Index).ReadOnly = False
                            End If
                        End If
                        If DataGridView1.Item(6, row.Index).Value = "Трубный блок" Or
                           DataGridView1.Item(6, row.Index).Value = "Труба под дорогой" Or
                           DataGridView1.Item(6, row.Index).Value = "Труба с футляром" Then
                            If col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 14 Or col = 16 Or col = 19 Then
                                DataGridView1.Item(col, row.Index).ReadOnly = False
                            End If
                        End If
                        '2
                    Next col
                End If
            Next i
            ' Clearing the current cell drops the focus highlight before DLINA runs on the new
            ' check state.
            DataGridView1.CurrentCell = Nothing
            Call DLINA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unchecks every visible row, repaints its non-yellow cells in the unchecked colours, locks
    ''' all but the check column, then calls DLINA.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Try
            For i As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(i).Visible = True Then
                    Dim row = DataGridView1.Rows(i)
                    koff = 1
                    DataGridView1.Item(1, row.Index).Value = False
                    koff = 0
                    For col As Integer = 0 To DataGridView1.Columns.Count - 1
                        '1
                        If DataGridView1(col, row.Index).Style.BackColor <> Color.Yellow Then
                            ' A STILLEPRPO value other than 0 or 1 leaves the back colour
                            ' unchanged, but the text still turns white.
                            If Первоначальная.STILLEPRPO = 0 Then DataGridView1(col, row.Index).Style.BackColor = Color.DarkGreen
                            If Первоначальная.STILLEPRPO = 1 Then DataGridView1(col, row.Index).Style.BackColor = Color.Gray
                            ' Text turns white on every non-yellow cell. The back colour is dark
                            ' green when STILLEPRPO is 0 and gray when it is 1.
                            DataGridView1(col, row.Index).Style.ForeColor = Color.White
                        End If
                        '1
                        '2
                        If col <> 1 Then
                            ' Every column except 1 is locked, so only the check box can still be
                            ' clicked to check the row again.
                            DataGridView1(col, row.Index).ReadOnly = True
                        End If
                        '2
                    Next col
                End If
            Next i
            DataGridView1.CurrentCell = Nothing
            Call DLINA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as ToolStripMenuItem7_Click, but for the rows of the selected cells, and
    ''' hidden rows are included. A row with several selected cells is processed once per cell,
    ''' which gives the same result each time.
    ''' </summary>
    Private Sub ToolStripMenuItem33_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem33.Click
        Try
            For i As Integer = 0 To DataGridView1.SelectedCells.Count - 1
                Dim row = DataGridView1.Rows(DataGridView1.SelectedCells(i).RowIndex)
                koff = 1
                DataGridView1.Item(1, row.Index).Value = True
                koff = 0
                For col As Integer = 0 To DataGridView1.Columns.Count - 1
                    '1
                    If DataGridView1.Item(col, row.Index).Style.BackColor <> Color.Yellow Then
                        If DataGridView1.Item(6, row.Index).Value = "Закрытый переход" Then
                            DataGridView1.Item(col, row.Index).Style.BackColor = Color.Blue
                            DataGridView1.Item(col, row.Index).Style.ForeColor = Color.White
                        End If
                        If DataGridView1.Item(6, row.Index).Value = "Муфта" Then
                            DataGridView1.Item(col, row.Index).Style.BackColor = Color.Red
                            DataGridView1.Item(col, row.Index).Style.ForeColor = Color.White
                        End If
                        If DataGridView1.Item(6, row.Index).Value = "Кабельная линия" Or
                           DataGridView1.Item(6, row.Index).Value = "Кабельная полилиния" Or
                           DataGridView1.Item(6, row.Index).Value = "Кабельная мультилиния" Or
                           DataGridView1.Item(6, row.Index).Value = "Универсальная линия" Then
                            DataGridView1.Item(col, row.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                            DataGridView1.Item(col, row.Index).Style.ForeColor = Color.Black
                        End If
                        If DataGridView1.Item(6, row.Index).Value = "Трубный блок" Or
                           DataGridView1.Item(6, row.Index).Value = "Труба под дорогой" Or
                           DataGridView1.Item(6, row.Index).Value = "Труба с футляром" Then
                            DataGridView1.Item(col, row.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                            If col = 3 Then
                                DataGridView1.Item(col, row.Index).Style.ForeColor = Color.White
                            Else
                                DataGridView1.Item(col, row.Index).Style.ForeColor = Color.Black
                            End If
                        End If
                    End If
                    '1
                    '2
                    If DataGridView1.Item(6, row.Index).Value = "Закрытый переход" Then
                        If col = 2 Or col = 3 Or col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 10 Or col = 11 Or col = 14 Or col = 16 Or col = 19 Then
                            DataGridView1.Item(col, row.Index).ReadOnly = False
                        End If
                    End If
                    If DataGridView1.Item(6, row.Index).Value = "Муфта" Then
                        If col = 2 Or col = 3 Or col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 10 Or col = 11 Or col = 14 Or col = 15 Or col = 16 Or col = 19 Then
                            DataGridView1.Item(col, row.Index).ReadOnly = False
                        End If
                    End If
                    If DataGridView1.Item(6, row.Index).Value = "Кабельная линия" Or
                       DataGridView1.Item(6, row.Index).Value = "Кабельная полилиния" Or
                       DataGridView1.Item(6, row.Index).Value = "Кабельная мультилиния" Or
                       DataGridView1.Item(6, row.Index).Value = "Универсальная линия" Then
                        If col = 2 Or col = 3 Or col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 10 Or col = 11 Or col = 16 Or col = 19 Then
                            DataGridView1.Item(col, row.Index).ReadOnly = False
                        End If
                    End If
                    If DataGridView1.Item(6, row.Index).Value = "Трубный блок" Or
                       DataGridView1.Item(6, row.Index).Value = "Труба под дорогой" Or
                       DataGridView1.Item(6, row.Index).Value = "Труба с футляром" Then
                        If col = 4 Or col = 5 Or col = 7 Or col = 9 Or col = 14 Or col = 16 Or col = 19 Then
                            DataGridView1.Item(col, row.Index).ReadOnly = False
                        End If
                    End If
                    '2
                Next col
            Next i
            DataGridView1.CurrentCell = Nothing
            Call DLINA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors ToolStripMenuItem8_Click for the rows of the selected cells, visible or not. It
    ''' unchecks them, repaints their non-yellow cells, locks every column but 1 and then calls
    ''' DLINA.
    ''' </summary>
    Private Sub ToolStripMenuItem34_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem34.Click
        Try
            For i As Integer = 0 To DataGridView1.SelectedCells.Count - 1
                Dim row = DataGridView1.Rows(DataGridView1.SelectedCells(i).RowIndex)
                koff = 1
                DataGridView1.Item(1, row.Index).Value = False
                koff = 0
                For col As Integer = 0 To DataGridView1.Columns.Count - 1
                    '1
                    If DataGridView1(col, row.Index).Style.BackColor <> Color.Yellow Then
                        If Первоначальная.STILLEPRPO = 0 Then DataGridView1(col, row.Index).Style.BackColor = Color.DarkGreen
                        If Первоначальная.STILLEPRPO = 1 Then DataGridView1(col, row.Index).Style.BackColor = Color.Gray
                        DataGridView1(col, row.Index).Style.ForeColor = Color.White
                    End If
                    '1
                    '2
                    If col <> 1 Then
                        DataGridView1(col, row.Index).ReadOnly = True
                    End If
                    '2
                Next col
            Next i
            DataGridView1.CurrentCell = Nothing
            Call DLINA()
        Catch ex As Exception
        End Try
    End Sub

End Class
