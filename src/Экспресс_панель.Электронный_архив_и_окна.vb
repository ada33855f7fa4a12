' Menu handlers for building an electronic archive and opening a few other forms. The archive
' handler takes the files the user picks and stops if any of them is locked. It then fills a new
' folder, stamped with the current time, next to the first file: .dwg files are packaged by
' AutoCAD's -ETRANSMIT command through an application object from Кабель_основная.FunCADplus, and
' other files are copied. Form4's progress bar tracks the run, and AutoCAD stays hidden until the
' end. The other handlers only show a form and ignore any error.
Imports System.EventArgs
Imports System.Object
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form
    Private Sub ToolStripMenuItem113_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem113.Click
        Try
            ' AcadApp and Doc stay Nothing until a .dwg file is reached, so each later call on
            ' AcadApp sits in its own Try. j starts at 0 and is passed only to FunCADplus.
            Dim AcadApp = Nothing
            Dim Doc = Nothing
            Dim j As Integer = 0
            ' Only Yes continues; No and Cancel go straight to the cleanup with j still 0.
            Dim otvet As MsgBoxResult = MsgBox("Вы уверены, что хотите ПОДГОТОВИТЬ файлы в электронный архив???", vbInformation + vbYesNoCancel + vbMsgBoxSetForeground + TopMostMsg, "Сообщение")
            Try
                If otvet = vbYes Then
                    Dim FL As New OpenFileDialog()
                    FL.Multiselect = True
                    FL.Filter = "All files (*.*)|*.*"
                    If FL.ShowDialog = DialogResult.OK Then
                        Dim li As Integer = FL.FileNames.GetLength(0)
                        If li = 0 Then
                            MsgBox("Выберите файлы для архива!!!", vbSystemModal + vbCritical, "Ошибка")
                            Exit Sub
                        End If
                        Dim vybrannyeFaily As String() = FL.FileNames
                        'проверяем не открыты ли файлы
                        Dim otkr As String = ""
                        Try
                            Dim A1 As Object = Nothing
                            ' A file is tested for locks by renaming it to its name plus "1" and
                            ' back, so a file held open by another program makes the rename throw.
                            For l As Integer = 0 To li - 1
                                Try
                                    A1 = New System.IO.DirectoryInfo(vybrannyeFaily(l))
                                    My.Computer.FileSystem.RenameFile(vybrannyeFaily(l), A1.Name + "1")
                                    My.Computer.FileSystem.RenameFile(vybrannyeFaily(l) + "1", A1.Name)
                                Catch ex As Exception
                                    ' On a failure, the file name is added to a line-per-file list
                                    ' that is shown to the user.
                                    otkr = otkr + A1.Name + vbLf
                                End Try
                            Next
                        Catch ex As Exception
                        End Try

                        If otkr <> "" Then
                            MsgBox("Открытые файлы:" + vbLf + otkr + "Закройте и повторите команду!!!", vbInformation + vbSystemModal + vbMsgBoxSetForeground, "Сообщение")
                            Exit Sub
                        End If

                        Dim filepath1 As String = Path.GetDirectoryName(vybrannyeFaily(0)) 'папка из первого выбранного файла
                        ' Colons in the local time are replaced because they are not allowed in
                        ' folder names; for example, 14:05:09 becomes 14-05-09.
                        Dim file1 As String = filepath1 + "\!Электронный архив_" + My.Computer.Clock.LocalTime.ToString.Replace(":", "-") 'папка новая
                        Form4.Show()
                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Minimum = 0
                        Form4.ProgressBar1.Visible = True
                        Form4.ProgressBar1.Step = 1
                        ' Maximum equals the file count, and each loop pass steps once, so the bar
                        ' is full after the last file.
                        Form4.ProgressBar1.Maximum = li
                        For k As Integer = 0 To li - 1
                            Form4.ProgressBar1.PerformStep()
                            ' The match is anywhere in the lowercased path, not only at its end.
                            If vybrannyeFaily(k).ToLower.Contains(".dwg") Then
                                Dim bbs As Integer = 0
                                Кабель_основная.FunCADplus(bbs, AcadApp, j)
                                ' Exit Try leaves the outer Try, skipping the remaining files and
                                ' both result messages, and goes on to the j check and closing
                                ' Form4.
                                If bbs = 1 Then Exit Try
                                Try
                                    Dim Fii As New FileInfo(vybrannyeFaily(k))
                                    AcadApp.Visible = False
                                    Doc = AcadApp.Documents.Open(vybrannyeFaily(k))
                                    Doc.Save()
                                    ' Setting FILEDIA to 0 makes -ETRANSMIT read its options from
                                    ' the sent text instead of opening dialogs; it is reset to 1
                                    ' in Finally.
                                    Doc.SetVariable("Filedia", 0)
                                    ' For example, Plan.dwg becomes <archive folder>\Plan, which
                                    ' is the target name given to the transmittal.
                                    Dim XLstFN As String = file1 + "\" + Fii.Name.Replace(".dwg", "")
                                    Doc.SendCommand("_.-ETRANSMIT" + vbCr + "CH" + vbCr + "Standard" + vbCr + "создать" + vbCr + XLstFN + vbCr)
                                Catch ex As Exception
                                    ' The error is rethrown so the outer Catch reports that the
                                    ' archive was not formed, after Finally has closed the drawing
                                    ' without saving.
                                    Throw
                                Finally
                                    Doc.SetVariable("Filedia", 1)
                                    Doc.Close(False)
                                End Try
                            Else
                                ' Office lock files (~$) and .bak backups are skipped.
                                If Not vybrannyeFaily(k).Contains("~$") And Not vybrannyeFaily(k).Contains(".bak") Then
                                    Dim fi As New FileInfo(vybrannyeFaily(k))
                                    If fi.Attributes <> FileAttributes.Directory Then FileIO.FileSystem.CopyFile(vybrannyeFaily(k), file1 + "\" + fi.Name)
                                End If
                            End If
                        Next

                        Try
                            ' This throws when no drawing was processed, because AcadApp is still
                            ' Nothing; the empty Catch absorbs that.
                            AcadApp.Visible = True
                        Catch ex As Exception
                        End Try
                        Form4.Close()
                        ' Opens the new archive folder.
                        Process.Start(file1)
                        MsgBox("Электронный архив СФОРМИРОВАН!!!" + vbLf + "См. папку: ...\" + "!Электронный архив", vbInformation + vbSystemModal + vbMsgBoxSetForeground, "Сообщение")
                    End If
                End If

            Catch ex As Exception
                Try
                    AcadApp.Visible = True
                Catch
                End Try
                MsgBox("Электронный архив не сформирован!!!", vbSystemModal + vbCritical + vbMsgBoxSetForeground, "Ошибка")
            End Try

            ' j is 1 only if FunCADplus left it at that value. In that case, the active drawing is
            ' closed and AutoCAD quits.
            If j = 1 Then
                Try
                    AcadApp.ActiveDocument.Close(False)
                    AcadApp.Quit()
                Catch ex As Exception
                End Try
            End If
            Try
                ' Form4 is closed again here because the error and Exit Try paths skip the earlier
                ' Close.
                Form4.Close()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Like the two handlers after it, this only shows a form and ignores any exception.
    ''' </summary>
    Private Sub ToolStripMenuItem114_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem114.Click
        Try
            ИУЛ.Show()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem115_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem115.Click
        Try
            Выбор_трубы.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem116_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem116.Click
        Try
            Изменение_тома.Show()
        Catch ex As Exception
        End Try
    End Sub


End Class
