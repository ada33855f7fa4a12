' Holds the state of a Windows Forms form: an AutoCAD ProgID, string buffers, a random generator,
' a folder path under the startup directory, a scale factor and text-valued settings. The field
' initializers run before the constructor calls InitializeComponent, and Dispose releases the
' component container before the base form.
Imports microsoft.office.interop
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports Newtonsoft
Imports System.Math
Imports System.Management
Imports System.Drawing.Drawing2D
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Excel_Api
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    Dim components As System.ComponentModel.IContainer
    Public progIDstr As String = "AutoCAD.Application" 'версия автокад
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 5001 entries (indices 0 to 5000), and IMALINII
    ''' holds 20001.
    ''' </summary>
    Public VSEIMALINII(5000) As String
    Dim IMALINII(20000) As String
    Public MASSIVPAM As String = ""
    Dim rng As New System.Random
    Public NOVIYBlock As Integer = 0
    ''' <summary>
    ''' Ends with a backslash so a file name can be appended directly.
    ''' </summary>
    Public put1 As String = Application.StartupPath & "\Файлы\"
    Public MASHTAB As Double = 1
    Public marcaOPOR As String = ""

    Dim OKOF As Integer = 0
    Dim OKOF0 As Integer = 0

    Public PICKET As String = "1"
    Public PICKETL As String = "100"
    Public PICKETAZH As String = "1"
    Public TEKST As String = "ПК"
    Public NACH As String = "0"
    Public MOZHNO As String = "0"
    Public KABMOZHNO As String = "0"
    Public KABZAP As String = "5"
    Public KABZAPTR As String = "5"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on explicit disposal, not when disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is disposed even if releasing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
