' Exports a specification grid from the form into an Excel workbook built from a template, all
' driven by one toolbar button handler. The flag PVidSPEC chooses between two near-identical
' paths: one reads DataGridView5, the other reads DataGridView500 and also copies its columns from
' index 13 onward with their headers, then renames the sheet. Each path asks for confirmation,
' attaches to a running Excel or starts one over late-bound COM, and opens the template read-only.
' It then trims the template's rows, writes the grid cells and saves under a name picked in
' SaveFileDialog1. A thread running startForm is started before the fill, aborted after saving,
' and aborted again at the end of the handler.
Imports System.IO
Imports System.Threading

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the thread that runs startForm while the workbook is filled; as a field it lets both
    ''' the abort after saving and the abort at the end of the handler reach the same thread, and it
    ''' keeps the last thread between clicks.
    ''' </summary>
    Dim thread1 As Thread

    Private Sub ToolStripButton44_Click(sender As Object, e As EventArgs) Handles ToolStripButton44.Click
        ' The value 1 selects the DataGridView5 export; any other value selects the
        ' DataGridView500 export, which also writes the columns from index 13 onward.
        If PVidSPEC = 1 Then

            Try

                ' Declared as Object so Excel is reached through late binding; members such as
                ' Workbooks, Rows and Range are resolved at run time.
                Dim wdApp, wdApp_copy, Doc1 As Object
                Dim str1, txt As String
                Dim type As MsgBoxStyle
                Dim result As MsgBoxResult
                ' Set to 1 only when this handler had to start its own Excel instance; later
                ' branches quit Excel only in that case, so an Excel session the user already had
                ' open is left running.
                Dim stop1 As Integer = 0

                Try

                    ' An empty grid stops the export before any Excel instance is touched.
                    If DataGridView5.RowCount = 0 Then
                        MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If

                    'Подтверждение
                    str1 = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Excel???"
                    type = MsgBoxStyle.YesNoCancel
                    txt = "Сообщение"
                    result = MsgBox(str1, type + MsgBoxStyle.Question + TopMostMsg, txt)
                    ' Only Yes continues; the No and Cancel buttons of the YesNoCancel box end the
                    ' handler, and the Abort and Ignore checks cover results this box style does
                    ' not produce.
                    If (result = MsgBoxResult.No) Or (result = MsgBoxResult.Cancel) Or (result = MsgBoxResult.Abort) Or (result = MsgBoxResult.Ignore) Then Exit Sub

                    'проверяем наличие шаблона
                    Try
                        ' The template is looked up first under the path prefix in put, then in
                        ' the Файлы folder next to the executable; if neither file exists, the
                        ' handler ends with an error box.
                        If File.Exists(put & "Спецификация.xlsx") Then
                            Try
                                ' GetObject with no file name attaches to an Excel instance that
                                ' is already running and throws if there is none, which sends
                                ' control to CreateObject below.
                                wdApp = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                wdApp = CreateObject("Excel.Application")
                                stop1 = 1
                            End Try
                            ' Opening read-only keeps the template file unchanged; the filled
                            ' workbook is written to the chosen path by SaveAs.
                            Doc1 = wdApp.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)
                        Else
                            If File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then
                                Try
                                    wdApp = GetObject(, "Excel.Application")
                                Catch ex As Exception
                                    wdApp = CreateObject("Excel.Application")
                                    stop1 = 1
                                End Try

                                Doc1 = wdApp.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                        ' Quits Excel only if it was created in this call, so a failed open does
                        ' not leave behind a hidden instance that the handler started.
                        If stop1 = 1 Then wdApp.Quit()
                        Exit Sub
                    End Try

                    ' Excel stays hidden while rows are deleted and cells are written, and is
                    ' shown again after saving, after a cancelled save dialog or after an error.
                    wdApp.Visible = False

                    Try
                        SaveFileDialog1.FileName = "Спецификация"
                        SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"

                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                            'изображение что программа работает
                            Try
                                ' The thread runs startForm alongside the fill; a failure to start
                                ' it is ignored and the export goes on.
                                thread1 = New Thread(AddressOf startForm)
                                thread1.Start()
                            Catch ex As Exception
                            End Try

                            wdApp_copy = Doc1.Sheets(1)

                            'Формируем удаляемые КАБЕЛИ
                            For I500 As Integer = 400 To (DataGridView5.Rows.Count + 4) Step -1
                                ' Each pass deletes row 4 and the rows below move up, so the loop
                                ' removes one contiguous block starting at row 4. The loop runs
                                ' from 400 down to Count + 4, which is 397 - Count passes: with 10
                                ' grid rows, 387 rows are deleted, namely original rows 4 through
                                ' 390. With 397 or more grid rows the body never runs.
                                wdApp_copy.Rows(4).Delete
                            Next

                            Try
                                ' Any exception during the fill ends the loop silently, and the
                                ' rows written so far are still saved.
                                For K As Integer = 0 To DataGridView5.Rows.Count - 1
                                    wdApp_copy.Range("A" & K + 3).Value = DataGridView5.Item(0, K).Value
                                    wdApp_copy.Range("B" & K + 3).Value = DataGridView5.Item(1, K).Value
                                    ' A yellow background on a cell in grid column 1 is carried
                                    ' into the sheet as bold text in column B.
                                    If DataGridView5.Item(1, K).Style.BackColor = Color.Yellow Then
                                        wdApp_copy.Range("B" & K + 3).Font.Bold = True
                                    End If
                                    wdApp_copy.Range("C" & K + 3).Value = DataGridView5.Item(2, K).Value
                                    wdApp_copy.Range("D" & K + 3).Value = DataGridView5.Item(9, K).Value

                                    wdApp_copy.Range("E" & K + 3).Value = DataGridView5.Item(3, K).Value
                                    wdApp_copy.Range("F" & K + 3).Value = DataGridView5.Item(4, K).Value

                                    wdApp_copy.Range("G" & K + 3).Value = DataGridView5.Item(5, K).Value
                                    wdApp_copy.Range("H" & K + 3).Value = DataGridView5.Item(6, K).Value
                                    wdApp_copy.Range("I" & K + 3).Value = DataGridView5.Item(7, K).Value

                                Next
                            Catch ex As Exception

                            End Try

                            'здесь надо сохранять
                            Doc1.Saveas(SaveFileDialog1.FileName)
                            ' Activating the saved workbook and making Excel visible leaves the
                            ' result open for the user instead of closing it.
                            Doc1.Activate()
                            wdApp.Visible = True

                            Try
                                ' Stops the thread started before the fill, ahead of the
                                ' completion message; any exception from the abort is swallowed.
                                thread1.Abort()
                            Catch ex As Exception
                            End Try
                            MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            ' When the save dialog is cancelled, the template is closed without
                            ' saving, Excel is shown again, and it is quit only if this call
                            ' started it.
                            Doc1.Close()
                            wdApp.Visible = True
                            If stop1 = 1 Then
                                wdApp.Quit()
                            End If
                        End If
                    Catch ex As Exception
                        ' Errors raised after Excel is open are reported with their message, and
                        ' Excel is made visible again so the instance does not stay hidden.
                        MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                        Try
                            wdApp.Visible = True
                        Catch ex2 As Exception
                        End Try
                    End Try

                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try
        Else
            ' Second path: the same confirmation, template lookup and save flow as above, but for
            ' DataGridView500, with a different default file name and an extra block of columns.
            If DataGridView500.RowCount = 0 Then
                MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
            Else
                Dim str1, txt As String
                Dim type As MsgBoxStyle
                Dim result As MsgBoxResult
                Dim stop1 As Integer = 0
                'Подтверждение
                str1 = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Excel???"
                type = MsgBoxStyle.YesNoCancel
                txt = "Сообщение"
                result = MsgBox(str1, type + MsgBoxStyle.Question + TopMostMsg, txt)
                If (result = MsgBoxResult.No) Or (result = MsgBoxResult.Cancel) Or (result = MsgBoxResult.Abort) Or (result = MsgBoxResult.Ignore) Then Exit Sub

                Dim wdApp, Doc1, wdApp_copyASD As Object

                'проверяем наличие шаблона
                Try
                    'проверяем наличие шаблона в папке документов
                    If File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            wdApp = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            wdApp = CreateObject("Excel.Application")
                            stop1 = 1
                        End Try

                        Doc1 = wdApp.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)
                    Else
                        If File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then
                            Try
                                wdApp = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                wdApp = CreateObject("Excel.Application")
                                stop1 = 1
                            End Try
                            Doc1 = wdApp.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                    Try
                        ' The Quit call has its own Try so that a failure while quitting does not
                        ' escape the handler.
                        If stop1 = 1 Then wdApp.Quit()
                    Catch ex2 As Exception
                    End Try
                    Exit Sub
                End Try

                wdApp.Visible = False

                Try
                    SaveFileDialog1.FileName = "Спецификация поопорная"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"

                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        'изображение что программа работает
                        Try
                            thread1 = New Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try

                        ' Only the first sheet of the template is filled, and it is renamed before
                        ' saving.
                        wdApp_copyASD = Doc1.Sheets(1)

                        'Формируем удаляемые КАБЕЛИ
                        For I500 As Integer = 400 To (DataGridView500.Rows.Count + 4) Step -1
                            ' Same trimming as in the first path: 397 minus the row count of
                            ' DataGridView500 deletions of row 4, and none once that grid has 397
                            ' rows or more.
                            wdApp_copyASD.Rows(4).Delete
                        Next

                        Try
                            For K As Integer = 0 To DataGridView500.Rows.Count - 1
                                wdApp_copyASD.Range("A" & K + 3).Value = DataGridView500.Item(0, K).Value
                                wdApp_copyASD.Range("B" & K + 3).Value = DataGridView500.Item(1, K).Value
                                If DataGridView500.Item(1, K).Style.BackColor = Color.Yellow Then
                                    wdApp_copyASD.Range("B" & K + 3).Font.Bold = True
                                End If
                                wdApp_copyASD.Range("C" & K + 3).Value = DataGridView500.Item(2, K).Value
                                wdApp_copyASD.Range("D" & K + 3).Value = DataGridView500.Item(9, K).Value

                                wdApp_copyASD.Range("E" & K + 3).Value = DataGridView500.Item(3, K).Value
                                wdApp_copyASD.Range("F" & K + 3).Value = DataGridView500.Item(4, K).Value

                                wdApp_copyASD.Range("G" & K + 3).Value = DataGridView500.Item(5, K).Value
                                wdApp_copyASD.Range("H" & K + 3).Value = DataGridView500.Item(6, K).Value
                                wdApp_copyASD.Range("I" & K + 3).Value = DataGridView500.Item(7, K).Value

                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            ' Grid columns from index 13 to the last go to sheet column R - 3, so
                            ' grid column 13 lands in column 10 (J), directly after the fixed
                            ' block A to I; the header text goes to row 1.
                            For R As Integer = 13 To DataGridView500.ColumnCount - 1
                                wdApp_copyASD.Cells(1, R - 3) = DataGridView500.Columns(R).HeaderText
                                For K As Integer = 0 To DataGridView500.Rows.Count - 1
                                    ' Values use the same row offset as the fixed block, so grid
                                    ' row K is written to sheet row K + 3.
                                    wdApp_copyASD.Cells((K + 3), R - 3) = DataGridView500(R, K).Value
                                Next
                            Next
                        Catch ex As Exception
                        End Try
                        ' Renaming happens after the fill and before SaveAs, so the saved workbook
                        ' carries the new sheet name.
                        wdApp_copyASD.Name = "Поопорная спецификация"
                        'здесь надо сохранять
                        Doc1.Saveas(SaveFileDialog1.FileName)
                        Doc1.Activate()
                        wdApp.Visible = True

                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Doc1.Close()
                        wdApp.Visible = True
                        If stop1 = 1 Then
                            wdApp.Quit()
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                    Try
                        wdApp.Visible = True
                    Catch ex2 As Exception
                    End Try
                End Try
            End If

        End If
        Try
            ' Runs on every path that reaches the end of the handler, including a cancelled save
            ' dialog; early Exit Sub returns skip it. Any exception from Abort, such as when no
            ' thread has been created yet, is caught and ignored.
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub
End Class
