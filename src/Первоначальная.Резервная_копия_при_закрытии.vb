' When the main form closes, this copies the SQLite database file DatabaseKVLproekt.db out of the
' folder held in PUTBAZASQLite as a backup, then ends the application. The copy goes to the folder
' in PUTBD when that is set and exists. Otherwise it goes to a fixed folder under the user's temp
' path, which is created if missing.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.EventArgs
Imports System.Math
Imports System.Data.SQLite
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports Newtonsoft

Partial Public Class Первоначальная
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    Private Sub Первоначальная_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Any copy failure is ignored, so the handler still reaches the End statement, which
            ' terminates the whole process.
            Try
                ' An empty PUTBD sends the backup to the temp location.
                If PUTBD = "" Then
                    Dim Paths = System.IO.Path.GetTempPath()
                    If My.Computer.FileSystem.DirectoryExists(Paths & "!Сохраненная база ZENTATIX проект") = False Then
                        My.Computer.FileSystem.CreateDirectory(Paths & "!Сохраненная база ZENTATIX проект")
                    End If
                    Dim putbaza As String
                    putbaza = PUTBAZASQLite
                    FileCopy(putbaza + "\DatabaseKVLproekt.db", Paths + "!Сохраненная база ZENTATIX проект\DatabaseKVLproekt.db")
                Else
                    Dim putbaza As String
                    putbaza = PUTBAZASQLite
                    ' If PUTBD names a folder that no longer exists, the backup falls back to the
                    ' same temp folder as the empty case.
                    If My.Computer.FileSystem.DirectoryExists(PUTBD) = True Then
                        FileCopy(putbaza + "\DatabaseKVLproekt.db", PUTBD + "\DatabaseKVLproekt.db")
                    Else
                        Dim Paths = System.IO.Path.GetTempPath()
                        If My.Computer.FileSystem.DirectoryExists(Paths & "!Сохраненная база ZENTATIX проект") = False Then
                            My.Computer.FileSystem.CreateDirectory(Paths & "!Сохраненная база ZENTATIX проект")
                        End If
                        FileCopy(putbaza + "\DatabaseKVLproekt.db", Paths + "!Сохраненная база ZENTATIX проект\DatabaseKVLproekt.db")
                    End If
                End If
            Catch ex As Exception
            End Try
            End
        Catch ex As Exception
        End Try
    End Sub
End Class
