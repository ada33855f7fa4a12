' Exports a specification grid to a DWG drawing through a CAD program's COM automation. The click
' handler uses the per-support grid DataGridView130 with its template when VidSPEC is 3, and the
' general grid DataGridView13 with its template otherwise. Both branches run the same steps in
' order: confirm, choose a new file name, start a helper thread, obtain the CAD application named
' by Form1.progIDstr, open the template, fill its first model-space table, and save it under the
' chosen name. Every path through the handler ends at label 1, which aborts the helper thread kept
' in the shared field thread1.
Imports System.Runtime.InteropServices
Imports System.Threading
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the DWG specification from one of the two grids. VB allows GoTo out of a Try block,
    ''' so each refusal or COM failure jumps straight to label 1 at the end instead of unwinding
    ''' through the nested blocks.
    ''' </summary>
    Private Sub ToolStripButton20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton20.Click
        ' An exception that escapes the inner blocks is swallowed here without any message, and
        ' control still reaches label 1.
        Try
            ' VidSPEC = 3 selects the per-support export. Any other value takes the Else branch,
            ' which fills only the fixed columns and uses the template Спецификация.dwg.
            If VidSPEC = 3 Then
                Dim ACADexApp = Nothing

                Dim rb
                ' k holds the CAD document. In some launch fallbacks it briefly holds the
                ' program's ActiveDocument, then the opened template, which finally receives
                ' SaveAs.
                Dim k = Nothing
                ' An empty grid leaves nothing to export, so the user is warned and the method
                ' leaves before any dialog or CAD start.
                If Me.DataGridView130.RowCount = 0 Then MsgBox("Заполните поопорную СПЕЦИЦИФИКАЦИЮ!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                Dim message22 As String = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim title22 As String = "Сообщение"
                Dim style22 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim response22 As MsgBoxResult = MsgBox(message22, style22 + vbQuestion + TopMostMsg, title22)
                ' Only Yes continues. No, Cancel, Abort and Ignore each jump to label 1.
                If response22 = MsgBoxResult.No Then
                    GoTo 1
                End If
                If response22 = MsgBoxResult.Cancel Then
                    GoTo 1
                End If
                If response22 = MsgBoxResult.Abort Then
                    GoTo 1
                End If
                If response22 = MsgBoxResult.Ignore Then
                    GoTo 1
                End If
                Try
                    SaveFileDialog1.FileName = "Поопорная спецификация"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' An existing file is refused rather than overwritten. Every ".dwg" in the
                        ' path is removed and one is appended, so "D:\Out\Spec.dwg" and
                        ' "D:\Out\Spec" are both checked as "D:\Out\Spec.dwg".
                        If System.IO.File.Exists(SaveFileDialog1.FileName.Replace(".dwg", "") + ".dwg") Then
                            MsgBox("Файл с таким именем уже существует!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 1
                        End If

                        Try
                            ' thread1 runs startForm alongside the CAD work and is aborted after
                            ' saving or at label 1. A failure to start it is ignored and the
                            ' export goes on.
                            thread1 = New Thread(New ThreadStart(AddressOf startForm)) : thread1.Start()
                        Catch ex As Exception
                        End Try
                        ' Form1.progIDstr chooses which of three CAD programs is driven. If it
                        ' matches none of the three strings, ACADexApp stays Nothing, the
                        ' Documents.Open call below throws, and the template-open error is shown.
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                ' CreateObject starts or binds to the program by its ProgID. If
                                ' that fails, a version-specific ProgID is tried, then an instance
                                ' created from the runtime type of a second CreateObject result.
                                ACADexApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    ACADexApp = CreateObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim typ As Type = CreateObject("AutoCAD.Application").GetType
                                        ACADexApp = Activator.CreateInstance(typ, True)
                                        ' Reading ActiveDocument and then sleeping five seconds
                                        ' gives a newly created instance time to get ready before
                                        ' Documents.Open. The value put in k here is replaced by
                                        ' the opened template.
                                        k = ACADexApp.ActiveDocument
                                        System.Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                    End Try
                                End Try
                            End Try
                        End If


                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                ' Unlike the AutoCAD path, the NanoCAD fallback has no
                                ' version-specific ProgID and no wait before use.
                                ACADexApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim typ As Type = CreateObject("NanoCAD.Application").GetType
                                    ACADexApp = Activator.CreateInstance(typ, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                End Try
                            End Try
                        End If


                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                ACADexApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim typ As Type = CreateObject("BricscadApp.AcadApplication").GetType
                                    ACADexApp = Activator.CreateInstance(typ, True)
                                    k = ACADexApp.ActiveDocument
                                    System.Threading.Thread.Sleep(5000)
                                    ' Only this BricsCAD fallback makes the program visible before
                                    ' the template is opened. In this branch the other cases set
                                    ' Visible right after Open.
                                    ACADexApp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                End Try
                            End Try
                        End If

                        Try

                            ' The template is looked up first in the folder held in put, then in
                            ' the Файлы folder beside the executable, and a missing template in
                            ' both places stops the export. The second Open argument True is the
                            ' read-only flag, so the filled drawing reaches disk only through
                            ' SaveAs under the new name.
                            If System.IO.File.Exists(put + "Поопорная спецификация.dwg") Then
                                k = ACADexApp.Documents.Open(put + "Поопорная спецификация.dwg", True)
                                ACADexApp.Visible = True
                            Else

                                If System.IO.File.Exists(Application.StartupPath + "\Файлы\" + "Поопорная спецификация.dwg") Then
                                    k = ACADexApp.Documents.Open(Application.StartupPath + "\Файлы\" + "Поопорная спецификация.dwg", True)
                                    ACADexApp.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                End If

                            End If

                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                        End Try

                        Try
                            Dim ThisDrowCI = Nothing
                            Dim s = Nothing
                            ' Only model space is scanned, and only the first entity whose
                            ' ObjectName is AcDbTable is filled. If none is found, s stays
                            ' Nothing, the regeneration calls after the loop fail silently, and
                            ' the template is saved unchanged.
                            ThisDrowCI = k.ModelSpace
                            For rb = 0 To ThisDrowCI.Count - 1
                                If ThisDrowCI.Item(rb).ObjectName = "AcDbTable" Then
                                    s = ThisDrowCI.Item(rb)
                                    Try
                                        ' Regeneration is suppressed while many cells change, so
                                        ' the table block is recomputed once after filling rather
                                        ' than after each call. An exception here is ignored and
                                        ' filling goes on.
                                        s.RegenerateTableSuppressed = True
                                    Catch
                                    End Try


                                    For ix As Integer = 0 To DataGridView130.Rows.Count - 1

                                        ' Grid row i lands in table row i + 1 because row 0 is the
                                        ' header, so the table needs at least RowCount + 1 rows.
                                        ' Each missing row is inserted 8 units high before the
                                        ' current last row, and s.Rows is reread on every pass.
                                        ' Example: with a 3-row template and 4 grid rows, ix 0 and
                                        ' 1 add nothing, while ix 2 (3 >= 3) and ix 3 (4 >= 4)
                                        ' each add one, giving 5 rows.
                                        If ix + 1 >= s.Rows Then s.InsertRows(s.Rows - 1, 8, 1)


                                    Next


                                    Try
                                        ' Grid columns from index 13 onward become table columns
                                        ' from 9 onward (index minus 4). Inserting ColumnCount -
                                        ' 14 columns, 10 units wide, before the last column fits
                                        ' them when the template has 10 columns: a 16-column grid
                                        ' adds 2, giving table columns 9 to 11 for grid columns 13
                                        ' to 15. Any exception from a negative count with a narrow
                                        ' grid is swallowed.
                                        s.InsertColumns(s.Columns - 1, 10, Me.DataGridView130.ColumnCount - 14)
                                    Catch

                                    End Try
                                    Try

                                        For ix As Integer = 13 To Me.DataGridView130.ColumnCount - 1
                                            Dim c As DataGridViewColumn = Me.DataGridView130.Columns(ix)
                                            ' Each extra column's HeaderText goes into header row
                                            ' 0. Rotation value 1 is the 90-degree entry of the
                                            ' AutoCAD rotation enumeration, so these headers run
                                            ' vertically. An exception stops the remaining headers
                                            ' but not the export.
                                            s.SetText(0, ix - 4, c.HeaderText)
                                            s.SetTextRotation(0, ix - 4, 1)
                                        Next
                                    Catch

                                    End Try

                                    For i As Integer = 0 To Me.DataGridView130.Rows.Count - 1

                                        ' Value = Nothing is a late-bound comparison, so null
                                        ' cells, and also cells holding an empty string or zero,
                                        ' are skipped and keep whatever the template has there.
                                        If Not Me.DataGridView130.Item(0, i).Value = Nothing Then

                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(0, i)
                                            s.SetText(i + 1, 0, cell.Value)

                                        End If

                                        If Not Me.DataGridView130.Item(1, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(1, i)
                                            s.SetText(i + 1, 1, cell.Value)
                                        End If

                                        ' A yellow background on grid column 1 selects alignment 5
                                        ' (middle-center) instead of 4 (middle-left) in the
                                        ' AutoCAD cell alignment enumeration. Unlike the text,
                                        ' alignment is set on every row, empty or not.
                                        If Me.DataGridView130.Item(1, i).Style.BackColor = Color.Yellow Then
                                            s.SetCellAlignment(i + 1, 1, 5)
                                        Else
                                            s.SetCellAlignment(i + 1, 1, 4)
                                        End If

                                        If Not Me.DataGridView130.Item(2, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(2, i)
                                            s.SetText(i + 1, 2, cell.Value)
                                        End If

                                        ' The fixed columns do not map one to one. Grid columns 0
                                        ' to 2 go to table columns 0 to 2, grid column 9 goes to
                                        ' table column 3, and grid columns 3 to 7 shift right by
                                        ' one into table columns 4 to 8.
                                        If Not Me.DataGridView130.Item(9, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(9, i)
                                            s.SetText(i + 1, 3, cell.Value)
                                        End If
                                        If Not Me.DataGridView130.Item(3, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(3, i)
                                            s.SetText(i + 1, 4, cell.Value)
                                        End If

                                        If Not Me.DataGridView130.Item(4, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(4, i)
                                            s.SetText(i + 1, 5, cell.Value)
                                        End If
                                        If Not Me.DataGridView130.Item(5, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(5, i)
                                            s.SetText(i + 1, 6, cell.Value)
                                        End If
                                        If Not Me.DataGridView130.Item(6, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(6, i)
                                            s.SetText(i + 1, 7, cell.Value)
                                        End If
                                        If Not Me.DataGridView130.Item(7, i).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView130.Item(7, i)
                                            s.SetText(i + 1, 8, cell.Value)
                                        End If

                                        Try
                                            ' The extra columns use the same index-minus-4 mapping
                                            ' as their headers. An exception ends only this row's
                                            ' extra cells, and the next row is still filled.
                                            For j As Integer = 13 To Me.DataGridView130.ColumnCount - 1
                                                If Not Me.DataGridView130.Item(j, i).Value = Nothing Then
                                                    Dim cell As DataGridViewCell = Me.DataGridView130.Item(j, i)
                                                    s.SetText(i + 1, j - 4, cell.Value)
                                                End If
                                            Next
                                        Catch

                                        End Try


                                    Next
                                    Exit For
                                End If
                            Next
                            Try
                                ' Regeneration is restored and the table block recomputed so the
                                ' inserted rows, columns and texts are drawn before saving. Errors
                                ' here are ignored and the save still happens.
                                s.RegenerateTableSuppressed = False
                                s.RecomputeTableBlock(True)
                            Catch

                            End Try
                        Catch ex As Exception
                            ' A failure outside the inner Try blocks, such as reading model space
                            ' or writing a fixed cell, stops the export without saving and shows
                            ' the exception text.
                            MsgBox("Не удалось заполнить таблицу: " & ex.Message, vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                        End Try


                        ' A SaveAs failure shows a message and control goes to label 1. On success
                        ' the document stays open in the CAD program.
                        Try
                            ' The name saved here is the exact dialog result, whose
                            ' ".dwg"-normalized form was checked for existence earlier.
                            k.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить файл: " & ex.Message, vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                        End Try

                        Try
                            ' The helper thread is aborted before the success message. Label 1
                            ' repeats the call, and any exception from that second call is
                            ' ignored.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try

                        ' The message is system-modal, so it stays in front while the CAD program
                        ' keeps the saved document open.
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbOKOnly + MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    End If
                Catch ex As Exception
                End Try

            Else
                ' Same sequence for the general grid. Here drawCI plays the role of k, and i is
                ' the table-scan counter.
                Dim ACADexApp = Nothing

                Dim i
                Dim drawCI = Nothing
                ' The general grid must have rows, otherwise the method leaves before asking
                ' anything.
                If Me.DataGridView13.RowCount = 0 Then MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                Dim message24 As String = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в формате DWG???"
                Dim title24 As String = "Сообщение"
                Dim style24 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim response24 As MsgBoxResult = MsgBox(message24, style24 + vbQuestion + TopMostMsg, title24)
                If response24 = MsgBoxResult.No Then
                    GoTo 1
                End If
                If response24 = MsgBoxResult.Cancel Then
                    GoTo 1
                End If
                If response24 = MsgBoxResult.Abort Then
                    GoTo 1
                End If
                If response24 = MsgBoxResult.Ignore Then
                    GoTo 1
                End If
                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' As in the per-support branch, an existing name is refused after
                        ' normalizing the ".dwg" ending.
                        If System.IO.File.Exists(SaveFileDialog1.FileName.Replace(".dwg", "") + ".dwg") Then
                            MsgBox("Файл с таким именем уже существует!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 1
                        End If

                        Try
                            thread1 = New Thread(New ThreadStart(AddressOf startForm)) : thread1.Start()
                        Catch ex As Exception
                        End Try
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Try
                                ACADexApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    ACADexApp = CreateObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim typ As Type = CreateObject("AutoCAD.Application").GetType
                                        ACADexApp = Activator.CreateInstance(typ, True)
                                        ' As above, ActiveDocument plus a five-second sleep lets a
                                        ' freshly created AutoCAD instance settle. drawCI is
                                        ' overwritten by the opened template.
                                        drawCI = ACADexApp.ActiveDocument
                                        System.Threading.Thread.Sleep(5000)
                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                    End Try
                                End Try
                            End Try
                        End If


                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Try
                                ACADexApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim typ As Type = CreateObject("NanoCAD.Application").GetType
                                    ACADexApp = Activator.CreateInstance(typ, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                End Try
                            End Try
                        End If


                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                ACADexApp = CreateObject(Form1.progIDstr)
                            Catch ex As Exception
                                Try
                                    Dim typ As Type = CreateObject("BricscadApp.AcadApplication").GetType
                                    ACADexApp = Activator.CreateInstance(typ, True)
                                    drawCI = ACADexApp.ActiveDocument
                                    System.Threading.Thread.Sleep(5000)
                                    ACADexApp.Visible = True
                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                End Try
                            End Try
                        End If

                        Try

                            ' In this branch Visible is not set after Open. The program's
                            ' visibility therefore stays as the launch left it, unless the
                            ' BricsCAD fallback ran.
                            If System.IO.File.Exists(put + "Спецификация.dwg") Then
                                drawCI = ACADexApp.Documents.Open(put + "Спецификация.dwg", True)
                            Else

                                If System.IO.File.Exists(Application.StartupPath + "\Файлы\" + "Спецификация.dwg") Then
                                    drawCI = ACADexApp.Documents.Open(Application.StartupPath + "\Файлы\" + "Спецификация.dwg", True)
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                                End If

                            End If

                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                        End Try

                        Try
                            Dim ThisDrowCI = Nothing
                            Dim s = Nothing
                            ThisDrowCI = drawCI.ModelSpace
                            For i = 0 To ThisDrowCI.Count - 1
                                If ThisDrowCI.Item(i).ObjectName = "AcDbTable" Then
                                    s = ThisDrowCI.Item(i)
                                    Try
                                        s.RegenerateTableSuppressed = True
                                    Catch
                                    End Try
                                    ' Rows are grown exactly as in the per-support branch, but no
                                    ' columns or headers are added. The template must therefore
                                    ' already hold table columns 0 to 8, or SetText throws and the
                                    ' fill error is shown.
                                    For ix As Integer = 0 To DataGridView13.Rows.Count - 1

                                        If ix + 1 >= s.Rows Then s.InsertRows(s.Rows - 1, 8, 1)

                                    Next

                                    For j As Integer = 0 To DataGridView13.Rows.Count - 1

                                        If Not Me.DataGridView13.Item(0, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(0, j)
                                            s.SetText(j + 1, 0, cell.Value)
                                        End If

                                        If Not Me.DataGridView13.Item(1, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(1, j)
                                            s.SetText(j + 1, 1, cell.Value)

                                        End If

                                        ' The same yellow test picks centered or left-aligned text
                                        ' for table column 1.
                                        If Me.DataGridView13.Item(1, j).Style.BackColor = Color.Yellow Then
                                            s.SetCellAlignment(j + 1, 1, 5)
                                        Else
                                            s.SetCellAlignment(j + 1, 1, 4)
                                        End If

                                        If Not Me.DataGridView13.Item(2, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(2, j)
                                            s.SetText(j + 1, 2, cell.Value)
                                        End If

                                        ' Grid column 9 again goes to table column 3, keeping the
                                        ' column order of both exports alike.
                                        If Not Me.DataGridView13.Item(9, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(9, j)
                                            s.SetText(j + 1, 3, cell.Value)
                                        End If
                                        If Not Me.DataGridView13.Item(3, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(3, j)
                                            s.SetText(j + 1, 4, cell.Value)
                                        End If

                                        If Not Me.DataGridView13.Item(4, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(4, j)
                                            s.SetText(j + 1, 5, cell.Value)
                                        End If
                                        If Not Me.DataGridView13.Item(5, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(5, j)
                                            s.SetText(j + 1, 6, cell.Value)
                                        End If
                                        If Not Me.DataGridView13.Item(6, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(6, j)
                                            s.SetText(j + 1, 7, cell.Value)
                                        End If
                                        If Not Me.DataGridView13.Item(7, j).Value = Nothing Then
                                            Dim cell As DataGridViewCell = Me.DataGridView13.Item(7, j)
                                            s.SetText(j + 1, 8, cell.Value)
                                        End If

                                    Next
                                    ' The first table found is the only one filled.
                                    Exit For
                                End If
                            Next
                            Try
                                s.RegenerateTableSuppressed = False
                                s.RecomputeTableBlock(True)
                            Catch

                            End Try
                        Catch ex As Exception
                            ' As in the per-support branch, a fill failure ends the export before
                            ' any save.
                            MsgBox("Не удалось заполнить таблицу: " & ex.Message, vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                        End Try


                        Try
                            ' The filled template is written under the dialog name and stays open
                            ' in the CAD program.
                            drawCI.SaveAs(SaveFileDialog1.FileName)
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить файл: " & ex.Message, vbOKOnly + vbSystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo 1
                        End Try

                        Try
                            ' An exception from aborting the helper thread does not block the
                            ' success message.
                            thread1.Abort()
                        Catch ex As Exception
                        End Try

                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", vbOKOnly + MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
1:
        ' Label 1 is reached by every GoTo, by normal completion of either branch, and after the
        ' empty Catch blocks swallow an exception. Aborting thread1 here stops the helper thread
        ' on each of these paths; if thread1 was never assigned, the resulting exception is
        ' ignored.
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try

    End Sub

End Class
