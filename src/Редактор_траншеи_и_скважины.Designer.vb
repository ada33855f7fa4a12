Partial Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Private rng As New Random
    Dim xScale As Single = 1.0
    Dim yScale As Single = 1.0
    Dim th As Single = 2
    Dim Tt As New ToolTip
    Dim kof99 As Integer = 1
    Public PAR As Integer = 0
    Dim Plita As String = ""
    Public POZ As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
