' Handles the ground elevation menu command of the cable route editor. It first checks that the
' grid holds rows, that the CAD document is still open, and that the current row is an active
' cable line, closed crossing or coupling. It then zooms the drawing to that row's block, hides
' the editor, brings the CAD window forward and asks the user for the first ground point. The
' picked point and both row indexes go to the Отметка form, which takes over from there. If
' picking fails, IZMEN is reset to 0 and the editor reappears.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Object
Imports System.String
Imports Newtonsoft.Json
Imports System.Management
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Diagnostics
Imports iTextSharp
Imports System.Data
Imports AxAcroPDFLib
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

    ''' <summary>
    ''' Handed on to Отметка.stroka22, together with stroka, once the first point is picked.
    ''' </summary>
    Public stroka1 As Integer
    ''' <summary>
    ''' Win32 call that raises the CAD window so the point prompt gets focus after this form hides.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) 'Отметка земли
        Отметка.Mykoff = 6
        Try 'проверка на наличк выбранного элемента в таблице
            ' Any error in this check is swallowed, and the command goes on.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbOKOnly + vbCritical + vbSystemModal + vbDefaultButton1, "Ошибка") : Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' Activate throws once the drawing is closed, so that failure serves as the test. The
            ' message strips the editor prefix from the form caption to show the file name.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Me.Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", vbOKOnly + vbCritical + vbSystemModal + vbDefaultButton1, "Ошибка") : Exit Sub
        End Try
        Try
            ' Any exception here, such as a bad row index or an empty cell, stops the command
            ' with a message.
            If DataGridView1.Item(1, stroka).Value = True Then
                ' Every other object type in column 6 is refused.
                If DataGridView1.Item(6, stroka).Value <> "Кабельная линия" And DataGridView1.Item(6, stroka).Value <> "Закрытый переход" And DataGridView1.Item(6, stroka).Value <> "Муфта" Then
                    MsgBox("У трубного блока Z не определяют!!!", vbOKOnly + vbCritical + vbSystemModal + vbDefaultButton1, "Ошибка") : Exit Sub
                End If
            Else
                MsgBox("Только для активной ячейки!!!", vbOKOnly + vbCritical + vbSystemModal + vbDefaultButton1, "Ошибка") : Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Только для активной ячейки!!!", vbOKOnly + vbCritical + vbSystemModal + vbDefaultButton1, "Ошибка") : Exit Sub
        End Try
        'Автонаведение на объект
        Try
            Dim zoomWin(2) As Double, zoomWin1(2) As Double
            ' Column 0 holds the object handle. The block's insertion point is copied into
            ' Отметка.T0 with Z forced to 0.
            Dim _Active_H2 = Activdoc.HandleToObject(DataGridView1.Item(0, stroka).Value)
            Dim _Active_S = _Active_H2.GetAttributes
            Dim _Active_GDBP2 = _Active_H2.GetDynamicBlockProperties
            Dim ACADpointIP2 = _Active_H2.Insertionpoint
            Отметка.T0(0) = ACADpointIP2(0)
            Отметка.T0(1) = ACADpointIP2(1)
            Отметка.T0(2) = 0

            ' The view is a 60-unit square centred on the insertion point. A point at (100, 200)
            ' gives corners (70, 170) and (130, 230). A failed zoom is ignored.
            zoomWin(0) = ACADpointIP2(0) - 30
            zoomWin(1) = ACADpointIP2(1) - 30

            zoomWin1(0) = zoomWin(0) + 60
            zoomWin1(1) = zoomWin(1) + 60

            Activdoc.Application.ZoomWindow(zoomWin, zoomWin1)
        Catch ex As Exception
        End Try

        Me.Hide()
        Try
            Try
                Try
                    Dim processArray As Process = New Process()
                    ' Only the first process found by name is used. If none matches, the error is
                    ' ignored and the prompt still runs.
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then processArray = Process.GetProcessesByName("acad")(0)
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then processArray = Process.GetProcessesByName("nano")(0)
                    SetForegroundWindow(processArray.MainWindowHandle)
                Catch ex As Exception
                End Try
                Отметка.T1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")
                Отметка.Show()
                Отметка.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                Отметка.kof = 1
                Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
                Отметка.TextBox1.Visible = True
                Отметка.Activate()
                Отметка.TextBox1.Select()
                Отметка.Label1.Visible = True
                Отметка.Height = 95
                Отметка.Button1.Height = 42
                Отметка.stroka11 = stroka
                Отметка.stroka22 = stroka1
            Catch ex As Exception
                ' Reached when GetPoint or the form setup throws, so the editor is shown again
                ' instead of staying hidden.
                IZMEN = 0
                Me.Show()
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
