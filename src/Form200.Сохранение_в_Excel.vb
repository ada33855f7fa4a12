' Exports a specification grid to Excel when ToolStripButton44 is clicked, by filling a copy of a
' workbook template. PVidSPEC selects the source: value 1 uses DataGridView5, and any other value
' uses DataGridView500 plus its columns from index 13 on. Each path asks for confirmation,
' attaches to a running Excel or starts one, opens the template read-only, trims and fills its
' first sheet, then saves it under a name chosen in SaveFileDialog1 and shows Excel. A thread
' running startForm is started before filling and aborted after saving and again at the Finish
' label, which all early exits jump to.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.IO


Imports System.Threading
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class Form200
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton44.Click
        If PVidSPEC = 1 Then
            Try
                ' flag becomes 1 only when this handler had to start its own Excel instance, and
                ' Quit is called only then, so an Excel the user already had open is not closed
                ' here.
                Dim flag = 0
                ' An empty grid stops before any Excel work is done.
                If DataGridView5.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo Finish
                End If
                Dim msgText1 As String = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Excel???"
                Dim style1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim title1 As String = "Сообщение"
                Dim response1 As MsgBoxResult = MsgBox(msgText1, style1 + vbQuestion + TopMostMsg, title1)
                ' Only Yes continues; the Abort and Ignore checks also exit.
                If response1 = MsgBoxResult.No Or response1 = MsgBoxResult.Cancel Or response1 = MsgBoxResult.Abort Or response1 = MsgBoxResult.Ignore Then GoTo Finish
                ' Late-bound objects: every Excel call below is resolved at run time through COM,
                ' so member names are not checked at compile time.
                Dim ExcelApp, ExcelWB, ExcelWS
                Try
                    ' The template at the put path takes priority; the copy in the application's
                    ' Файлы folder is used only when that file is missing.
                    If IO.File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            ' GetObject with no path attaches to a running Excel; it throws when
                            ' none is running, and the catch then starts a new instance.
                            ExcelApp = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            ExcelApp = CreateObject("Excel.Application")
                            flag = 1
                        End Try
                        ' The template is opened read-only, and the filled result is written to
                        ' another path by SaveAs.
                        ExcelWB = ExcelApp.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)
                    Else
                        If IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then
                            Try
                                ExcelApp = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                ExcelApp = CreateObject("Excel.Application")
                                flag = 1
                            End Try
                            ExcelWB = ExcelApp.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)
                        Else
                            ' Neither template exists, so nothing was opened and no Excel instance
                            ' was started.
                            MsgBox("ШАБЛОН отсутствуют!!!", vbSystemModal + vbCritical, "Ошибка")
                            GoTo Finish
                        End If
                    End If
                Catch ex As Exception
                    ' This is reached when Excel cannot be started or the template fails to open;
                    ' an instance started here is quit so it does not stay running hidden.
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", vbSystemModal + vbCritical, "Ошибка")
                    Try
                        If flag = 1 Then ExcelApp.Quit()
                    Catch ex2 As Exception
                    End Try
                    GoTo Finish
                End Try
                ' Excel stays hidden while cells are filled and is shown again after the save, the
                ' cancel or an error.
                ExcelApp.Visible = False
                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                        Try
                            ' startForm runs on its own thread during the export; a failure to
                            ' start it is ignored and the export continues.
                            thread1 = New Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        ExcelWS = ExcelWB.Sheets(1)

                        Dim g As Integer

                        ' Row 4 is deleted 397 minus the row count times, which pulls the
                        ' template's lower rows up. For example, 10 grid rows run g from 400 down
                        ' to 14, giving 387 deletions. With more than 396 rows the loop does not
                        ' run.
                        For g = 400 To Me.DataGridView5.Rows.Count + 4 Step -1
                            ExcelWS.Rows(4).Delete()
                        Next
                        Try
                            ' Grid row h goes to sheet row h + 3, so data starts on row 3.
                            For h As Integer = 0 To Me.DataGridView5.Rows.Count - 1
                                ExcelWS.Range("A" & h + 3).Value = Me.DataGridView5.Item(0, h).Value
                                ExcelWS.Range("B" & h + 3).Value = Me.DataGridView5.Item(1, h).Value

                                ' A yellow background in grid column 1 makes that row's column B
                                ' bold.
                                If Me.DataGridView5.Item(1, h).Style.BackColor = Color.Yellow Then ExcelWS.Range("B" & h + 3).Font.Bold = True
                                ExcelWS.Range("C" & h + 3).Value = Me.DataGridView5.Item(2, h).Value
                                ' Grid column 9 goes to D and columns 3 to 7 go to E to I, so grid
                                ' column 8 is not exported.
                                ExcelWS.Range("D" & h + 3).Value = Me.DataGridView5.Item(9, h).Value
                                ExcelWS.Range("E" & h + 3).Value = Me.DataGridView5.Item(3, h).Value
                                ExcelWS.Range("F" & h + 3).Value = Me.DataGridView5.Item(4, h).Value
                                ExcelWS.Range("G" & h + 3).Value = Me.DataGridView5.Item(5, h).Value
                                ExcelWS.Range("H" & h + 3).Value = Me.DataGridView5.Item(6, h).Value
                                ExcelWS.Range("I" & h + 3).Value = Me.DataGridView5.Item(7, h).Value
                            Next
                        Catch ex As Exception
                        End Try
                        ' Any error while filling ends the loop silently and control still reaches
                        ' this save, so the file holds only the rows written before the error.
                        ' SaveAs writes to the chosen path.
                        ExcelWB.SaveAs(SaveFileDialog1.FileName)
                        ExcelWB.Activate()
                        ' Excel becomes visible only after the save, with the saved workbook
                        ' active.
                        ExcelApp.Visible = True
                        Try
                            ' Abort is wrapped in Try because thread1 may already have ended; the
                            ' same call repeats at Finish.
                            thread1.Abort()
                        Catch a As Exception
                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbSystemModal + vbInformation, "Сообщение")
                    Else
                        ' The dialog was cancelled: the template is closed unsaved, and Excel is
                        ' quit only if this handler started it.
                        ExcelWB.Close()
                        ExcelApp.Visible = True
                        If flag = 1 Then ExcelApp.Quit()
                    End If
                Catch ex As Exception
                    ' A failure after Excel was opened is shown, and Excel is made visible so the
                    ' instance is not left hidden.
                    MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
                    Try
                        ExcelApp.Visible = True
                    Catch ex2 As Exception
                    End Try
                End Try
            Catch ex As Exception
            End Try
        Else
            ' This follows the same flow as the branch above, but for DataGridView500, with a
            ' different default file name and extra columns.
            If Me.DataGridView500.RowCount = 0 Then
                MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
            Dim msgText As String = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Excel???"
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            Dim response As MsgBoxResult = MsgBox(msgText, style + vbQuestion + TopMostMsg, title)
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then GoTo Finish
            ' This flag has the same meaning as in the first branch: 1 means this handler started
            ' Excel.
            Dim flag = 0
            Dim ExcelApp, ExcelWB, ExcelWS
            Try
                If IO.File.Exists(put & "Спецификация.xlsx") Then
                    Try
                        ExcelApp = GetObject(, "Excel.Application")
                    Catch ex As Exception
                        ExcelApp = CreateObject("Excel.Application")
                        flag = 1
                    End Try
                    ExcelWB = ExcelApp.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)
                Else
                    If IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then
                        Try
                            ExcelApp = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            ExcelApp = CreateObject("Excel.Application")
                            flag = 1
                        End Try
                        ' The fallback template path applies here too, and it is opened read-only
                        ' as before.
                        ExcelWB = ExcelApp.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)
                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", vbSystemModal + vbCritical, "Ошибка")
                        GoTo Finish
                    End If
                End If
            Catch ex As Exception
                MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", vbSystemModal + vbCritical, "Ошибка")
                Try
                    If flag = 1 Then ExcelApp.Quit()
                Catch ex2 As Exception
                End Try
                GoTo Finish
            End Try
            ExcelApp.Visible = False

            Try
                SaveFileDialog1.FileName = "Спецификация поопорная"
                SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Try
                        thread1 = New Thread(AddressOf startForm)
                        thread1.Start()
                    Catch ex As Exception
                    End Try
                    ExcelWS = ExcelWB.Sheets(1)

                    Dim g As Integer

                    ' Same trimming as before: 397 minus the DataGridView500 row count deletions
                    ' of row 4.
                    For g = 400 To Me.DataGridView500.Rows.Count + 4 Step -1
                        ExcelWS.Rows(4).Delete()
                    Next
                    Try
                        For h As Integer = 0 To Me.DataGridView500.Rows.Count - 1
                            ExcelWS.Range("A" & h + 3).Value = Me.DataGridView500.Item(0, h).Value
                            ExcelWS.Range("B" & h + 3).Value = Me.DataGridView500.Item(1, h).Value
                            ' Bold marking uses the same yellow test on grid column 1.
                            If Me.DataGridView500.Item(1, h).Style.BackColor = Color.Yellow Then ExcelWS.Range("B" & h + 3).Font.Bold = True
                            ExcelWS.Range("C" & h + 3).Value = Me.DataGridView500.Item(2, h).Value
                            ExcelWS.Range("D" & h + 3).Value = Me.DataGridView500.Item(9, h).Value
                            ExcelWS.Range("E" & h + 3).Value = Me.DataGridView500.Item(3, h).Value
                            ExcelWS.Range("F" & h + 3).Value = Me.DataGridView500.Item(4, h).Value
                            ExcelWS.Range("G" & h + 3).Value = Me.DataGridView500.Item(5, h).Value
                            ExcelWS.Range("H" & h + 3).Value = Me.DataGridView500.Item(6, h).Value
                            ExcelWS.Range("I" & h + 3).Value = Me.DataGridView500.Item(7, h).Value
                        Next
                    Catch ex As Exception
                    End Try
                    Try
                        ' Columns from index 13 on are written at sheet column k − 3, so grid
                        ' column 13 lands in column 10 (J), right after I. Their header text goes
                        ' in row 1 and their values start on row 3.
                        For k As Integer = 13 To Me.DataGridView500.ColumnCount - 1
                            ExcelWS.Cells(1, k - 3) = Me.DataGridView500.Columns(k).HeaderText
                            For h As Integer = 0 To Me.DataGridView500.Rows.Count - 1
                                ' The row offset matches columns A to I, so each grid row stays on
                                ' one sheet row.
                                ExcelWS.Cells(h + 3, k - 3) = Me.DataGridView500.Item(k, h).Value
                            Next
                        Next
                    Catch ex As Exception
                    End Try

                    ' The first sheet is renamed before the save, so the saved file carries the
                    ' new sheet name.
                    ExcelWS.Name = "Поопорная спецификация"
                    ExcelWB.SaveAs(SaveFileDialog1.FileName)
                    ExcelWB.Activate()
                    ExcelApp.Visible = True
                    Try
                        thread1.Abort()
                    Catch a As Exception
                    End Try
                    MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbSystemModal + vbInformation, "Сообщение")
                Else
                    ' Cancelled save: close without saving, and quit Excel only if this handler
                    ' started it.
                    ExcelWB.Close()
                    ExcelApp.Visible = True
                    If flag = 1 Then ExcelApp.Quit()
                End If
            Catch ex As Exception
                ' Shows the error and makes Excel visible again, as in the first branch.
                MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
                Try
                    ExcelApp.Visible = True
                Catch ex2 As Exception
                End Try
            End Try
        End If
' Every early exit jumps here. Aborting thread1 again covers exits after it was started but before
' the success path aborted it, and the catch absorbs the case where thread1 is Nothing or has
' already finished.
Finish:
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub
End Class
