' Exports one of two Word-template reports to PDF, and the selected tab decides which: tab index 1
' fills a specification table from DataGridView5, and any other tab fills a work-volumes table
' from DataGridView330. Each branch checks its grid, asks for confirmation, and opens a template
' .docx through late-bound Word. It prefers the copy under put and falls back to the Файлы folder
' beside the executable. Grid cells are written into the template's first table, exported with
' ExportAsFixedFormat, and the document is closed unsaved so the template file is left unchanged.
' A per-branch starexcel flag marks a Word instance created here, so that only such an instance is
' quit, while the shared field thread1 runs startForm during the export and is aborted afterwards.
Imports System
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe
Imports System.Management
Imports System.Threading
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports pic = DocumentFormat.OpenXml.Drawing.Pictures
Imports V = DocumentFormat.OpenXml.Vml
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports iTextSharp.text.exceptions
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.DataTable
Imports System.ComponentModel.TypeDescriptor

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps by GoTo to the branch's label (Saidsohr or SaidVOR), so control
    ''' always reaches the final thread1.Abort at the end of the handler.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        ' Any exception that escapes the inner handlers is caught here and dropped without a
        ' message.
        Try
            If TabControl1.SelectedIndex = 1 Then
                Dim wordsheetC5 As New Object, wordappC5 As New Object, wordbookC5 As New Object ' Объявляем переменные, используемы для работы VBA-кода
                Dim starexcelC5 As Integer = 0      ' признак того, запущен-ли WORD
                Dim inC5
                Dim iiC5adv As Integer
                ' Because the test uses And, the export is refused only when both grids are empty;
                ' if DataGridView500 has rows but DataGridView5 has none, the fill loop below runs
                ' zero times.
                If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Saidsohr ' выходим из сохранения в ВОРД
                End If
                ' When PVidSPEC equals 2, this branch stops before Word is opened at all.
                If PVidSPEC = 2 Then
                    MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Saidsohr ' выходим из сохранения в ВОРД
                End If
                Dim otvet = MsgBox("Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в PDF???", vbYesNoCancel + vbExclamation + TopMostMsg, "Сообщение") ' защита от дурака
                ' Any answer other than Yes leaves through Saidsohr with nothing opened yet.
                If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then GoTo Saidsohr ' защита от дурака: выходим, если передумали сохраняться
                Try
                    ' A template under put takes precedence over the default copy shipped in the
                    ' Файлы folder.
                    If System.IO.File.Exists(put + "Спецификация.docx") = True Then
                        Try
                            ' GetObject with no path attaches to a Word instance that is already
                            ' running and throws when none exists; the catch then starts a new one
                            ' and sets starexcelC5 to 1 so that only this instance is quit later.
                            wordappC5 = GetObject(, "Word.Application")
                        Catch ex As Exception
                            wordappC5 = CreateObject("Word.Application")
                            starexcelC5 = 1
                        End Try
                        wordbookC5 = wordappC5.Documents.Open(put + "Спецификация.docx") ' Открыть документ (файл)
                    Else
                        If System.IO.File.Exists(Application.StartupPath + "\Файлы\Спецификация.docx") Then
                            Try
                                wordappC5 = GetObject(, "Word.Application")
                            Catch ex As Exception
                                wordappC5 = CreateObject("Word.Application")
                                starexcelC5 = 1
                            End Try
                            wordbookC5 = wordappC5.Documents.Open(Application.StartupPath + "\Файлы\Спецификация.docx") ' Открыть документ (файл)
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Saidsohr ' выходим из сохранения в ВОРД
                        End If
                    End If
                Catch ex As Exception
                    ' This also catches failures from Documents.Open, for example a template that
                    ' Word cannot open.
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Saidsohr ' выходим из сохранения в ВОРД
                End Try
                ' This hides the whole Word application, including an instance that was already
                ' running; every normal exit sets Visible back to True.
                wordappC5.Visible = False       ' Отображать открываемый файл не надо
                '''формируем верхнюю часть таблицы===========================================================================================================================================
                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
                    ' If the user cancels the save dialog, the template is closed unsaved and Word
                    ' is shown again, without the helper thread ever starting.
                    If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                        Try
                            ' thread1 is started only after a target file is chosen; if starting
                            ' it fails, the error is ignored and the export continues.
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        Try
                            wordsheetC5 = wordbookC5.Tables(1) ' Получить ссылку на первую таблицу
                            ' Rows are deleted from the bottom up to row 2, leaving only the
                            ' first row, which the fill loop below writes into first.
                            For inC5 = wordsheetC5.Rows.Count To 2 Step -1
                                wordsheetC5.Rows.Item(inC5).Delete()
                            Next
                        Catch ex As Exception            ' защита от дурака
                        End Try
                        Try
                            ' Grid row i goes to table row i+1. Grid columns 0–2 fill table
                            ' columns 1–3, grid column 9 fills column 4, and grid columns 3–7 fill
                            ' columns 5–9.
                            For iiC5adv = 0 To DataGridView5.Rows.Count - 1
                                wordsheetC5.Cell(iiC5adv + 1, 1).Range.Text = DataGridView5.Item(0, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 2).Range.Text = DataGridView5.Item(1, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 3).Range.Text = DataGridView5.Item(2, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 4).Range.Text = DataGridView5.Item(9, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 5).Range.Text = DataGridView5.Item(3, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 6).Range.Text = DataGridView5.Item(4, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 7).Range.Text = DataGridView5.Item(5, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 8).Range.Text = DataGridView5.Item(6, iiC5adv).Value
                                wordsheetC5.Cell(iiC5adv + 1, 9).Range.Text = DataGridView5.Item(7, iiC5adv).Value
                                ' A row is appended after every grid row except the last, so the
                                ' table ends with exactly as many rows as the grid; for 3 grid
                                ' rows the sequence is write 1, add, write 2, add, write 3, giving
                                ' 3 rows.
                                If iiC5adv <> DataGridView5.Rows.Count - 1 Then wordsheetC5.Rows.Add
                            Next
                        Catch ex As Exception
                            MsgBox("Ошибка заполнения СПЕЦИФИКАЦИИ: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            ' The document is closed and Word possibly quit before jumping out;
                            ' thread1 is left to the final Abort after the branch.
                            CloseWordDoc(wordbookC5, wordappC5, starexcelC5)
                            GoTo Saidsohr
                        End Try
                        ' The third argument is OpenAfterExport, so the new PDF is opened in the
                        ' default viewer, which is what the following message tells the user.
                        wordbookC5.ExportAsFixedFormat(SaveFileDialog1.FileName, Word.WdExportFormat.wdExportFormatPDF, True)
                        ' Closing with wdDoNotSaveChanges discards the filled rows, so the next
                        ' run starts again from the unmodified template.
                        wordbookC5.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                        wordappC5.Visible = True        ' Показать WORD
                        ' A Word instance the user already had open stays running, only made
                        ' visible again.
                        If starexcelC5 = 1 Then wordappC5.Quit ' Закрыть WORD
                        Try
                            ' The helper thread is stopped before the modal success message is
                            ' shown.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        wordbookC5.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                        wordappC5.Visible = True        ' Показать WORD
                        If starexcelC5 = 1 Then wordappC5.Quit ' Закрыть WORD
                    End If
                Catch ex As Exception
                    MsgBox("Ошибка сохранения СПЕЦИФИКАЦИИ: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    ' Any failure during the dialog, export or close ends here; CloseWordDoc gets
                    ' the starexcel flag so it can tell whether Word was created here.
                    CloseWordDoc(wordbookC5, wordappC5, starexcelC5)
                End Try
Saidsohr:       ' метка, на которую выходим, если не надо сохраняться
            Else
                '''ОБЪЁМЫ РАБОТ
                ''''''''''шаблон (завод)====================================================================================================================
                Dim wordappWVR As New Object, wordbookWVR As New Object, wordsheetWVR As New Object ' Объявляем переменные, используемы для работы VBA-кода
                Dim starexcelWVR As Integer = 0      ' признак того, запущен-ли WORD
                Dim iiWVR, inWVR
                ' Only DataGridView330 is checked; an empty grid stops this branch before Word is
                ' opened.
                If DataGridView330.RowCount = 0 Then
                    MsgBox("Заполните ведомость объемов работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo SaidVOR ' выходим из сохранения в ВОРД
                End If
                Dim OKWVR = MsgBox("Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в PDF???", vbYesNoCancel + vbExclamation + TopMostMsg, "Сообщение") ' защита от дурака
                ' As in the specification branch, anything but Yes exits without touching Word.
                If OKWVR = vbNo Or OKWVR = vbCancel Or OKWVR = vbAbort Or OKWVR = vbIgnore Then GoTo SaidVOR ' защита от дурака: выходим, если передумали сохраняться
                Try
                    ' Same lookup order as the specification branch, with the work-volumes
                    ' template name: put first, then the Файлы folder.
                    If System.IO.File.Exists(put + "Ведомость объемов работ ВЛ.docx") = True Then
                        Try
                            wordappWVR = GetObject(, "Word.Application")
                        Catch ex As Exception
                            wordappWVR = CreateObject("Word.Application")
                            starexcelWVR = 1
                        End Try
                        wordbookWVR = wordappWVR.Documents.Open(put + "Ведомость объемов работ ВЛ.docx") ' Открыть документ (файл)
                    Else
                        If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость объемов работ ВЛ.docx") Then
                            Try
                                wordappWVR = GetObject(, "Word.Application")
                            Catch ex As Exception
                                wordappWVR = CreateObject("Word.Application")
                                starexcelWVR = 1
                            End Try
                            wordbookWVR = wordappWVR.Documents.Open(Application.StartupPath + "\Файлы\Ведомость объемов работ ВЛ.docx") ' Открыть документ (файл)
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo SaidVOR ' выходим из сохранения в ВОРД
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo SaidVOR ' выходим из сохранения в ВОРД
                End Try
                ' Hides the Word application until the export finishes or fails.
                wordappWVR.Visible = False       ' Отображать открываемый файл не надо
                '''формируем верхнюю часть таблицы===========================================================================================================================================
                Try
                    SaveFileDialog1.FileName = "Ведомость объемов работ"
                    SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                        Try
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        Try
                            ' The table's first two rows are treated as headers; data starts at
                            ' table row 3.
                            wordsheetWVR = wordbookWVR.Tables(1) ' Получить ссылку на первую таблицу
                            ' This grows the table to at least grid count + 3 rows. With a 5-row
                            ' template and 4 grid rows, the loop runs for 3 and 4, adding 2 rows
                            ' for a total of 7. If the template already has more rows, the loop
                            ' does not run.
                            For iiWVR = wordsheetWVR.Rows.Count - 2 To DataGridView330.Rows.Count
                                wordsheetWVR.Rows.Add
                            Next
                        Catch ex As Exception            ' защита от дурака
                        End Try
                        Try
                            ' Grid row i goes to table row i+3. Grid columns 0 and 1 fill table
                            ' columns 1 and 2, grid column 3 fills column 3, grid column 2 fills
                            ' column 4, and grid column 4 fills column 5.
                            For iiWVRadv As Integer = 0 To DataGridView330.Rows.Count - 1
                                wordsheetWVR.Cell(iiWVRadv + 3, 1).Range.Text = DataGridView330.Item(0, iiWVRadv).Value
                                wordsheetWVR.Cell(iiWVRadv + 3, 2).Range.Text = DataGridView330.Item(1, iiWVRadv).Value
                                ' A value of 0 is Word's left paragraph alignment, applied to
                                ' column 2 only.
                                wordsheetWVR.Cell(iiWVRadv + 3, 2).Range.ParagraphFormat.Alignment = 0
                                wordsheetWVR.Cell(iiWVRadv + 3, 3).Range.Text = DataGridView330.Item(3, iiWVRadv).Value
                                wordsheetWVR.Cell(iiWVRadv + 3, 4).Range.Text = DataGridView330.Item(2, iiWVRadv).Value
                                wordsheetWVR.Cell(iiWVRadv + 3, 5).Range.Text = DataGridView330.Item(4, iiWVRadv).Value
                            Next
                        Catch ex As Exception
                            MsgBox("Ошибка заполнения ведомости: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            ' On a fill error the document is closed unsaved and the branch exits
                            ' through SaidVOR.
                            CloseWordDoc(wordbookWVR, wordappWVR, starexcelWVR)
                            GoTo SaidVOR
                        End Try
                        '' ''удаляем лишние строки
                        Try
                            ' Rows are deleted from the bottom up to grid count + 3, so the table
                            ' keeps 2 header rows plus exactly one row per grid row. In the 7-row
                            ' example with 4 grid rows, only row 7 is removed, leaving 6. Deleting
                            ' bottom-up keeps the remaining row indexes valid.
                            For inWVR = wordsheetWVR.Rows.Count To DataGridView330.Rows.Count + 3 Step -1
                                wordsheetWVR.Rows.Item(inWVR).Delete()
                            Next
                        Catch ex As Exception
                        End Try

                        ' The PDF goes to the path from the save dialog and opens after export, as
                        ' in the specification branch.
                        wordbookWVR.ExportAsFixedFormat(SaveFileDialog1.FileName, Word.WdExportFormat.wdExportFormatPDF, True)
                        ' The filled table is discarded on close, so the template on disk keeps
                        ' its original rows.
                        wordbookWVR.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                        wordappWVR.Visible = True        ' Показать WORD
                        ' Only a Word instance created in this branch is quit.
                        If starexcelWVR = 1 Then wordappWVR.Quit ' Закрыть WORD
                        Try
                            ' The helper thread is aborted before the modal message appears.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        wordbookWVR.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                        wordappWVR.Visible = True        ' Показать WORD
                        If starexcelWVR = 1 Then wordappWVR.Quit ' Закрыть WORD
                    End If
                Catch ex As Exception
                    MsgBox("Ошибка сохранения ведомости: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    ' Any failure in the dialog, export or close lands here, and CloseWordDoc
                    ' receives the flag for whether Word was created here.
                    CloseWordDoc(wordbookWVR, wordappWVR, starexcelWVR)
                End Try
SaidVOR:       ' метка, на которую выходим, если не надо сохраняться
            End If     ' конец условия в зависимости от ведомости
        Catch
        End Try
        ' This runs on every path, including early exits, so a helper thread left running by an
        ' error jump is still aborted; errors from Abort are ignored.
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub


End Class
