' Declares the form's fields and builds and disposes the form, running InitializeComponent at
' construction.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.JsonConvert
Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    Private rng As New Random
    'Array
    Dim IMALINII(1000) As String
    ''' <summary>
    ''' VB bounds are inclusive, so this holds 1001 rows with two columns, indexes 0 and 1.
    ''' </summary>
    Dim NIMALINII(1000, 1) As String
    'ToolTip
    Dim Tt As New ToolTip
    'Array для записи результатов
    Public rezultat(1000) As Object
    'Номер расчета
    Public TRAN As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
