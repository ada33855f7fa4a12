' Exports a completed electrical calculation from DataGridView1 into a Word template and saves it
' under a name the user picks. The click handler first checks its preconditions: the grid must be
' filled, Button1 must report the calculation as done, a single circuit must be selected in chep,
' and no cell in columns 11 to 14 may be red. It then asks for confirmation. It opens the template
' from the folder in put or from the Файлы folder beside the executable, reusing a running Word
' when one exists. It fills table 1 with route rows, tables 2 and 3 with per-segment current and
' voltage loss, and named bookmarks with summary values. Inputs and grid contents are packed into
' the document's Comments property before SaveAs, while thread1 runs startForm during the work and
' is aborted at the end or at the iz exit.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton32_Click(sender As Object, e As EventArgs) Handles ToolStripButton32.Click
        Try
            Dim objWordApp, objWordDoc, ObjWordTable, objWordTable1 As Object

            objWordApp = New Object
            objWordDoc = New Object
            ObjWordTable = New Object
            objWordTable1 = New Object

            ' Set to 1 only when this handler had to start Word itself, so the cancel branch quits
            ' just that instance and leaves a Word the user already had open running.
            Dim iii As Integer = 0
            ' Button1's caption doubles as the flag that the calculation has been completed; any
            ' other caption blocks the export.
            If DataGridView1.RowCount = 0 Or Button1.Text <> "РАСЧЕТ ВЫПОЛНЕН" Then
                MsgBox("Выполни расчет!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo iz

            End If

            ' The template holds the results of one circuit, so the combined selection "Все" is
            ' rejected.
            If chep = "Все" Then
                MsgBox("Сохранить можно только расчет для одной цепи!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo iz
            End If

            Try
                ' Row 0 is not checked; from row 1 on, any red cell in columns 11 to 14 marks an
                ' unmet condition and stops the export, while an exception during the scan is
                ' swallowed and the export continues.
                For i As Integer = 1 To DataGridView1.RowCount - 1
                    If DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red Or DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.Red Or DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red Or DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red Then
                        MsgBox("Условия расчета не выполняются (не д.б. красных ячеек)!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo iz
                    End If
                Next
            Catch ex As Exception

            End Try



            Dim Message, Title As String
            Dim Response As MsgBoxResult
            Message = "Вы уверены, что хотите сохранить электрический РАСЧЕТ в Word???" ' Задайте текст сообщения.
            Dim Buttons = MsgBoxStyle.YesNoCancel  ' Задайте кнопки.
            Title = "Сообщение"   ' Задайте заголовок.
            Response = MsgBox(Message, Buttons + vbQuestion + TopMostMsg, Title)

            ' Only Yes continues; every other answer leaves through iz.
            If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then    ' Действие.
                GoTo iz
            End If


            Try
                ' A template in the folder held by put takes priority over the copy under Файлы
                ' next to the executable.
                If IO.File.Exists(put & "Электрический расчет.docx") Then
                    Try
                        ' GetObject without a path attaches to an already running Word and throws
                        ' when none exists, which falls through to starting a new instance.
                        objWordApp = GetObject(, "Word.Application")
                    Catch
                        objWordApp = CreateObject("Word.Application")
                        iii = 1
                    End Try
                    objWordDoc = objWordApp.Documents.Open(put & "Электрический расчет.docx")


                Else
                    If IO.File.Exists(Application.StartupPath & "\Файлы\Электрический расчет.docx") Then
                        Try
                            objWordApp = GetObject(, "Word.Application")
                        Catch
                            objWordApp = CreateObject("Word.Application")
                            iii = 1
                        End Try
                        objWordDoc = objWordApp.Documents.Open(Application.StartupPath & "\Файлы\Электрический расчет.docx")
                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo iz
                    End If
                End If
            Catch ex As Exception
                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo iz
            End Try

            ' Word stays hidden while the tables are filled and is shown only after saving or
            ' cancelling.
            objWordApp.Visible = False

            Try
                SaveFileDialog1.FileName = "Электрический расчет"
                SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    Try
                        ' thread1 runs startForm alongside the Word automation; it is aborted
                        ' after saving and again at iz, with failures ignored both times.
                        thread1 = New System.Threading.Thread(AddressOf startForm)
                        thread1.Start()
                    Catch ex As Exception
                    End Try

                    Try
                        ' Table 1 receives the route listing; if it cannot be fetched the error is
                        ' swallowed and the later cell writes fail inside the surrounding Try.
                        ObjWordTable = objWordDoc.Tables(1)

                    Catch
                    End Try

                    Dim plo As Double = 0
                    Try
                        ' plotnost is searched by its first column for the ComboBox7 text; the
                        ' matching second column gets a comma decimal separator before conversion
                        ' to Double, and plo stays 0 when nothing matches.
                        For i = 0 To plotnost.GetUpperBound(0)
                            If ComboBox7.Text = plotnost(i, 0) Then
                                plo = plotnost(i, 1).Replace(".", ",")
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try


                    ' nagruz lets column 4 show the column 3 value of the previous written row:
                    ' row 1 with 5 makes nagruz 5 and writes 5 - 5 = 0, then nagruz resets to 5;
                    ' row 2 with 3 makes it 8 and writes 8 - 3 = 5. Undashed rows skipped for an
                    ' empty column 1 still add to nagruz, so their values fold into the next
                    ' written row.
                    Dim nagruz As Double = 0
                    Dim wordRow As Integer = 2
                    Try
                        For i As Integer = 1 To DataGridView1.RowCount - 1
                            Try
                                ' Rows whose column 0 contains a dash are left out of the running
                                ' sum; an empty column 0 throws here and is ignored.
                                If Not (DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-")) Then
                                    nagruz += CDbl(DataGridView1.Rows(i).Cells(3).Value)
                                End If
                            Catch ex As Exception
                            End Try


                            ' Rows with an empty column 1 are skipped. wordRow is the next Word row to
                            ' fill because Word row 1 is the header.
                            If DataGridView1.Rows(i).Cells(1).Value <> Nothing Then
                                If DataGridView1.Rows(i).Cells(1).Value <> "" Then

                                    If Not (DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-")) Then

                                        ObjWordTable.Cell(wordRow, 1).Range.Text = DataGridView1.Rows(i).Cells(0).Value
                                        ObjWordTable.Cell(wordRow, 2).Range.Text = DataGridView1.Rows(i).Cells(1).Value
                                        ObjWordTable.Cell(wordRow, 3).Range.Text = DataGridView1.Rows(i).Cells(2).Value
                                        Try
                                            ObjWordTable.Cell(wordRow, 4).Range.Text = Format(nagruz - CDbl(DataGridView1.Rows(i).Cells(3).Value), "0.00")
                                        Catch ex As Exception
                                        End Try

                                        ObjWordTable.Cell(wordRow, 5).Range.Text = DataGridView1.Rows(i).Cells(4).Value
                                        ObjWordTable.Cell(wordRow, 6).Range.Text = DataGridView1.Rows(i).Cells(5).Value
                                        ObjWordTable.Cell(wordRow, 7).Range.Text = DataGridView1.Rows(i).Cells(6).Value
                                        ObjWordTable.Cell(wordRow, 8).Range.Text = DataGridView1.Rows(i).Cells(7).Value
                                        ' Each filled row appends a blank one so wordRow always
                                        ' has cells to write into; the trailing blank row is
                                        ' removed after the loop.
                                        ObjWordTable.Rows.Add()
                                        wordRow += 1
                                        ' Resetting to this row's own value makes the next written
                                        ' row show it in column 4.
                                        nagruz = DataGridView1.Rows(i).Cells(3).Value
                                    Else

                                        ' A dashed row opens a run: consecutive dashed rows are
                                        ' copied as they are, their own column 3 going to column 4
                                        ' and column 1 unchecked, until the first undashed row,
                                        ' which is written once and ends the run.
                                        For j = i To DataGridView1.RowCount - 1

                                            If DataGridView1.Rows(j).Cells(0).Value.ToString.Contains("-") Then
                                                ObjWordTable.Cell(wordRow, 1).Range.Text = DataGridView1.Rows(j).Cells(0).Value
                                                ObjWordTable.Cell(wordRow, 2).Range.Text = DataGridView1.Rows(j).Cells(1).Value
                                                ObjWordTable.Cell(wordRow, 3).Range.Text = DataGridView1.Rows(j).Cells(2).Value
                                                ObjWordTable.Cell(wordRow, 4).Range.Text = DataGridView1.Rows(j).Cells(3).Value

                                                ObjWordTable.Cell(wordRow, 5).Range.Text = DataGridView1.Rows(j).Cells(4).Value
                                                ObjWordTable.Cell(wordRow, 6).Range.Text = DataGridView1.Rows(j).Cells(5).Value
                                                ObjWordTable.Cell(wordRow, 7).Range.Text = DataGridView1.Rows(j).Cells(6).Value
                                                ObjWordTable.Cell(wordRow, 8).Range.Text = DataGridView1.Rows(j).Cells(7).Value
                                                ObjWordTable.Rows.Add()
                                                wordRow += 1
                                                ' Assigning j to the outer loop variable makes the
                                                ' outer For resume after the rows already written
                                                ' here.
                                                i = j
                                            Else
                                                ObjWordTable.Cell(wordRow, 1).Range.Text = DataGridView1.Rows(j).Cells(0).Value
                                                ObjWordTable.Cell(wordRow, 2).Range.Text = DataGridView1.Rows(j).Cells(1).Value
                                                ObjWordTable.Cell(wordRow, 3).Range.Text = DataGridView1.Rows(j).Cells(2).Value
                                                Try
                                                    ' The outer loop never visited this row, so nagruz
                                                    ' was not increased by it and column 4 gets the
                                                    ' value left by the last undashed row before the
                                                    ' run.
                                                    ObjWordTable.Cell(wordRow, 4).Range.Text = Format(nagruz, "0.00")
                                                Catch ex As Exception
                                                End Try

                                                ObjWordTable.Cell(wordRow, 5).Range.Text = DataGridView1.Rows(j).Cells(4).Value
                                                ObjWordTable.Cell(wordRow, 6).Range.Text = DataGridView1.Rows(j).Cells(5).Value
                                                ObjWordTable.Cell(wordRow, 7).Range.Text = DataGridView1.Rows(j).Cells(6).Value
                                                ObjWordTable.Cell(wordRow, 8).Range.Text = DataGridView1.Rows(j).Cells(7).Value
                                                ObjWordTable.Rows.Add()
                                                wordRow += 1
                                                nagruz = DataGridView1.Rows(j).Cells(3).Value
                                                i = j
                                                Exit For
                                            End If

                                        Next

                                    End If


                                End If
                            End If

                        Next

                        Try
                            ' Removes the blank row left by the final Rows.Add.
                            ObjWordTable.Rows(ObjWordTable.Rows.Count).Delete
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try

                    Try
                        ' Table 2 lists current per segment and table 3 voltage loss per segment;
                        ' both are filled in step using wordRow2.
                        ObjWordTable = objWordDoc.Tables(2)   '2 таблица в Word
                        objWordTable1 = objWordDoc.Tables(3)

                    Catch

                    End Try

                    ' otn_z starts at row 1's name and then moves to each written row's name, so
                    ' every label pairs the previous written point with the current one.
                    Dim otn_z As String = DataGridView1.Rows(1).Cells(0).Value
                    Dim maxTok As Double = 0
                    Dim dopustTok = ""
                    Dim sechenieZhily = ""
                    Dim markaProvoda As String = ""
                    Dim poteryNaprProc As String = ""
                    Dim wordRow2 As Integer = 2


                    Try
                        For i As Integer = 1 To DataGridView1.RowCount - 1

                            If DataGridView1.Rows(i).Cells(17).Value <> Nothing Then
                                ' Only undashed rows with a value in column 17 become segments.
                                If DataGridView1.Rows(i).Cells(17).Value <> "" And Not (DataGridView1.Rows(i).Cells(0).Value.ToString.Contains("-")) Then
                                    ObjWordTable.Cell(wordRow2, 1).Range.Text = otn_z + " - " + DataGridView1.Rows(i).Cells(0).Value
                                    objWordTable1.Cell(wordRow2, 1).Range.Text = otn_z + " - " + DataGridView1.Rows(i).Cells(0).Value
                                    otn_z = DataGridView1.Rows(i).Cells(0).Value


                                    ObjWordTable.Cell(wordRow2, 2).Range.Text = DataGridView1.Rows(i).Cells(11).Value

                                    Try
                                        ' Column 11 is compared, with a comma separator, against
                                        ' the running maximum; the largest current selects the
                                        ' allowable current in column 7, the wire grade in column
                                        ' 4 and the cross-section in column 15 used by the Выбор,
                                        ' Сечение and Марка bookmarks, and a failed conversion
                                        ' keeps the earlier maximum.
                                        If DataGridView1.Rows(i).Cells(11).Value.ToString.Replace(".", ",") > maxTok Then
                                            maxTok = DataGridView1.Rows(i).Cells(11).Value
                                            dopustTok = DataGridView1.Rows(i).Cells(7).Value
                                            markaProvoda = DataGridView1.Rows(i).Cells(4).Value
                                            sechenieZhily = DataGridView1.Rows(i).Cells(15).Value
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' Column 14 is a loss in percent and TextBox12 the voltage, so
                                    ' the loss in volts is their product over 100; for example 2.5
                                    ' at 400 gives 10.00.
                                    objWordTable1.Cell(wordRow2, 2).Range.Text = Format(CDbl(DataGridView1.Rows(i).Cells(14).Value) * CDbl(TextBox12.Text) / 100, "0.00")
                                    objWordTable1.Cell(wordRow2, 3).Range.Text = DataGridView1.Rows(i).Cells(14).Value
                                    ' Only the last written segment's percentage remains, and it
                                    ' feeds the Условие bookmark.
                                    poteryNaprProc = DataGridView1.Rows(i).Cells(14).Value
                                    ObjWordTable.Rows.Add()
                                    objWordTable1.Rows.Add()
                                    wordRow2 += 1
                                End If
                            End If

                        Next


                        Try
                            ' Drops the blank rows left by the final Rows.Add in both tables.
                            ObjWordTable.Rows(ObjWordTable.Rows.Count).Delete
                            objWordTable1.Rows(objWordTable1.Rows.Count).Delete
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try

                    Try

                        ' TextBox12 is divided by 1000 and shown with one decimal and a comma, so
                        ' 400 becomes 0,4; a missing bookmark skips the remaining bookmark writes,
                        ' since they share one Try.
                        objWordDoc.Bookmarks.Item("Напряжение").Range.Text = Format(TextBox12.Text / 1000, "0.0").Replace(".", ",")
                        objWordDoc.Bookmarks.Item("Выбор").Range.Text = maxTok & " < " & dopustTok & ", выбираем сечение токоведущей жилы: " & sechenieZhily
                        objWordDoc.Bookmarks.Item("Нагрузка").Range.Text = ComboBox7.Text
                        objWordDoc.Bookmarks.Item("Сечение").Range.Text = sechenieZhily
                        objWordDoc.Bookmarks.Item("Марка").Range.Text = markaProvoda


                        objWordDoc.Bookmarks.Item("Плотность").Range.Text = plo
                        objWordDoc.Bookmarks.Item("Условие").Range.Text = poteryNaprProc & " < " & TextBox57.Text & "% - условие выполняется. Окончательно выбираем марку провода: " & markaProvoda
                    Catch

                    End Try


                    Dim Comm As String
                    Try
                        ' Comm joins the four inputs and then every cell of columns 0 to 18 for
                        ' all rows, row 0 included, with "#" between values; any failure skips all
                        ' three document properties.
                        Comm = TextBox12.Text & "#" & ComboBox7.Text & "#" & ComboBox5.Text & "#" & TextBox57.Text

                        For j = 0 To DataGridView1.RowCount - 1

                            For i = 0 To 18
                                Comm = Comm + "#" + DataGridView1.Item(i, j).Value
                            Next
                        Next



                        objWordDoc.BuiltInDocumentProperties("Comments").Value = Comm
                        objWordDoc.BuiltInDocumentProperties("Keywords").Value = "Лист согласований"
                        objWordDoc.BuiltInDocumentProperties("Category").Value = "Электрический расчет"

                    Catch
                    End Try


                    ' SaveAs writes to the chosen path, so the template file stays unchanged and
                    ' the open document now belongs to the new file.
                    objWordDoc.SaveAs(SaveFileDialog1.FileName)

                    objWordDoc.Activate()
                    objWordApp.Visible = True
                    Try
                        thread1.Abort()
                    Catch ex As Exception
                    End Try

                    MsgBox("Электрическмй расчет СФОРМИРОВАН и открыт!!!", vbInformation + vbSystemModal, "Сообщение")
                Else
                    ' On a cancelled dialog the template is closed, Word is shown, and it is quit
                    ' only if this handler started it.
                    objWordDoc.Close()
                    objWordApp.Visible = True
                    If iii = 1 Then
                        objWordApp.Quit()
                    End If

                    GoTo iz

                End If
            Catch ex As Exception
                ' Any failure after the dialog shows its message and makes Word visible so the
                ' hidden instance becomes reachable.
                MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
                Try
                    objWordApp.Visible = True
                Catch
                End Try
            End Try


        Catch ex As Exception

        End Try
' Every early exit lands here; thread1 is aborted, and errors from an absent or already finished
' thread are ignored.
iz:

        Try
            thread1.Abort()
        Catch ex As Exception
        End Try


    End Sub


End Class
