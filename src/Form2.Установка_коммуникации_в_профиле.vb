' Places a communication crossing block into an overhead-line profile drawing in a running CAD
' program, all from one button click. The handler confirms with the user and gets the application
' object for whichever of AutoCAD, NanoCAD or BricsCAD Form1.progIDstr names. It then checks that
' the program is idle and that the active drawing's Subject marks it as a line profile. Next it
' reads the drawing's scales and reference elevation from custom properties, finds the leftmost
' support block and turns the entered distance into a drawing X coordinate. The Y coordinate comes
' either from an entered bottom elevation or from the ground line under that X, and then the block
' is inserted, its height and attribute values are set, and the view is zoomed onto it.
Imports Newtonsoft.Json.Linq
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.FileIO
Imports WF = System.Windows.Forms
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every validation failure shows a message box and exits before anything is drawn. The only
    ''' change to the drawing is the block insertion near the end, and the outer Try turns later
    ''' errors into a message with the exception text.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim base(2) As Double
        Dim baseВЛ(2) As Double
        Dim docObj As Object = Nothing
        Dim modelSpaceObj
        Dim otmetkaLine
        Dim i
        Dim messageText As String
        messageText = "Вы уверены, что хотите построить коммуникацию в профиле ВЛ???"
        Dim caption As String
        Dim buttons As MsgBoxStyle
        buttons = MsgBoxStyle.YesNoCancel
        caption = "Сообщение"      ' Задаем заголовок.
        Dim response As MsgBoxResult
        response = MsgBox(messageText, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
        ' Only Yes continues; with the YesNoCancel style, No and Cancel are the other possible
        ' answers.
        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
            Exit Sub
        End If
        ' The application object comes from CreateObject with this ProgID. A failure there or in
        ' reading ActiveDocument is reported as the program not running.
        If Form1.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
                docObj = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' IsQuiescent is False while the program is busy with a command. If the state
                ' query itself throws, the empty Catch lets the handler continue as if the program
                ' were idle.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        If Form1.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
                docObj = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try

                ' The NanoCAD application object is queried through GetState here, while the
                ' AutoCAD and BricsCAD branches call GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
                docObj = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try

                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            ' The document's Subject summary property marks a drawing as a line profile; if
            ' reading it throws, this check is skipped.
            If docObj.SummaryInfo.Subject <> "Профиль ВЛ" Then
                MsgBox("Построить коммуникацию можно только в профиле ВЛ!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            If ComboBox32.Text = "" Or ComboBox32.Text = vbNullString Then
                MsgBox("Не выбрана коммуникация!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' An empty distance or exactly "0" is rejected here; any other text is first converted
            ' later by CDbl, inside the outer Try.
            If TextBox56.Text = "" Or TextBox56.Text = "0" Then
                MsgBox("Не выбрано расстояние от опоры №" & TextBox30.Text & "!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' These stay strings, and the later divisions convert them to Double through late-bound
        ' arithmetic.
        Dim scalegor As String = ""
        Dim scalevert As String = ""
        Dim strtochka As String = ""
        Try
            ' With RadioButton7 checked, the block stands on the bottom elevation entered in
            ' TextBox51; otherwise it stands on the ground line interpolated at the chosen
            ' distance.
            If RadioButton7.Checked Then
                Try
                    ' The communication elevation in TextBox55 must lie strictly above the bottom
                    ' elevation, because their difference becomes the block height.
                    If CDbl(TextBox55.Text) <= CDbl(TextBox51.Text) Then
                        MsgBox("Отметка коммуникации ниже отметки низа опоры!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' The value under "Масштаб" goes into scalegor and divides elevations (Y),
                    ' while "Масштаб(гор)" goes into scalevert and divides distances (X).
                    docObj.SummaryInfo.GetCustomByKey("Масштаб", scalegor)
                    docObj.SummaryInfo.GetCustomByKey("Масштаб(гор)", scalevert)
                    docObj.SummaryInfo.GetCustomByKey("Точка отсчета", strtochka)
                    ' The dot or comma becomes the current decimal separator so CDbl can read the
                    ' reference elevation under any culture.
                    strtochka = strtochka.Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

                Catch ex As Exception
                    MsgBox("Ошибка с масштабами!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try

                ' This sentinel holds the smallest positive support X found so far. It is also the
                ' upper bound, so a support at X of 1000000 or more is never picked.
                Dim oldnumberGP As Double = 1000000
                Try
                    ' SelectionSets.Add raises an error when a set with the same name already
                    ' exists, so a set left by an earlier run is deleted first.
                    Dim psFilters = docObj.SelectionSets
                    For Each ss In psFilters
                        If ss.Name = "Brirolio12" Then
                            ss.Delete()
                            Exit For
                        End If
                    Next
                    Dim FilterType(0) As Short
                    Dim FilterData(0) As Object
                    FilterType(0) = 0
                    FilterData(0) = "insert"
                    Dim ssFilter = docObj.SelectionSets.Add("Brirolio12")
                    ' Mode 5 selects every entity in the drawing, and the filter on DXF group code
                    ' 0 keeps only block inserts.
                    ssFilter.Select(5, , , FilterType, FilterData)
                    For Each br In ssFilter
                        If br.ObjectName = "AcDbBlockReference" Then
                            ' EffectiveName gives the block definition name even for dynamic block
                            ' references whose own Name is anonymous.
                            If br.EffectiveName = "Опора ВЛ" Then
                                Dim varBasePoint As Object = br.Insertionpoint
                                ' Only supports with X greater than 0 count. The smallest such X
                                ' is the leftmost support, and the distance is measured from it.
                                If varBasePoint(0) > 0 Then
                                    If varBasePoint(0) < oldnumberGP Then
                                        oldnumberGP = varBasePoint(0)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    If oldnumberGP = 1000000 Then
                        MsgBox("Крайняя опора не найдена!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try

                ' Example: a leftmost support at X 10, distance 50 and scalevert 10 give base(0) =
                ' 15. A bottom elevation of 120, reference 100 and scalegor 5 give base(1) = 4.
                base(0) = oldnumberGP + CDbl(TextBox56.Text) / scalevert
                base(1) = (CDbl(TextBox51.Text) - CDbl(strtochka)) / scalegor
                base(2) = 0

            Else
                Try
                    docObj.SummaryInfo.GetCustomByKey("Масштаб", scalegor)
                    docObj.SummaryInfo.GetCustomByKey("Масштаб(гор)", scalevert)
                    docObj.SummaryInfo.GetCustomByKey("Точка отсчета", strtochka)
                    strtochka = strtochka.Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

                Catch ex As Exception
                    MsgBox("Ошибка с масштабами!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try

                Dim oldnumberGP As Double = 1000000
                Try
                    Dim psFilters = docObj.SelectionSets
                    For Each ss In psFilters
                        If ss.Name = "Brirolio12" Then
                            ss.Delete()
                            Exit For
                        End If
                    Next
                    Dim FilterType(0) As Short
                    Dim FilterData(0) As Object
                    FilterType(0) = 0
                    FilterData(0) = "insert"
                    Dim ssFilter = docObj.SelectionSets.Add("Brirolio12")
                    ssFilter.Select(5, , , FilterType, FilterData)
                    For Each br In ssFilter
                        If br.ObjectName = "AcDbBlockReference" Then
                            If br.EffectiveName = "Опора ВЛ" Then
                                Dim varBasePoint As Object = br.Insertionpoint
                                If varBasePoint(0) > 0 Then
                                    If varBasePoint(0) < oldnumberGP Then
                                        oldnumberGP = varBasePoint(0)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    If oldnumberGP = 1000000 Then
                        MsgBox("Крайняя опора не найдена!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try

                base(0) = oldnumberGP + CDbl(TextBox56.Text) / scalevert
                base(2) = 0
                ' Model space is scanned for lines on the black-elevation layer, and the first
                ' line whose X span contains base(0) supplies the ground Y that becomes base(1).
                Try
                    modelSpaceObj = Nothing
                    otmetkaLine = Nothing
                    Dim VertexPoint0(2) As Double
                    Dim VertexPoint1(2) As Double
                    modelSpaceObj = docObj.ModelSpace
                    Dim cx As Integer = 0
                    For i = 0 To modelSpaceObj.Count - 1
                        If modelSpaceObj.Item(i).ObjectName = "AcDbLine" Then
                            If modelSpaceObj.Item(i).Layer = "Профиль ВЛ_Черные отметки" Then
                                otmetkaLine = modelSpaceObj.Item(i)
                                VertexPoint0 = otmetkaLine.StartPoint
                                VertexPoint1 = otmetkaLine.EndPoint
                                ' The endpoints are tested left to right. A line whose start X is
                                ' not smaller than its end X goes to the Else branch, which swaps
                                ' them first.
                                If VertexPoint0(0) < VertexPoint1(0) Then
                                    If VertexPoint0(0) <= base(0) And VertexPoint1(0) >= base(0) Then
                                        ' Linear interpolation: for a line from (10, 2) to (20, 6)
                                        ' with base(0) = 15, base(1) = 2 + 4 × 5 / 10 = 4.
                                        base(1) = VertexPoint0(1) + (VertexPoint1(1) - VertexPoint0(1)) * (base(0) - VertexPoint0(0)) / (VertexPoint1(0) - VertexPoint0(0))
                                        cx = 1
                                        Exit For
                                    End If
                                Else
                                    ' Swapping the arrays lets the same range test and formula
                                    ' serve lines drawn right to left.
                                    Dim TempVertexPoint(2) As Double
                                    TempVertexPoint = VertexPoint1
                                    VertexPoint1 = VertexPoint0
                                    VertexPoint0 = TempVertexPoint
                                    If VertexPoint0(0) <= base(0) And VertexPoint1(0) >= base(0) Then
                                        base(1) = VertexPoint0(1) + (VertexPoint1(1) - VertexPoint0(1)) * (base(0) - VertexPoint0(0)) / (VertexPoint1(0) - VertexPoint0(0))
                                        cx = 1
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                    If cx = 0 Then
                        MsgBox("Земля на выбранном расстоянии от опоры НЕ НАЙДЕНА!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' The communication elevation, converted to drawing Y, must exceed the ground
                    ' Y, because their difference becomes the block height.
                    If (CDbl(TextBox55.Text) - CDbl(strtochka)) / scalegor - base(1) <= 0 Then
                        MsgBox("Отметка провода ниже отметки низа опоры!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            ' The block is inserted at base with unit scale and no rotation; the block named
            ' Коммуникация has to be defined in the drawing already.
            Dim blrefObj = docObj.ModelSpace.InsertBlock(base, "Коммуникация", 1, 1, 1, 0)
            Dim attributes = blrefObj.GetAttributes
            Dim Props = blrefObj.GetDynamicBlockProperties
            ' Attribute 0 takes the chosen communication name. Dynamic properties are addressed by
            ' index, so their order in the block definition matters.
            attributes(0).TextString = ComboBox32.SelectedItem
            attributes(0).Height = 0.25
            Props(8).Value = "9) ВЛ"
            If RadioButton7.Checked Then
                ' Props(0) is the height from base up to the communication elevation in drawing
                ' units. Example: elevation 130, bottom 120 and scalegor 5 give 2.
                Props(0).Value = (CDbl(TextBox55.Text) - CDbl(TextBox51.Text)) / scalegor
            Else
                ' Ground mode: elevation 130, reference 100 and scalegor 5 give 6, and subtracting
                ' the ground base(1) of 4 leaves 2.
                Props(0).Value = (CDbl(TextBox55.Text) - CDbl(strtochka)) / scalegor - base(1)
            End If

            Props(11).Value = "2) Действующая"
            Try
                Dim zmbase1(2) As Double
                Dim zmbase2(2) As Double
                ' The zoom window pads the block by one unit on every side, from below base to
                ' above the top of the height. With base (15, 4) and height 2 it runs from (14, 3)
                ' to (16, 7).
                zmbase1(0) = base(0) - 1
                zmbase1(1) = base(1) - 1
                zmbase2(0) = base(0) + 1
                If RadioButton7.Checked Then
                    zmbase2(1) = base(1) + (CDbl(TextBox55.Text) - CDbl(TextBox51.Text)) / scalegor + 1
                Else
                    zmbase2(1) = base(1) + ((CDbl(TextBox55.Text) - CDbl(strtochka)) / scalegor - base(1)) + 1
                End If
                ' A zoom failure is ignored, because the block has already been inserted by then.
                docObj.Application.ZoomWindow(zmbase1, zmbase2)
            Catch ex As Exception

            End Try
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
            ' Exit Sub leaves before the outer Catch. Any error in insertion or property setting
            ' ends with an error message instead of the success message.
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
        End Try
    End Sub
End Class
