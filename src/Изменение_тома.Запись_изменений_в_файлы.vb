' Stamps one revision record into drawings and Word documents through late-bound COM calls. The
' record is built from TextBox2, TextBox1, ComboBox1, TextBox4 and TextBox3, plus an optional
' signature picture named in ComboBox2. After a confirmation, a file dialog and a rename probe
' that rejects files held open elsewhere, each path is routed by the substring it contains.
' Drawings are searched for a frame block and a table 65 wide; Word documents use the first table
' of the first-page footer, chosen by their Keywords property. СдвигПодписей keeps signature
' images aligned when a full drawing table shifts, and every exit passes through Zavershenie.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Collections.Generic

Partial Public Class Изменение_тома
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one revision record into every chosen drawing and Word document. Each file gets the
    ''' record in its first free revision row, or the older rows shift down when the table is full.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' This outer Try holds the Zavershenie label, so every GoTo from the nested blocks lands
        ' inside it. Its own Catch is empty, so an error raised during the clean-up itself ends
        ' the method with no message.
        Try
            ' Declared without a type, both are Object and every member call on them is
            ' late-bound. They stay Nothing until the first drawing is reached, which is why the
            ' clean-up steps that use them sit in their own Try blocks.
            Dim loc_app_cad = Nothing
            Dim loc_doc_cad = Nothing
            ' These start as bare Object instances rather than Nothing. For each path containing
            ' .docx they are replaced by the Word instance and the opened document.
            Dim Word_application = New Object
            Dim Doc_word = New Object
            ' Holds the footer table of the current Word document; each Keywords branch fetches it
            ' again.
            Dim Layout_spcification = New Object
            ' The shown code only ever assigns 0 here; FunCADplus receives it and is the only call
            ' that can change it. Both clean-up blocks quit AutoCAD only when it equals 1.
            Dim t_cad As Integer = 0


            ' Only the change number is required. It must not be blank, because a row is judged
            ' free by that cell alone: a record written with an empty number would be overwritten
            ' by the next run.
            If TextBox2.Text = "" Then
                ' vbSystemModal keeps this box in front of other applications until it is
                ' answered.
                MsgBox("Установите номер изменения!!!", vbCritical + vbSystemModal, "Ошибка")
                ' At this point t_cad is still 0, so Zavershenie only tries to close Form4.
                GoTo Zavershenie
            End If

            Dim message, title As String
            Dim vbYesNo As MsgBoxStyle
            Dim response As MsgBoxResult

            ' The question names the chosen drawings, but Word documents picked in the dialog are
            ' changed by the same run.
            message = "Вы уверены, что хотитете ДОБАВИТЬ изменение к выбранным чертежам???"
            title = "Сообщение"
            ' The local vbYesNo hides the constant of the same name and holds the Yes/No/Cancel
            ' style.
            vbYesNo = vbYesNoCancel
            ' The flags add up to one style: Yes, No and Cancel buttons, a question icon and
            ' TopMostMsg.
            response = MsgBox(message, vbYesNo + vbQuestion + TopMostMsg, title)

            ' Errors not handled by the inner blocks land in this Try's Catch, which shows AutoCAD
            ' again and reports a system error. Control then falls through to Zavershenie without
            ' a GoTo.
            Try


                ' No and Cancel both skip all work and fall through to Zavershenie.
                If response = vbYes Then

                    ' The dialog opens only after the user confirms, so a No or Cancel answer
                    ' never shows it.
                    Dim fd As OpenFileDialog = New OpenFileDialog()
                    fd.Multiselect = True
                    ' Any file may be picked. A path containing neither .dwg nor .docx is still
                    ' probed for being open and counted on the progress bar, but nothing is
                    ' written to it.
                    fd.Filter = "All files (*.*)|*.*"
                    ' Cancelling the dialog skips the whole block with no message and ends at
                    ' Zavershenie.
                    If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                        ' For this one-dimensional array, GetLength(0) equals Length, the number
                        ' of chosen paths.
                        Dim rn = fd.FileNames.GetLength(0)

                        If rn = 0 Then
                            ' With rn at 0, this message stops the run before any file is probed.
                            MsgBox("Выберите файлы для добавления изменения!!!", vbCritical + vbSystemModal, "Ошибка")
                            GoTo Zavershenie
                        End If
                        ' These are full paths as the dialog returns them; every later step, from
                        ' the probe to Documents.Open, uses them unchanged.
                        Dim File_list_name = fd.FileNames

                        'Проверка открытых чертежей
                        Dim uzhe_vibrano As String = ""
                        ' An error outside the per-file Try is swallowed here, and the run
                        ' continues with whatever names were gathered so far.
                        Try
                            Dim di_check = Nothing
                            ' Every file is probed before any is opened, so one held file stops
                            ' the run with no file changed.
                            For i = 0 To rn - 1
                                Try
                                    ' di_check is used only for the file name part of the path.
                                    di_check = New IO.DirectoryInfo(File_list_name(i))
                                    ' Renaming to the name plus "1" and back fails while another
                                    ' program holds the file open. RenameFile takes a bare new
                                    ' name, which is why only Name is passed.
                                    My.Computer.FileSystem.RenameFile(File_list_name(i), di_check.Name + "1")
                                    ' The first rename kept the folder, so the file is now found
                                    ' at the old full path plus "1". Example: folder\plan.dwg
                                    ' becomes folder\plan.dwg1 and then folder\plan.dwg again.
                                    My.Computer.FileSystem.RenameFile(File_list_name(i) + "1", di_check.Name)
                                Catch ex As Exception
                                    ' Collects every file that could not be renamed, so the user
                                    ' sees them all at once and nothing is opened.
                                    uzhe_vibrano = uzhe_vibrano + di_check.Name + Chr(10)
                                End Try
                            Next
                        Catch ex As Exception

                        End Try

                        ' The run stops here before Form4 is shown or any file is opened.
                        If Not uzhe_vibrano = "" Then
                            MsgBox("Открытые файлы:" + Chr(10) + uzhe_vibrano + "Закройте и повторите команду!!!", vbInformation + vbSystemModal, "Сообщение")
                            GoTo Zavershenie
                        End If

                        ' Maximum equals the file count, and a step is taken before each file, so
                        ' with 3 files the bar shows 1 of 3 while the first one is worked on.
                        Form4.Show()
                        ' Value, Step and Maximum are set on every run, so the bar starts again
                        ' from 0 whatever it showed before.
                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Minimum = 0
                        Form4.ProgressBar1.Visible = True
                        Form4.ProgressBar1.Step = 1
                        Form4.ProgressBar1.Maximum = rn
                        ' PODRaster holds each newly added raster just long enough to set its
                        ' height and layer. It is reused for every row, table and drawing.
                        Dim PODRaster = Nothing
                        ' Signature images are looked up as the ComboBox2 text plus .jpg inside
                        ' the Podpisi folder.
                        Dim Podpisi_raster As String = Podpisi + "\"

                        ' Paths are handled in the dialog's order. The two substring tests are
                        ' separate Ifs, so a path containing both .dwg and .docx goes through both
                        ' branches.
                        For b = 0 To rn - 1
                            Form4.ProgressBar1.PerformStep()
                            ' The match is a substring of the lowercased path, not an extension
                            ' check. Only paths containing .docx reach Word, so .doc files are
                            ' skipped.
                            If File_list_name(b).ToLower.Contains(".dwg") Then
                                ' Reset to 0 for every drawing, because FunCADplus is called
                                ' before each drawing, not once per run. loc_app_cad is used right
                                ' after that call as the AutoCAD application, so the call has to
                                ' leave it set.
                                Dim cadFailed = 0
                                Кабель_основная.FunCADplus(cadFailed, loc_app_cad, t_cad)
                                ' A failed start ends the run at once. Drawings handled earlier in
                                ' the loop keep their saved changes, and the rest are not touched.
                                If cadFailed = 1 Then
                                    GoTo Zavershenie
                                End If
                                Try


                                    Dim File_BD As New System.IO.FileInfo(File_list_name(b))
                                    'запускаем AutoCAD:
                                    loc_app_cad.Visible = False
                                    ' If Open itself throws, loc_doc_cad is still Nothing, because
                                    ' the Finally block reset it after the previous drawing. In
                                    ' that case the Finally saves nothing.
                                    loc_doc_cad = loc_app_cad.Documents.Open(File_list_name(b))
                                    ' Makes the opened drawing the active one; ActiveDocument is
                                    ' what the clean-up closes.
                                    loc_app_cad.ActiveDocument.Activate()

                                    ' Only drawings with exactly one of these titles are edited.
                                    ' Others are opened, saved and closed unchanged.
                                    If loc_doc_cad.SummaryInfo.Title = "Рабочий чертеж" Or loc_doc_cad.SummaryInfo.Title = "Приложение" Then
                                        ' Layouts are read by index from 0 to Count - 1. The model
                                        ' layout is among them and is skipped by its name.
                                        For i = 0 To loc_doc_cad.Layouts.Count - 1
                                            ' The frame is searched only on paper layouts.
                                            If loc_doc_cad.Layouts.Item(i).Name <> "Model" Then

                                                Try
                                                    ' AddRaster below goes through PaperSpace, which
                                                    ' belongs to the active layout. Switching CTAB
                                                    ' therefore puts the signature on the layout being
                                                    ' scanned. If the switch fails, the text is still
                                                    ' written.
                                                    loc_doc_cad.SetVariable("CTAB", loc_doc_cad.Layouts.Item(i).Name)
                                                    ' Update redraws AutoCAD after the layout switch; an
                                                    ' error in either call is ignored.
                                                    loc_app_cad.Update()
                                                Catch ex As Exception

                                                End Try
                                                ' Despite its name, this holds the layout's block:
                                                ' the collection of entities drawn on that paper
                                                ' layout. It is scanned here for the frame and again
                                                ' below for the table.
                                                Dim LayerName = loc_doc_cad.Layouts.Item(i).Block

                                                ' Indexes run from 0. The lower-case count is
                                                ' accepted because late-bound member names are not
                                                ' case-sensitive.
                                                For k As Integer = 0 To LayerName.count - 1
                                                    ' Filtering on ObjectName first means EffectiveName
                                                    ' is read only from block references, which expose
                                                    ' it.
                                                    If LayerName.Item(k).ObjectName = "AcDbBlockReference" Then
                                                        ' EffectiveName also matches dynamic block
                                                        ' references to the frame.
                                                        If LayerName.Item(k).EffectiveName = "Рамка" Then
                                                            ' Each point is an array of three doubles: X, Y and
                                                            ' Z. insertionPoint is replaced by the array the
                                                            ' frame returns. Only X and Y are set in the
                                                            ' position array, so its Z stays 0.
                                                            Dim insertionPoint(2) As Double
                                                            Dim insertionPointPOD_RasterPozition(2) As Double
                                                            ' The frame insertion point is the origin for all
                                                            ' signature offsets below.
                                                            insertionPoint = LayerName.Item(k).Insertionpoint

                                                            ' Scans the same layout block again from the start,
                                                            ' so the table may come before or after the frame.
                                                            For Each j In loc_doc_cad.Layouts.Item(i).Block

                                                                ' Tables are recognised by ObjectName before Width
                                                                ' is read, so other entities are never asked for a
                                                                ' width.
                                                                If j.ObjectName = "AcDbTable" Then
                                                                    ' The table is identified by an exact width of 65,
                                                                    ' and then by 6 columns with 4 or 2 rows.
                                                                    If j.Width = 65 Then
                                                                        ' Every GetText and SetText on this alias takes the
                                                                        ' row and then the column, both counted from 0.
                                                                        Dim AcadTable = j
                                                                        ' Columns 0 to 3 and column 5 take text. Column 4 is
                                                                        ' not written; the signature goes in as a separate
                                                                        ' raster.
                                                                        If AcadTable.Columns = 6 And AcadTable.Rows = 4 Then


                                                                            ' Stays 0 until one row is written. Each later check
                                                                            ' tests it, so only one of the free-row branches can
                                                                            ' take the record.
                                                                            Dim otmetka_tab As Integer = 0

                                                                            ' A row counts as free only when its column 0 is
                                                                            ' empty; the other columns are not checked. Rows are
                                                                            ' tried from 3 up to 0, so the first record lands in
                                                                            ' row 3 and row 0 is filled last.
                                                                            If AcadTable.GetText(3, 0) = "" Then
                                                                                ' The column mapping is the same in every branch: 0
                                                                                ' takes TextBox2, 1 TextBox1, 2 ComboBox1, 3
                                                                                ' TextBox4 and 5 TextBox3.
                                                                                AcadTable.SetText(3, 0, TextBox2.Text)
                                                                                AcadTable.SetText(3, 1, TextBox1.Text)
                                                                                AcadTable.SetText(3, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(3, 3, TextBox4.Text)

                                                                                ' Index 0 means no signature. Any other item names
                                                                                ' the image file.
                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        ' The signature origin is the frame insertion point
                                                                                        ' moved 150 left and 40 up for row 3. Each row
                                                                                        ' nearer row 0 adds 5 (45, 50, 55). With the frame
                                                                                        ' at (420, 0), the row 3 image goes to (270, 40).
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 40
                                                                                        ' AddRaster takes the image path, the insertion
                                                                                        ' point, a scale factor of 15 and a rotation angle
                                                                                        ' of 0.
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        ' A height of 5 matches the 5-unit step between the
                                                                                        ' row offsets.
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            ' If adding the layer throws, the layer assignment
                                                                                            ' is tried once more. Any failure in this block is
                                                                                            ' swallowed, including a missing .jpg, and the row
                                                                                            ' text is still written.
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            ' СдвигПодписей filters on this layer name, so an
                                                                                            ' image left on any other layer is never moved or
                                                                                            ' deleted by a later shift.
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                ' Written after the picture attempt, so column 5 is
                                                                                ' filled even when the picture failed.
                                                                                AcadTable.SetText(3, 5, TextBox3.Text)
                                                                                ' Marks the table as done, so the checks for the
                                                                                ' higher rows below do not write the same record a
                                                                                ' second time.
                                                                                otmetka_tab = 1
                                                                            End If

                                                                            ' Row 2 takes the second record. Because And is used
                                                                            ' rather than AndAlso, GetText still runs when the
                                                                            ' flag is already 1, but the flag alone keeps the
                                                                            ' branch from running.
                                                                            If AcadTable.GetText(2, 0) = "" And otmetka_tab = 0 Then
                                                                                AcadTable.SetText(2, 0, TextBox2.Text)
                                                                                AcadTable.SetText(2, 1, TextBox1.Text)
                                                                                AcadTable.SetText(2, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(2, 3, TextBox4.Text)

                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        ' Row 2 sits 5 above row 3: with the frame at (420,
                                                                                        ' 0), its image goes to (270, 45).
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 45
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                ' Setting the flag here makes the row 1, row 0 and
                                                                                ' shift branches skip this table.
                                                                                AcadTable.SetText(2, 5, TextBox3.Text)
                                                                                otmetka_tab = 1
                                                                            End If

                                                                            ' Row 1 takes the record only when rows 3 and 2 are
                                                                            ' both already filled.
                                                                            If AcadTable.GetText(1, 0) = "" And otmetka_tab = 0 Then
                                                                                AcadTable.SetText(1, 0, TextBox2.Text)
                                                                                AcadTable.SetText(1, 1, TextBox1.Text)
                                                                                AcadTable.SetText(1, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(1, 3, TextBox4.Text)

                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        ' With the frame at (420, 0), the row 1 image goes
                                                                                        ' to (270, 50).
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 50
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                AcadTable.SetText(1, 5, TextBox3.Text)
                                                                                otmetka_tab = 1

                                                                            End If

                                                                            ' Row 0 is the last free slot; when it is taken too,
                                                                            ' the shift branch below runs instead.
                                                                            If AcadTable.GetText(0, 0) = "" And otmetka_tab = 0 Then
                                                                                AcadTable.SetText(0, 0, TextBox2.Text)
                                                                                AcadTable.SetText(0, 1, TextBox1.Text)
                                                                                AcadTable.SetText(0, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(0, 3, TextBox4.Text)

                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        ' Offset 55 is the highest slot: with the frame at
                                                                                        ' (420, 0), the image goes to (270, 55).
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 55
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                AcadTable.SetText(0, 5, TextBox3.Text)
                                                                                ' With the flag at 1, the shift branch below is
                                                                                ' skipped.
                                                                                otmetka_tab = 1

                                                                            End If

                                                                            ' In this branch СдвигПодписей is called with 40, 45
                                                                            ' and 55 before the text moves. The image 40 above
                                                                            ' the frame point, the old row 3 signature, is
                                                                            ' deleted, and those at 45, 50 and 55 move down 5 to
                                                                            ' 40, 45 and 50. The call must come before the new
                                                                            ' picture is added at 55, or that picture would be
                                                                            ' moved down too.
                                                                            If otmetka_tab = 0 Then
                                                                                ' This runs only when all four rows are taken. Going
                                                                                ' from 3 down to 1 copies each row before it is
                                                                                ' overwritten; counting upward would copy row 0 into
                                                                                ' every row. Example: rows 3..0 holding A, B, C, D
                                                                                ' become B, C, D and the new record, and A is
                                                                                ' dropped. Column 4 text is not copied; the signature
                                                                                ' images are moved down with their rows instead.
                                                                                СдвигПодписей(loc_doc_cad.Layouts.Item(i).Block, insertionPoint, 40, 45, 55)
                                                                                For stroka = 3 To 1 Step -1
                                                                                    AcadTable.SetText(stroka, 0, AcadTable.GetText(stroka - 1, 0))
                                                                                    AcadTable.SetText(stroka, 1, AcadTable.GetText(stroka - 1, 1))
                                                                                    AcadTable.SetText(stroka, 2, AcadTable.GetText(stroka - 1, 2))
                                                                                    AcadTable.SetText(stroka, 3, AcadTable.GetText(stroka - 1, 3))
                                                                                    ' Column 5 moves with the other columns, so the last
                                                                                    ' column's entry stays with its record.
                                                                                    AcadTable.SetText(stroka, 5, AcadTable.GetText(stroka - 1, 5))
                                                                                Next

                                                                                ' After the copy, row 0 still holds its old text,
                                                                                ' which row 1 now also holds, so it is overwritten
                                                                                ' with the new record.
                                                                                AcadTable.SetText(0, 0, TextBox2.Text)
                                                                                AcadTable.SetText(0, 1, TextBox1.Text)
                                                                                AcadTable.SetText(0, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(0, 3, TextBox4.Text)

                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        ' The shift freed the 55 slot, so the new signature
                                                                                        ' lands on row 0 without overlapping an older one.
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 55
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                AcadTable.SetText(0, 5, TextBox3.Text)
                                                                            End If

                                                                            ' Stops the scan once the four-row table is handled,
                                                                            ' so no second table in the layout gets the record.
                                                                            Exit For
                                                                        End If

                                                                        ' Two-row variant with the same rules: rows 1 then
                                                                        ' 0, with offsets of 10 and 15.
                                                                        If AcadTable.Columns = 6 And AcadTable.Rows = 2 Then


                                                                            Dim otmetka_tab As Integer = 0

                                                                            ' The two-row table takes its first record in row 1;
                                                                            ' the flag again keeps row 0 from taking it as well.
                                                                            If AcadTable.GetText(1, 0) = "" Then
                                                                                AcadTable.SetText(1, 0, TextBox2.Text)
                                                                                AcadTable.SetText(1, 1, TextBox1.Text)
                                                                                AcadTable.SetText(1, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(1, 3, TextBox4.Text)

                                                                                ' Index 0 of ComboBox2 again means no picture. Any
                                                                                ' other entry names a .jpg in the signature folder.
                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        ' Offset 10 for row 1: with the frame at (420, 0),
                                                                                        ' the image goes to (270, 10).
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 10
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                AcadTable.SetText(1, 5, TextBox3.Text)
                                                                                otmetka_tab = 1
                                                                            End If

                                                                            ' Row 0 is the last free slot of the two-row table;
                                                                            ' when it is taken too, the shift branch below runs.
                                                                            If AcadTable.GetText(0, 0) = "" And otmetka_tab = 0 Then
                                                                                AcadTable.SetText(0, 0, TextBox2.Text)
                                                                                AcadTable.SetText(0, 1, TextBox1.Text)
                                                                                AcadTable.SetText(0, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(0, 3, TextBox4.Text)

                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        ' Offset 15 for row 0: with the frame at (420, 0),
                                                                                        ' the image goes to (270, 15).
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 15
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                AcadTable.SetText(0, 5, TextBox3.Text)
                                                                                otmetka_tab = 1

                                                                            End If

                                                                            ' In this branch the shift helper gets 10, 15 and
                                                                            ' 15. The image 10 above the frame point is deleted
                                                                            ' and the one at 15 moves to 10. That leaves 15 for
                                                                            ' the new row 0 picture, which is added only after
                                                                            ' the call.
                                                                            If otmetka_tab = 0 Then
                                                                                ' A single pass: row 0 moves to row 1 and the old
                                                                                ' row 1 is lost. The signature images move down with
                                                                                ' their rows, and the one of the old row 1 is deleted.
                                                                                СдвигПодписей(loc_doc_cad.Layouts.Item(i).Block, insertionPoint, 10, 15, 15)
                                                                                For stroka = 1 To 1 Step -1
                                                                                    AcadTable.SetText(stroka, 0, AcadTable.GetText(stroka - 1, 0))
                                                                                    AcadTable.SetText(stroka, 1, AcadTable.GetText(stroka - 1, 1))
                                                                                    AcadTable.SetText(stroka, 2, AcadTable.GetText(stroka - 1, 2))
                                                                                    AcadTable.SetText(stroka, 3, AcadTable.GetText(stroka - 1, 3))
                                                                                    AcadTable.SetText(stroka, 5, AcadTable.GetText(stroka - 1, 5))
                                                                                Next

                                                                                ' After the copy, row 0 still holds its old text, so
                                                                                ' it is overwritten with the new record.
                                                                                AcadTable.SetText(0, 0, TextBox2.Text)
                                                                                AcadTable.SetText(0, 1, TextBox1.Text)
                                                                                AcadTable.SetText(0, 2, ComboBox1.Text)
                                                                                AcadTable.SetText(0, 3, TextBox4.Text)

                                                                                If ComboBox2.SelectedIndex <> 0 Then
                                                                                    Try
                                                                                        insertionPointPOD_RasterPozition(0) = insertionPoint(0) - 150
                                                                                        ' This is the same 15 offset as a free row 0, now
                                                                                        ' vacated by the shift.
                                                                                        insertionPointPOD_RasterPozition(1) = insertionPoint(1) + 15
                                                                                        PODRaster = loc_doc_cad.PaperSpace.AddRaster(Podpisi_raster + ComboBox2.Text + ".jpg", insertionPointPOD_RasterPozition, 15, 0)
                                                                                        PODRaster.ImageHeight = 5
                                                                                        Try
                                                                                            Dim layer = loc_doc_cad.Layers.Add("Слой_Подписи")
                                                                                            PODRaster.layer = "Слой_Подписи"
                                                                                        Catch ex As Exception
                                                                                            Try
                                                                                                PODRaster.layer = "Слой_Подписи"
                                                                                            Catch ex2 As Exception

                                                                                            End Try
                                                                                        End Try
                                                                                    Catch ex As Exception

                                                                                    End Try
                                                                                End If

                                                                                AcadTable.SetText(0, 5, TextBox3.Text)
                                                                            End If
                                                                        End If

                                                                        ' Any table 65 wide ends the scan, even one with
                                                                        ' another row or column count, so only the first
                                                                        ' such table in a layout is considered.
                                                                        Exit For
                                                                    End If
                                                                End If
                                                            Next

                                                            ' Only the first frame in each layout is used.
                                                            Exit For
                                                        End If

                                                    End If

                                                Next
                                            End If
                                        Next

                                    End If


                                Catch ex As Exception
                                    ' Shows AutoCAD again so it is not left hidden. The jump ends
                                    ' the whole run, and the remaining files are not processed.
                                    loc_app_cad.Visible = True
                                    MsgBox("Системная ошибка!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Zavershenie
                                Finally
                                    ' This also runs when the catch above jumps to Zavershenie, so
                                    ' a drawing changed partway is saved. Drawings whose title did
                                    ' not match are saved and closed too.
                                    If loc_doc_cad IsNot Nothing Then
                                        loc_doc_cad.Save()
                                        loc_doc_cad.Close(Nothing)
                                        loc_doc_cad = Nothing
                                    End If
                                End Try
                            End If
                            ' Contains is case-sensitive, which is why the path is lowercased
                            ' first; plan.DOCX is tested as plan.docx.
                            If File_list_name(b).ToLower.Contains(".docx") Then
                                ' Errors in this Try are swallowed without a message. The loop
                                ' goes on to the next path after the Finally block.
                                Try

                                    ' A new Word instance is created for every document and is
                                    ' quit in the Finally block.
                                    Word_application = CreateObject("Word.Application")
                                    ' The instance is kept hidden; nothing in the shown code makes
                                    ' it visible, and the Finally block quits it.
                                    Word_application.Visible = False
                                    Doc_word = Word_application.Documents.Open(File_list_name(b))

                                    ' The ActiveDocument of this fresh instance is the document
                                    ' just opened.
                                    Doc_word = Word_application.ActiveDocument
                                    ' The Keywords property selects the table layout. Documents
                                    ' with any other value are saved and closed unchanged.
                                    If Doc_word.BuiltInDocumentProperties("Keywords").Value = "Записка" Then

                                        ' Footers.Item(2) is the first-page footer, and its first
                                        ' table holds the revision rows. In this layout there are
                                        ' two rows, filled from row 2 to row 1.
                                        Layout_spcification = Doc_word.Sections.Item(1).Footers.Item(2).Range.Tables(1)


                                        ' Stays 0 until a row takes the record and is checked by
                                        ' each later branch for this table.
                                        Dim otmetka_tab_doc As Integer = 0

                                        ' Word ends cell text with Chr(13) and Chr(7). Stripping
                                        ' them, and any Chr(10), lets an empty cell compare equal
                                        ' to an empty string.
                                        If Layout_spcification.Cell(2, 1).Range.Text.Replace(Chr(10), "").Replace(Chr(7), "").Replace(Chr(13), "") = "" Then
                                            ' Word cells are numbered from 1. Cells 1 to 4 and 6
                                            ' hold what AutoCAD columns 0 to 3 and 5 hold, and
                                            ' cell 5 is the signature cell.
                                            Layout_spcification.Cell(2, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(2, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(2, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(2, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                ' Any error while placing the picture, such as a
                                                ' missing image file, is swallowed, and cell 6 is
                                                ' still written below.
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    ' Clears the cell, including any earlier signature,
                                                    ' before the new picture goes in.
                                                    Layout_spcification.Cell(2, 5).Range.Delete
                                                    ' A single space is written into the emptied cell
                                                    ' before the picture is added to its range.
                                                    Layout_spcification.Cell(2, 5).Range.Text = " "
                                                    ' With LinkToFile False and SaveWithDocument True,
                                                    ' the image is stored in the document, so the
                                                    ' document does not depend on the signature folder.
                                                    Dim PODRaster_pic = Layout_spcification.Cell(2, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    ' The height is in points; only the height is set
                                                    ' here.
                                                    PODRaster_pic.Height = 14
                                                    ' The picture is turned into a floating shape behind
                                                    ' text only for these Version strings; under any
                                                    ' other version it stays inline in the cell.
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        ' ConvertToShape turns the inline picture into a
                                                        ' floating shape.
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        ' A wrap type applies only to the floating shape,
                                                        ' which is why this follows the conversion.
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            End If

                                            ' Written after the picture attempt, so it does not
                                            ' depend on the picture succeeding.
                                            Layout_spcification.Cell(2, 6).Range.Text = TextBox3.Text

                                            otmetka_tab_doc = 1
                                        End If

                                        ' Row 1 takes the record only when row 2 is already
                                        ' filled.
                                        If Layout_spcification.Cell(1, 1).Range.Text.Replace(Chr(10), "").Replace(Chr(7), "").Replace(Chr(13), "") = "" And otmetka_tab_doc = 0 Then
                                            Layout_spcification.Cell(1, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(1, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(1, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(1, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    ' Clears row 1's signature cell before the new
                                                    ' picture goes in, as was done for row 2.
                                                    Layout_spcification.Cell(1, 5).Range.Delete
                                                    Layout_spcification.Cell(1, 5).Range.Text = " "
                                                    Dim PODRaster_pic = Layout_spcification.Cell(1, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    PODRaster_pic.Height = 14
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            End If

                                            Layout_spcification.Cell(1, 6).Range.Text = TextBox3.Text

                                            otmetka_tab_doc = 1
                                        End If

                                        ' The loop below runs once, with stroka = 2. With row 2
                                        ' holding A and row 1 holding B, row 2 ends with B and row
                                        ' 1 then takes the new record.
                                        If otmetka_tab_doc = 0 Then
                                            ' The table is full: row 1 moves to row 2 and the old
                                            ' row 2 is lost. Column 5, the signature cell, is not
                                            ' copied.
                                            For stroka = 2 To 2 Step -1
                                                Layout_spcification.Cell(stroka, 1).Range.Text = Layout_spcification.Cell(stroka - 1, 1).Range.Text
                                                Layout_spcification.Cell(stroka, 2).Range.Text = Layout_spcification.Cell(stroka - 1, 2).Range.Text
                                                Layout_spcification.Cell(stroka, 3).Range.Text = Layout_spcification.Cell(stroka - 1, 3).Range.Text
                                                Layout_spcification.Cell(stroka, 4).Range.Text = Layout_spcification.Cell(stroka - 1, 4).Range.Text
                                                ' Cell 6 moves with its row, so the last column's
                                                ' entry stays with its record.
                                                Layout_spcification.Cell(stroka, 6).Range.Text = Layout_spcification.Cell(stroka - 1, 6).Range.Text
                                            Next

                                            ' After the copy, row 1 still holds its old text, so
                                            ' it is overwritten with the new record.
                                            Layout_spcification.Cell(1, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(1, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(1, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(1, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    Layout_spcification.Cell(1, 5).Range.Delete
                                                    Layout_spcification.Cell(1, 5).Range.Text = " "
                                                    ' The image is found by the same folder path,
                                                    ' ComboBox2 text and .jpg as in the drawings, so one
                                                    ' image file serves both kinds of target.
                                                    Dim PODRaster_pic = Layout_spcification.Cell(1, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    PODRaster_pic.Height = 14
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            End If

                                            Layout_spcification.Cell(1, 6).Range.Text = TextBox3.Text

                                        End If

                                    End If

                                    ' These document types use a four-row table in the same
                                    ' footer, filled from row 4 up to row 1.
                                    If Doc_word.BuiltInDocumentProperties("Keywords").Value = "Лист согласований" Or Doc_word.BuiltInDocumentProperties("Keywords").Value = "Содержание" Or Doc_word.BuiltInDocumentProperties("Keywords").Value = "Объемы работ" Or Doc_word.BuiltInDocumentProperties("Keywords").Value = "Спецификация" Then

                                        ' The footer table is fetched again for this branch. None
                                        ' of these Keywords values equals "Записка", so at most
                                        ' one of the two branches runs for a document.
                                        Layout_spcification = Doc_word.Sections.Item(1).Footers.Item(2).Range.Tables(1)


                                        ' Stays 0 until one of the four rows takes the record.
                                        Dim otmetka_tab_list As Integer = 0

                                        ' Row 4, the bottom row, is tried first. An empty cell is
                                        ' detected by stripping Word's end-of-cell characters, as
                                        ' in the two-row layout.
                                        If Layout_spcification.Cell(4, 1).Range.Text.Replace(Chr(10), "").Replace(Chr(7), "").Replace(Chr(13), "") = "" Then
                                            Layout_spcification.Cell(4, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(4, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(4, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(4, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    ' Removes whatever the cell held, text or an older
                                                    ' picture, before the row 4 picture is added.
                                                    Layout_spcification.Cell(4, 5).Range.Delete
                                                    Layout_spcification.Cell(4, 5).Range.Text = " "
                                                    Dim PODRaster_pic = Layout_spcification.Cell(4, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    PODRaster_pic.Height = 14
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            End If

                                            Layout_spcification.Cell(4, 6).Range.Text = TextBox3.Text

                                            otmetka_tab_list = 1
                                        End If

                                        ' Row 3 takes the record only when row 4 is already
                                        ' filled.
                                        If Layout_spcification.Cell(3, 1).Range.Text.Replace(Chr(10), "").Replace(Chr(7), "").Replace(Chr(13), "") = "" And otmetka_tab_list = 0 Then
                                            Layout_spcification.Cell(3, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(3, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(3, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(3, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    Layout_spcification.Cell(3, 5).Range.Delete
                                                    Layout_spcification.Cell(3, 5).Range.Text = " "
                                                    Dim PODRaster_pic = Layout_spcification.Cell(3, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    PODRaster_pic.Height = 14
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            End If

                                            Layout_spcification.Cell(3, 6).Range.Text = TextBox3.Text

                                            otmetka_tab_list = 1
                                        End If

                                        ' Row 2 takes the record only when rows 4 and 3 are both
                                        ' filled.
                                        If Layout_spcification.Cell(2, 1).Range.Text.Replace(Chr(10), "").Replace(Chr(7), "").Replace(Chr(13), "") = "" And otmetka_tab_list = 0 Then
                                            Layout_spcification.Cell(2, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(2, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(2, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(2, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    Layout_spcification.Cell(2, 5).Range.Delete
                                                    Layout_spcification.Cell(2, 5).Range.Text = " "
                                                    Dim PODRaster_pic = Layout_spcification.Cell(2, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    PODRaster_pic.Height = 14
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            End If

                                            Layout_spcification.Cell(2, 6).Range.Text = TextBox3.Text

                                            otmetka_tab_list = 1
                                        End If

                                        ' Row 1 is the last free slot; if it is filled too, the
                                        ' shift below runs.
                                        If Layout_spcification.Cell(1, 1).Range.Text.Replace(Chr(10), "").Replace(Chr(7), "").Replace(Chr(13), "") = "" And otmetka_tab_list = 0 Then
                                            Layout_spcification.Cell(1, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(1, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(1, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(1, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    Layout_spcification.Cell(1, 5).Range.Delete
                                                    Layout_spcification.Cell(1, 5).Range.Text = " "
                                                    Dim PODRaster_pic = Layout_spcification.Cell(1, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    PODRaster_pic.Height = 14
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            End If

                                            Layout_spcification.Cell(1, 6).Range.Text = TextBox3.Text

                                            otmetka_tab_list = 1
                                        End If

                                        If otmetka_tab_list = 0 Then
                                            ' All four rows are taken. Copying runs from row 4
                                            ' down to row 2, so each row is read before it is
                                            ' overwritten. The old row 4 is dropped, and column 5
                                            ' is not copied.
                                            For stroka = 4 To 2 Step -1
                                                ' With rows 4, 3, 2 and 1 holding A, B, C and D, the
                                                ' copies leave B, C and D in rows 4 to 2. Row 1 then
                                                ' receives the new record.
                                                Layout_spcification.Cell(stroka, 1).Range.Text = Layout_spcification.Cell(stroka - 1, 1).Range.Text
                                                Layout_spcification.Cell(stroka, 2).Range.Text = Layout_spcification.Cell(stroka - 1, 2).Range.Text
                                                Layout_spcification.Cell(stroka, 3).Range.Text = Layout_spcification.Cell(stroka - 1, 3).Range.Text
                                                Layout_spcification.Cell(stroka, 4).Range.Text = Layout_spcification.Cell(stroka - 1, 4).Range.Text
                                                Layout_spcification.Cell(stroka, 6).Range.Text = Layout_spcification.Cell(stroka - 1, 6).Range.Text
                                            Next

                                            ' After the copy, row 1 still holds its old text, so
                                            ' it is overwritten with the new record.
                                            Layout_spcification.Cell(1, 1).Range.Text = TextBox2.Text
                                            Layout_spcification.Cell(1, 2).Range.Text = TextBox1.Text
                                            Layout_spcification.Cell(1, 3).Range.Text = ComboBox1.Text
                                            Layout_spcification.Cell(1, 4).Range.Text = TextBox4.Text

                                            If ComboBox2.SelectedIndex <> 0 Then
                                                Try
                                                    Dim PODRaster_ss = Nothing
                                                    Layout_spcification.Cell(1, 5).Range.Delete
                                                    Layout_spcification.Cell(1, 5).Range.Text = " "
                                                    ' The new picture goes into row 1's signature cell,
                                                    ' which was cleared just before.
                                                    Dim PODRaster_pic = Layout_spcification.Cell(1, 5).Range.InlineShapes.AddPicture(Podpisi_raster + ComboBox2.Text + ".jpg", False, True)
                                                    PODRaster_pic.Height = 14
                                                    If Word_application.Version = "16.0" Or Word_application.Version = "13.0" Or Word_application.Version = "10.0" Then
                                                        PODRaster_ss = PODRaster_pic.ConvertToShape
                                                        PODRaster_ss.WrapFormat.Type = Word.WdWrapType.wdWrapBehind
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            End If

                                            Layout_spcification.Cell(1, 6).Range.Text = TextBox3.Text

                                        End If

                                    End If


                                Catch ex As Exception

                                Finally

                                    ' Save runs before Close, so the close option discards nothing
                                    ' already written. After a swallowed error it still keeps
                                    ' whatever cells were filled.
                                    Doc_word.Save()

                                    Doc_word.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                                    ' Marking the Normal template as saved keeps Quit from
                                    ' stopping on a save prompt in this hidden instance.
                                    Word_application.NormalTemplate.Saved = True
                                    ' Quitting ends the instance created for this document, so the
                                    ' next .docx starts a fresh one.
                                    Word_application.Quit()


                                End Try
                            End If
                        Next
                        Try
                            ' loc_app_cad is still Nothing when the list held no drawing; that
                            ' error is swallowed.
                            loc_app_cad.Visible = True
                        Catch ex As Exception

                        End Try

                        ' Closes the progress window once every path has been handled; Zavershenie
                        ' calls Close again inside a Try.
                        Form4.Close()

                        ' Closes the active document and quits AutoCAD only when t_cad is 1.
                        ' Resetting it stops the Zavershenie block, which normal completion also
                        ' reaches, from doing this a second time.
                        If t_cad = 1 Then
                            Try
                                loc_app_cad.ActiveDocument.Close(Nothing)
                                ' Quit ends the AutoCAD session used for every drawing in this
                                ' run.
                                loc_app_cad.Quit()
                            Catch ex As Exception

                            End Try
                            t_cad = 0
                        End If


                        ' Shown whenever the loop finishes, including for files that were skipped
                        ' because their title or keywords did not match.
                        MsgBox("В выбранные чертежи успешно добавлено изменение!!!", vbInformation + vbSystemModal, "Сообщение")
                    End If
                End If
            Catch ex As Exception
                ' Shows AutoCAD again if it was started. When it was not, the call on Nothing
                ' throws and the error is swallowed.
                Try
                    loc_app_cad.Visible = True
                Catch ex2 As Exception

                End Try

                ' After this message, control falls through to Zavershenie, where t_cad may still
                ' be 1 and AutoCAD is then closed.
                MsgBox("Системная ошибка!!!", vbCritical + vbSystemModal, "Ошибка")
            End Try

' Reached by every GoTo and by normal completion, so the clean-up here has to tolerate work
' already done.
Zavershenie:
            ' On an early exit t_cad can still be 1, so AutoCAD is closed here. The drawing being
            ' edited was already saved and closed by its Finally block, so ActiveDocument.Close
            ' acts on whatever document remains active.
            If t_cad = 1 Then
                Try
                    loc_app_cad.ActiveDocument.Close(Nothing)
                    ' Errors here, such as having no active document, are swallowed so that Form4
                    ' is still closed below.
                    loc_app_cad.Quit()
                Catch ex As Exception

                End Try

            End If
            Try
                ' Form4 may already be closed or never shown; any error is swallowed.
                Form4.Close()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ' The signature images of the revision table (raster images on "Слой_Подписи" at X = insertion
    ' point - 150) move down with their rows: the one dyDelete above the insertion point is deleted,
    ' those from dyFrom to dyTo above it move down 5.
    Private Sub СдвигПодписей(block As Object, insertionPoint As Object, dyDelete As Double, dyFrom As Double, dyTo As Double)
        ' Errors are swallowed. A failure partway leaves the images handled before it moved or
        ' deleted and the rest unchanged.
        Try
            ' Matching images are gathered first and changed afterwards, so deleting or moving
            ' entities does not alter the collection being enumerated.
            Dim podpisi_sdvig As New List(Of Object)
            For Each r In block
                ' Only raster images on the signature layer qualify; images elsewhere, or whose
                ' layer assignment failed, are ignored.
                If r.ObjectName = "AcDbRasterImage" AndAlso r.Layer = "Слой_Подписи" Then podpisi_sdvig.Add(r)
            Next
            For Each r In podpisi_sdvig
                ' Origin returns an array of X, Y and Z; only Y is changed below.
                Dim r_origin = r.Origin
                ' The 0.01 tolerance absorbs rounding in stored coordinates. With the frame at X =
                ' 420, only images with X between 269.99 and 270.01 qualify.
                If Math.Abs(r_origin(0) - (insertionPoint(0) - 150)) < 0.01 Then
                    ' r_dy is the image's height above the frame point; an image at Y = 45 with
                    ' the frame at Y = 0 gives 45.
                    Dim r_dy As Double = r_origin(1) - insertionPoint(1)
                    ' Example with the four-row arguments 40, 45 and 55 and the frame at Y = 0: an
                    ' image at 40 is deleted and those at 45, 50 and 55 move. One at 60 is left
                    ' alone. Both range ends are widened by 0.01, so an image between slots, such
                    ' as one at 47, also moves.
                    If Math.Abs(r_dy - dyDelete) < 0.01 Then
                        r.Delete()
                    ElseIf r_dy > dyFrom - 0.01 And r_dy < dyTo + 0.01 Then
                        ' Moving down by 5 is one row step, the same spacing as the row offsets
                        ' 40, 45, 50 and 55.
                        r_origin(1) = r_origin(1) - 5
                        ' Assigning the changed array back to Origin is what moves the image;
                        ' editing r_origin alone changes only the local array.
                        r.Origin = r_origin
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
