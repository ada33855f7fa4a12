' Exports one of two form grids into a Word document built from a .docx template: the
' specification grid when the second tab is selected, and the work-volume grid otherwise. Each
' branch checks its grid and asks for confirmation. It then opens the template from the project
' folder in Me.put or from the Файлы folder under the program directory, attaching to a running
' Word or starting one. It fills the template's first table, saves the copy under the name chosen
' in SaveFileDialog1 and leaves Word visible. thread1 runs startForm while the table is filled and
' is aborted at the Konec label, which every path reaches.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The branch depends on TabControl1.SelectedIndex. Errors not handled inside are swallowed by
    ''' the outer Catch, after which execution still falls through to Konec.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click 'Word СПЕЦИФИКАЦИЯ
        Try

            If TabControl1.SelectedIndex = 1 Then

                Dim app, doc, t As New Object
                Dim iii
                Dim Rsp As Microsoft.VisualBasic.MsgBoxResult
                ' Set to 1 only when CreateObject starts a new Word here. It stays 0 when
                ' GetObject attaches to a running instance, so the Quit calls in this method skip
                ' a Word that was already open.
                Dim proverkaopened As Integer
                proverkaopened = 0
                ' The export stops only when both grids are empty. If just DataGridView500 has
                ' rows, it goes on, although only DataGridView5 is written into the table.
                If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
                ' A PVidSPEC value of 2 is refused before any Word work starts.
                If PVidSPEC = 2 Then
                    MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
                Rsp = MsgBox("Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Word???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                ' With YesNoCancel, only Yes carries on; the Abort and Ignore tests cover results
                ' this dialog style does not return.
                If Rsp = MsgBoxResult.No Or Rsp = MsgBoxResult.Cancel Or Rsp = MsgBoxResult.Abort Or Rsp = MsgBoxResult.Ignore Then GoTo Konec ' quit if cancel pressed
                Try
                    ' A template in the project folder takes priority over the default one under
                    ' Файлы. Me.put is concatenated directly with the name, so it must already end
                    ' with a path separator.
                    If System.IO.File.Exists(Me.put + "Спецификация" + ".docx") Then
                        Try
                            ' GetObject without a path reuses a running Word and throws when none
                            ' is running, which is the cue to create one and set the flag.
                            app = GetObject(, "Word.Application")
                        Catch ex As Exception
                            app = CreateObject("Word.Application")
                            proverkaopened = 1
                        End Try
                        doc = app.Documents.Open(Me.put + "Спецификация" + ".docx")
                    Else
                        If System.IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.docx") Then
                            Try
                                app = GetObject(, "Word.Application")
                            Catch ex As Exception
                                app = CreateObject("Word.Application")
                                proverkaopened = 1
                            End Try
                            doc = app.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Konec

                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Try
                        ' The inner Try keeps a failing Quit, for instance when app never received
                        ' a Word object, from escaping this handler.
                        If proverkaopened = 1 Then app.Quit()
                    Catch : End Try
                    GoTo Konec
                End Try
                ' Word stays hidden while the table is rebuilt and is shown again only after
                ' saving or cancelling.
                app.Visible = False

                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = DialogResult.OK Then

                        Try
                            ' A failure to start the thread is ignored; the later Abort calls then
                            ' fail silently inside their own Try blocks.
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try

                        Try
                            t = doc.Tables(1)
                            ' The For bound is fixed at the starting row count. Resetting iii to 1
                            ' means Next raises it to 2, so row 1 is deleted first and then row 2
                            ' repeatedly, until Rows.Item(2) throws and the empty Catch ends the
                            ' loop. For example, 5 rows give deletions of row 1 and then row 2
                            ' three times, leaving one row.
                            For iii = 1 To t.Rows.Count
                                t.Rows.Item(iii).Delete()
                                iii = 1
                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            ' The single remaining row becomes row 1, and grid row i goes to table
                            ' row i+1. A row is appended for every grid row but the last, so the
                            ' table ends with as many rows as the grid. A failing cell stops the
                            ' filling there, but the document is still saved.
                            For i = 0 To DataGridView5.Rows.Count - 1
                                t.Cell(i + 1, 1).Range.Text = DataGridView5.Item(0, i).Value
                                t.Cell(i + 1, 2).Range.Text = DataGridView5.Item(1, i).Value
                                t.Cell(i + 1, 3).Range.Text = DataGridView5.Item(2, i).Value
                                ' Grid column 9 lands in table column 4, while grid columns 3 to 7
                                ' fill table columns 5 to 9 in order.
                                t.Cell(i + 1, 4).Range.Text = DataGridView5.Item(9, i).Value
                                t.Cell(i + 1, 5).Range.Text = DataGridView5.Item(3, i).Value
                                t.Cell(i + 1, 6).Range.Text = DataGridView5.Item(4, i).Value
                                t.Cell(i + 1, 7).Range.Text = DataGridView5.Item(5, i).Value
                                t.Cell(i + 1, 8).Range.Text = DataGridView5.Item(6, i).Value
                                t.Cell(i + 1, 9).Range.Text = DataGridView5.Item(7, i).Value

                                If i <> DataGridView5.Rows.Count - 1 Then t.Rows.Add()
                            Next
                        Catch ex As Exception

                        End Try

                        ' Only the filled copy is written, to the dialog's path; the template is
                        ' never saved, so it stays unchanged on disk.
                        doc.SaveAs(SaveFileDialog1.FileName)
                        doc.Activate()

                        app.Visible = True
                        Try
                            thread1.Abort()
                        Catch exthr As Exception

                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                    Else 'если нажали отмена
                        ' Nothing has been filled yet, so the template is just closed. Word is
                        ' made visible again because it was hidden above, and it is quit only if
                        ' it was started here.
                        doc.Close()
                        app.Visible = True
                        If proverkaopened = 1 Then app.Quit()
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может СОХРАНИТЬ документ!!!" & vbCrLf & ex.Message,
                           MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    ' Cleanup after a failure while filling or saving goes to CloseWordDoc,
                    ' together with the same flag.
                    CloseWordDoc(doc, app, proverkaopened)
                End Try

            Else 'объёмы

                Dim app, doc, t As New Object
                Dim iii
                Dim Rsp As Microsoft.VisualBasic.MsgBoxResult
                Dim proverkaopened As Integer
                proverkaopened = 0
                ' This branch mirrors the one above with its own grid and template, but has no
                ' PVidSPEC check.
                If DataGridView330.RowCount = 0 Then
                    MsgBox("Заполните ведомость объемов работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If

                Rsp = MsgBox("Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в Word???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                If Rsp = MsgBoxResult.No Or Rsp = MsgBoxResult.Cancel Or Rsp = MsgBoxResult.Abort Or Rsp = MsgBoxResult.Ignore Then GoTo Konec ' quit if cancel pressed
                Try
                    If System.IO.File.Exists(Me.put + "Ведомость объемов работ ВЛ" + ".docx") Then
                        Try
                            app = GetObject(, "Word.Application")
                        Catch ex As Exception
                            app = CreateObject("Word.Application")
                            proverkaopened = 1
                        End Try
                        doc = app.Documents.Open(Me.put + "Ведомость объемов работ ВЛ" + ".docx")
                    Else
                        If System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx") Then
                            Try
                                app = GetObject(, "Word.Application")
                            Catch ex As Exception
                                app = CreateObject("Word.Application")
                                proverkaopened = 1
                            End Try
                            doc = app.Documents.Open(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Konec

                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Try
                        If proverkaopened = 1 Then app.Quit()
                    Catch : End Try
                    GoTo Konec
                End Try

                app.Visible = False

                Try
                    SaveFileDialog1.FileName = "Ведомость объемов работ"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = DialogResult.OK Then


                        Try
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try

                        Try
                            t = doc.Tables(1)

                            ' Data rows start at row 3, below two header rows. The loop adds
                            ' grid−(rows−2)+1 rows, bringing the table to grid+3 rows, one spare.
                            ' For example, a 3-row template and 4 grid rows give iii from 1 to 4,
                            ' four rows added and 7 in total. When the template already has grid+3
                            ' rows or more, nothing is added.
                            For iii = t.Rows.Count - 2 To DataGridView330.Rows.Count

                                t.Rows.Add()

                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            For i = 0 To DataGridView330.Rows.Count - 1
                                ' Grid row i goes to table row i+3. The unit from grid column 3
                                ' precedes the quantity from grid column 2 in table columns 3 and
                                ' 4.
                                t.Cell(i + 3, 1).Range.Text = DataGridView330.Item(0, i).Value 'Номер п/п
                                t.Cell(i + 3, 2).Range.Text = DataGridView330.Item(1, i).Value 'Наименование работ
                                ' Word's alignment value 0 is left alignment, so work names are
                                ' left-aligned whatever the template cell says.
                                t.Cell(i + 3, 2).Range.ParagraphFormat.Alignment = 0
                                t.Cell(i + 3, 3).Range.Text = DataGridView330.Item(3, i).Value 'Ед. изм. 
                                t.Cell(i + 3, 4).Range.Text = DataGridView330.Item(2, i).Value 'Кол-во
                                t.Cell(i + 3, 5).Range.Text = DataGridView330.Item(4, i).Value 'Примечание

                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            ' This deletes from the last row down to row grid+3, leaving grid+2
                            ' rows: the headers plus the data. Continuing the example, it deletes
                            ' row 7 and leaves 6 rows. A 10-row template with 4 grid rows loses
                            ' rows 10 to 7. Going downward keeps the indexes of rows still to
                            ' delete valid.
                            For iii = t.Rows.Count To DataGridView330.Rows.Count + 3 Step -1 'удаляем лишние строки
                                t.Rows.Item(iii).Delete()
                            Next
                        Catch ex As Exception

                        End Try


                        doc.SaveAs(SaveFileDialog1.FileName)
                        doc.Activate()
                        app.Visible = True
                        Try
                            ' This stops thread1 before the success message; Konec aborts it
                            ' again, and its Try absorbs that.
                            thread1.Abort()
                        Catch exthr As Exception

                        End Try
                        MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                    Else 'если нажали отмена
                        doc.Close()
                        app.Visible = True
                        If proverkaopened = 1 Then app.Quit()
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может СОХРАНИТЬ документ!!!" & vbCrLf & ex.Message,
                           MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    CloseWordDoc(doc, app, proverkaopened)
                End Try

            End If
        Catch ex As Exception

        End Try

' Reached by every GoTo, by normal completion and after the outer Catch. Abort is wrapped because
' thread1 may not have been created or started on the path taken.
Konec:
        Try
            thread1.Abort()
        Catch exthr As Exception

        End Try
    End Sub

End Class
