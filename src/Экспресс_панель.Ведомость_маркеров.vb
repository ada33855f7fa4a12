' Builds a marker list document from marker blocks the user picks in the open drawing, as a menu
' handler on the express panel form. It collects each "Маркер" block's first attribute text and
' insertion coordinates into DataGridView1, deriving a numeric sort key from the digits in that
' text. It then sorts the grid and copies it into the first table of a Word template. Form4 serves
' as a progress window, and the jump label at the end closes it on the paths that reach it.
Imports System.IO
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs Кабель_основная.startForm1 while the Word table is filled, and is aborted once the
    ''' document is saved or filling fails.
    ''' </summary>
    Public thread1 As System.Threading.Thread


    Private Sub ToolStripMenuItem97_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem97.Click
        Try
            Dim prove As Integer = 0
            ' If this call sets prove to 1, the handler returns at once and does not reach the
            ' Form4 cleanup at Konetz.
            Call Кабель_основная.FunCAD(prove, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            If prove = 1 Then Exit Sub
            Call Кабель_основная.FunActiv()
            Try
                MsgBox("Выберите маркеры на трассе!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение")
            Catch ex As Exception

            End Try
            Dim Sset As Object = Nothing
            Try
                Dim ssets = Кабель_основная.Activdoc.SelectionSets
                ' A selection set with the same name must be removed first, because adding one
                ' under an existing name fails.
                For Each ss In ssets    ' Use For Each to find the given selection.
                    If ss.Name = "Dorlalin" Then
                        ss.Delete()
                        Exit For
                    End If
                Next
                Dim FilterType(0) As Short
                Dim FilterData(0) As Object
                'Объявляем объекты фильтрации
                FilterType(0) = 0      ' код DXF для фильтра по типу объекта
                FilterData(0) = "insert"    ' Значение: вставки блоков
                'Создаём новый выбор
                Sset = Кабель_основная.Activdoc.SelectionSets.Add("Dorlalin")
                Sset.SelectOnScreen(FilterType, FilterData)
                If Sset.Count = 0 Then
                    MsgBox("Ничего не выбрано!!!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение") : GoTo Konetz
                End If
            Catch ex As Exception : GoTo Konetz
            End Try
            Dim proverka As Integer = 0
            'Перебираем выбранные объекты
            DataGridView1.RowCount = 0
            Form4.Show()
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1
            Form4.ProgressBar1.Maximum = Sset.Count
            ' Non-block objects and blocks with another effective name are skipped silently, so
            ' proverka stays 0 unless at least one marker was found.
            For Each i In Sset
                Form4.ProgressBar1.PerformStep()
                If i.ObjectName = "AcDbBlockReference" Then
                    If i.EffectiveName = "Маркер" Then
                        proverka = 1

                        Dim inser = i.Insertionpoint
                        Dim att = i.GetAttributes
                        Dim dynblock = i.GetDynamicBlockProperties
                        Dim stroka = ""
                        ' Only the first attribute is read. A block without attributes throws here
                        ' and ends up in the outer Catch, skipping the Konetz cleanup's earlier
                        ' steps but not Konetz itself.
                        stroka = att(0).TextString
                        Dim s1 = stroka
                        ' Collects the runs of digits in the attribute text in order of
                        ' appearance, and these become the parts of the sort key.
                        Dim matchs As String() = Regex.Matches(s1, "[0-9]+(\[0-9]+)?").Cast(Of Object)().[Select](Function(M) DirectCast(M, Match)).[Select](Function(M) M.Groups(0).Value).ToArray()
                        DataGridView1.Rows.Add()
                        ' The key weights the parts as millions, thousands and units, so "1-2-3"
                        ' gives 1·10^6 + 2·10^3 + 3 = 1002003, and "12-5" gives 12005000. With no
                        ' number, or more than three numbers, the key cell stays empty.
                        If matchs.Length = 1 Then
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = matchs(0) * 10 ^ 6
                        End If
                        If matchs.Length = 2 Then
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = matchs(0) * 10 ^ 6 + matchs(1) * 10 ^ 3
                        End If
                        If matchs.Length = 3 Then
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = matchs(0) * 10 ^ 6 + matchs(1) * 10 ^ 3 + matchs(2)
                        End If
                        ' Compares the third dynamic block property. Markers set to the coupling
                        ' variant get " ж, з, к" appended to their label.
                        If dynblock(2).value = "2. Маркер у муфты" Then
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = stroka & " ж, з, к"
                        Else
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = stroka
                        End If

                        ' The DISTANCE column holds the Y coordinate and column 11 the X
                        ' coordinate, both formatted with the OKRUGLENIE pattern.
                        DataGridView1.Item(DISTANCE, DataGridView1.RowCount - 1).Value = Format(inser(1), Первоначальная.OKRUGLENIE)
                        DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(inser(0), Первоначальная.OKRUGLENIE)
                    End If
                End If
            Next

            If proverka = 0 Then
                MsgBox("Вы не выбрали ни одного маркера!!!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение")
                GoTo Konetz
            End If

            ' PerformStep never moves the bar past Maximum, so these extra steps just show it as
            ' full before Form4 closes.
            For Add = 0 To 200
                Form4.ProgressBar1.PerformStep()
            Next
            Try
                Form4.Close()
            Catch ex As Exception

            End Try
            Dim objWord = Nothing
            Dim doc = Nothing
            Dim objDoc = Nothing
            Dim Shet = 0
            Try

                If DataGridView1.RowCount > 0 Then
                    ' Sorting by the numeric key in column 3 puts the document rows in
                    ' marker-number order rather than pick order.
                    DataGridView1.Sort(DataGridView1.Columns.Item(3), System.ComponentModel.ListSortDirection.Ascending)

                    Try
                        ' A template in the put1 folder takes precedence over the copy shipped in
                        ' the application's Файлы folder.
                        If File.Exists(Кабель_основная.put1 & "Ведомость маркеров.docx") = True Then

                            Try
                                ' Attaches to a running Word instance if there is one. Otherwise a
                                ' new instance is started, and Shet = 1 records that this code
                                ' owns it and may quit it.
                                objWord = GetObject(, "Word.Application")
                            Catch ex As System.Exception
                                objWord = CreateObject("Word.Application")
                                Shet = 1
                            End Try

                            objDoc = objWord.Documents.Open(Кабель_основная.put1 & "Ведомость маркеров.docx")
                        Else
                            If File.Exists(Application.StartupPath & "\Файлы\Ведомость маркеров.docx") = True Then
                                Try

                                    objWord = GetObject(, "Word.Application")


                                Catch ex As System.Exception

                                    objWord = CreateObject("Word.Application")
                                    Shet = 1
                                End Try

                                objDoc = objWord.Documents.Open(Application.StartupPath & "\Файлы\Ведомость маркеров.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка") : GoTo Konetz
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbOKOnly + vbSystemModal + vbCritical, "Ошибка") : GoTo Konetz
                    End Try


                    ' Word stays hidden while it is filled and is shown only after saving or
                    ' cancelling.
                    objWord.Visible = False
                    SaveFileDialog1.FileName = "Ведомость маркеров"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"

                    If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                        Try
                            thread1 = New System.Threading.Thread(AddressOf Кабель_основная.startForm1)
                            thread1.Start()
                        Catch ex As Exception

                        End Try

                        Dim objTable
                        ' Rows are written from the second table row, leaving the first untouched,
                        ' and new rows are appended whenever the template has too few.
                        objTable = objDoc.Tables(1)
                        Dim st = 2
                        Dim stol = 0
                        Dim row = 0

                        For i = 0 To DataGridView1.RowCount - 1
                            If st > objTable.Rows.Count Then
                                objTable.Rows.Add()
                            End If

                            ' Columns are: sequence number with a dot, label, Y and X.
                            objTable.Cell(st, 1).Range.Text = i + 1 & "."
                            objTable.Cell(st, 2).Range.Text = DataGridView1.Item(2, i).Value
                            objTable.Cell(st, 3).Range.Text = DataGridView1.Item(DISTANCE, i).Value
                            objTable.Cell(st, 4).Range.Text = DataGridView1.Item(11, i).Value
                            st = st + 1


                        Next
                        ' A failure while filling the stamp is ignored, so the list is still
                        ' saved.
                        Try
                            Кабель_основная.SHTAMPZapoln(objDoc, 1)
                        Catch ex As Exception

                        End Try


                        ' The template opened in Word is saved under the chosen path instead, so
                        ' the template file itself is not overwritten by this call.
                        objDoc.SaveAs(SaveFileDialog1.FileName)
                        objDoc.Activate()
                        objWord.Visible = True

                        Try
                            thread1.Abort()
                        Catch ex As Exception

                        End Try
                        MsgBox("Ведомость маркеров СФОРМИРОВАНА и открыта!!!", vbOKOnly + vbSystemModal + vbInformation, "Сообщение")

                    Else
                        ' On cancel the template is closed, and Word is quit only if this handler
                        ' started it.
                        objDoc.Close()
                        objWord.Visible = True
                        If Shet = 1 Then
                            objWord.Quit()
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The Try guards the case where thread1 was never started or already ended.
                Try
                    thread1.Abort()
                Catch
                End Try
                CloseWordDoc(objDoc, objWord, Shet)
                MsgBox("Ошибка формирования ведомости: " & ex.Message, vbOKOnly + vbSystemModal + vbCritical, "Ошибка")
            End Try

        Catch ex As Exception

        End Try

' Every GoTo and the fall-through end here so that the progress form is closed even after early
' exits.
Konetz:
        Try
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
