' Exports the form's grid data into the first table of a Word template and saves it under a name
' the user picks, with the branch chosen by the selected tab. On tab index 1 the specification
' grid fills the specification template; on any other tab the work-volume grid fills the
' work-volume template. Both branches run in the same order: validate the grid, confirm, locate
' the template, attach to a running Word or start one, hide it, ask for a file name, start thread1
' on startForm, fill the table, save, show Word and abort thread1. A flag records whether Word was
' started here, and Word is quit after an open failure or a cancelled save only in that case.
' Every exit, including errors swallowed by the outer Try, ends at ERR55, which aborts thread1.
Imports System.ComponentModel, System.Data.OleDb, System.Runtime.InteropServices.Marshal, System.Runtime.InteropServices, System.IO, System.Data.SqlServerCe
Imports System.Threading
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        Try
            ' Index 1 selects the specification export; every other tab index falls through to the
            ' work-volume export in the Else branch.
            If TabControl1.SelectedIndex = 1 Then
                Dim objAppWord As New Object, objWorkBookWord As New Object, objTable As New Object

                Dim i
                ' Set to 1 only when no running Word could be attached and a new instance was
                ' created here; it decides whether Word is quit after an open failure or a cancel,
                ' and it is handed to CloseWordDoc.
                Dim CriticalErr As Integer
                CriticalErr = 0
                ' Проверяем получится ли рассчет
                If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                    ' Reached only when both grids are empty; if DataGridView500 has rows but
                    ' DataGridView5 has none the check passes, yet the fill loop below reads only
                    ' DataGridView5 and so writes nothing.
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ERR55
                ElseIf PVidSPEC = 2 Then
                    ' A PVidSPEC of 2 blocks the Word export whatever the grids contain.
                    MsgBox("Поопорную спецификацию можно сохранить " +
                           "только в DWG или Excel!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ERR55
                End If
                '-----------------------------------------------------------------------------------
                Dim MSG4 As String, Style As MsgBoxStyle, Title As String, Response As MsgBoxResult
                MSG4 = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Word???"    ' Define message.
                Style = vbYesNoCancel ' Define buttons.
                Title = "Сообщение"    ' Define title.
                ' Display message.
                Response = MsgBox(MSG4, Style + vbQuestion + TopMostMsg, Title)
                ' With Yes/No/Cancel buttons only Yes reaches the Else branch; every other listed
                ' result jumps to ERR55.
                If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
                    GoTo ERR55
                Else
                    Try
                        ' The template in the put folder takes priority; the copy under the
                        ' program's Файлы folder is opened only when that file does not exist.
                        If IO.File.Exists(put & "Спецификация.docx") = True Then
                            'Create new instance of Word
                            Try
                                ' GetObject without a path attaches to an already running Word and
                                ' throws when none is running, which routes control into the Catch
                                ' that creates a new instance and marks it as started here.
                                objAppWord = GetObject(, "Word.Application")
                            Catch es As Exception
                                objAppWord = CreateObject("Word.Application")
                                CriticalErr = 1
                            End Try
                            objWorkBookWord = objAppWord.Documents.Open(put & "Спецификация.docx")
                        Else
                            If IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.docx") = True Then
                                'Create new instance of Word
                                Try
                                    objAppWord = GetObject(, "Word.Application")
                                Catch es As Exception
                                    objAppWord = CreateObject("Word.Application")
                                    CriticalErr = 1
                                End Try
                                objWorkBookWord = objAppWord.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo ERR55
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Try
                            ' Quits only a Word instance this method created, so a Word session
                            ' that was already open stays running.
                            If CriticalErr = 1 Then objAppWord.Quit()
                        Catch : End Try
                        GoTo ERR55
                    End Try
                    ' Word stays hidden while the table is rebuilt and is made visible only after
                    ' SaveAs or when the save dialog is cancelled.
                    objAppWord.Visible = False 'невидимый режим
                    '#####################################################################################
                    'Поехали заполнять рамку
                    'Сопоставления

                    Try 'сохраняем документ с другим именем
                        SaveFileDialog1.FileName = "Спецификация"
                        SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                            Try
                                ' The thread is started only after a file name is confirmed; it is
                                ' aborted after saving and again at ERR55.
                                thread1 = New Threading.Thread(AddressOf startForm) 'создаём поток в котором запустим форму
                                thread1.Start() 'запускаем поток
                            Catch ss As Exception
                            End Try
                            Try
                                objTable = objWorkBookWord.Tables(1)
                                ' Setting i back to 1 makes Next advance it to 2, so after the
                                ' first pass each iteration deletes the table's second row;
                                ' because i never passes the bound fixed at loop start, the loop
                                ' ends only when Delete throws, which the empty Catch absorbs, and
                                ' whatever rows remain go to the fill loop.
                                For i = 1 To objTable.Rows.Count
                                    objTable.Rows.Item(i).Delete()
                                    i = 1
                                Next i
                            Catch vs As Exception
                            End Try
                            Try
                                For n = 0 To DataGridView5.Rows.Count - 1
                                    ' Grid row n goes to table row n+1; the quantity comes from
                                    ' grid column 9, while the other cells take grid columns 0 to
                                    ' 7 in order, so column 8 is the only one not exported.
                                    objTable.Cell(n + 1, 1).Range.Text = DataGridView5.Item(0, n).Value 'номер по порядку
                                    objTable.Cell(n + 1, 2).Range.Text = DataGridView5.Item(1, n).Value 'Позиционное обозначение
                                    objTable.Cell(n + 1, 3).Range.Text = DataGridView5.Item(2, n).Value 'Наименование
                                    objTable.Cell(n + 1, 4).Range.Text = DataGridView5.Item(9, n).Value 'Кол-во
                                    objTable.Cell(n + 1, 5).Range.Text = DataGridView5.Item(3, n).Value 'Цена  за единицу
                                    objTable.Cell(n + 1, 6).Range.Text = DataGridView5.Item(4, n).Value 'Масса единицы
                                    objTable.Cell(n + 1, 7).Range.Text = DataGridView5.Item(5, n).Value 'Импортное оборудование
                                    objTable.Cell(n + 1, 8).Range.Text = DataGridView5.Item(6, n).Value 'Завод-изготовитель
                                    objTable.Cell(n + 1, 9).Range.Text = DataGridView5.Item(7, n).Value 'Примечание

                                    ' Starting from one remaining row, a row is appended after
                                    ' every data row except the last; with 3 grid rows the loop
                                    ' writes row 1, adds, writes row 2, adds, writes row 3 and
                                    ' stops.
                                    If n <> DataGridView5.Rows.Count - 1 Then objTable.Rows.Add()
                                Next n
                            Catch er As Exception
                            End Try
                            ' SaveAs writes the filled document to the chosen path, so the
                            ' template file stays as it was unless that same path is chosen.
                            objWorkBookWord.SaveAs(SaveFileDialog1.FileName)
                            objWorkBookWord.Activate()
                            objAppWord.Visible = True ' показываем окно

                            Try
                                ' Aborted once Word is visible, before the success message; ERR55
                                ' repeats the call on the way out.
                                thread1.Abort() 'закрываем и подчищаем ресурсы закрываем поток
                            Catch ex As Exception
                            End Try

                            MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!",
                                   MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            ' On cancel the template is closed before Word is shown, and Quit runs
                            ' only for an instance created here.
                            objWorkBookWord.Close()
                            objAppWord.Visible = True
                            If CriticalErr = 1 Then objAppWord.Quit()
                        End If
                    Catch sx As Exception
                        MsgBox("Программа не может СОХРАНИТЬ документ!!!" & vbCrLf & sx.Message,
                               MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        ' Passes the document, the Word instance and the ownership flag to
                        ' CloseWordDoc; thread1 may still be running here and is aborted at ERR55.
                        CloseWordDoc(objWorkBookWord, objAppWord, CriticalErr)
                    End Try
                End If
            Else
                Dim objAppWord4 As New Object, objWorkBookWord4 As New Object, objTable4 As New Object

                ' Plays the same role as CriticalErr in the specification branch: 1 means Word was
                ' created here.
                Dim i4 As Integer = 0
                ' Проверяем возможноость создания файла
                If DataGridView330.RowCount = 0 Then
                    MsgBox("Заполните ведомость объемов работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ERR55

                End If
                '-----------------------------------------------------------------------------------
                Dim MSG44 As String, Style4 As MsgBoxStyle, Title4 As String, Response4 As MsgBoxResult
                MSG44 = "Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в Word???"    ' Define message.
                Style4 = vbYesNoCancel ' Define buttons.
                Title4 = "Сообщение"    ' Define title.
                ' Display message.
                Response4 = MsgBox(MSG44, Style4 + vbQuestion + TopMostMsg, Title4)
                ' Same rule as the specification branch: only Yes continues.
                If Response4 = vbNo Or Response4 = vbCancel Or Response4 = vbAbort Or Response4 = vbIgnore Then
                    GoTo ERR55
                Else
                    Try
                        ' Same lookup order as above: the put folder first, then Файлы under the
                        ' startup path.
                        If IO.File.Exists(put & "Ведомость объемов работ ВЛ.docx") = True Then
                            'Create new instance of Word
                            Try
                                objAppWord4 = GetObject(, "Word.Application")
                            Catch es As Exception

                                objAppWord4 = CreateObject("Word.Application")
                                i4 = 1
                            End Try
                            objWorkBookWord4 = objAppWord4.Documents.Open(put & "Ведомость объемов работ ВЛ.docx")
                        Else
                            If IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx") = True Then
                                'Create new instance of Word
                                Try
                                    objAppWord4 = GetObject(, "Word.Application")
                                Catch es As Exception

                                    objAppWord4 = CreateObject("Word.Application")
                                    i4 = 1
                                End Try
                                objWorkBookWord4 = objAppWord4.Documents.Open(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo ERR55
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Try
                            ' Quits only an instance created in this branch.
                            If i4 = 1 Then objAppWord4.Quit()
                        Catch : End Try
                        GoTo ERR55
                    End Try
                    objAppWord4.Visible = False 'невидимый режим
                    '#####################################################################################
                    Try 'сохраняем документ с другим именем
                        SaveFileDialog1.FileName = "Ведомость объемов работ"
                        SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                            Try
                                thread1 = New Threading.Thread(AddressOf startForm) 'создаём поток в котором запустим форму
                                thread1.Start() 'запускаем поток
                            Catch : End Try
                            Try
                                objTable4 = objWorkBookWord4.Tables(1)
                                ' Adds rows until the table holds grid count plus 3; with 4
                                ' template rows and 10 grid rows r4 runs from 2 to 10, giving nine
                                ' additions and 13 rows, and when the table already has enough
                                ' rows the range is empty and nothing is added.
                                For r4 = objTable4.Rows.Count - 2 To DataGridView330.Rows.Count
                                    objTable4.Rows.Add()
                                Next r4
                            Catch : End Try
                            Try
                                For n4 = 0 To DataGridView330.Rows.Count - 1
                                    ' Table rows 1 and 2 are left untouched, so zero-based grid
                                    ' row n4 lands in table row n4+3; grid columns 2 and 3 are
                                    ' swapped into table columns 4 and 3.
                                    objTable4.Cell(n4 + 3, 1).Range.Text = DataGridView330.Item(0, n4).Value
                                    objTable4.Cell(n4 + 3, 2).Range.Text = DataGridView330.Item(1, n4).Value
                                    ' Alignment 0 is Word's left paragraph alignment, applied only
                                    ' to the second column.
                                    objTable4.Cell(n4 + 3, 2).Range.ParagraphFormat.Alignment = 0
                                    objTable4.Cell(n4 + 3, 3).Range.Text = DataGridView330.Item(3, n4).Value
                                    objTable4.Cell(n4 + 3, 4).Range.Text = DataGridView330.Item(2, n4).Value
                                    objTable4.Cell(n4 + 3, 5).Range.Text = DataGridView330.Item(4, n4).Value
                                Next n4
                            Catch : End Try
                            Try
                                ' Deletes from the bottom up to row grid count plus 3, leaving the
                                ' two top rows plus one per grid row, and counting down keeps the
                                ' indexes of rows not yet visited valid; with 13 rows and 10 grid
                                ' rows only row 13 goes, while with 20 rows and 5 grid rows rows
                                ' 20 down to 8 go, leaving 7.
                                For kk4 = objTable4.Rows.Count To DataGridView330.Rows.Count + 3 Step -1
                                    objTable4.Rows.Item(kk4).Delete()
                                Next kk4
                            Catch : End Try
                            objWorkBookWord4.SaveAs(SaveFileDialog1.FileName)
                            objWorkBookWord4.Activate()
                            objAppWord4.Visible = True ' показываем окно

                            Try
                                thread1.Abort() 'закрываем и подчищаем ресурсы закрываем поток
                            Catch : End Try

                            MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!",
                                   MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            objWorkBookWord4.Close()
                            objAppWord4.Visible = True
                            If i4 = 1 Then objAppWord4.Quit()
                        End If
                    Catch sx4 As Exception
                        MsgBox("Программа не может СОХРАНИТЬ документ!!!" & vbCrLf & sx4.Message,
                               MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        ' Same hand-off as in the specification branch, with i4 as the ownership
                        ' flag.
                        CloseWordDoc(objWorkBookWord4, objAppWord4, i4)
                    End Try
                End If
            End If
        Catch : End Try
' Every early exit and the end of both branches land here, including errors swallowed by the outer
' Try.
ERR55:
        Try
            ' Runs even when no thread was started in this call; any exception from Abort, for
            ' example when thread1 is Nothing, is swallowed by the empty Catch.
            thread1.Abort() 'закрываем и подчищаем ресурсы закрываем поток
        Catch : End Try
    End Sub
End Class
