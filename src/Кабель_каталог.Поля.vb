' Holds the state of a Windows Forms form: a random generator, a tooltip and integer fields that
' start at zero. It also has the constructor that builds the controls and the disposal of its
' component container.
Imports Newtonsoft.Json

Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim rng As New Random
    Dim IZM As Integer = 0
    Dim IZMK As Integer = 0
    Dim ind As Integer = 0


    Dim Tt As New ToolTip
    Dim ind1 As Integer = 0

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so any setup that touches them must
    ''' come after this call.
    ''' </summary>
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
            ' Placed in Finally so the base form's cleanup still runs when disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
