' Menu handlers that make a new drawing from a DWG template. Each handler asks for confirmation,
' asks for a target file name, prepares AcadApp through FunCADplus, opens a template, fills its
' stamp with SHTAMPZapoln and saves the result under the chosen name. The three handlers run the
' same sequence and differ only in the key passed to VIBORshablon and the default template file
' name. They share form state: AcadApp, Activdoc, put1 and ViborSh. ViborSh is read right after
' VIBORshablon as a chosen template path, where empty means use the default. The order matters:
' AcadApp must be ready before Documents.Open, and Activdoc must be set before the stamp is filled
' and saved.
Option Strict Off
Imports System.Windows.Forms.MessageBox
Imports System.IO
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlServerCe
Imports System.Management
Imports AxAcroPDFLib
Imports System.Threading.Thread
Imports Newtonsoft.Json

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Creates the M1:500 layout drawing from its template; every failure ends with a message box
    ''' and no partial save.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem21.Click
        ' Обрабатывающий процедурный код

        Dim msg As String = "Вы уверены, что хотите ОТКРЫТЬ шаблон файла оформления М1:500???"
        Dim style As Microsoft.VisualBasic.MsgBoxStyle

        Dim title As String

        style = Microsoft.VisualBasic.MsgBoxStyle.YesNoCancel

        title = "Сообщение"   ' Определяются title (заголовок).

        Dim otvet As Microsoft.VisualBasic.MsgBoxResult = MsgBox(msg, style + Microsoft.VisualBasic.MsgBoxStyle.Question + TopMostMsg, title)

        ' Any answer not listed here continues; with YesNoCancel that leaves only Yes.
        If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
        Else


            Dim vNew2 As Integer
            vNew2 = 0


            ' The suggested name carries no extension, so the dialog's first filter adds .dwg by
            ' default unless "All files" is picked.
            SaveFileDialog1.FileName = "Файл оформления М1-500"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' An existing name is always refused here, even if the user confirmed overwriting
                ' in the dialog, so an earlier drawing is never replaced.
                If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                    MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    If vNew2 = 1 Then
                        AcadApp.Quit()
                    End If

                Else

                    Dim oshibkaCAD As Integer
                    oshibkaCAD = 0
                    ' oshibkaCAD and vNew2 are reset to 0 just before this call and are read back
                    ' afterwards: 1 in oshibkaCAD stops the handler, and 1 in vNew2 makes the
                    ' error path below quit AcadApp.
                    FunCADplus(oshibkaCAD, AcadApp, vNew2)
                    If oshibkaCAD = 1 Then

                        Exit Sub
                    End If

                    Try
                        ' The key "План 500" selects which template VIBORshablon looks up; its
                        ' outcome is read from ViborSh on the next line.
                        VIBORshablon(put1, "План 500")

                        If ViborSh = "" Then
                            ' put1 is joined to the file name with no separator, so it must end
                            ' with a backslash; for example, "D:\Шаблоны\" gives
                            ' "D:\Шаблоны\Шаблон оформления М1 500.dwg". If that file is missing,
                            ' the copy shipped under the program's "Файлы" folder is used.
                            If System.IO.File.Exists(put1 & "Шаблон оформления М1 500.dwg") Then
                                ' The True flag opens the template read-only, so the SaveAs below
                                ' writes a new file and leaves the template unchanged.
                                Activdoc = AcadApp.Documents.Open(put1 & "Шаблон оформления М1 500.dwg", True)

                            Else
                                Activdoc = AcadApp.Documents.Open(Application.StartupPath & "\Файлы\" & "Шаблон оформления М1 500.dwg", True)
                            End If

                        Else

                            ' A non-empty ViborSh is used as a full path, with no existence check;
                            ' a bad path throws and lands in the Catch below.
                            Activdoc = AcadApp.Documents.Open(ViborSh, True)

                        End If

                    Catch ex As Exception
                        Try

                            ' Quits AcadApp only when vNew2 is 1; any error from quitting is
                            ' swallowed so the message below is still shown.
                            If vNew2 = 1 Then

                                AcadApp.Quit()
                            End If

                        Catch

                        End Try
                        MsgBox("Нет доступа к ШАБЛОНАМ!!!!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try


                    Try

                        ' Stamp filling is best effort: its exceptions are discarded, so the
                        ' drawing is still saved even with an empty stamp.
                        Try
                            SHTAMPZapoln(Activdoc, 0)
                        Catch ex As Exception
                        End Try
                        ' Activate before SaveAs so the save applies to the document just opened.
                        Activdoc.Activate()
                        ' A SaveAs failure, for example a read-only folder, is reported with its
                        ' exception text, and the success message is skipped.
                        Activdoc.SaveAs(SaveFileDialog1.FileName)

                    Catch ex As Exception
                        MsgBox("Ошибка сохранения файла!!! " & ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                End If

            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the M1:500 handler, with the key "План 2000" and the template "Шаблон
    ''' оформления М1 2000.dwg".
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem22.Click
        ' Обрабатывающий процедурный код

        Dim msg As String = "Вы уверены, что хотите ОТКРЫТЬ шаблон файла оформления М1:2000???"
        Dim style As Microsoft.VisualBasic.MsgBoxStyle

        Dim title As String

        style = Microsoft.VisualBasic.MsgBoxStyle.YesNoCancel 'Задаём значения (свойство) для окна


        title = "Сообщение"   ' Определяются title (заголовок).


        Dim otvet As Microsoft.VisualBasic.MsgBoxResult = MsgBox(msg, style + Microsoft.VisualBasic.MsgBoxStyle.Question + TopMostMsg, title)

        If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
        Else


            Dim vNew2 As Integer
            vNew2 = 0
            SaveFileDialog1.FileName = "Файл оформления М1-2000"


            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                    MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    If vNew2 = 1 Then
                        AcadApp.Quit()
                    End If
                Else


                    Dim oshibkaCAD As Integer
                    oshibkaCAD = 0
                    FunCADplus(oshibkaCAD, AcadApp, vNew2)
                    If oshibkaCAD = 1 Then

                        Exit Sub
                    End If

                    Try
                        ' Template lookup key for the 1:2000 layout; an empty ViborSh afterwards
                        ' falls back to the put1 file, then to the bundled copy.
                        VIBORshablon(put1, "План 2000")

                        If ViborSh = "" Then
                            If System.IO.File.Exists(put1 & "Шаблон оформления М1 2000.dwg") Then
                                Activdoc = AcadApp.Documents.Open(put1 & "Шаблон оформления М1 2000.dwg", True)

                            Else
                                Activdoc = AcadApp.Documents.Open(Application.StartupPath & "\Файлы\" & "Шаблон оформления М1 2000.dwg", True)
                            End If

                        Else


                            Activdoc = AcadApp.Documents.Open(ViborSh, True)

                        End If

                    Catch ex As Exception
                        Try

                            If vNew2 = 1 Then

                                AcadApp.Quit()
                            End If

                        Catch

                        End Try
                        MsgBox("Нет доступа к ШАБЛОНАМ!!!!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try


                    Try

                        Try
                            ' Second argument 0, as in the other handlers; any exception from the
                            ' stamp step is ignored.
                            SHTAMPZapoln(Activdoc, 0)
                        Catch ex As Exception
                        End Try

                        Activdoc.Activate()

                        ' The new file takes the exact path returned by the dialog, which was
                        ' checked above not to exist.
                        Activdoc.SaveAs(SaveFileDialog1.FileName)


                    Catch ex As Exception
                        MsgBox("Ошибка сохранения файла!!! " & ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try

                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")


                End If

            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ToolStripMenuItem21_Click, using the route profile template; the lookup key and
    ''' file name are both "Профиль трассы". Item 24 makes the closed-crossing profile the same way:
    ''' key and file name "Профиль закрытого перехода", template "Профиль ГНБ.dwg".
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem23.Click, ToolStripMenuItem24.Click
        ' Обрабатывающий процедурный код
        Dim gnb As Boolean = sender Is ToolStripMenuItem24
        ' vid does two jobs: it is the dialog's suggested file name and the VIBORshablon key, so
        ' changing it changes both.
        Dim vid As String = If(gnb, "Профиль закрытого перехода", "Профиль трассы")
        Dim shablon As String = If(gnb, "Профиль ГНБ.dwg", "Профиль трассы.dwg")

        ' Only the confirmation text differs between the two menu items; the rest of the flow is
        ' shared.
        Dim msg As String = "Вы уверены, что хотите ОТКРЫТЬ шаблон профиля " & If(gnb, "закрытого перехода", "открытой прокладки") & "???"
        Dim style As Microsoft.VisualBasic.MsgBoxStyle

        Dim title As String

        style = Microsoft.VisualBasic.MsgBoxStyle.YesNoCancel 'Задаём значения (свойство) для окна


        title = "Сообщение"   ' Определяются title (заголовок).


        Dim otvet As Microsoft.VisualBasic.MsgBoxResult = MsgBox(msg, style + Microsoft.VisualBasic.MsgBoxStyle.Question + TopMostMsg, title)

        If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
        Else


            Dim vNew2 As Integer
            vNew2 = 0
            ' The suggested name has no extension; the .dwg filter supplies it, as in the other
            ' handlers.
            SaveFileDialog1.FileName = vid


            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                    MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    If vNew2 = 1 Then
                        AcadApp.Quit()
                    End If
                Else


                    Dim oshibkaCAD As Integer
                    oshibkaCAD = 0
                    FunCADplus(oshibkaCAD, AcadApp, vNew2)
                    If oshibkaCAD = 1 Then

                        Exit Sub
                    End If

                    Try
                        ' For item 23 the key is "Профиль трассы"; ViborSh then decides between a
                        ' chosen path and the default file named by shablon.
                        VIBORshablon(put1, vid)

                        If ViborSh = "" Then
                            ' Same fallback as the plan handlers: for item 24, put1 & "Профиль
                            ' ГНБ.dwg" is tried first, then the bundled copy under "Файлы".
                            If System.IO.File.Exists(put1 & shablon) Then
                                Activdoc = AcadApp.Documents.Open(put1 & shablon, True)

                            Else
                                Activdoc = AcadApp.Documents.Open(Application.StartupPath & "\Файлы\" & shablon, True)
                            End If

                        Else


                            Activdoc = AcadApp.Documents.Open(ViborSh, True)

                        End If

                    Catch ex As Exception
                        Try

                            If vNew2 = 1 Then

                                AcadApp.Quit()
                            End If

                        Catch

                        End Try
                        MsgBox("Нет доступа к ШАБЛОНАМ!!!!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try


                    Try

                        ' Stamp filling may fail without stopping the save.
                        Try
                            SHTAMPZapoln(Activdoc, 0)
                        Catch ex As Exception
                        End Try

                        Activdoc.Activate()

                        ' Saves the opened profile template under the dialog path; errors are
                        ' reported below and end the handler.
                        Activdoc.SaveAs(SaveFileDialog1.FileName)


                    Catch ex As Exception
                        MsgBox("Ошибка сохранения файла!!! " & ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try

                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")


                End If

            Else
            End If
        End If
    End Sub
End Class
