Partial Public Class Механика
    Private components As System.ComponentModel.IContainer
    Public stolbec As Integer
    Public Activdoc99 As Object
    Public MOZHNO As Integer
    Public MASPROVODP(0) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
