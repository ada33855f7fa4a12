' Each of the two methods opens a separate form as a modal dialog, waits until the user closes it,
' ignores its result, and silently discards any exception raised while creating or showing it.
Imports Newtonsoft.Json
Imports System.Management
Imports Microsoft.VisualBasic
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports DocumentFormat.OpenXml.Drawing.Charts
Imports DocumentFormat.OpenXml.Drawing
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Office.Drawing
Imports DocumentFormat.OpenXml.Office2010
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class Выбор_трубы
    Inherits System.Windows.Forms.Form


    Private Sub StartForm()
        Try

            Dim f As New Успешно
            ' Execution stays here until the dialog closes.
            f.ShowDialog()

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Unlike StartForm, this is public, so code outside this form class can call it.
    ''' </summary>
    Public Sub StartForm1()
        Try
            Dim f As New fStatus
            f.ShowDialog()

        Catch ex As Exception

        End Try

    End Sub
End Class
