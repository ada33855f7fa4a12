' Exports the specification grid to a DWG drawing by driving an external CAD application over COM
' with late binding. One click handler picks a grid and a template by PVidSPEC, asks for
' confirmation and a target path, starts startForm on thread1, then starts the CAD application
' named in Form1.progIDstr. It opens a template drawing, writes the grid into the first table
' found in model space, and saves the result under the chosen name. Every exit, normal or through
' GoTo Finish, passes the Finish label, which aborts thread1.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices


Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole export synchronously on the UI thread, apart from startForm on thread1.
    ''' Errors at each stage show their own message and jump to Finish. The outer empty Catch blocks
    ''' end any other failure silently, so the user may see nothing.
    ''' </summary>
    Private Sub ToolStripButton31_Click(sender As Object, e As EventArgs) Handles ToolStripButton31.Click
        Try
            ' PVidSPEC = 1 exports DataGridView5 into the "Спецификация" template. Any other value
            ' exports DataGridView500 into the "Поопорная спецификация" template, which also gets
            ' extra columns. Apart from these, the two branches repeat the same steps.
            If PVidSPEC = 1 Then
                ' Untyped locals are Object, so every CAD call below is late-bound and resolved at
                ' run time; a misspelled member fails only when reached.
                Dim acadApp, acadDoc
                acadApp = Nothing
                acadDoc = Nothing
                ' Checking the grid before any dialog or CAD start means an empty grid costs
                ' nothing but this message.
                If DataGridView5.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
                Dim message, title As String
                message = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim style As MsgBoxStyle
                style = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                ' TopMostMsg is added to the style flags so the question box stays above other
                ' windows.
                Dim otvet As MsgBoxResult = MsgBox(message, style + MsgBoxStyle.Question + TopMostMsg, title)
                ' With YesNoCancel, only Yes falls through to the export.
                If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
                    GoTo Finish
                End If
                Try
                    ' The dialog starts with the template's base name as a suggested file name.
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        ' Strips ".dwg" and appends it again, so the check works whether or not
                        ' the chosen name ends in the extension. "C:\Out\Спецификация.dwg" and
                        ' "C:\Out\Спецификация" both test "C:\Out\Спецификация.dwg". An existing
                        ' file stops the export rather than being overwritten.
                        If File.Exists(SaveFileDialog1.FileName.Replace(".dwg", "") & ".dwg") Then
                            MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End If
                        Try
                            ' thread1 is a class-level field, replaced on every click. Starting it
                            ' before the CAD launch lets startForm run while the slow COM start-up
                            ' blocks this thread. A failed start is ignored.
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        ' Only the three ProgIDs tested here are handled. For any other value
                        ' acadApp stays Nothing, and the first call on it below fails inside the
                        ' template-opening Try, showing that block's message.
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                acadApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    ' Second attempt uses a fixed versioned ProgID when the plain
                                    ' one fails.
                                    acadApp = CreateObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim typC As Type
                                        ' Last resort: a second instance is built from the runtime
                                        ' type of a freshly created object. The five-second pause
                                        ' gives the application time to come up before further
                                        ' calls. acadDoc set here is later replaced by the opened
                                        ' template.
                                        typC = CreateObject("AutoCAD.Application").GetType
                                        acadApp = Activator.CreateInstance(typC, True)
                                        acadDoc = acadApp.ActiveDocument
                                        Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo Finish
                                    End Try
                                End Try
                            End Try
                        End If
                        ' The NanoCAD path has no pause and sets no document; Documents.Open below
                        ' supplies acadDoc.
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                acadApp = CreateObject(Form1.progIDstr)
                            Catch
                                Try
                                    Dim typC As Type
                                    typC = CreateObject("NanoCAD.Application").GetType
                                    acadApp = Activator.CreateInstance(typC, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End If
                        ' The fallback here also makes the application visible at once. The other
                        ' paths do so only after the template opens.
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                acadApp = CreateObject(Form1.progIDstr)
                            Catch
                                Try
                                    Dim typC As Type
                                    typC = CreateObject("BricscadApp.AcadApplication").GetType
                                    acadApp = Activator.CreateInstance(typC, True)
                                    acadDoc = acadApp.ActiveDocument
                                    Threading.Thread.Sleep(5000)
                                    acadApp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End If
                        Try
                            ' put is joined to the file name with plain concatenation, so it must
                            ' already end with a path separator. The copy under put takes priority
                            ' over the one shipped in the program's Файлы folder.
                            If File.Exists(put & "Спецификация.dwg") Then
                                ' The second argument of Documents.Open is the read-only flag, so
                                ' the template is never written; the result goes out only through
                                ' SaveAs below.
                                acadDoc = acadApp.Documents.Open(put & "Спецификация.dwg", True)
                                acadApp.Visible = True
                            Else
                                If File.Exists(Application.StartupPath & "\Файлы\Спецификация.dwg") Then
                                    acadDoc = acadApp.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.dwg", True)
                                    acadApp.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End Try
                        Try
                            ' acadRow holds the table entity, not a row; it stays Nothing when
                            ' model space has no table.
                            Dim acadMS, acadRow
                            acadMS = Nothing
                            acadRow = Nothing
                            acadMS = acadDoc.ModelSpace()
                            ' Scans model space by index and stops at the first entity whose
                            ' ObjectName is "AcDbTable". Later tables in the template are left
                            ' untouched.
                            For i = 0 To acadMS.Count - 1
                                If acadMS.Item(i).ObjectName = "AcDbTable" Then
                                    acadRow = acadMS.Item(i)
                                    Dim k As Integer
                                    Try
                                        ' Suppressing regeneration batches the many cell edits
                                        ' into one redraw at the end. Applications lacking the
                                        ' property just skip it.
                                        acadRow.RegenerateTableSuppressed = True
                                    Catch
                                    End Try
                                    ' Grows the table until it has one row more than the grid,
                                    ' keeping row 0 as the header. Each insert adds one row of
                                    ' height 8 before the last row, so the template's final row
                                    ' stays at the bottom. With a template of 3 rows and 5 grid
                                    ' rows, inserts happen at k = 2, 3 and 4, leaving 6 rows,
                                    ' indexes 0–5. A table already large enough is never shrunk.
                                    For k = 0 To DataGridView5.Rows.Count - 1
                                        If (k + 1) >= acadRow.Rows Then
                                            acadRow.InsertRows(acadRow.Rows - 1, 8, 1)
                                        End If
                                    Next
                                    For k = 0 To DataGridView5.Rows.Count - 1
                                        ' Grid row k goes to table row k + 1. A cell equal to
                                        ' Nothing under VB's loose comparison, such as an empty
                                        ' string, is skipped and keeps the template's text.
                                        If DataGridView5.Item(0, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 0, DataGridView5.Item(0, k).Value)
                                        End If
                                        If DataGridView5.Item(1, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 1, DataGridView5.Item(1, k).Value)
                                        End If
                                        ' A yellow back colour on grid column 1 selects alignment
                                        ' code 5 for that cell; every other row gets code 4, so
                                        ' the template's alignment is always overwritten here.
                                        If DataGridView5.Item(1, k).Style.BackColor = Color.Yellow Then
                                            acadRow.SetCellAlignment(k + 1, 1, 5)
                                        Else
                                            acadRow.SetCellAlignment(k + 1, 1, 4)
                                        End If
                                        If DataGridView5.Item(2, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 2, DataGridView5.Item(2, k).Value)
                                        End If
                                        ' Grid column 9 is written to table column 3. Grid columns
                                        ' 3–7 then fill table columns 4–8, and grid column 8 is
                                        ' not exported.
                                        If DataGridView5.Item(9, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 3, DataGridView5.Item(9, k).Value)
                                        End If
                                        If DataGridView5.Item(3, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 4, DataGridView5.Item(3, k).Value)
                                        End If
                                        If DataGridView5.Item(4, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 5, DataGridView5.Item(4, k).Value)
                                        End If
                                        If DataGridView5.Item(5, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 6, DataGridView5.Item(5, k).Value)
                                        End If
                                        If DataGridView5.Item(6, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 7, DataGridView5.Item(6, k).Value)
                                        End If
                                        If DataGridView5.Item(7, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 8, DataGridView5.Item(7, k).Value)
                                        End If
                                    Next
                                    ' Only the first table is filled, so the scan ends here.
                                    Exit For
                                End If
                            Next
                            Try
                                ' Restores regeneration and rebuilds the table block so all edits
                                ' appear. When no table was found, acadRow is Nothing, and the
                                ' error is swallowed here.
                                acadRow.RegenerateTableSuppressed = False
                                acadRow.RecomputeTableBlock(True)
                            Catch
                            End Try
                        Catch ex As Exception
                            MsgBox("Не удалось заполнить таблицу: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End Try
                        ' This is reached even when no table was found, and the drawing is then
                        ' saved with the template content; a failed fill or save shows a message
                        ' and jumps to Finish. The template was opened read-only, so it stays
                        ' unchanged and only this new file is written.
                        Try
                            ' SaveAs uses the dialog's name exactly as returned; the existence
                            ' check above covered the name with ".dwg" ensured.
                            acadDoc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить файл: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End Try
                        Try
                            ' The thread is stopped before the success message so it does not
                            ' linger behind the box. Finish aborts it again, and the Try covers an
                            ' already-ended or never-started thread.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ' The saved drawing is left open and visible in the CAD application;
                        ' nothing here closes it or releases the COM objects.
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                Catch
                End Try
            Else
                Dim acadApp, acadDoc
                acadApp = Nothing
                acadDoc = Nothing
                ' This branch mirrors the first one but uses DataGridView500 and its own template.
                If DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
                Dim message, title As String
                message = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim style As MsgBoxStyle
                style = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                Dim otvet As MsgBoxResult = MsgBox(message, style + MsgBoxStyle.Question + TopMostMsg, title)
                If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
                    GoTo Finish
                End If
                Try
                ' This Try starts at the same level as the code around it; its matching empty
                ' Catch is near the end of this branch.
                SaveFileDialog1.FileName = "Поопорная спецификация"
                SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Same extension-normalising existence check as in the first branch.
                    If File.Exists(SaveFileDialog1.FileName.Replace(".dwg", "") & ".dwg") Then
                        MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End If
                        Try
                            ' Same progress thread start as the first branch; a failure is
                            ' ignored.
                            thread1 = New System.Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try
                        ' The CAD launch sequence is identical to the first branch, including the
                        ' versioned fallback and the five-second pause.
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                acadApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    acadApp = CreateObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim typC As Type
                                        typC = CreateObject("AutoCAD.Application").GetType
                                        acadApp = Activator.CreateInstance(typC, True)
                                        acadDoc = acadApp.ActiveDocument
                                        Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo Finish
                                    End Try
                                End Try
                            End Try
                        End If
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                acadApp = CreateObject(Form1.progIDstr)
                            Catch
                                Try
                                    Dim typC As Type
                                    typC = CreateObject("NanoCAD.Application").GetType
                                    acadApp = Activator.CreateInstance(typC, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End If
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                acadApp = CreateObject(Form1.progIDstr)
                            Catch
                                Try
                                    Dim typC As Type
                                    typC = CreateObject("BricscadApp.AcadApplication").GetType
                                    acadApp = Activator.CreateInstance(typC, True)
                                    acadDoc = acadApp.ActiveDocument
                                    Threading.Thread.Sleep(5000)
                                    acadApp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End If
                        Try
                            ' Template lookup order matches the first branch: put first, then the
                            ' Файлы folder beside the executable.
                            If File.Exists(put & "Поопорная спецификация.dwg") Then
                                acadDoc = acadApp.Documents.Open(put & "Поопорная спецификация.dwg", True)
                                acadApp.Visible = True
                            Else
                                If File.Exists(Application.StartupPath & "\Файлы\Поопорная спецификация.dwg") Then
                                    acadDoc = acadApp.Documents.Open(Application.StartupPath & "\Файлы\Поопорная спецификация.dwg", True)
                                    acadApp.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Finish
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End Try
                        Try
                            Dim acadMS, acadRow
                            acadMS = Nothing
                            acadRow = Nothing
                            ' acadDoc must be set by Documents.Open above; if the template failed
                            ' to open, control has already jumped to Finish.
                            acadMS = acadDoc.ModelSpace()
                            For i = 0 To acadMS.Count - 1
                                If acadMS.Item(i).ObjectName = "AcDbTable" Then
                                    acadRow = acadMS.Item(i)
                                    Dim k As Integer
                                    Try
                                        acadRow.RegenerateTableSuppressed = True
                                    Catch ex As Exception
                                    End Try
                                    ' Same row-growth rule as the first branch, sized to
                                    ' DataGridView500.
                                    For k = 0 To DataGridView500.Rows.Count - 1
                                        If (k + 1) >= acadRow.Rows Then
                                            acadRow.InsertRows(acadRow.Rows - 1, 8, 1)
                                        End If
                                    Next
                                    ' Inserts width-10 columns before the table's last column,
                                    ' ColumnCount − 14 of them. A grid of 17 columns adds 3. When
                                    ' the grid has too few columns to give a positive count, any
                                    ' failure is ignored and the template's columns are used as
                                    ' they are.
                                    Try
                                        acadRow.InsertColumns(acadRow.Columns - 1, 10, DataGridView500.ColumnCount - 14)
                                    Catch ex As Exception
                                    End Try
                                    ' Extra grid columns from index 13 onward go to table column p
                                    ' − 4. With 17 grid columns, grid columns 13–16 land in table
                                    ' columns 9–12. Their header texts fill row 0, and rotation
                                    ' code 1 is applied to each header cell.
                                    Try
                                        For p = 13 To DataGridView500.ColumnCount - 1
                                            acadRow.SetText(0, p - 4, DataGridView500.Columns(p).HeaderText)
                                            acadRow.SetTextRotation(0, p - 4, 1)
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    For k = 0 To DataGridView500.Rows.Count - 1
                                        If DataGridView500.Item(0, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 0, DataGridView500.Item(0, k).Value)
                                        End If
                                        If DataGridView500.Item(1, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 1, DataGridView500.Item(1, k).Value)
                                        End If
                                        If DataGridView500.Item(1, k).Style.BackColor = Color.Yellow Then
                                            acadRow.SetCellAlignment(k + 1, 1, 5)
                                        Else
                                            acadRow.SetCellAlignment(k + 1, 1, 4)
                                        End If
                                        If DataGridView500.Item(2, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 2, DataGridView500.Item(2, k).Value)
                                        End If
                                        ' The fixed columns use the same mapping as the first
                                        ' branch: grid 9 to table 3, grid 3–7 to table 4–8.
                                        If DataGridView500.Item(9, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 3, DataGridView500.Item(9, k).Value)
                                        End If
                                        If DataGridView500.Item(3, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 4, DataGridView500.Item(3, k).Value)
                                        End If
                                        If DataGridView500.Item(4, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 5, DataGridView500.Item(4, k).Value)
                                        End If
                                        If DataGridView500.Item(5, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 6, DataGridView500.Item(5, k).Value)
                                        End If
                                        If DataGridView500.Item(6, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 7, DataGridView500.Item(6, k).Value)
                                        End If
                                        If DataGridView500.Item(7, k).Value <> Nothing Then
                                            acadRow.SetText(k + 1, 8, DataGridView500.Item(7, k).Value)
                                        End If

                                        ' Extra columns use the same p − 4 offset as the headers.
                                        ' An error ends the extra columns for this row only; the
                                        ' outer loop goes on with the next grid row.
                                        Try
                                            For p = 13 To DataGridView500.ColumnCount - 1
                                                If DataGridView500.Item(p, k).Value <> Nothing Then
                                                    acadRow.SetText(k + 1, p - 4, DataGridView500.Item(p, k).Value)
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                    Exit For
                                End If
                            Next
                            ' Same regeneration restore as the first branch; a missing table is
                            ' absorbed by the empty Catch.
                            Try
                                acadRow.RegenerateTableSuppressed = False
                                acadRow.RecomputeTableBlock(True)
                            Catch
                            End Try
                        Catch ex As Exception
                            MsgBox("Не удалось заполнить таблицу: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End Try
                        Try
                            ' A failed save leaves the read-only template open in the CAD
                            ' application and jumps to Finish.
                            acadDoc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить файл: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End Try
                        Try
                            ' Stops the progress thread before the success box, as in the first
                            ' branch.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                Catch
                End Try
            End If
        Catch
        End Try
' Every path ends here, including the ones that skip all GoTo statements, so the abort below runs
' on each click.
Finish:
        ' thread1 may be Nothing, never started, or already aborted above; any exception from
        ' Abort is ignored.
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub
End Class
