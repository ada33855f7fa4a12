' Holds the shared data of Form200: several lookup tables, large string arrays used as working
' storage, folder paths, and sort and category strings, all kept as text so callers convert them
' when they need numbers. The closing handler raises the ZACRIT flag while it closes two other
' forms, then clears it and disposes this form. Every MouseEnter handler here does the same thing:
' it moves focus to the form itself and ignores any error.
Imports System.Security.Cryptography
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Imports System.IO.Compression
Imports System.Math
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB runs field initializers before the constructor body, so the tables and paths below are
    ''' already filled when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Глобальные переменные"
    ''' <summary>
    ''' Each row is a city name followed by two single-digit codes from 1 to 6, stored as strings. A
    ''' lookup by name must match the spelling and case exactly as written here, for example "Нижний
    ''' новгород" with a lowercase second word.
    ''' </summary>
    Public gorod(,) As String = {{"Москва", "2", "2"}, {"Санкт-Петербург", "2", "2"}, {"Абакан", "4", "3"}, {"Амурск", "3", "3"}, {"Анапа", "5", "6"}, {"Архангельск", "2", "2"}, {"Астрахань", "3", "2"}, {"Барнаул", "4", "3"}, {"Белгород", "4", "3"}, {"Благовещенск", "3", "4"}, {"Бранск", "3", "3"}, {"Великий Новгород", "2", "3"}, {"Владивосток", "4", "4"}, {"Владимир", "1", "2"}, {"Владикавказ", "3", "3"}, {"Волгоград", "3", "4"}, {"Волжский", "3", "3"}, {"Вологда", "1", "2"}, {"Воронеж", "2", "3"}, {"Грозный", "5", "5"}, {"Екатеринбург", "2", "3"}, {"Иваново", "1", "2"}, {"Ижевск", "3", "3"}, {"Иркутск", "3", "3"}, {"Йошкао-Ола", "2", "2"}, {"Казань", "2", "2"}, {"Калининград", "4", "4"}, {"Калуга", "2", "3"}, {"Кемерово", "4", "4"}, {"Киров", "2", "3"}, {"Кострома", "1", "2"}, {"Краснодар", "4", "5"}, {"Красноярск", "3", "3"}, {"Курган", "2", "2"}, {"Курск", "3", "4"}, {"Липецк", "2", "2"}, {"Магнитогорск", "4", "4"}, {"Майкоп", "5", "5"}, {"Махачкала", "5", "3"}, {"Мурманск", "6", "3"}, {"Набережные челны", "3", "4"}, {"Нальчик", "5", "5"}, {"Нижний новгород", "2", "3"}, {"Нижний Тагил", "3", "4"}, {"Новокузнецк", "5", "4"}, {"Новороссийск", "5", "6"}, {"Новосибирск", "4", "3"}, {"Пермь", "2", "3"}, {"Омск", "3", "3"}, {"Орел", "3", "4"}, {"Оренбург", "3", "4"}, {"Петрозаводск", "2", "2"}, {"Петропавловск-Камчатский", "6", "6"}, {"Псков", "2", "3"}, {"Ростов-на-Дону", "4", "4"}, {"Рязань", "2", "2"}, {"Самара", "3", "4"}, {"Саранск", "3", "3"}, {"Саратов", "2", "3"}, {"Северодвинск", "2", "2"}, {"Смоленск", "2", "2"}, {"Сочи", "5", "6"}, {"Ставрополь", "5", "5"}, {"Сургут", "2", "2"}, {"Сыктывкар", "2", "3"}, {"Тамбов", "2", "2"}, {"Тверь", "2", "3"}, {"Тольятти", "3", "4"}, {"Томск", "4", "3"}, {"Тула", "2", "2"}, {"Тюмень", "2", "3"}, {"Улан-Удэ", "4", "3"}, {"Ульяновск", "2", "2"}, {"Уфа", "4", "4"}, {"Ханты-Мансийск", "2", "2"}, {"Чебоксары", "2", "2"}, {"Челябинск", "2", "2"}, {"Череповец", "1", "2"}, {"Черкесск", "4", "5"}, {"Чита", "3", "3"}, {"Элиста", "3", "3"}, {"Южно-Сахалинск", "6", "6"}, {"Якутск", "2", "1"}, {"Ярославль", "1", "2"}}
    ''' <summary>
    ''' Rows are keyed "1" to "7", and both value columns rise with the key, for example "4" gives
    ''' 36 and 800. Row "8" has empty strings, so converting those fields to a number throws unless
    ''' the caller checks for empty first.
    ''' </summary>
    Public vetr(,) As String = {{"1", "25", "400"}, {"2", "29", "500"}, {"3", "32", "650"}, {"4", "36", "800"}, {"5", "40", "1000"}, {"6", "45", "1250"}, {"7", "49", "1500"}, {"8", "", ""}}
    ''' <summary>
    ''' Same keying as vetr, with a single value that rises by 5 from 10 to 40. Row "8" is empty.
    ''' </summary>
    Public gololed(,) As String = {{"1", "10"}, {"2", "15"}, {"3", "20"}, {"4", "25"}, {"5", "30"}, {"6", "35"}, {"7", "40"}, {"8", ""}}
    ''' <summary>
    ''' Labels go from "-5 и ниже" and then 0 to 50 in steps of 5, and the coefficient falls from
    ''' 1,21 to 0,78. The values use comma decimals, so "1,21" parses as 1.21 only under a culture
    ''' whose decimal separator is a comma.
    ''' </summary>
    Public poprkof(,) As String = {{"-5 и ниже", "1,21"}, {"0", "1,18"}, {"5", "1,14"}, {"10", "1,11"}, {"15", "1,07"}, {"20", "1,04"}, {"25", "1,00"}, {"30", "0,96"}, {"35", "0,92"}, {"40", "0,88"}, {"45", "0,83"}, {"50", "0,78"}}
    ''' <summary>
    ''' The first column holds range text rather than numbers, so a row can only be picked by
    ''' matching that text or by its index.
    ''' </summary>
    Public plotnost(,) As String = {{"1000-3000", "1,6"}, {"3000-5000", "1,4"}, {"более 5000", "1,2"}}

    ''' <summary>
    ''' VB bounds are inclusive, so this holds 3001 × 11 × 18 elements. All of them are Nothing
    ''' until filled.
    ''' </summary>
    Public Tablica(3000, 10, 17) As String
    Public chep As String = ""

    ''' <summary>
    ''' Both paths end with a backslash, so a file name can be appended directly, as in put &amp;
    ''' name.
    ''' </summary>
    Public put As String = Application.StartupPath & "\Файлы\"
    Public put1 As String = Application.StartupPath & "\Картинки\"
    ''' <summary>
    ''' Inclusive bound, so there are 20001 slots.
    ''' </summary>
    Public IMALINII(20000) As String
    'файл относительно программы
    'rng
    Dim rng As New Random()
    ''' <summary>
    ''' Stays 0 except while FormClosing is closing the two related forms.
    ''' </summary>
    Public ZACRIT As Integer = 0


    '### установка новой двойной буферизации
    Public Shared Sub SetDoubleBuffered(ByVal control As Control)
        ' Control.DoubleBuffered is protected, so it is set through reflection with NonPublic
        ' binding. This lets any control, not just a subclass, draw through an off-screen buffer.
        GetType(Control).InvokeMember("DoubleBuffered",
        Reflection.BindingFlags.SetProperty Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic,
        Nothing, control, New Object() {True})
    End Sub
    Dim Tt = New ToolTip

    ''' <summary>
    ''' If either Close throws, the empty Catch skips the remaining steps. ZACRIT then stays at 1
    ''' and Dispose is not called.
    ''' </summary>
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Raised before the two Close calls, so code that runs during those closes can read 1.
            ZACRIT = 1
            Добавить.Close()
            Пролет.Close()

            ZACRIT = 0
            ' Disposing the form from inside its own FormClosing handler releases its controls
            ' before the close finishes.
            Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' These sort settings are private strings holding "1" or "0", not Booleans.
    ''' </summary>
    Dim SORT3 As String = "1"
    Dim SORTV1 As String = "1"
    Dim SORTV2 As String = "0"

    ''' <summary>
    ''' These match the Win32 SetWindowPos special handles: -1 places a window above all non-topmost
    ''' windows, and -2 removes that state.
    ''' </summary>
    Public HWND_TOPMOST As New IntPtr(-1)
    Public HWND_NOTOPMOST As New IntPtr(-2)


    ''' <summary>
    ''' With inclusive bounds this gives 501 rows of two columns. masdop gives 101 rows, and masdop0
    ''' gives 21 blocks of 101 rows each.
    ''' </summary>
    Public masspec(500, 1) As String
    Public masspec100(500, 1) As String
    Public masdop(100, 1) As String
    Public masdop0(20, 100, 1) As String
    Public pred As Integer = 0
    ''' <summary>
    ''' Starts at -1, which is below any valid array index.
    ''' </summary>
    Public strokaDOP As Integer = -1

    'РАЗДЕЛПРОДУКЦИИ
    'перечисление всех разделов
    Public PKATEGORIA As String = "Кабельно-проводниковая продукция^Железобетонные элементы^Деревянные изделия^Металлические конструкции^Линейная арматура^Электротехнические изделия и прочее^Стандартные изделия^Металлопрокат^Материалы^Сборочный узел^Инструмент"

    ''' <summary>
    ''' The "got" twin of each string starts empty, like its partner.
    ''' </summary>
    Public PRAZDEL As String = ""
    Public PRAZDELgot As String = ""
    ''' <summary>
    ''' The public sort settings are also "1" or "0" strings. The V set below mirrors them but has
    ''' no third field.
    ''' </summary>
    Public PSORT1 As String = "1"
    Public PSORT2 As String = "0"
    Public PSORT3 As String = "1"

    Public PRAZDELV As String = ""
    Public PRAZDELVgot As String = ""
    Public PSORTV1 As String = "1"
    Public PSORTV2 As String = "0"


#End Region

#Region "Создание главного ряда"

    ''' <summary>
    ''' Integer counter that starts at 0.
    ''' </summary>
    Public dobopor As Integer = 0


    ''' <summary>
    ''' Focus and Select target the form, not the button, so hovering moves keyboard focus to the
    ''' form. The empty Catch hides any failure, for example if the form is already disposed.
    ''' </summary>
    Private Sub Button6_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button4_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Bound through Handles, so this runs on every mouse entry into ToolStripButton21. The body is
    ''' the same as the handlers around it.
    ''' </summary>
    Private Sub ToolStripButton21_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton21.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton22_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub ToolStripButton23_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton24_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton25_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton26_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton20_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton19_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton18_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Button5 is the only Button here bound through Handles. Button1, 2, 4 and 6 have the same
    ''' body but no Handles clause in this file.
    ''' </summary>
    Private Sub Button5_MouseEnter(sender As Object, e As System.EventArgs) Handles Button5.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton13_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton13.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton12_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton12.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton14_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton14.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton15_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton15.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton16_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton16.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton17_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton17.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton31_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton31.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton10_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripButton10.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton7_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton8_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton9_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Button1 and Button2 handlers have the same focus-to-form body. Any change to the focus rule
    ''' has to be repeated in every one of these handlers.
    ''' </summary>
    Private Sub Button1_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button2_MouseEnter(sender As Object, e As System.EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
