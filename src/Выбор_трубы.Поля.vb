Partial Public Class Выбор_трубы
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Dim rng As New Random()
    ''' <summary>
    ''' Upper bound 19 gives 20 diameters, indexes 0 to 19.
    ''' </summary>
    Dim MassivD(19) As Double 'Объявление массива внутренних диаметров 
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds DISTANCE (10) elements, indexes 0 to 9;
    ''' changing DISTANCE resizes it.
    ''' </summary>
    Dim MassivSN(DISTANCE - 1) As Double 'Объявление массива номинальной толщины стенки корпуса трубы
    Dim MassivDR(8) As Double 'Массив минимальной относительной высоты выемки DR
    Dim MOZHNO As Integer = 0 'Переменная наличия подходящей трубы для колодца (1 - есть, 0 - нет)

    Public pam1 As String = ""
    Public pam2 As String = ""
    Public pam3 As String = ""
    Public pam4 As String = ""
    Public pam5 As String = ""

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
            ' Placed in Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
