' Handles a toolbar click that zooms the open CAD drawing to the poles checked in the grid and
' leaves them selected. It relies on form-level progIDstr, AcadApp and Activdoc: it connects to
' the CAD application named by progIDstr, checks that it is idle, and activates Activdoc. It then
' walks the grid rows, resolving each checked, visible row's handle to a block reference. The
' insertion points build a bounding box for ZoomWindow, and the handles build a command script.
' AutoCAD and BricsCAD select the poles through _SELECT, while NanoCAD highlights each block
' directly; a toast then confirms success.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Win32 call used below to bring the window of the first process named acad to the front; its
    ''' Boolean result is ignored.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32.dll" _
                                                ( _
                                                    ByVal hWnd As IntPtr _
                                                ) As Boolean

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Try

            ' In each CAD branch, a failure from CreateObject is reported as the CAD not running
            ' and ends the handler, while a failure of the busy check itself is swallowed so the
            ' work continues.
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = CreateObject(progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = CreateObject(progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' NanoCAD is queried through GetState, whereas the AutoCAD and BricsCAD
                    ' branches use GetAcadState.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = CreateObject(progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

            Try
                ' Activating Activdoc is the handler's only check that the document is still open
                ' and reachable.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Try
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

            Catch ex As Exception

            End Try


            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD's previous selection is cleared here because its poles are marked
                    ' later by Highlight rather than by a selection command.
                    Activdoc.SendCommand("UnSelectAll" + Chr(13))
                Catch ex As Exception

                End Try
            End If

            Try

                Dim GeoPoint, InsertionPoint
                ' The seeds are replaced by the first pole's coordinates only when those lie
                ' between -1e8 and 1e9.
                Dim xmin As Double = 1.0E+9
                Dim xmax As Double = -1.0E+8
                Dim ymin As Double = 1.0E+9
                Dim ymax As Double = -1.0E+8

                Dim kk As String
                Dim estOpora As Integer


                Try
                    Dim process As New Process
                    ' Indexing (0) throws when no acad process exists; the catch skips the
                    ' foreground step in that case.
                    process = process.GetProcessesByName("acad")(0)
                    SetForegroundWindow(process.MainWindowHandle)
                Catch EX As Exception

                End Try

                Try
                    ' Both steps are best-effort, and their failures are ignored.
                    DataGridView1.CurrentCell = Nothing
                    AcadApp.Update
                Catch ex As Exception

                End Try

                kk = ""
                estOpora = 0
                Dim n As Integer
                For n = 0 To DataGridView1.Rows.Count - 1
                    ' A row counts only when column 1 is True and the row is visible, so checked
                    ' rows hidden by a filter are skipped. Column 0 holds the handle passed to
                    ' HandleToObject.
                    If DataGridView1.Item(1, n).Value = True And DataGridView1.Rows(n).Visible = True Then
                        With DataGridView1.Item(0, n)
                            Dim oBlk = Activdoc.HandleToObject(.Value)
                            GeoPoint = oBlk.GetDynamicBlockProperties
                            InsertionPoint = oBlk.Insertionpoint
                            If InsertionPoint(0) > xmax Then xmax = InsertionPoint(0)
                            If InsertionPoint(0) < xmin Then xmin = InsertionPoint(0)
                            If InsertionPoint(1) > ymax Then ymax = InsertionPoint(1)
                            If InsertionPoint(1) < ymin Then ymin = InsertionPoint(1)
                            ' Each pole appends a line such as (handent "1A2") followed by a
                            ' carriage return, so the selection prompt receives one entity per
                            ' line.
                            kk = kk + "(handent " + Chr(34) & oBlk.Handle & Chr(34) + ")" & Chr(13)
                            If progIDstr = "NanoCAD.Application" Then
                                oBlk.Highlight(True)
                            End If
                            ' estOpora marks that at least one pole was found. Without one there is no
                            ' zoom or selection.
                            estOpora = 1
                        End With
                    End If
                Next

                If estOpora = 0 Then
                    MsgBox("Нет выделенных опор!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Exit Sub
                End If

                Dim XY1(2) As Double
                Dim yx1(2) As Double

                ' Separate corners are used whenever either axis has a spread. A single pole, or
                ' several at one point, get a 60-unit square instead: a pole at (100,200) zooms to
                ' (70,170)–(130,230).
                If xmin <> xmax Or ymin <> ymax Then

                    XY1(0) = xmin
                    XY1(1) = ymin

                    yx1(0) = xmax
                    yx1(1) = ymax

                    Activdoc.Application.ZoomWindow(XY1, yx1)

                Else

                    XY1(0) = xmin - 30
                    XY1(1) = ymin - 30

                    yx1(0) = XY1(0) + 60
                    yx1(1) = XY1(1) + 60

                    Activdoc.Application.ZoomWindow(XY1, yx1)

                End If


                If progIDstr = "AutoCAD.Application" Then
                    ' The script enters _SELECT, feeds the handent lines, and then ends the prompt
                    ' with two Enters.
                    Activdoc.SendCommand("_SELECT" + Chr(13) + kk + Chr(13) + Chr(13))
                End If

                If progIDstr = "BricscadApp.AcadApplication" Then
                    ' BricsCAD first receives two Escapes, which cancel any pending command before
                    ' the selection script is sent.
                    Activdoc.SendCommand(Chr(27) + Chr(27))
                    Activdoc.SendCommand("_SELECT" + Chr(13) + kk + Chr(13) + Chr(13))
                End If

' A failure while showing the toast is ignored and does not change the outcome.
Vib:            Try
                    Dim MyToast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    MyToast.Height = rng.Next(100, 100)
                    MyToast.Show()
                Catch EX As Exception

                End Try

            Catch ex As Exception
                ' Errors from the zoom and selection stage are shown to the user, whereas the
                ' outer catch discards any other exception silently.
                MsgBox("Ошибка: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class
