Imports System.Data.SQLite

Partial Public Class Кабель_проект2
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim rng As New Random()
    Public MASSIV As String = ""
    Dim iiii As Boolean = True
#Disable Warning IDE1006 ' Стили именования
    Public LINIA As Integer = -1
#Enable Warning IDE1006 ' Стили именования
    Public MENIAEMVN As Integer = 1
    Public VARIAN As Integer = -1
    Public MOZHNO As Integer = 0
#Disable Warning IDE1006 ' Стили именования
    Public NAIMEN As String = ""
#Enable Warning IDE1006 ' Стили именования
#Disable Warning IDE1006 ' Стили именования
    Public VID As Integer = 0
#Enable Warning IDE1006 ' Стили именования
    Public PamKabel As String = "Наименование цепи..."
    Public PamVariant As String = "Наименование цепи..."
    Private Nomsolbec As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are freed only on an explicit Dispose, not from the finalizer, and only
            ' if the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
