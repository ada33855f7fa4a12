' Exports checked drawing sheets listed in DataGridView1 to PDF through a COM drawing application,
' then offers to merge the results into one file. The button handler checks the selection and asks
' for confirmation. It then groups consecutive grid rows that share a drawing file (massiv column
' 11) into a "#"-joined list of sheet positions and passes each group to PDF, which opens that
' drawing once and plots the matching layouts. The COM object (apps), its started flag fl, the
' output folder newPath, the files array and its count k pass through PDF by reference, so one
' application instance serves every drawing and is quit at the end.
Imports iTextSharp.text.pdf
Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' &amp;H1000 equals the system-modal MsgBox flag; it is added to the confirmation styles below
    ''' so those dialogs stay above other windows.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000


    Private Sub ToolStripButton7_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton7.Click

        Try

            ' Setting the current cell to Nothing ends any cell edit in progress, so the CHECK and
            ' printer values read below are up to date.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

            If DataGridView1.RowCount = 0 Then
                MsgBox("Список листов ПУСТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If

            Dim i As Integer = 0
            Dim y As Integer = 0


            Dim row As DataGridViewRow
            ' i counts checked rows and y counts the checked rows that have a non-empty
            ' СтолбецПечать; both must be nonzero, and a difference between them only changes the
            ' confirmation text.
            For n As Integer = 0 To DataGridView1.Rows.Count - 1
                row = DataGridView1.Rows(n)
                If row.Cells("CHECK").Value = True Then
                    i = i + 1
                    If row.Cells("СтолбецПечать").Value <> Nothing Then
                        If row.Cells("СтолбецПечать").Value.ToString <> "" Then
                            y = y + 1
                        End If
                    End If
                End If
            Next
            If i = 0 Then
                MsgBox("Выберите файлы для печати!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Try
            End If
            If y = 0 Then
                MsgBox("Выберите плоттеры/принтеры для печати!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Try
            End If

            Dim txt As String

            If i <> y Then
                txt = "Принтеры/плоттеры выбраны не на всех листах!!!" & vbLf & "Вы уверены, что хотитете распечатать выбранные листы?"
            Else
                txt = "Вы уверены, что хотитете распечатать выбранные листы?"
            End If

            Dim sCapt As String = "Сообщение"
            ' 32 adds the question icon; only Yes proceeds, while No and Cancel both skip the
            ' export.
            Dim style As Int32 = CInt(MsgBoxStyle.YesNoCancel) + 32
            Dim res As MsgBoxResult = MsgBox(txt, style + TopMostMsg, sCapt)
            If res = MsgBoxResult.Yes Then

                Dim podpis As Integer = 1
                Dim newPath As String = ""
                Dim apps As Object = Nothing
                Dim fl As Integer = 0
                ' Room for 1001 output paths; PDF fills them from index k upward, and the array is
                ' trimmed to k entries before merging.
                Dim files(1000) As String
                Dim fil As String = ""
                Dim k As Integer = 0


                ' m is the 1-based position of the current row among consecutive rows of the same
                ' drawing file, matching the paper-layout count that PDF keeps.
                Dim m As Integer = 1
                Dim лист As System.Windows.Forms.DataGridViewRow
                Dim монохромн As Integer = 0
                Dim ошибкаПечати As Boolean = False

                Try

                    ToolStripProgressBar2.Visible = True
                    ToolStripProgressBar2.Minimum = 0
                    ' Maximum is the count of checked rows, but only checked rows whose own
                    ' printer is "DWG To PDF" step the bar.
                    ToolStripProgressBar2.Maximum = i
                    ToolStripProgressBar2.Value = 0
                    ToolStripProgressBar2.Step = 1


                    For j As Integer = 0 To DataGridView1.Rows.Count - 1
                        лист = DataGridView1.Rows(j)
                        fil = ""
                        If лист.Cells("CHECK").Value = True Then
                            If лист.Cells("Принтер").Value = "DWG To PDF" Then

                                ToolStripProgressBar2.PerformStep()

                                If DataGridView1.Rows(j).Cells(15).Value = "Печать" Then
                                    DataGridView1.Rows(j).Cells(15).Value = "ОК"
                                    DataGridView1.Rows(j).Cells(15).Style.BackColor = Color.Red
                                    DataGridView1.CurrentCell = DataGridView1.Rows(j).Cells(15)
                                End If
                                If лист.Cells("Подпись").Value = "Без подписей" Then podpis = 0 Else podpis = 1
                                ' If the cell holds neither value, монохромн keeps its value from
                                ' an earlier row; 0 leaves the layout's style sheet unchanged in
                                ' PDF.
                                If лист.Cells("Монохром").Value = "monochrome" Then монохромн = 1
                                If лист.Cells("Монохром").Value = "Нет" Then монохромн = 2

                                ' Walks j forward over the following rows of the same file and
                                ' appends the positions of the checked ones. For example, rows 0–2
                                ' of one file with rows 0 and 2 checked give fil "1#3" and leave j
                                ' at 2, so the For loop resumes after the group and PDF runs once
                                ' for that file.
                                fil = m
                                While massiv(j, 11) = massiv(j + 1, 11)
                                    j = j + 1
                                    m = m + 1
                                    лист = DataGridView1.Rows(j)
                                    If лист.Cells("CHECK").Value = True Then
                                        fil = fil + "#" & m
                                    End If
                                End While
                                ' лист is now the last row of the group, and its index still
                                ' yields the same file name.
                                PDF(Form10.put, massiv(лист.Index, 11), newPath, podpis, apps, fl, files, fil, k, монохромн)

                            End If
                        End If
                        ' Keeps m in step for the next row: m grows while the next row has the
                        ' same file and restarts at 1 when the file changes.
                        If massiv(j, 11) = massiv(j + 1, 11) Then
                            m = m + 1
                        Else
                            m = 1
                        End If

                    Next

                    DataGridView1.CurrentCell = Nothing
                    ' Runs only if plotting finished without an exception, and restores the status
                    ' cells marked during the run to "Печать" on white.
                    For j As Integer = 0 To DataGridView1.Rows.Count - 1
                            If DataGridView1.Rows(j).Cells(15).Value = "ОК" Or DataGridView1.Rows(j).Cells(15).Style.BackColor = Color.Red Then
                                DataGridView1.Rows(j).Cells(15).Value = "Печать"
                                DataGridView1.Rows(j).Cells(15).Style.BackColor = Color.White
                            End If
                        Next
                Catch ex As Exception
                    ошибкаПечати = True
                    MsgBox("Ошибка при печати листов:" & vbLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                ' The COM application exists only once fl is 1; errors while closing it are
                ' ignored so the merge step still runs.
                Try
                    If fl = 1 Then
                        apps.ActiveDocument.Close()
                        apps.Quit()
                    End If
                Catch ex As Exception

                End Try

                txt = "СКЛЕИТЬ листы в файл Сборки?"
                ' Trims the array to the k paths actually plotted; with k = 0 the array becomes
                ' empty, and merging is offered only for two or more PDFs.
                ReDim Preserve files(k - 1)
                If files.Length > 1 Then
                    Dim res2 As MsgBoxResult = MsgBox(txt, style + TopMostMsg, sCapt)
                    If res2 = MsgBoxResult.Yes Then
                        Try

                            ' The merged file is written into the same folder as the sheet PDFs.
                            Dim namef As String = newPath + "\!Сборка.pdf"
                            Dim pg1 As String = "1"
                            Dim pg2 As String = "2"
                            Dim pg3 As String = "3"
                            Dim pg4 As String = "4"
                            Dim pg5 As String = "5"


                            Form10.MergePdfFiles(files, namef, pg1, pg2, pg3, pg4, pg5)
                        Catch ex As Exception

                        End Try
                    End If
                End If


                ' Fills the bar to its end; the extra steps cannot push it past Maximum.
                ToolStripProgressBar2.Value = ToolStripProgressBar2.Maximum
                For j As Integer = 0 To 100
                    ToolStripProgressBar2.PerformStep()
                Next


                If Not ошибкаПечати Then
                    MsgBox("Полученные файлы см. в папке:" & vbLf & newPath, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If


            End If

        Catch ex As Exception

        End Try

        ' Reached on every path, including the Exit Try validation exits and swallowed errors.
        ToolStripProgressBar2.Visible = False
        ToolStripProgressBar2.Value = 0

    End Sub

    ' Plots the paper layouts at the positions in fil ("1#3", Model not counted) of the drawing put\file to PDFs in
    ' newPath (the drawing's folder\PDF), adding them to files(k...). apps stays open with the
    ' drawing for the next call; fl = 1 once it is started.
    Private Sub PDF(put As String, file As String, ByRef newPath As String, podpis As Integer, ByRef apps As Object, ByRef fl As Integer, files() As String, fil As String, ByRef k As Integer, монохромн As Integer)
        Dim path = IO.Path.Combine(put, file)
        ' newPath is set only on the first call, so every PDF of one run goes to the PDF subfolder
        ' of the first drawing's folder; CreateDirectory does nothing if the folder exists.
        If newPath = "" Then newPath = IO.Path.GetDirectoryName(path) & "\PDF"
        IO.Directory.CreateDirectory(newPath)
        ' The first call creates the application; later calls close the previous drawing without
        ' saving (False), so only one document is open at a time.
        If fl = 0 Then
            apps = CreateObject(progIDstr)
            fl = 1
        Else
            apps.ActiveDocument.Close(False)
        End If
        Dim doc = apps.Documents.Open(path, True)
        Dim pos = 0
        ' pos counts only non-Model layouts in collection order, so it lines up with the m
        ' numbering taken from the grid.
        For i = 0 To doc.Layouts.Count - 1
            Dim lay = doc.Layouts.Item(i)
            If lay.Name <> "Model" Then
                pos = pos + 1
                ' Splitting on "#" and matching whole strings means "1#3" selects positions 1 and
                ' 3 but not 13.
                If Array.IndexOf(fil.Split("#"), CStr(pos)) >= 0 Then
                    ' Setting CTAB makes this layout current before it is plotted.
                    doc.SetVariable("CTAB", lay.Name)
                    For Each ent In lay.Block
                        ' When podpis is 0, entities on layer Слой_Подписи in this layout's block
                        ' are hidden before plotting.
                        If podpis = 0 And ent.Layer = "Слой_Подписи" Then ent.Visible = False
                    Next
                    lay.ConfigName = "DWG To PDF.pc3"
                    ' 1 applies monochrome.ctb, 2 clears the style sheet, and 0 leaves it as set
                    ' in the drawing.
                    If монохромн > 0 Then lay.StyleSheet = If(монохромн = 1, "monochrome.ctb", "")
                    files(k) = newPath & "\" & IO.Path.GetFileNameWithoutExtension(file) & " - " & lay.Name & ".pdf"
                    doc.Plot.PlotToFile(files(k), "DWG To PDF.pc3")
                    ' k advances only after PlotToFile returns, so files(0 to k-1) holds only
                    ' paths that were plotted.
                    k = k + 1
                End If
            End If
        Next
    End Sub

End Class
