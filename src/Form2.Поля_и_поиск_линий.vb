' Form2 keeps lookup tables of cities and numbered levels, along with many public arrays and
' settings that other parts of the form read and write. Hovering over the listed buttons gives the
' form focus. BackgroundWorker1.DoWork calls ScanLineNames again and again. Each call returns
' early while the CAD host named in Form1.progIDstr is busy, or when it has no active document.
' Once a scan finishes, it has put the layer of every "Блок_Опора_Нилед" block reference into
' IMALINII and calls CancelAsync, which ends the loop.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Management
Imports System.IO.Ports
Imports System.Math
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports System.Reflection


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row holds a city name and two single-digit strings whose values range from 1 to 6.
    ''' </summary>
    Dim gorod = New String(,) {{"Москва", "2", "2"}, {"Санкт-Петербург", "2", "2"}, {"Абакан", "4", "3"}, {"Амурск", "3", "3"}, {"Анапа", "5", "6"}, {"Архангельск", "2", "2"}, {"Астрахань", "3", "2"}, {"Барнаул", "4", "3"}, {"Белгород", "4", "3"}, {"Благовещенск", "3", "4"}, {"Бранск", "3", "3"}, {"Великий Новгород", "2", "3"}, {"Владивосток", "4", "4"}, {"Владимир", "1", "2"}, {"Владикавказ", "3", "3"}, {"Волгоград", "3", "4"}, {"Волжский", "3", "3"}, {"Вологда", "1", "2"}, {"Воронеж", "2", "3"}, {"Грозный", "5", "5"}, {"Екатеринбург", "2", "3"}, {"Иваново", "1", "2"}, {"Ижевск", "3", "3"}, {"Иркутск", "3", "3"}, {"Йошкао-Ола", "2", "2"}, {"Казань", "2", "2"}, {"Калининград", "4", "4"}, {"Калуга", "2", "3"}, {"Кемерово", "4", "4"}, {"Киров", "2", "3"}, {"Кострома", "1", "2"}, {"Краснодар", "4", "5"}, {"Красноярск", "3", "3"}, {"Курган", "2", "2"}, {"Курск", "3", "4"}, {"Липецк", "2", "2"}, {"Магнитогорск", "4", "4"}, {"Майкоп", "5", "5"}, {"Махачкала", "5", "3"}, {"Мурманск", "6", "3"}, {"Набережные челны", "3", "4"}, {"Нальчик", "5", "5"}, {"Нижний новгород", "2", "3"}, {"Нижний Тагил", "3", "4"}, {"Новокузнецк", "5", "4"}, {"Новороссийск", "5", "6"}, {"Новосибирск", "4", "3"}, {"Пермь", "2", "3"}, {"Омск", "3", "3"}, {"Орел", "3", "4"}, {"Оренбург", "3", "4"}, {"Петрозаводск", "2", "2"}, {"Петропавловск-Камчатский", "6", "6"}, {"Псков", "2", "3"}, {"Ростов-на-Дону", "4", "4"}, {"Рязань", "2", "2"}, {"Самара", "3", "4"}, {"Саранск", "3", "3"}, {"Саратов", "2", "3"}, {"Северодвинск", "2", "2"}, {"Смоленск", "2", "2"}, {"Сочи", "5", "6"}, {"Ставрополь", "5", "5"}, {"Сургут", "2", "2"}, {"Сыктывкар", "2", "3"}, {"Тамбов", "2", "2"}, {"Тверь", "2", "3"}, {"Тольятти", "3", "4"}, {"Томск", "4", "3"}, {"Тула", "2", "2"}, {"Тюмень", "2", "3"}, {"Улан-Удэ", "4", "3"}, {"Ульяновск", "2", "2"}, {"Уфа", "4", "4"}, {"Ханты-Мансийск", "2", "2"}, {"Чебоксары", "2", "2"}, {"Челябинск", "2", "2"}, {"Череповец", "1", "2"}, {"Черкесск", "4", "5"}, {"Чита", "3", "3"}, {"Элиста", "3", "3"}, {"Южно-Сахалинск", "6", "6"}, {"Якутск", "2", "1"}, {"Ярославль", "1", "2"}}
    ''' <summary>
    ''' Rows are keyed "1" to "8", and both numeric columns grow with the key. Row "8" holds empty
    ''' strings, so a lookup on it gives "" rather than a number.
    ''' </summary>
    Dim vetr = New String(,) {{"1", "25", "400"}, {"2", "29", "500"}, {"3", "32", "650"}, {"4", "36", "800"}, {"5", "40", "1000"}, {"6", "45", "1250"}, {"7", "49", "1500"}, {"8", "", ""}}
    ''' <summary>
    ''' Rows are keyed "1" to "8". The values rise by 5 per row, and row "8" has an empty value.
    ''' </summary>
    Dim gololed = New String(,) {{"1", "10"}, {"2", "15"}, {"3", "20"}, {"4", "25"}, {"5", "30"}, {"6", "35"}, {"7", "40"}, {"8", ""}}
    ''' <summary>
    ''' The first column is a text label for each step of 5, starting with "-5 и ниже". The second
    ''' column is written with a comma as the decimal separator and falls from "1,21" to "0,78" as
    ''' the first column rises.
    ''' </summary>
    Public poprkof = New String(,) {{"-5 и ниже", "1,21"}, {"0", "1,18"}, {"5", "1,14"}, {"10", "1,11"}, {"15", "1,07"}, {"20", "1,04"}, {"25", "1,00"}, {"30", "0,96"}, {"35", "0,92"}, {"40", "0,88"}, {"45", "0,83"}, {"50", "0,78"}}
    ''' <summary>
    ''' The first column holds range labels as text, not numbers, so a lookup has to match these
    ''' exact strings.
    ''' </summary>
    Dim plotnost = New String(,) {{"1000-3000", "1,6"}, {"3000-5000", "1,4"}, {"более 5000", "1,2"}}

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 3001 × 11 × 18 = 594,198 string slots, each
    ''' Nothing until assigned.
    ''' </summary>
    Public Tablica(3000, 10, 17) As String
    Public chep As String = ""
    ''' <summary>
    ''' Both folder paths end in a backslash, so a file name can be appended directly.
    ''' </summary>
    Public put As String = Application.StartupPath & "\Файлы\"
    Dim put1 As String = Application.StartupPath & "\Картинки\"
    ''' <summary>
    ''' The 1001 slots run from 0 to 1000. After a scan, layer names fill the slots from index 0 in
    ''' selection-set order, and "#" marks every slot that was not written.
    ''' </summary>
    Dim IMALINII(1000) As String
    Dim rng As New Random
    Public ZACRIT As Integer = 0
    Public RasEl As Integer = 0
    ''' <summary>
    ''' Arrays declared as (n, 1) hold rows of two strings, at column indices 0 and 1.
    ''' </summary>
    Public MASKO(100, 1) As String
    Public masspec(500, 1) As String
    Public masspec100(500, 1) As String
    Public masdop(100, 1) As String
    Public masdop0(20, 100, 1) As String
    Public pred As Integer = 0
    Public strokaDOP As Integer = -1
    ''' <summary>
    ''' PKATEGORIA and KATEGORIA hold the same caret-separated list, so splitting on "^" gives
    ''' eleven categories with indices 0 to 10.
    ''' </summary>
    Public PKATEGORIA As String = "Кабельно-проводниковая продукция^Железобетонные элементы^Деревянные изделия^Металлические конструкции^Линейная арматура^Электротехнические изделия и прочее^Стандартные изделия^Металлопрокат^Материалы^Сборочный узел^Инструмент"
    Public PRAZDEL As String = ""
    Public PRAZDELgot As String = ""
    ''' <summary>
    ''' Sort settings are stored as the strings "1" and "0" rather than as Booleans, so code must
    ''' compare them with these strings.
    ''' </summary>
    Public PSORT1 As String = "1"
    Public PSORT2 As String = "0"
    Public PSORT3 As String = "1"
    Public PRAZDELV As String = ""
    Public PRAZDELVgot As String = ""
    Public PSORTV1 As String = "1"
    Public PSORTV2 As String = "0"
    Public dobopor As Integer = 0
    Public masdop1(20, 100, 1) As String
    Public masdop2(100, 1) As String
    Public NOVIYBlock As Integer = 0
    Public ll As Integer = 0
    Public KATEGORIA As String = "Кабельно-проводниковая продукция^Железобетонные элементы^Деревянные изделия^Металлические конструкции^Линейная арматура^Электротехнические изделия и прочее^Стандартные изделия^Металлопрокат^Материалы^Сборочный узел^Инструмент"
    Public RAZDEL As String = ""
    Public RAZDELgot As String = ""
    Public SORT1 As String = "1"
    Public SORT2 As String = "0"
    Public SORT3 As String = "1"
    Public RAZDELV As String = ""
    Public RAZDELVgot As String = ""
    Public SORTV1 As String = "1"
    Public SORTV2 As String = "0"
    Public Qm As Double = 0
    Public MASREZ(100) As String
    Public REZKOF As Integer = 0
    Public MASPROVOD(100) As String
    Public PODVEC As Integer = 0

    Private PamHandle As String = ""

    Dim masgor(100, 1) As String
    Dim masver(100, 1) As String
    Dim masgor1(100, 1) As String
    Dim masver1(100, 1) As String
    Dim masf(100) As Double
    Dim masf1(100) As Double

    Private Tt As New ToolTip

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Focus and Select activate the form as the pointer enters the control. Any exception is
    ''' swallowed so that a hover never raises an error. The handlers below repeat this pattern.
    ''' </summary>
    Private Sub ToolStripButton19_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton19.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub ToolStripButton18_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton18.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button5_MouseEnter(sender As Object, e As EventArgs) Handles Button5.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton13_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton13.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton12_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton12.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton14_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton14.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton15_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton15.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton16_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton16.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton17_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton17.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton31_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton31.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton10_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton10.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton7_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton7.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton8_MouseEnter(sender As Object, e As EventArgs)
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton9_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton9.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_MouseEnter(sender As Object, e As EventArgs) Handles Button1.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_MouseEnter(sender As Object, e As EventArgs) Handles Button2.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' DoubleBuffered is a protected property of Control, so it is set through reflection with
    ''' NonPublic and SetProperty flags. The value returned by InvokeMember is discarded.
    ''' </summary>
    Public Shared Sub SetDoubleBuffered(ByVal control As Control)
        Dim prop = GetType(Control).InvokeMember("DoubleBuffered", BindingFlags.SetProperty Or BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, control, New Object() {True})
    End Sub

    ''' <summary>
    ''' The DoWork handler runs on a worker thread. Exceptions are swallowed, so a failure ends the
    ''' work silently.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
            ' The loop has no delay between passes. It ends when cancellation is requested or
            ' after 100,000,000 passes.
            For i = 1 To 100000000
                If (worker.CancellationPending) Then
                    e.Cancel = True
                    Exit For
                Else
                    ' A call that returns early, because the host is busy or no document is
                    ' active, leaves CancellationPending false, so the next pass scans again. Only
                    ' the last call's return value remains in e.Result.
                    e.Result = ScanLineNames(e.Argument, worker, e)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The n argument is not read. The function returns early, without cancelling the worker,
    ''' whenever the host is not quiescent. That early return is what makes DoWork retry.
    ''' </summary>
    Public Function ScanLineNames(ByVal n As Integer, ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs) As Long
        Dim count As Long = 0
        Try
            ' The host is checked before any other work is done. AutoCAD and BricsCAD are queried
            ' through GetAcadState and NanoCAD through GetState, and a failing query is ignored.
            If Form1.progIDstr = "AutoCAD.Application" Then
                If AcadApp.GetAcadState.IsQuiescent = False Then Exit Function
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                If AcadApp.GetState.IsQuiescent = False Then Exit Function
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                If AcadApp.GetAcadState.IsQuiescent = False Then Exit Function
            End If
        Catch ex As Exception
        End Try


        Try
            If (worker.CancellationPending = True) Then
                e.Cancel = True
            Else
                Try
                    Try

                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Try
                            If AcadApp.GetAcadState.IsQuiescent = False Then Exit Function
                        Catch ex As Exception

                        End Try
                            ' Only the AutoCAD host is made visible before its document is read.
                            AcadApp.Visible = True
                    End If
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            If AcadApp.GetState.IsQuiescent = False Then Exit Function
                        Catch ex As Exception

                        End Try
                    End If

                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            If AcadApp.GetAcadState.IsQuiescent = False Then Exit Function
                        Catch ex As Exception

                        End Try
                    End If
                        ' If this call fails, the error is swallowed and Activdoc keeps whatever
                        ' value it already had.
                        Activdoc = AcadApp.ActiveDocument()
                Catch
                End Try
                    ' An inactive document skips the scan and CancelAsync, so DoWork will call
                    ' this function again.
                    If Activdoc.Active = True Then
                        Try
                            Dim nextSlot = 0
                            Try
                                ' Every slot is reset first, so layer names from an earlier scan
                                ' cannot survive past the new count.
                                For i = 0 To 1000
                                    IMALINII(i) = "#"
                                Next
                            Catch ex As Exception

                            End Try
                            ' SelectionSets.Add raises an error when the name already exists, so
                            ' the old "Sokol3" set is deleted before each scan creates it again.
                            For Each enitty In Activdoc.SelectionSets
                                If enitty.Name = "Sokol3" Then
                                    enitty.Delete()
                                    Exit For
                                End If
                            Next
                            ' The filter pairs group code 0 (entity type) with group code 2 (block
                            ' name). The comma separates alternative names, and the backquote
                            ' makes the first asterisk literal, so "`*U*" matches anonymous names
                            ' that start with "*U".
                            Dim GroupCode(1) As Short
                            Dim DataValues(1) As Object
                            GroupCode(0) = 0
                            DataValues(0) = "insert"
                            GroupCode(1) = 2
                            DataValues(1) = "Блок_Опора_Нилед,`*U*"
                            Dim SelectionSet1 = Activdoc.SelectionSets.Add("Sokol3")
                            ' Mode 5 selects from the whole drawing, so the two corner-point
                            ' arguments are left empty.
                            SelectionSet1.Select(5, , , GroupCode, DataValues)
                            Try

                                ' If the name filter finds nothing, the set is filled with every
                                ' insert. The EffectiveName test below still limits the result to
                                ' the wanted block.
                                If SelectionSet1.Count = 0 Then
                                    ReDim GroupCode(0)
                                    ReDim DataValues(0)
                                    GroupCode(0) = 0
                                    DataValues(0) = "insert"
                                    SelectionSet1.Select(5, , , GroupCode, DataValues)
                                End If
                            Catch ex As Exception

                            End Try

                            For Each enitty In SelectionSet1
                                If enitty.ObjectName = "AcDbBlockReference" Then
                                    ' EffectiveName returns the definition name even when a
                                    ' reference has an anonymous "*U" name, so both plain and
                                    ' anonymous instances pass this test.
                                    If enitty.EffectiveName = "Блок_Опора_Нилед" Then
                                        Try
                                            ' Past index 1000 this assignment throws and the layer
                                            ' is dropped, but nextSlot still increases.
                                            IMALINII(nextSlot) = CStr(enitty.layer)
                                            ' Duplicate layers are kept. For example, references
                                            ' on layers A, B and A give IMALINII = A, B, A, "#",
                                            ' and so on.
                                            nextSlot = nextSlot + 1
                                        Catch ex As Exception

                                        End Try

                                    End If
                                End If
                            Next
                        Catch
                            ' Any error during the scan leaves the function without calling
                            ' CancelAsync, so DoWork tries the whole scan again.
                            Exit Function
                        End Try
                        ' This handler runs only for BackgroundWorker1, so the worker being
                        ' cancelled is the one DoWork checks. On its next pass, DoWork sees
                        ' CancellationPending, sets e.Cancel and leaves the loop.
                        BackgroundWorker1.CancelAsync()
                    End If
                Catch
                End Try
            End If
        Catch
        End Try
    End Function


End Class
