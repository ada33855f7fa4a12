' Exports the grid on the active tab to PDF through Word automation. Tab index 1 sends the
' specification grid into the Спецификация.docx template, and any other tab sends the work-volume
' grid into the Ведомость объемов работ ВЛ.docx template. Each branch checks its grid and asks for
' confirmation. It then finds the template, attaches to Word or starts it, rewrites the document's
' first table and exports it to the path chosen in SaveFileDialog1. The template is closed
' unsaved, Word is quit only if this code started it, and thread1 is aborted on the way out
' through the Finish label.
Imports System.Data.SqlServerCe
Imports System.IO
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit, whether by Exit Try or GoTo Finish, ends at the Finish label, so thread1
    ''' is always aborted before the handler returns.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Try
            If TabControl1.SelectedIndex = 1 Then
                Dim WordApp As Object = New Object() 'Обьявляем приложение
                Dim aDoc As Object = New Object() 'Обьявляем документ
                Dim sFile As Object = New Object() 'Обьявляем нужный файл
                ' neNado becomes 1 only when CreateObject started a new Word instance, so Quit and
                ' CloseWordDoc leave an instance that the user already had open alone.
                Dim neNado As Integer = 0

                ' The check passes when either grid has rows, but only DataGridView5 fills the
                ' table. If DataGridView5 is empty, the kept template row is exported unchanged.
                If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Try
                End If
                ' A PVidSPEC value of 2 blocks PDF output for this specification type before Word
                ' is touched.
                If PVidSPEC = 2 Then
                    MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Try
                End If

                Dim a As String = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в PDF???"

                Dim c As MsgBoxResult = MsgBox(a, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation + TopMostMsg, "Сообщение")

                ' Only Yes continues. Every other button of the YesNoCancel box leaves through the
                ' outer Try.
                If c = MsgBoxResult.No Or c = MsgBoxResult.Cancel Or c = MsgBoxResult.Abort Or c = MsgBoxResult.Ignore Then
                    Exit Try
                End If

                Try
                    ' The template in the folder held by put takes priority. The copy under the
                    ' startup folder's Файлы subfolder is used only when the first is absent.
                    If File.Exists(put & "Спецификация.docx") Then
                        'Собственно, выполняем проверку наличия шаблона
                        'Если файл существует, то пробуем обьявить ПРИЛОЖЕНИЕ
                        Try
                            ' GetObject with no path attaches to a running Word and throws when
                            ' none is running. The catch then starts a new instance.
                            WordApp = GetObject(, "Word.Application")
                        Catch ex As Exception
                            'Если ошибка - то создаем его
                            WordApp = CreateObject("Word.Application")
                            neNado = 1
                        End Try
                        ' Any failure to open the template lands in the catch below and skips
                        ' straight to Finish, before the save dialog is shown.
                        aDoc = WordApp.Documents.Open(put & "Спецификация.docx")
                    ElseIf File.Exists(Application.StartupPath & "\Файлы\Спецификация.docx") Then
                        'Собственно, выполняем проверку наличия шаблона
                        'Если файл существует, то пробуем обьявить ПРИЛОЖЕНИЕ
                        Try
                            WordApp = GetObject(, "Word.Application")
                        Catch ex As Exception
                            'Если ошибка - то создаем его
                            WordApp = CreateObject("Word.Application")
                            neNado = 1
                        End Try
                        aDoc = WordApp.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.docx")
                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        GoTo Finish
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo Finish
                End Try

                ' Hiding Word also hides an instance the user already had open. Both the export
                ' path and the cancel path set Visible back to True.
                WordApp.Visible = False

                Try

                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        Try
                            ' The thread runs startForm while the table is filled and exported.
                            ' Failures to start it are ignored, and the export still goes ahead.
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch eere As Exception
                        End Try

                        Try
                            sFile = aDoc.Tables(1)

                            ' Rows are deleted from the last one back to row 2 so the indexes
                            ' still to be deleted do not shift. Only row 1 survives, and it
                            ' receives the first grid row.
                            For kiki = sFile.Rows.Count To 2 Step -1
                                sFile.Rows.Item(kiki).Delete()
                            Next
                        Catch ex As Exception
                        End Try

                        Try
                            ' Grid row lo goes to table row lo + 1, because Word rows are 1-based.
                            ' With 3 grid rows, row 1 is filled and row 2 is added, row 2 is
                            ' filled and row 3 is added, then row 3 is filled, giving exactly 3
                            ' rows.
                            For lo As Integer = 0 To DataGridView5.Rows.Count - 1 Step 1
                                sFile.Cell(lo + 1, 1).Range.Text = DataGridView5.Item(0, lo).Value
                                sFile.Cell(lo + 1, 2).Range.Text = DataGridView5.Item(1, lo).Value
                                sFile.Cell(lo + 1, 3).Range.Text = DataGridView5.Item(2, lo).Value
                                ' Table column 4 takes grid column 9, and table columns 5 to 9
                                ' take grid columns 3 to 7. Grid column 8 is not exported.
                                sFile.Cell(lo + 1, 4).Range.Text = DataGridView5.Item(9, lo).Value
                                sFile.Cell(lo + 1, 5).Range.Text = DataGridView5.Item(3, lo).Value
                                sFile.Cell(lo + 1, 6).Range.Text = DataGridView5.Item(4, lo).Value
                                sFile.Cell(lo + 1, 7).Range.Text = DataGridView5.Item(5, lo).Value
                                sFile.Cell(lo + 1, 8).Range.Text = DataGridView5.Item(6, lo).Value
                                sFile.Cell(lo + 1, 9).Range.Text = DataGridView5.Item(7, lo).Value
                                ' A row is appended only between filled rows, so no empty row is
                                ' left after the last one.
                                If lo <> DataGridView5.Rows.Count - 1 Then sFile.Rows.Add()
                            Next
                        Catch ex As Exception
                            MsgBox("Ошибка заполнения СПЕЦИФИКАЦИИ: " & ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            CloseWordDoc(aDoc, WordApp, neNado)
                            GoTo Finish
                        End Try


                        'Пробуем сохранить документ под указанным пользователем именем и открываем его для пользователя
                        aDoc.ExportAsFixedFormat(SaveFileDialog1.FileName, Word.WdExportFormat.wdExportFormatPDF, True)
                        'Закрываем файл и снимаем объекты с памяти
                        aDoc.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)

                        ' Visible is restored before Quit, which only matters for an attached
                        ' instance that stays open.
                        WordApp.Visible = True
                        If neNado = 1 Then
                            WordApp.Quit()
                        End If

                        Try
                            ' Exceptions from Abort are discarded here and again at Finish, where
                            ' Abort is called a second time.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try

                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")

                    Else
                        ' When the save dialog is cancelled, the template is closed without
                        ' saving, so its table is left as it was on disk.
                        aDoc.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                        WordApp.Visible = True
                        If neNado = 1 Then
                            WordApp.Quit()
                        End If
                    End If
                Catch ex As Exception
                    ' CloseWordDoc receives neNado so it can tell whether this code owns the Word
                    ' instance.
                    MsgBox("Ошибка сохранения СПЕЦИФИКАЦИИ: " & ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    CloseWordDoc(aDoc, WordApp, neNado)
                End Try

            Else

                Dim WordApp As Object = New Object() 'Обьявляем приложение
                Dim aDoc As Object = New Object() 'Обьявляем документ
                Dim sFile As Object = New Object() 'Обьявляем нужный файл
                Dim neNado As Integer = 0

                ' Unlike the specification branch, there is no PVidSPEC check here, and only
                ' DataGridView330 is required.
                If DataGridView330.RowCount = 0 Then
                    MsgBox("Заполните ведомость объемов работ!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    Exit Try
                End If

                Dim a As String = "Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в PDF???"

                Dim c As MsgBoxResult = MsgBox(a, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation + TopMostMsg, "Сообщение")

                If c = MsgBoxResult.No Or c = MsgBoxResult.Cancel Or c = MsgBoxResult.Abort Or c = MsgBoxResult.Ignore Then
                    Exit Try
                End If

                Try
                    ' The same template lookup order is used as for the specification: the put
                    ' folder first, then Файлы under the startup folder.
                    If File.Exists(put & "Ведомость объемов работ ВЛ.docx") Then
                        'Собственно, выполняем проверку наличия шаблона
                        'Если файл существует, то пробуем обьявить ПРИЛОЖЕНИЕ
                        Try
                            WordApp = GetObject(, "Word.Application")
                        Catch ex As Exception
                            'Если ошибка - то создаем его
                            WordApp = CreateObject("Word.Application")
                            neNado = 1
                        End Try
                        aDoc = WordApp.Documents.Open(put & "Ведомость объемов работ ВЛ.docx")
                    ElseIf File.Exists(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx") Then
                        'Собственно, выполняем проверку наличия шаблона
                        'Если файл существует, то пробуем обьявить ПРИЛОЖЕНИЕ
                        Try
                            WordApp = GetObject(, "Word.Application")
                        Catch ex As Exception
                            'Если ошибка - то создаем его
                            WordApp = CreateObject("Word.Application")
                            neNado = 1
                        End Try
                        aDoc = WordApp.Documents.Open(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx")
                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        GoTo Finish
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo Finish
                End Try

                ' Word stays hidden until the export finishes or the dialog is cancelled.
                WordApp.Visible = False

                Try

                    SaveFileDialog1.FileName = "Ведомость объемов работ"
                    SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        Try
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch eere As Exception
                        End Try

                        Try
                            sFile = aDoc.Tables(1)
                            ' Rows 1 and 2 of the table are kept, and data starts at row 3, so N
                            ' grid rows need N + 2 table rows. The loop adds N − R + 3 rows, where
                            ' R is the template's row count, giving N + 3 rows. For example, R = 4
                            ' and N = 5 add 4 rows, giving 8. When R − 2 is greater than N, no
                            ' rows are added.
                            For u = sFile.Rows.Count - 2 To DataGridView330.Rows.Count Step 1
                                sFile.Rows.Add()
                            Next
                        Catch ex As Exception
                        End Try

                        Try
                            For u As Integer = 0 To DataGridView330.Rows.Count - 1 Step 1
                                ' Grid row u goes to table row u + 3, just below the two rows that
                                ' are kept.
                                sFile.Cell(u + 3, 1).Range.Text = DataGridView330.Item(0, u).Value
                                sFile.Cell(u + 3, 2).Range.Text = DataGridView330.Item(1, u).Value
                                ' Alignment 0 left-aligns only column 2, after its text has been
                                ' set.
                                sFile.Cell(u + 3, 2).Range.ParagraphFormat.Alignment = 0 'Выравнивание по левому краю
                                ' Table columns 3 and 4 take grid columns 3 and 2 in that swapped
                                ' order.
                                sFile.Cell(u + 3, 3).Range.Text = DataGridView330.Item(3, u).Value
                                sFile.Cell(u + 3, 4).Range.Text = DataGridView330.Item(2, u).Value
                                sFile.Cell(u + 3, 5).Range.Text = DataGridView330.Item(4, u).Value
                            Next
                        Catch ex As Exception
                            MsgBox("Ошибка заполнения ведомости: " & ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                            CloseWordDoc(aDoc, WordApp, neNado)
                            GoTo Finish
                        End Try

                        Try
                            ' Trailing rows are deleted from the end down to row N + 3, leaving
                            ' exactly N + 2 rows. In the R = 4, N = 5 case only row 8 goes. With R
                            ' = 10 and N = 3, rows 10 to 6 go and 5 remain.
                            For k = sFile.Rows.Count To DataGridView330.Rows.Count + 3 Step -1
                                sFile.Rows.Item(k).Delete()
                            Next
                        Catch ex As Exception
                        End Try

                        'Пробуем сохранить документ под указанным пользователем именем и открываем его для пользователя
                        aDoc.ExportAsFixedFormat(SaveFileDialog1.FileName, Word.WdExportFormat.wdExportFormatPDF, True)
                        'Закрываем файл и снимаем объекты с памяти
                        aDoc.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)

                        WordApp.Visible = True
                        If neNado = 1 Then
                            WordApp.Quit()
                        End If

                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try

                        MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")

                    Else
                        ' On cancel, the template closes unsaved and a Word instance started here
                        ' is quit.
                        aDoc.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                        WordApp.Visible = True
                        If neNado = 1 Then
                            WordApp.Quit()
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Ошибка сохранения ведомости: " & ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    ' Any failure after the template opened, including in the export itself, ends
                    ' here. The document and Word are then passed to CloseWordDoc.
                    CloseWordDoc(aDoc, WordApp, neNado)
                End Try
            End If

        Catch ex As Exception
        End Try

Finish:
        Try
            ' This runs on every path, including the GoTo jumps from the nested Try blocks. Any
            ' exception from Abort is swallowed.
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub

End Class
