' Holds the state shared by this partial form class: private working values and public fields that
' other code can read or set, each starting from the default given here. The constructor builds
' the form's controls, and Dispose releases the component container before the base form cleans
' up.
Imports System.Data.SqlServerCe
Imports System.IO.Ports
Imports System.Drawing.Printing


Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Dim rng As New Random()
    Dim KOFFOR As Integer = 1
    Dim Flag As Boolean = True
    ''' <summary>
    ''' The public fields start at zero, an empty string or the fixed numbers shown, so they hold
    ''' these values until something assigns them.
    ''' </summary>
    Public linii As Integer = 0
    Public Namelinii As String = ""
    Public NameliniiV As String = ""
    Public SPISOKchep As String = ""
    Public VID As Integer = 0
    Public trVINOSKA As String = ""
    Public trDLINA As String = ""
    Public trDOROGA As String = ""
    Public trHANDLE As String = ""
    Public marcerL As Double = 50
    Public marcerU As Double = 5
    Public marcerN As Integer = 1
    Public marcerN1 As String = ""
    Public marcerN2 As String = ""
    Public marcerV As Integer = 0
    Public marcerT As Integer = 1
    Public marcerG As Integer = 1
    Public marcerM1 As Integer = 1
    Public marcerM2 As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit dispose, and the Nothing check skips
            ' it when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is still disposed even if releasing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

End Class
