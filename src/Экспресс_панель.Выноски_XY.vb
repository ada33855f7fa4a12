' Places multileader callouts that show the X and Y coordinates of every block sharing the picked
' block's effective name and layer in the active CAD drawing. The single menu handler first checks
' for a CAD session and asks for confirmation. It then lets the user pick on screen, selects all
' inserts on the picked block's layer, and adds one leader per matching block on the layer
' Кабель_Координаты. The CAD document comes from Кабель_основная, and Form4 acts as a progress
' window that is closed on every exit path through KONEC2.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Runtime.InteropServices

Partial Public Class Экспресс_панель
    Inherits Form

    ''' <summary>
    ''' Horizontal offset of the leader's landing point from the insertion point, in drawing units;
    ''' the vertical offset is a fixed 15.
    ''' </summary>
    Private Const DISTANCE As Integer = 10
    ''' <summary>
    ''' Same value as the system-modal message box flag, so the confirmation stays above the CAD
    ''' window.
    ''' </summary>
    Private Const TopMostMsg As Integer = 4096
    Private AcadApp As Object
    Private Activdoc As Object

    'Координаты Х и Y выбранных блоков по трассе
    Private Sub ToolStripMenuItem62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem62.Click
        Try 'ответ YES
            Dim YES As Integer = 0
            ' FunCAD sets YES to 1 when no usable CAD session is found, and then nothing else
            ' runs.
            Call Кабель_основная.FunCAD(YES, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            If YES = 1 Then Exit Sub

            Dim msg, Title As String
            Dim Info As MsgBoxStyle
            msg = "Вы уверены, что хотите РАССТАВИТЬ координаты Х и Y выбранных блоков по трассе???" 'Сообщение
            Info = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"

            Dim YN As MsgBoxResult
            YN = MsgBox(msg, Info + vbQuestion + TopMostMsg, Title)
            ' Any answer other than Yes ends the command without touching the drawing.
            If YN = MsgBoxResult.No Or YN = MsgBoxResult.Cancel Or YN = MsgBoxResult.Abort Or YN = MsgBoxResult.Ignore Then GoTo KONEC2

            Call Кабель_основная.FunActiv() 'Активация CAD
            Try
                MsgBox("Выберите нужный элемент в файле!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
            Catch ex As Exception
            End Try

            Dim ssetObj As Object = Nothing
            Try
                Dim objSelSets As Object = Кабель_основная.Activdoc.SelectionSets
                Dim st As Object

                ' A selection set cannot be added under a name that already exists, so any Sokol72
                ' set left from an earlier run is deleted first.
                For Each st In objSelSets
                    If st.Name = "Sokol72" Then st.Delete() : Exit For
                Next

                Dim FilterType(0) As Short
                Dim FilterData(0) As Object
                ' Group code 0 filters by entity type, so only block inserts can be picked.
                FilterType(0) = 0 : FilterData(0) = "insert"
                ssetObj = Кабель_основная.Activdoc.SelectionSets.Add("Sokol72")
                ssetObj.SelectOnScreen(FilterType, FilterData)
                If ssetObj.Count = 0 Then MsgBox("Ничего не выбрано!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение") : GoTo KONEC2
            Catch ex As Exception
                GoTo KONEC2
            End Try

            Dim m As Integer = 0
            Dim exam_old As String = ""

            ' Only the first block reference drives the work; m becomes 1 after it, so further
            ' picked blocks are passed over.
            For Each item As Object In ssetObj
                If item.ObjectName = "AcDbBlockReference" Then
                    If m = 0 Then
                        Dim EName As String = item.EffectiveName
                        'изображение/выборка элементов с одинаковым именем ЕName
                        Dim objSelSets As Object = Кабель_основная.Activdoc.SelectionSets
                        Dim st As Object
                        For Each st In objSelSets
                            If st.Name = "Sokol7" Then st.Delete() : Exit For
                        Next
                        Dim FilterType(1) As Short
                        Dim FilterData(1) As Object
                        FilterType(0) = 0 : FilterData(0) = "insert"
                        ' Group code 8 limits the second set to the picked block's layer.
                        FilterType(1) = 8 : FilterData(1) = item.Layer
                        Dim osop As Object = Кабель_основная.Activdoc.SelectionSets.Add("Sokol7")
                        ' Mode 5 selects across the whole drawing without prompting, so every
                        ' insert on that layer is examined.
                        osop.Select(5,,, FilterType, FilterData)

                        Form4.Show()
                        Form4.ProgressBar1.Minimum = 0
                        Form4.ProgressBar1.Value = 0
                        Form4.ProgressBar1.Step = 1
                        Form4.ProgressBar1.Maximum = osop.Count

                        Try 'создать новый слой
                            Dim layerObj As Object = Кабель_основная.Activdoc.Layers.Add("Кабель_Координаты")
                        Catch ex As Exception
                        End Try
                        For Each sosObj As Object In osop ' цикл по выборке элементов c одинаковым именем EName
                            Form4.ProgressBar1.PerformStep()
                            If sosObj.ObjectName = "AcDbBlockReference" Then 'проверка/является ли объект блоком
                                ' EffectiveName is compared so that dynamic blocks match by their
                                ' definition name.
                                If sosObj.EffectiveName = EName Then 'проверка - имя блока = EName

                                    Dim Insertionsos As Object = sosObj.Insertionpoint 'вставка блока

                                    ' A leader is skipped only when its text equals the previous
                                    ' leader's text, so only adjacent duplicates are suppressed.
                                    If exam_old = "" Or exam_old = "X: " & Format((Insertionsos(1)), Первоначальная.OKRUGLENIE) & vbCrLf & "Y: " & Format((Insertionsos(0)), Первоначальная.OKRUGLENIE) = False Then
                                        'AddMLeader
                                        Dim objMLead As Object = Nothing
                                        ' Two vertices: the arrow at the insertion point and a
                                        ' landing point up and to the right; an insert at (100,
                                        ' 50) gives a leader from (100, 50, 0) to (110, 65, 0).
                                        Dim p0(5) As Double
                                        p0(0) = Insertionsos(0)
                                        p0(1) = Insertionsos(1)
                                        p0(2) = 0
                                        p0(3) = Insertionsos(0) + DISTANCE
                                        p0(4) = Insertionsos(1) + 15
                                        p0(5) = 0
                                        objMLead = Кабель_основная.Activdoc.ModelSpace.AddMLeader(p0, 0)
                                        objMLead.Layer = "Кабель_Координаты"
                                        objMLead.TextString = "X: " & Format((Insertionsos(1)), Первоначальная.OKRUGLENIE) & vbCrLf & "Y: " & Format((Insertionsos(0)), Первоначальная.OKRUGLENIE)
                                        exam_old = "X: " & Format((Insertionsos(1)), Первоначальная.OKRUGLENIE) & vbCrLf & "Y: " & Format((Insertionsos(0)), Первоначальная.OKRUGLENIE)
                                    End If
                                End If
                            End If
                        Next
                        m = 1
                    End If
                Else
                    MsgBox("Выбрать можно только блок!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение") : GoTo KONEC2
                End If
            Next

            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                Try
                    Кабель_основная.AcadApp.Update() ' обновляем Автокад
                Catch ex As Exception
                End Try
            End If

            ' PerformStep stops at Maximum, so these extra steps just fill whatever remains of the
            ' bar before Form4 closes.
            For n = 0 To 200 Step 1
                Form4.ProgressBar1.PerformStep()
            Next
            Try : Form4.Close() : Catch ex As Exception : End Try
            Try
                ' Next with equal bounds returns that bound, so the toast always gets 2000 and a
                ' height of 100.
                Dim Form1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                Form1.Show()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + vbSystemModal, "Сообщение")
        End Try
KONEC2:
        ' Reached from every early exit as well as after normal completion; errors from closing
        ' Form4 are ignored.
        Try : Form4.Close() : Catch ex As Exception : End Try
    End Sub
End Class
