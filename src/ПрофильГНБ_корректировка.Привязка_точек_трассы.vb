' Lets the user pick a drawing object in a running CAD application and fills this form's text
' boxes and combo box from it. Button2_Click connects through Кабель_основная.FunCAD, which
' supplies AcadApp and Activdoc0, and asks for confirmation. It then hides the form for the pick
' and accepts only a "ГНБ" block reference or a polyline. For the block it reads attributes and
' dynamic properties, matches a feeder from the document's "ПРОЕКТ" custom property, and looks for
' a neighbouring cable or coupling block at the crossing's far end. GNBHandle ends up holding the
' picked entity's handle, or empty on failure, and that value alone decides which of Button2 and
' Button3 is shown when the form reappears.
Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the same value as MsgBoxStyle.SystemModal (4096), so adding it to the style flags keeps
    ''' the question box above other windows.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000

    Public AcadApp As Object
    Public Activdoc0 As Object
    ''' <summary>
    ''' Empty means no valid pick, and Finish turns that into showing Button3 instead of Button2.
    ''' </summary>
    Public GNBHandle As String

    Private rng As Random

    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            'Запуск CADAPP
            Dim cadFailed As Integer = 0
            Кабель_основная.FunCAD(cadFailed, AcadApp, Activdoc0)
            ' Exit Try and GoTo Finish both land at the Finish label, so every early exit still
            ' reshows the form.
            If cadFailed = 1 Then
                Exit Try
            End If

            Try
                ' Activate fails when the document has been closed, and the message names the file
                ' shown in Профиль.ToolStripLabel5.
                Activdoc0.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Профиль.ToolStripLabel5.Text & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Finish
            End Try

            'Привязка
            'Сообщение Выбора 
            Dim vopros As String = "Вы уверены, что хотите ПРИВЯЗАТЬ закрытый переход для определения отметок земли???"
            Dim Buttons As MsgBoxStyle = vbYesNoCancel
            Dim Caption As String = "Сообщение"
            Dim Result As MsgBoxResult = MsgBox(vopros, Buttons + vbQuestion + TopMostMsg, Caption)
            ' Only Yes goes on, and any other answer leaves GNBHandle as it was.
            If Result = vbNo Or Result = vbCancel Or Result = vbAbort Or Result = vbIgnore Then Exit Try
            ' Cleared before picking so that any later failure path leaves it empty.
            GNBHandle = ""

            'Переопределение КолМетодов 
            Кабель_основная.FunActiv()

            Dim Entt = New Object
            Dim ppp(2) As Double
            ' The form is hidden so the user can click in the CAD window. Finish shows it again.
            Hide()

            ' Defaults that stay in place when a polyline is picked or a block attribute read
            ' fails.
            TextBox2.Text = "1"
            TextBox3.Text = "2"
            TextBox4.Text = ""
            TextBox7.Text = ""

            'Выделение 
            Try
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim Selobj = Nothing
                    Activdoc0.Utility.GetEntity(Entt, Selobj, "Выберите закрытый переход или полилинию!")
                    ppp = Selobj
                End If
                ' In NanoCAD any current selection is cleared first, and a failure of that command
                ' is ignored.
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Try
                        Activdoc0.SendCommand("UnSelectAll" & Chr(13))
                    Catch ex As Exception
                    End Try
                    Dim SelobjN = Nothing
                    ppp = Nothing
                    Activdoc0.Utility.GetEntity(SelobjN, ppp, "Выберите закрытый переход или полилинию!")
                    Entt = SelobjN
                End If
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim Selobj = Nothing
                    Activdoc0.Utility.GetEntity(Entt, Selobj, "Выберите закрытый переход или полилинию!")
                    ppp = Selobj
                End If
            Catch ex As Exception
                Try
                    ' Next(2000, 2000) always returns 2000 because the bounds are equal, and the
                    ' height is always 100 the same way. A failure to show the toast is ignored.
                    Dim NewToast = New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                    NewToast.Show()
                Catch
                End Try
                GoTo Finish
            End Try


            ' Anything other than a block reference or a lightweight polyline ends the handler
            ' with GNBHandle still empty.
            If (Entt.ObjectName = "AcDbBlockReference" Or Entt.ObjectName = "AcDbPolyline") = False Then
                Try
                    Dim NewToast = New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                    NewToast.Show()
                Catch
                End Try
                Exit Try
            End If
            If Entt.ObjectName = "AcDbBlockReference" Then
                ' Parsed as (EffectiveName = "ГНБ") = False. EffectiveName gives the block
                ' definition's name even for a dynamic block reference.
                If Entt.EffectiveName = "ГНБ" = False Then
                    Try
                        Dim NewToast = New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                        NewToast.Show()
                    Catch
                    End Try
                    Exit Try

                End If
            End If


            If Entt.ObjectName = "AcDbBlockReference" Then
                'Вставка блока
                Dim attn As Object = Entt.GetAttributes
                Dim attn2 As Object = Entt.GetDynamicBlockProperties
                ppp = Entt.Insertionpoint
                ' The far end uses dynamic property 4 as the length and property 5 as the angle in
                ' radians. For example, insertion (10, 5), length 20 and angle 0 give (30, 5),
                ' while angle π/2 gives (10, 25).
                Dim konecPerehoda(2) As Double : konecPerehoda(0) = ppp(0) + attn2(4).value * Math.Cos(attn2(5).value) : konecPerehoda(1) = ppp(1) + attn2(4).value * Math.Sin(attn2(5).value) : konecPerehoda(2) = 0
                TextBox8.Text = Format(attn2(4).value, "0.00")

                'Вставка Динамических атрибутов
                If attn(3).TextString = "Z" Then
                    TextBox4.Text = ""
                    TextBox7.Text = ""
                Else
                    TextBox4.Text = attn(3).TextString
                    TextBox7.Text = attn(3).TextString
                End If
                TextBox2.Text = attn(0).TextString

                Try
                    Dim ProektStr As String = ""
                    ' If reading the custom property fails, MASSIVPAM keeps its earlier value.
                    Activdoc0.SummaryInfo.GetCustomByKey("ПРОЕКТ", ProektStr)
                    Кабель_основная.MASSIVPAM = ProektStr
                Catch ex As Exception
                End Try

                'Привязка к Фидеру
                Try
                    Dim Layero As String = ""
                    Dim MASSIVPODFID As String = ""

                    Layero = Entt.Layer

                    ' Takes the part of attribute 7 before its first "#". For example, "F12#x"
                    ' gives "F12", and text without "#" gives "".
                    If attn(7).TextString.ToString.Contains("#") = True Then
                        MASSIVPODFID = (attn(7).TextString).Substring(0, (attn(7).TextString).IndexOf("#"))
                    Else
                        MASSIVPODFID = ""
                    End If

                    'Ввод Номера Фидера по слою 
                    Dim zapisiSloev = Кабель_основная.MASSIVPAM.Split("#")
                    For i = 0 To zapisiSloev.Length - 1
                        Dim zapisSloya = zapisiSloev(i).Split("^")
                        If Layero = zapisSloya(0) Then
                            Dim polyaFiderov = zapisSloya(1).Split("*")
                            For j = 0 To (polyaFiderov.Length / 6) - 1
                                If polyaFiderov((j * 6) + 0) = MASSIVPODFID Then
                                    If ComboBox3.Items.Contains(polyaFiderov((j * 6) + 5)) Then ComboBox3.Text = polyaFiderov((j * 6) + 5)
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try

                '18.11.2022
                'Вставка Является ли блок 1-й точкой или 2-й
                Try
                    Dim sosedNaiden As Integer = 0
                    ' Adding a selection set under a name that already exists fails, so any
                    ' earlier "Brirolio75" is deleted first.
                    For Each Itm In Activdoc0.SelectionSets
                        If Itm.Name = "Brirolio75" Then Itm.Delete() : Exit For
                    Next

                    Dim filterType3(1) As Int16
                    Dim filterData3(1) As Object
                    ReDim filterType3(1)
                    ReDim filterData3(1)
                    ' DXF group 0 "insert" keeps only block references, and group 8 keeps only the
                    ' picked block's layer.
                    filterType3(0) = 0
                    filterData3(0) = "insert"
                    filterType3(1) = 8
                    filterData3(1) = Entt.Layer
                    Dim SSet = Activdoc0.SelectionSets.Add("Brirolio75")
                    Dim P1(2) As Double
                    Dim P2(2) As Double
                    ' A 4 by 4 unit square centred on the crossing's far end.
                    P1(0) = konecPerehoda(0) - 2 : P1(1) = konecPerehoda(1) - 2 : P1(2) = 0
                    P2(0) = konecPerehoda(0) + 2 : P2(1) = konecPerehoda(1) + 2 : P2(2) = 0

                    ' Window selection only finds objects shown on screen, so the view is zoomed
                    ' first to span the insertion point and the whole search square.
                    Dim Pz1(2) As Double : Pz1(0) = Math.Min(ppp(0), P1(0)) : Pz1(1) = Math.Min(ppp(1), P1(1)) : Pz1(2) = 0
                    Dim Pz2(2) As Double : Pz2(0) = Math.Max(ppp(0), P2(0)) : Pz2(1) = Math.Max(ppp(1), P2(1)) : Pz2(2) = 0
                    Activdoc0.Application.ZoomWindow(Pz1, Pz2)
                    ' Mode 1 is a crossing selection, so blocks that only touch the square are
                    ' included too.
                    SSet.Select(1, P1, P2, filterType3, filterData3)

                    'Цикл Перебора 
                    For Each Elem In SSet
                        If Elem.ObjectName = "AcDbBlockReference" Then
                            If Elem.EffectiveName = "Кабельная линия" Or Elem.EffectiveName = "Муфта" Then
                                ' The picked block is skipped, and the first cable or coupling
                                ' block found supplies the second point number.
                                If Elem.Handle <> Entt.Handle Then
                                    attn = Elem.GetAttributes
                                    TextBox3.Text = attn(0).TextString
                                    If attn(3).TextString <> "Z" Then TextBox7.Text = attn(3).TextString
                                    sosedNaiden = 1
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    ' With no neighbour, the second number is the first plus one, so "1" gives 2.
                    ' If TextBox2 is not numeric, CDbl throws and TextBox3 keeps "2".
                    If sosedNaiden = 0 Then TextBox3.Text = CDbl(TextBox2.Text) + 1
                Catch ex As Exception
                End Try

            Else
                ' For a polyline only the length is shown, and the other boxes keep the defaults
                ' set above.
                TextBox8.Text = Format(Entt.Length, "0.00")
            End If
            ' Also reached when the feeder or neighbour lookup failed quietly, since those errors
            ' are swallowed.
            GNBHandle = Entt.Handle

        Catch ex As Exception
            GNBHandle = ""
        End Try
Finish:
        MyBase.Show()
        ' In a single-line If, both statements after Then belong to the non-empty case, and both
        ' after Else to the empty case.
        If GNBHandle = "" Then Button3.Visible = True : Button2.Visible = False Else Button3.Visible = False : Button2.Visible = True
    End Sub


End Class
