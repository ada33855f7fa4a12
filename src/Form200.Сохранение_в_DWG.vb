' Exports a specification grid into a DWG drawing by driving a CAD application through late-bound
' COM calls, with PVidSPEC choosing which grid and which template file are used. The click handler
' validates the grid, asks for confirmation and a target path, and starts thread1 on startForm. It
' then launches whichever CAD application Form1.progIDstr names, opens the template read-only, and
' fills the first table found in model space. Finally it saves the drawing under the chosen name.
' Every early exit jumps to label 1, where thread1 is aborted, so the background thread does not
' outlive the handler.
Imports System
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Security.Cryptography
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export in one pass with no return value; results are the saved DWG, the CAD
    ''' window left open, and message boxes. Errors that do not show a message are swallowed by
    ''' empty Catch blocks, and control then falls to label 1.
    ''' </summary>
    Private Sub ToolStripButton31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton31.Click
        Try
            ' PVidSPEC = 1 exports DataGridView5 into "Спецификация.dwg". Any other value exports
            ' DataGridView500 into "Поопорная спецификация.dwg", which also gets a variable set of
            ' extra columns.
            If PVidSPEC = 1 Then
                Dim acapp As Object = Nothing
                Dim acDoc As Object = Nothing

                ' An empty grid stops the export before the CAD application is started or the
                ' thread is created.
                If DataGridView5.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    GoTo 1
                Else
                End If

                Dim msg As String
                msg = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim style As MsgBoxStyle
                Dim title As String
                style = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                Dim response1 As MsgBoxResult
                response1 = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                ' Only Yes continues; No, Cancel, and the Abort and Ignore results all jump to
                ' label 1.
                If response1 = vbNo Or response1 = vbCancel Or response1 = vbAbort Or response1 = vbIgnore Then GoTo 1

                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The name is normalised before the check: "C:\a\Спецификация.dwg" becomes
                        ' "C:\a\Спецификация" and then gets ".dwg" back. A name typed without an
                        ' extension is therefore checked as a .dwg too. Existing files are refused
                        ' rather than overwritten.
                        If System.IO.File.Exists(SaveFileDialog1.FileName.Replace(".dwg", "") & ".dwg") = True Then
                            MsgBox("Файл с таким именем уже существует!!!", vbCritical + TopMostMsg, "Ошибка")
                            GoTo 1
                        End If

                        Try
                            ' thread1 is a shared field that label 1 aborts, so it must be
                            ' assigned here before any later GoTo 1. A failure to start is ignored
                            ' and the export continues.
                            thread1 = New Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try

                        ' Only the three ProgIDs tested below start a CAD application. For any
                        ' other value acapp stays Nothing, Documents.Open then throws, and the
                        ' user sees the "cannot open template" message.
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                ' CreateObject starts a new COM server instance rather than
                                ' attaching to a running one. Each fallback below is tried only
                                ' when the previous attempt throws.
                                acapp = CreateObject(Form1.progIDstr)
                            Catch ex1 As Exception
                                Try
                                    acapp = CreateObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        ' This last fallback builds the instance from the runtime
                                        ' type of a fresh object. It reads ActiveDocument and
                                        ' waits five seconds before use. The acDoc set here is
                                        ' later replaced by the template opened below.
                                        Dim acadApplicationType As Type = CreateObject("AutoCAD.Application").GetType
                                        acapp = Activator.CreateInstance(acadApplicationType, True)
                                        acDoc = acapp.ActiveDocument
                                        Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                        GoTo 1
                                    End Try
                                End Try
                            End Try
                        End If

                        ' The NanoCAD path has no versioned ProgID fallback and no wait.
                        ' Visibility is set only after the template opens.
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                acapp = CreateObject(Form1.progIDstr)
                            Catch ex1 As Exception
                                Try
                                    Dim acadApplicationType As Type = CreateObject("NanoCAD.Application").GetType
                                    acapp = Activator.CreateInstance(acadApplicationType, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo 1
                                End Try
                            End Try
                        End If

                        ' Only the BricsCAD fallback makes the application visible before the
                        ' template is opened.
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                acapp = CreateObject(Form1.progIDstr)
                            Catch ex1 As Exception
                                Try
                                    Dim acadApplicationType As Type = CreateObject("BricscadApp.AcadApplication").GetType
                                    acapp = Activator.CreateInstance(acadApplicationType, True)
                                    acDoc = acapp.ActiveDocument
                                    Threading.Thread.Sleep(5000)
                                    acapp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo 1
                                End Try
                            End Try
                        End If

                        Try
                            ' put is concatenated directly with the file name and no separator is
                            ' added, so it must end with a backslash for this lookup to succeed.
                            ' Otherwise the copy under the program's "Файлы" folder is used.
                            If System.IO.File.Exists(put & "Спецификация.dwg") = True Then
                                ' True is passed as the read-only flag of Documents.Open. The
                                ' template file stays unchanged, and the filled drawing reaches
                                ' disk only through SaveAs.
                                acDoc = acapp.Documents.Open(put & "Спецификация.dwg", True)
                                acapp.Visible = True
                            Else
                                If System.IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.dwg") = True Then
                                    acDoc = acapp.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.dwg", True)
                                    acapp.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo 1
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + TopMostMsg, "Ошибка")
                            GoTo 1
                        End Try

                        Try
                            Dim acbt As Object = Nothing
                            Dim tab As Object = Nothing

                            ' Model space is scanned in order and only the first AcDbTable is
                            ' filled, because of the Exit For. If no table exists, tab stays
                            ' Nothing and the drawing is saved unfilled.
                            acbt = acDoc.ModelSpace
                            For i As Object = 0 To acbt.Count - 1 Step 1
                                If acbt.Item(i).ObjectName = "AcDbTable" Then
                                    tab = acbt.Item(i)
                                    Try
                                        ' Suppressing regeneration avoids a redraw on every
                                        ' inserted row and every SetText. A CAD application
                                        ' without this property just skips it.
                                        tab.RegenerateTableSuppressed = True
                                    Catch ex As Exception

                                    End Try
                                    ' Row 0 is the header, so grid row m goes to table row m+1.
                                    ' Each new row is inserted with height 8 before the current
                                    ' last row, which keeps the template's bottom row at the
                                    ' bottom. Example: a 3-row table and a 5-row grid get inserts
                                    ' at m = 2, 3 and 4, which gives 6 rows.
                                    For m As Int32 = 0 To DataGridView5.Rows.Count - 1 Step 1
                                        If m + 1 >= tab.Rows Then
                                            tab.InsertRows(tab.Rows - 1, 8, 1)
                                        End If
                                    Next
                                    For m As Int32 = 0 To DataGridView5.Rows.Count - 1 Step 1
                                        ' Cells whose value compares equal to Nothing are skipped,
                                        ' so the template's text in that cell stays.
                                        If DataGridView5.Item(0, m).Value <> Nothing Then tab.SetText(m + 1, 0, DataGridView5.Item(0, m).Value)
                                        If DataGridView5.Item(1, m).Value <> Nothing Then tab.SetText(m + 1, 1, DataGridView5.Item(1, m).Value)
                                        ' Yellow background in grid column 1 is the marker for
                                        ' alignment code 5; every other row gets code 4.
                                        If DataGridView5.Item(1, m).Style.BackColor = System.Drawing.Color.Yellow Then
                                            tab.SetCellAlignment(m + 1, 1, 5)
                                        Else
                                            tab.SetCellAlignment(m + 1, 1, 4)
                                        End If
                                        If DataGridView5.Item(2, m).Value <> Nothing Then tab.SetText(m + 1, 2, DataGridView5.Item(2, m).Value)
                                        ' Grid column 9 is written to table column 3, and grid
                                        ' columns 3 to 7 shift to table columns 4 to 8. The
                                        ' table's column order therefore differs from the grid's.
                                        If DataGridView5.Item(9, m).Value <> Nothing Then tab.SetText(m + 1, 3, DataGridView5.Item(9, m).Value)
                                        If DataGridView5.Item(3, m).Value <> Nothing Then tab.SetText(m + 1, 4, DataGridView5.Item(3, m).Value)
                                        If DataGridView5.Item(4, m).Value <> Nothing Then tab.SetText(m + 1, 5, DataGridView5.Item(4, m).Value)
                                        If DataGridView5.Item(5, m).Value <> Nothing Then tab.SetText(m + 1, 6, DataGridView5.Item(5, m).Value)
                                        If DataGridView5.Item(6, m).Value <> Nothing Then tab.SetText(m + 1, 7, DataGridView5.Item(6, m).Value)
                                        If DataGridView5.Item(7, m).Value <> Nothing Then tab.SetText(m + 1, 8, DataGridView5.Item(7, m).Value)
                                    Next
                                    ' Stops the scan after the first table, so later tables in
                                    ' model space are never touched.
                                    Exit For
                                End If
                            Next
                            ' Re-enables regeneration and rebuilds the table block once, after all
                            ' edits. If tab is Nothing, the failure is ignored.
                            Try
                                tab.RegenerateTableSuppressed = False
                                tab.RecomputeTableBlock(True)
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception
                            MsgBox("Не удалось заполнить таблицу: " & ex.Message, vbCritical + TopMostMsg, "Ошибка") : GoTo 1
                        End Try

                        ' A failure here shows a message and skips the success message; control
                        ' goes to label 1.
                        Try
                            ' SaveAs writes to the exact path from the dialog, not the normalised
                            ' name checked earlier.
                            acDoc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить файл: " & ex.Message, vbCritical + TopMostMsg, "Ошибка") : GoTo 1
                        End Try

                        Try
                            ' The success path also falls through to label 1, so Abort may run
                            ' twice. Both calls sit inside a Try.
                            thread1.Abort()
                        Catch ex As Exception

                        End Try

                        ' The drawing is deliberately left open in the CAD application.
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbInformation + TopMostMsg, "Сообщение")
                    End If
                Catch ex As Exception

                End Try
            Else
                ' This branch repeats the validation, launch and template steps of the first
                ' branch with DataGridView500. It adds one table column, plus a header, for each
                ' grid column from index 13 onward.
                Dim acapp As Object = Nothing
                Dim acDoc As Object = Nothing

                If DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    GoTo 1
                Else
                End If

                Dim msg As String
                msg = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim style As MsgBoxStyle
                Dim title As String
                style = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                Dim response1 As MsgBoxResult
                response1 = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                If response1 = vbNo Or response1 = vbCancel Or response1 = vbAbort Or response1 = vbIgnore Then GoTo 1

                Try
                    ' The default file name doubles as the template name searched for below.
                    SaveFileDialog1.FileName = "Поопорная спецификация"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If System.IO.File.Exists(SaveFileDialog1.FileName.Replace(".dwg", "") & ".dwg") = True Then
                            MsgBox("Файл с таким именем уже существует!!!", vbCritical + TopMostMsg, "Ошибка")
                            GoTo 1
                        End If

                        Try
                            thread1 = New Threading.Thread(AddressOf startForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try

                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                acapp = CreateObject(Form1.progIDstr)
                            Catch ex1 As Exception
                                Try
                                    acapp = CreateObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim acadApplicationType As Type = CreateObject("AutoCAD.Application").GetType
                                        acapp = Activator.CreateInstance(acadApplicationType, True)
                                        acDoc = acapp.ActiveDocument
                                        Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                        GoTo 1
                                    End Try
                                End Try
                            End Try
                        End If

                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                acapp = CreateObject(Form1.progIDstr)
                            Catch ex1 As Exception
                                Try
                                    Dim acadApplicationType As Type = CreateObject("NanoCAD.Application").GetType
                                    acapp = Activator.CreateInstance(acadApplicationType, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo 1
                                End Try
                            End Try
                        End If

                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                acapp = CreateObject(Form1.progIDstr)
                            Catch ex1 As Exception
                                Try
                                    Dim acadApplicationType As Type = CreateObject("BricscadApp.AcadApplication").GetType
                                    acapp = Activator.CreateInstance(acadApplicationType, True)
                                    acDoc = acapp.ActiveDocument
                                    Threading.Thread.Sleep(5000)
                                    acapp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo 1
                                End Try
                            End Try
                        End If

                        Try
                            ' The same put-then-"Файлы" lookup as the first branch, using the
                            ' per-support template name.
                            If System.IO.File.Exists(put & "Поопорная спецификация.dwg") = True Then
                                acDoc = acapp.Documents.Open(put & "Поопорная спецификация.dwg", True)
                                acapp.Visible = True
                            Else
                                If System.IO.File.Exists(Application.StartupPath & "\Файлы\Поопорная спецификация.dwg") = True Then
                                    acDoc = acapp.Documents.Open(Application.StartupPath & "\Файлы\Поопорная спецификация.dwg", True)
                                    acapp.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo 1
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + TopMostMsg, "Ошибка")
                            GoTo 1
                        End Try

                        Try
                            Dim acbt As Object = Nothing
                            Dim tab As Object = Nothing

                            acbt = acDoc.ModelSpace
                            For i As Object = 0 To acbt.Count - 1 Step 1
                                If acbt.Item(i).ObjectName = "AcDbTable" Then
                                    tab = acbt.Item(i)
                                    Try
                                        tab.RegenerateTableSuppressed = True
                                    Catch ex As Exception

                                    End Try
                                    ' Rows grow exactly as in the first branch: one row of height
                                    ' 8 before the last row, for each grid row beyond what the
                                    ' table holds.
                                    For m As Int32 = 0 To DataGridView500.Rows.Count - 1 Step 1
                                        If m + 1 >= tab.Rows Then
                                            tab.InsertRows(tab.Rows - 1, 8, 1)
                                        End If
                                    Next

                                    Try
                                        ' Inserts ColumnCount − 14 columns of width 10 before the
                                        ' last table column. That is one fewer than the grid
                                        ' columns from 13 on. Example: 16 grid columns insert 2. A
                                        ' grid with fewer than 14 columns gives a negative count,
                                        ' and the failure is ignored.
                                        tab.InsertColumns(tab.Columns - 1, 10, DataGridView500.ColumnCount - 14)
                                    Catch
                                    End Try

                                    Try
                                        ' Grid column m becomes table column m − 4, and its header
                                        ' text goes into the table's header row with rotation code
                                        ' 1. Example: grid columns 13, 14 and 15 land in table
                                        ' columns 9, 10 and 11.
                                        For m As Int32 = 13 To DataGridView500.ColumnCount - 1 Step 1
                                            tab.SetText(0, m - 4, DataGridView500.Columns.Item(m).HeaderText)
                                            tab.SetTextRotation(0, m - 4, 1)
                                        Next
                                    Catch
                                    End Try


                                    ' Columns 0 to 8 of the table are filled as in the first
                                    ' branch, with the same column-9-to-3 reordering and the same
                                    ' yellow test.
                                    For m As Int32 = 0 To DataGridView500.Rows.Count - 1 Step 1
                                        If DataGridView500.Item(0, m).Value <> Nothing Then tab.SetText(m + 1, 0, DataGridView500.Item(0, m).Value)
                                        If DataGridView500.Item(1, m).Value <> Nothing Then tab.SetText(m + 1, 1, DataGridView500.Item(1, m).Value)
                                        If DataGridView500.Item(1, m).Style.BackColor = System.Drawing.Color.Yellow Then
                                            tab.SetCellAlignment(m + 1, 1, 5)
                                        Else
                                            tab.SetCellAlignment(m + 1, 1, 4)
                                        End If
                                        If DataGridView500.Item(2, m).Value <> Nothing Then tab.SetText(m + 1, 2, DataGridView500.Item(2, m).Value)
                                        If DataGridView500.Item(9, m).Value <> Nothing Then tab.SetText(m + 1, 3, DataGridView500.Item(9, m).Value)
                                        If DataGridView500.Item(3, m).Value <> Nothing Then tab.SetText(m + 1, 4, DataGridView500.Item(3, m).Value)
                                        If DataGridView500.Item(4, m).Value <> Nothing Then tab.SetText(m + 1, 5, DataGridView500.Item(4, m).Value)
                                        If DataGridView500.Item(5, m).Value <> Nothing Then tab.SetText(m + 1, 6, DataGridView500.Item(5, m).Value)
                                        If DataGridView500.Item(6, m).Value <> Nothing Then tab.SetText(m + 1, 7, DataGridView500.Item(6, m).Value)
                                        If DataGridView500.Item(7, m).Value <> Nothing Then tab.SetText(m + 1, 8, DataGridView500.Item(7, m).Value)
                                        ' The extra columns use the same m − 4 offset as the
                                        ' headers. An exception stops the remaining extra cells of
                                        ' that row only, and the next row still runs.
                                        Try
                                            For k As Int32 = 13 To DataGridView500.ColumnCount - 1 Step 1
                                                If DataGridView500.Item(k, m).Value <> Nothing Then tab.SetText(m + 1, k - 4, DataGridView500.Item(k, m).Value)
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    Next
                                    ' Only the first table in model space receives rows, columns
                                    ' and headers.
                                    Exit For
                                End If
                            Next
                            Try
                                ' Regeneration is restored once, after both row and column changes
                                ' are in place.
                                tab.RegenerateTableSuppressed = False
                                tab.RecomputeTableBlock(True)
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception
                            MsgBox("Не удалось заполнить таблицу: " & ex.Message, vbCritical + TopMostMsg, "Ошибка") : GoTo 1
                        End Try

                        Try
                            ' The save failure handling matches the first branch.
                            acDoc.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить файл: " & ex.Message, vbCritical + TopMostMsg, "Ошибка") : GoTo 1
                        End Try

                        Try
                            ' The thread is stopped before the success message, and label 1 tries
                            ' again afterwards.
                            thread1.Abort()
                        Catch ex As Exception

                        End Try

                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbInformation + TopMostMsg, "Сообщение")
                    End If
                Catch ex As Exception

                End Try

            End If


        Catch ex As Exception
        End Try
1:
        ' Every path reaches this label, whether it ends in success, a cancelled dialog, a refusal
        ' or a caught error. thread1 may be Nothing, may never have started in this call, or may
        ' already be aborted, so failures are ignored.
        Try
            thread1.Abort()
        Catch ex As Exception

        End Try
    End Sub

End Class
