Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Ends with the path separator so a picture file name can be appended directly. The folder is found
    ''' beside the executable, not in the working directory. (The system's separator: under Mono the picture
    ''' loader, GDI+, takes no backslash paths.)
    ''' </summary>
    Public put As String = IO.Path.Combine(Application.StartupPath, "Картинки") & IO.Path.DirectorySeparatorChar
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 201 rows (0–200) by 7 columns (0–6). Object
    ''' cells accept a value of any type.
    ''' </summary>
    Public Baza(200, 6) As Object ' эта переменная является массивом в который вы собираетесь загрузить данные
    ''' <summary>
    ''' One instance per form, so repeated draws don't start again from a fresh time-based seed.
    ''' </summary>
    Dim rng As New Random()
    'Дальше идёт ячейка подсказки
    Dim Tt As New System.Windows.Forms.ToolTip
    Dim FailDWG As String = ""
    ''' <summary>
    ''' Nine entries, indices 0–8.
    ''' </summary>
    Dim SVOISTVA(8) As String 'свойства из файла
    ''' <summary>
    ''' This field set repeats under the suffixes T, D, U, G, M, 100, P and O. Only the unsuffixed
    ''' set and T, D and M have a Baza table with Plita and pam. 100, P and O have no Pampostroenie.
    ''' </summary>
    Public Naimen As String = ""
    Public MOZHNOIZM As Integer = 0
    Dim Pamkartinka As String = ""
    Dim PamkartinkaOLD As String = ""
    Dim Pampostroenie As String = ""
    Dim Plita As String = ""
    Dim pam As String = ""
    Dim koffs As Integer = 0
    Public NaimenT As String = ""
    Public MOZHNOIZMT As Integer = 0
    Dim PamkartinkaT As String = ""
    Dim PamkartinkaTOLD As String = ""
    Dim PampostroenieT As String = ""
    Public BazaT(200, 6) As Object ' эта переменная является массивом в который вы собираетесь загрузить данные
    Dim PlitaT As String = ""
    Dim pamT As String = ""
    Public NaimenD As String = ""
    Public MOZHNOIZMD As Integer = 0
    Dim PamkartinkaD As String = ""
    Dim PamkartinkaDOLD As String = ""
    Dim PampostroenieD As String = ""
    Public BazaD(200, 6) As Object ' эта переменная является массивом в который вы собираетесь загрузить данные
    Dim PlitaD As String = ""
    Dim pamD As String = ""
    Public NaimenU As String = ""
    Public MOZHNOIZMU As Integer = 0
    Dim PamkartinkaU As String = ""
    Dim PamkartinkaUOLD As String = ""
    Dim PampostroenieU As String = ""
    Public NaimenG As String = ""
    Public MOZHNOIZMG As Integer = 0
    Dim PamkartinkaG As String = ""
    Dim PamkartinkaGOLD As String = ""
    Dim PampostroenieG As String = ""
    Public NaimenM As String = ""
    Public MOZHNOM As Integer = 0
    Public MOZHNOIZMM As Integer = 0
    Dim PamkartinkaM As String = ""
    Dim PamkartinkaMOLD As String = ""
    Dim PampostroenieM As String = ""
    Public BazaM(200, 6) As Object ' эта переменная является массивом в который вы собираетесь загрузить данные
    Dim PlitaM As String = ""
    Dim pamM As String = ""
    Public Naimen100 As String = ""
    Dim Pamkartinka100 As String = ""
    Dim Pamkartinka100OLD As String = ""
    Public MOZHNOIZM100 As Integer = 0
    Public NaimenP As String = ""
    Dim PamkartinkaP As String = ""
    Dim PamkartinkaPOLD As String = ""
    Public MOZHNOIZMP As Integer = 0
    Public NaimenO As String = ""
    Dim PamkartinkaO As String = ""
    Dim PamkartinkaOOLD As String = ""
    Public MOZHNOIZMO As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if components.Dispose
        ' throws.
        Try
            ' This is skipped when the call comes from the finalizer (disposing is False) or when
            ' the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
