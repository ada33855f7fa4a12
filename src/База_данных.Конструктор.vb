' Holds the form's shared fields (image and file folder paths under the startup directory,
' counters, text buffers, a tooltip), its constructor and its disposal of designer components.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Data.SQLite
Imports System.Data.OleDb.OleDbConnection
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both paths end with a backslash, so a file name can be appended directly.
    ''' </summary>
    Public put As String = Application.StartupPath & "\Картинки\"
    Public put1 As String = Application.StartupPath & "\Файлы\"
    Dim kk As Integer = 0
    ''' <summary>
    ''' Declared without a type, this 2-by-1 string array is held as Object.
    ''' </summary>
    Private Proect = New String(,) {{"Хреновина 10"}, {"Хреновина 11"}}
    Private rng As New Random()
    Dim kkk As Integer = 0
    Public ZAC As Integer = 0
    Private MOCH As Integer = 0
    Private STARPROECT As String = ""
    Dim Tt As New ToolTip()
    Public MENIAEM As Integer = 1
    Private DopSpec As String = ""
    Private OsnSpec As String = ""
    Private RazSpec As String = ""
    Private VedRab As String = ""
    Public Sssilka As String = ""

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
            ' Runs in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms

End Class
