' Holds the form's shared state, including late-bound AutoCAD application and document objects, a
' data folder path, layer names and numeric and string settings, and releases designer components
' when the form is disposed.
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Forms

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim rng As New Random

    Public AcadApp As Object = Nothing ' объявляем переменную типа Object, чтобы получить доступ к AutoCAD
    Public Activdoc As Object = Nothing
    Public koff As Integer = 1
    ''' <summary>
    ''' The path ends with a backslash, so a bare file name can be appended directly.
    ''' </summary>
    Public put As String = Application.StartupPath & "\Файлы\"
    Public Obnkof As Integer = 0
    Public DELAY As Integer = 0
    Dim OTM As Integer = 0
    Public progIDstr As String = ""
    Public IZMEN As Integer = 0
    Private Tt As New ToolTip
    Public VLKL As Integer = 1
    ''' <summary>
    ''' Three layer names in one string, separated by CR+LF line breaks.
    ''' </summary>
    Public Sloy As String = "Горизонтали" & vbCrLf & "Колодцы" & vbCrLf & "Фонтаны"
    Public DA As String = "0"
    Public VNssilka As String = "0"
    Public TriTochki As String = "0"
    Public Filtr As String = "0"
    Public YAcheyka As String = "0"
    Public schet As Integer = 0
    ''' <summary>
    ''' -1 and -2 are the Win32 special handles for placing a window above or back below topmost
    ''' windows.
    ''' </summary>
    Private ReadOnly HWND_TOPMOST As New IntPtr(-1)
    Private ReadOnly HWND_NOTOPMOST As New IntPtr(-2)
    Public Lmuft As Double = 2
    Public Lmaxb As Double = 500

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base disposal run even if disposing the components throws.
        Try
            ' Components are released only on an explicit dispose call, not when disposing is
            ' False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
