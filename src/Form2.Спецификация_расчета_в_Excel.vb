' Exports the specification grid to an Excel workbook built from a template, with the layout
' chosen by VidSPEC: values 1 and 2 read DataGridView13, and value 3 reads DataGridView130 and
' adds its extra columns. The click handler checks that the grid has rows, asks for confirmation,
' attaches to or starts Excel, and opens the template read-only. It then removes spare template
' rows, writes the grid cells and saves under a name picked in SaveFileDialog1. While the cells
' are written a second thread runs startForm, and it is aborted after the save and again at the
' handler's end. excelStarted is passed to SpecificationNotSaved so that a failed save quits Excel
' only when this handler launched it.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to label 1 instead of returning, so the closing Abort of thread1 runs
    ''' on all paths.
    ''' </summary>
    Private Sub ToolStripButton45_Click(sender As Object, e As EventArgs) Handles ToolStripButton45.Click
        Try
            ' Set to 1 only when CreateObject launched a new Excel. Every cleanup path quits Excel
            ' only in that case, so an Excel instance the user already had open stays running.
            Dim excelStarted As Integer = 0

            ' Types 1 and 2 both read DataGridView13. An empty grid shows an error and jumps to
            ' label 1 before Excel is touched.
            If VidSPEC = 1 Or VidSPEC = 2 Then
                If DataGridView13.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            End If


            ' Type 3 checks DataGridView130 instead, since that is the grid its branch exports.
            If VidSPEC = 3 Then
                If DataGridView130.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            End If


            Dim message, caption As String
            Dim buttons As MsgBoxStyle
            Dim result As MsgBoxResult

            ' Define message box text.
            message = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Excel???"
            buttons = MsgBoxStyle.YesNoCancel
            caption = "Сообщение"

            ' Display message.
            result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
            ' Only a Yes answer reaches the Excel steps. No, Cancel and the other listed results
            ' all end the handler at label 1.
            If result = vbNo Then
                GoTo 1
            ElseIf result = vbCancel Then
                GoTo 1
            ElseIf result = vbAbort Then
                GoTo 1
            ElseIf result = vbIgnore Then
                GoTo 1
            End If

            Dim oExcel As Object
            Dim oBook As Object
            Dim oSheet As Object


            ' The template next to put is preferred over the copy in the Файлы folder under the
            ' application path. If neither file exists, the user is told and nothing is opened.
            If VidSPEC = 1 Then

                Try
                    If System.IO.File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            ' GetObject attaches to an Excel that is already running. Only when
                            ' none is running is a new one created, and excelStarted = 1 records that this
                            ' method started it.
                            oExcel = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            oExcel = CreateObject("Excel.Application")
                            excelStarted = 1
                        End Try
                        ' The template is opened read-only, so the filled copy reaches disk only
                        ' through the SaveAs below.
                        oBook = oExcel.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)
                    Else

                        If System.IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then
                            Try
                                oExcel = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                oExcel = CreateObject("Excel.Application")
                                excelStarted = 1
                            End Try
                            oBook = oExcel.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If

                    End If


                Catch ex As Exception
                    ' A failure to attach to, create or open Excel or the workbook lands here.
                    ' Excel is quit only if this handler started it.
                    If excelStarted = 1 Then
                        oExcel.Quit()
                    End If
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End Try

                ' Excel stays hidden while the cells are written. It is shown again on save, on a
                ' cancelled dialog and on failure.
                oExcel.Visible = False
                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"
                    ' If the dialog is cancelled, the template is closed and no file is written.
                    If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                        Try
                            ' startForm runs on its own thread while the sheet fills. A failure to
                            ' start it is ignored, and the export goes on.
                            thread1 = New Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try


                        oSheet = oBook.Sheets(1)
                        ' Deletes row 4 once per step, and the rows below it move up each time.
                        ' The number of deletions is 397 minus the grid row count. With 10 grid
                        ' rows, i runs from 400 down to 14, which gives 387 deletions. With 397 or
                        ' more grid rows the loop body never runs.
                        For i = 400 To DataGridView13.Rows.Count + 4 Step -1
                            oSheet.Rows(4).Delete()
                        Next


                        ' An error on any cell stops the loop, and the rows written so far are
                        ' still saved below.
                        Try

                            ' Grid row rov goes to sheet row rov + 3, so grid row 0 fills sheet
                            ' row 3. Grid column 9 goes to column D and grid columns 3 to 7 fill E
                            ' to I. Grid column 8 is not written.
                            For rov = 0 To DataGridView13.Rows.Count - 1

                                oSheet.Range("A" & rov + 3).Value = DataGridView13(0, rov).Value
                                oSheet.Range("B" & rov + 3).Value = DataGridView13(1, rov).Value
                                ' A yellow background on the grid's column 1 cell makes the
                                ' matching column B cell bold.
                                If DataGridView13(1, rov).Style.BackColor = Color.Yellow Then
                                    oSheet.Range("B" & rov + 3).Font.Bold = True
                                End If

                                oSheet.Range("C" & rov + 3).Value = DataGridView13(2, rov).Value
                                oSheet.Range("D" & rov + 3).Value = DataGridView13(9, rov).Value
                                oSheet.Range("E" & rov + 3).Value = DataGridView13(3, rov).Value
                                oSheet.Range("F" & rov + 3).Value = DataGridView13(4, rov).Value
                                oSheet.Range("G" & rov + 3).Value = DataGridView13(5, rov).Value
                                oSheet.Range("H" & rov + 3).Value = DataGridView13(6, rov).Value
                                oSheet.Range("I" & rov + 3).Value = DataGridView13(7, rov).Value
                            Next

                        Catch ex As Exception

                        End Try

                        ' The workbook is written to the path the user chose. The template opened
                        ' read-only is left as it was on disk.
                        oBook.SaveAs(SaveFileDialog1.FileName)
                        oBook.Activate()
                        oExcel.Visible = True
                        Try
                            ' The thread is aborted after the save and before the success message.
                            ' The Try absorbs an Abort that throws.
                            thread1.Abort()
                        Catch ex As Exception

                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' Cancelled dialog: the template closes, Excel is made visible, and Excel
                        ' is quit only when this handler started it.
                        oBook.Close()
                        oExcel.Visible = True
                        If excelStarted = 1 Then
                            oExcel.Quit()
                        End If
                    End If
                Catch ex As Exception
                    ' Any error from the dialog onward ends here, including a failing SaveAs, and
                    ' cleanup goes through the shared helper.
                    SpecificationNotSaved(oBook, oExcel, excelStarted)
                End Try

            End If

            ' Type 2 follows the type 1 flow with a different default file name and one extra
            ' formatting rule.
            If VidSPEC = 2 Then
                Try
                    If System.IO.File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            oExcel = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            oExcel = CreateObject("Excel.Application")
                            excelStarted = 1
                        End Try
                        oBook = oExcel.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)
                    Else

                        If System.IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then
                            Try
                                oExcel = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                oExcel = CreateObject("Excel.Application")
                                excelStarted = 1
                            End Try
                            oBook = oExcel.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If

                    End If


                Catch ex As Exception
                    If excelStarted = 1 Then
                        oExcel.Quit()
                    End If
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End Try

                oExcel.Visible = False
                Try
                    SaveFileDialog1.FileName = "Спецификация поопорная"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                        Try
                            thread1 = New Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try


                        oSheet = oBook.Sheets(1)
                        ' This uses the same row trimming as type 1: 397 minus the grid row count
                        ' deletions of row 4.
                        For i = 400 To DataGridView13.Rows.Count + 4 Step -1
                            oSheet.Rows(4).Delete()
                        Next

                        Try

                            ' Column mapping and starting row match type 1: sheet row rov + 3, and
                            ' grid column 9 goes to D.
                            For rov = 0 To DataGridView13.Rows.Count - 1

                                oSheet.Range("A" & rov + 3).Value = DataGridView13(0, rov).Value
                                oSheet.Range("B" & rov + 3).Value = DataGridView13(1, rov).Value
                                If DataGridView13(1, rov).Style.BackColor = Color.Yellow Then
                                    oSheet.Range("B" & rov + 3).Font.Bold = True
                                End If

                                ' A green background on the grid's column 0 cell makes the name in
                                ' column B bold and underlined. This adds to the yellow rule
                                ' above.
                                If DataGridView13(0, rov).Style.BackColor = Color.Green Then
                                    oSheet.Range("B" & rov + 3).Font.Bold = True
                                    oSheet.Range("B" & rov + 3).Font.Underline = True
                                End If

                                oSheet.Range("C" & rov + 3).Value = DataGridView13(2, rov).Value
                                oSheet.Range("D" & rov + 3).Value = DataGridView13(9, rov).Value
                                oSheet.Range("E" & rov + 3).Value = DataGridView13(3, rov).Value
                                oSheet.Range("F" & rov + 3).Value = DataGridView13(4, rov).Value
                                oSheet.Range("G" & rov + 3).Value = DataGridView13(5, rov).Value
                                oSheet.Range("H" & rov + 3).Value = DataGridView13(6, rov).Value
                                oSheet.Range("I" & rov + 3).Value = DataGridView13(7, rov).Value
                            Next

                        Catch ex As Exception

                        End Try

                        ' The sheet keeps its template name for type 2. Only type 3 renames it
                        ' before saving.
                        oBook.SaveAs(SaveFileDialog1.FileName)
                        oBook.Activate()
                        oExcel.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception

                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        oBook.Close()
                        oExcel.Visible = True
                        If excelStarted = 1 Then
                            oExcel.Quit()
                        End If
                    End If
                Catch ex As Exception
                    ' The cleanup matches type 1. The workbook is closed unsaved, and Excel quits
                    ' only if this handler started it.
                    SpecificationNotSaved(oBook, oExcel, excelStarted)
                End Try
            End If


            ' Type 3 repeats the type 2 flow on DataGridView130, without the green rule, and also
            ' copies its columns from 13 onward.
            If VidSPEC = 3 Then
                Try
                    If System.IO.File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            oExcel = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            oExcel = CreateObject("Excel.Application")
                            excelStarted = 1
                        End Try
                        oBook = oExcel.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)
                    Else

                        If System.IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then
                            Try
                                oExcel = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                oExcel = CreateObject("Excel.Application")
                                excelStarted = 1
                            End Try
                            oBook = oExcel.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If

                    End If


                Catch ex As Exception
                    If excelStarted = 1 Then
                        oExcel.Quit()
                    End If
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End Try

                oExcel.Visible = False
                Try
                    SaveFileDialog1.FileName = "Спецификация поопорная"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                        Try
                            thread1 = New Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try


                        oSheet = oBook.Sheets(1)
                        ' The row trimming follows DataGridView130's row count here, so the
                        ' remaining row space fits that grid.
                        For i = 400 To DataGridView130.Rows.Count + 4 Step -1
                            oSheet.Rows(4).Delete()
                        Next


                        Try

                            ' The first nine sheet columns use the same mapping as types 1 and 2,
                            ' including grid column 9 going to D.
                            For rov = 0 To DataGridView130.Rows.Count - 1

                                oSheet.Range("A" & rov + 3).Value = DataGridView130(0, rov).Value
                                oSheet.Range("B" & rov + 3).Value = DataGridView130(1, rov).Value
                                If DataGridView130(1, rov).Style.BackColor = Color.Yellow Then
                                    oSheet.Range("B" & rov + 3).Font.Bold = True
                                End If

                                oSheet.Range("C" & rov + 3).Value = DataGridView130(2, rov).Value
                                oSheet.Range("D" & rov + 3).Value = DataGridView130(9, rov).Value
                                oSheet.Range("E" & rov + 3).Value = DataGridView130(3, rov).Value
                                oSheet.Range("F" & rov + 3).Value = DataGridView130(4, rov).Value
                                oSheet.Range("G" & rov + 3).Value = DataGridView130(5, rov).Value
                                oSheet.Range("H" & rov + 3).Value = DataGridView130(6, rov).Value
                                oSheet.Range("I" & rov + 3).Value = DataGridView130(7, rov).Value
                            Next

                        Catch ex As Exception

                        End Try



                        ' This runs in a separate Try, so a failure in the first block does not
                        ' stop the extra columns.
                        Try
                            ' Grid column a goes to sheet column a - 3, with its header in row 1
                            ' and its values from row 3 down. For example, grid column 13 goes to
                            ' column 10 (J) and grid column 14 to K. A grid with 13 or fewer
                            ' columns skips this loop.
                            For a = 13 To DataGridView130.ColumnCount - 1

                                oSheet.Cells(1, a - 3) = DataGridView130.Columns(a).HeaderText

                                For b = 0 To DataGridView130.Rows.Count - 1
                                    ' The row offset of 3 matches the fixed columns, so each extra
                                    ' value stays on the same sheet row as its specification line.
                                    oSheet.Cells(b + 3, a - 3) = DataGridView130(a, b).Value
                                Next
                            Next

                        Catch ex As Exception

                        End Try


                        ' The sheet is renamed before SaveAs, so the saved file carries the new
                        ' sheet name.
                        oSheet.Name = "Поопорная спецификация"
                        ' Any exception from SaveAs reaches the Catch below, which discards the
                        ' workbook through SpecificationNotSaved.
                        oBook.SaveAs(SaveFileDialog1.FileName)
                        oBook.Activate()
                        oExcel.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception

                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        oBook.Close()
                        oExcel.Visible = True
                        If excelStarted = 1 Then
                            oExcel.Quit()
                        End If
                    End If
                Catch ex As Exception
                    SpecificationNotSaved(oBook, oExcel, excelStarted)
                End Try


            End If


        Catch ex As Exception

        End Try
1:

        ' Every path reaches this label, including the empty-grid, declined and missing-template
        ' exits and errors swallowed by the outer Catch. The Abort is wrapped because thread1 may
        ' be Nothing or may have already ended.
        Try
            thread1.Abort()
        Catch ex As Exception

        End Try
    End Sub

    ' A failed save: the status thread stops, the workbook closes unsaved, Excel shows again and is
    ' quit when this export started it (excelStarted = 1), and the user is told.
    Private Sub SpecificationNotSaved(oBook As Object, oExcel As Object, excelStarted As Integer)
        Try
            ' The Try is needed because the failure may come before thread1 was started in this
            ' call, so thread1 can be Nothing or may have already ended.
            thread1.Abort()
        Catch ex As Exception

        End Try
        ' Close(False) discards the unsaved changes without Excel asking whether to save them.
        oBook.Close(False)
        oExcel.Visible = True
        ' Only an Excel instance created by the handler is quit. An instance that was already
        ' running stays open and visible.
        If excelStarted = 1 Then
            oExcel.Quit()
        End If
        MsgBox("Программа не может СОХРАНИТЬ СПЕЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
    End Sub
End Class
