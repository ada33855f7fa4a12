' Joins pairs of cable segments that the user picks in the running CAD application (AutoCAD,
' nanoCAD or BricsCAD, chosen by progIDstr and driven through the COM document Activdoc). The
' button handler hides the form and loops. Each pass picks two entities and requires either two
' blocks whose effective name is "Кабельная линия" or "Муфта", or two multilines. It stops at the
' first cancelled pick, wrong entity or error. Two multilines are merged into one vertex list on
' the entity that is kept, and the other entity is deleted. Two blocks are passed to
' Экспресс_панель.SOPRB with the later segment's data first, and their "KVL_proekt" XData is then
' rewritten so each records the other's handle.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Each pass of the loop handles one pair and then prompts again, so the form stays hidden for
    ''' the whole session and reappears only through the VIDpostr check at the end.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton6.Click
        Dim ent1 = New Object
        Dim ent2 = New Object
        ' j is reused by every vertex loop below, stepping through flat coordinate arrays three
        ' values (x, y, z) at a time.
        Dim i, j As Double
        Dim rotat(2), rotat2(2) As Double
        Dim result = 0
        'Проверка версии CAD и лицензии
        FunCAD(result, AcadApp, Activdoc)
        'Выходим если отказано
        If result = 1 Then Exit Sub
        FunActiv()
        ' The form is hidden so the user can pick in the drawing window; every way out of the loop
        ' ends at the Show check after it.
        Me.Hide()
        Try
            While True

                Dim prov As Integer
                'prov-проверяет выбраны полилиния или кабельная линия (если полилиния, то prov=1)

                prov = 0

                ' Any exception while picking (for example a cancelled prompt) or while reading
                ' ObjectName ends the loop without a message.
                Try
                    'Выбираем первую линию - в AutoCAD
                    If progIDstr = "AutoCAD.Application" Then
                        Dim obj As Object = Nothing
                        Activdoc.Utility.GetEntity(ent1, obj, "Выберите кабельный участок №1!")
                        rotat = obj
                    End If

                    'Выбираем первую линию - в nanoCAD
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            ' nanoCAD clears the current selection before each pick; a failure of
                            ' that command is ignored and the pick still goes ahead.
                            Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception

                        End Try
                        Dim ent_obj As Object = Nothing
                        rotat = Nothing
                        ' In nanoCAD the pick point is written straight into rotat, and the entity
                        ' passes through a local before being stored in ent1.
                        Activdoc.Utility.GetEntity(ent_obj, rotat, "Выберите кабельный участок №1!")
                        ent1 = ent_obj

                    End If

                    'Выбираем первую линию - в BricsCAD
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Dim obj As Object = Nothing
                        Activdoc.Utility.GetEntity(ent1, obj, "Выберите кабельный участок №1!")
                        rotat = obj
                    End If
                    'Проверка, выбрана ли линия, а не, например, текст
                    If ent1.ObjectName = "AcDbBlockReference" Then
                        If ent1.EffectiveName = "Кабельная линия" Or ent1.EffectiveName = "Муфта" Then
                        Else
                            MsgBox("Выберите кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit While
                        End If
                    ElseIf ent1.ObjectName = "AcDbMline" Then
                        prov = 1
                    Else
                        MsgBox("Выберите кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit While
                    End If

                Catch ex As Exception
                    Exit While
                End Try

                ' The second pick repeats the first for ent2 and again stores its pick point in
                ' rotat.
                Try

                    'Выбираем вторую линию - в AutoCAD
                    If progIDstr = "AutoCAD.Application" Then
                        Dim obj As Object = Nothing
                        Activdoc.Utility.GetEntity(ent2, obj, "Выберите кабельный участок №2!")
                        rotat = obj
                    End If

                    'Выбираем вторую линию - в nanoCAD
                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception

                        End Try
                        Dim ent_obj As Object = Nothing
                        rotat = Nothing
                        Activdoc.Utility.GetEntity(ent_obj, rotat, "Выберите кабельный участок №2!")
                        ent2 = ent_obj
                    End If

                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Dim obj As Object = Nothing
                        Activdoc.Utility.GetEntity(ent2, obj, "Выберите кабельный участок №2!")
                        rotat = obj
                    End If
                    'Проверка, выбрана ли линия, а не, например, текст
                    If ent2.ObjectName = "AcDbBlockReference" And prov = 0 Then
                        If ent2.EffectiveName = "Кабельная линия" Or ent2.EffectiveName = "Муфта" Then
                        Else
                            MsgBox("Выбери кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit While
                        End If
                    ElseIf ent2.ObjectName = "AcDbMline" And prov = 1 Then
                    Else
                        MsgBox("Выбери кабельную линию!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit While
                    End If

                Catch ex As Exception
                    Exit While
                End Try

                'Если обе линии - полилинии, то заранее устанавливаем их направление так, чтобы совместить их с блоками линий 
                If prov = 1 Then
                    Dim coord1(2), coord2(2) As Double
                    Dim mass1() As Double = ent1.Coordinates
                    Dim n1 As Double = ent1.Coordinates.Length
                    coord1(0) = mass1(0)
                    coord1(1) = mass1(1)
                    coord2(0) = mass1(n1 - 3)
                    coord2(1) = mass1(n1 - 2)
                    Dim coord3(2), coord4(2) As Double
                    Dim mass2() As Double = ent2.Coordinates
                    Dim n2 As Double = ent2.Coordinates.Length
                    coord3(0) = mass2(0)
                    coord3(1) = mass2(1)
                    coord4(0) = mass2(n2 - 3)
                    coord4(1) = mass2(n2 - 2)
                    Dim d1, d2, d3, d4 As Double
                    d1 = Sqrt((coord1(0) - coord3(0)) * (coord1(0) - coord3(0)) + (coord1(1) - coord3(1)) * (coord1(1) - coord3(1)))
                    d2 = Sqrt((coord1(0) - coord4(0)) * (coord1(0) - coord4(0)) + (coord1(1) - coord4(1)) * (coord1(1) - coord4(1)))
                    d3 = Sqrt((coord2(0) - coord3(0)) * (coord2(0) - coord3(0)) + (coord2(1) - coord3(1)) * (coord2(1) - coord3(1)))
                    d4 = Sqrt((coord2(0) - coord4(0)) * (coord2(0) - coord4(0)) + (coord2(1) - coord4(1)) * (coord2(1) - coord4(1)))
                    If d1 > d3 And d2 > d3 And d4 > d3 Then
                        ' The buffer has 10001 slots, so a merged line can hold at most 3333
                        ' vertices.
                        Dim mas(10000) As Double
                        Dim kt As Double = 0
                        Dim i1 = n1 - 1
                        For j = 0 To i1 Step 3
                            mas(kt) = mass1(j)
                            kt = kt + 1
                            mas(kt) = mass1(j + 1)
                            kt = kt + 1
                            mas(kt) = mass1(j + 2)
                            kt = kt + 1
                        Next
                        i1 = n2 - 1
                        For j = 0 To i1 Step 3
                            If j = 0 Then
                                If Abs(mas(kt - 3) - mass2(j)) <= 0.1 And Abs(mas(kt - 2) - mass2(j + 1)) <= 0.1 Then
                                Else
                                    mas(kt) = mass2(j)
                                    kt = kt + 1
                                    mas(kt) = mass2(j + 1)
                                    kt = kt + 1
                                    mas(kt) = mass2(j + 2)
                                    kt = kt + 1
                                End If
                            Else
                                mas(kt) = mass2(j)
                                kt = kt + 1
                                mas(kt) = mass2(j + 1)
                                kt = kt + 1
                                mas(kt) = mass2(j + 2)
                                kt = kt + 1
                            End If
                        Next
                        ReDim Preserve mas(kt - 1)
                        ent2.Delete()
                        ent1.Coordinates = mas
                        ent1.Update()
                    End If
                    If d1 > d4 And d2 > d4 And d3 > d4 Then
                        Dim mas(10000) As Double
                        Dim kt As Double = 0
                        Dim i1 = n1 - 1
                        For j = 0 To i1 Step 3
                            mas(kt) = mass1(j)
                            kt = kt + 1
                            mas(kt) = mass1(j + 1)
                            kt = kt + 1
                            mas(kt) = mass1(j + 2)
                            kt = kt + 1
                        Next
                        i1 = n2 - 1
                        ' Stepping j down from n2 - 1 by 3 lands on the z index of each vertex, so
                        ' j - 2, j - 1 and j read x, y and z. Example: n2 = 6 gives j = 5 (indices
                        ' 3 to 5), then j = 2 (indices 0 to 2).
                        For j = i1 To 0 Step -3
                            If j = n2 - 1 Then
                                If Abs(mas(kt - 3) - mass2(j - 2)) <= 0.1 And Abs(mas(kt - 2) - mass2(j - 1)) <= 0.1 Then
                                Else
                                    mas(kt) = mass2(j - 2)
                                    kt = kt + 1
                                    mas(kt) = mass2(j - 1)
                                    kt = kt + 1
                                    mas(kt) = mass2(j)
                                    kt = kt + 1
                                End If
                            Else
                                mas(kt) = mass2(j - 2)
                                kt = kt + 1
                                mas(kt) = mass2(j - 1)
                                kt = kt + 1
                                mas(kt) = mass2(j)
                                kt = kt + 1
                            End If
                        Next

                        ReDim Preserve mas(kt - 1)
                        ent2.Delete()
                        ent1.Coordinates = mas
                        ent1.Update()
                    End If
                    If d3 > d1 And d2 > d1 And d4 > d1 Then
                        Dim mas(10000) As Double
                        Dim kt As Double = 0
                        Dim i1 As Double = n1 - 1
                        For j = i1 To 0 Step -3
                            mas(kt) = mass1(j - 2)
                            kt = kt + 1
                            mas(kt) = mass1(j - 1)
                            kt = kt + 1
                            mas(kt) = mass1(j)
                            kt = kt + 1
                        Next

                        Try
                            Dim mas3() As Double = mas
                            ReDim Preserve mas3(kt - 1)
                            ent1.Coordinates = mas3
                            ent1.Update()
                        Catch ex As Exception

                        End Try
                        i1 = n2 - 1
                        For j = 0 To i1 Step 3
                            If j = 0 Then
                                If Abs(mas(kt - 3) - mass2(j)) <= 0.1 And Abs(mas(kt - 2) - mass2(j + 1)) <= 0.1 Then
                                Else
                                    mas(kt) = mass2(j)
                                    kt = kt + 1
                                    mas(kt) = mass2(j + 1)
                                    kt = kt + 1
                                    mas(kt) = mass2(j + 2)
                                    kt = kt + 1
                                End If
                            Else
                                mas(kt) = mass2(j)
                                kt = kt + 1
                                mas(kt) = mass2(j + 1)
                                kt = kt + 1
                                mas(kt) = mass2(j + 2)
                                kt = kt + 1
                            End If
                        Next
                        ReDim Preserve mas(kt - 1)
                        ent2.Delete()
                        ent1.Coordinates = mas
                        ent1.Update()
                    End If
                    If d3 > d2 And d1 > d2 And d4 > d2 Then
                        Dim mas(10000) As Double
                        Dim kt As Double = 0
                        Dim i1 As Double = n2 - 1
                        For j = 0 To i1 Step 3
                            mas(kt) = mass2(j)
                            kt = kt + 1
                            mas(kt) = mass2(j + 1)
                            kt = kt + 1
                            mas(kt) = mass2(j + 2)
                            kt = kt + 1
                        Next

                        i1 = n1 - 1
                        For j = 0 To i1 Step 3
                            If j = 0 Then
                                If Abs(mas(kt - 3) - mass1(j)) <= 0.1 And Abs(mas(kt - 2) - mass1(j + 1)) <= 0.1 Then
                                Else
                                    mas(kt) = mass1(j)
                                    kt = kt + 1
                                    mas(kt) = mass1(j + 1)
                                    kt = kt + 1
                                    mas(kt) = mass1(j + 2)
                                    kt = kt + 1
                                End If
                            Else
                                mas(kt) = mass1(j)
                                kt = kt + 1
                                mas(kt) = mass1(j + 1)
                                kt = kt + 1
                                mas(kt) = mass1(j + 2)
                                kt = kt + 1
                            End If
                        Next
                        ReDim Preserve mas(kt - 1)
                        ent1.Delete()
                        ent2.Coordinates = mas
                        ent2.Update()
                    End If
                End If


                ' Only block pairs go further; after a multiline merge the loop returns straight
                ' to the next pair of picks.
                Dim coord11, coord12, coord21, coord22 As Object
                If prov = 0 Then
                    'Координаты и углы обоих линий
                    coord11 = ent1.Insertionpoint
                    ' Dynamic block properties are read by position. Index 3 acts as a length and
                    ' index 4 as an angle in radians, so each block's end point is its insertion
                    ' point moved along that angle. Example: insertion (0, 0), length 10 and angle
                    ' π/2 give about (0, 10). Index 8 must be equal on both blocks.
                    coord12 = ent1.getdynamicblockproperties
                    coord21 = ent2.Insertionpoint
                    coord22 = ent2.getdynamicblockproperties
                    'Конечные точки отрезков линий
                    rotat(0) = coord11(0) + coord12(3).value * Cos(coord12(4).value)
                    rotat(1) = coord11(1) + coord12(3).value * Sin(coord12(4).value)

                    rotat2(0) = coord21(0) + coord22(3).value * Cos(coord22(4).value)
                    rotat2(1) = coord21(1) + coord22(3).value * Sin(coord22(4).value)

                    'Проверка на то, одинаковые ли типы линий сопрягаем
                    If coord22(8).value <> coord12(8).value Then
                        MsgBox("РАЗНЫЕ линии сопрягать НЕЛЬЗЯ!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit While
                    End If

                    'Проверка на стыковку отрезков линий
                    If (Abs(rotat(0) - coord21(0)) <= 0.1 And Abs(rotat(1) - coord21(1)) <= 0.1) Or (Abs(rotat2(0) - coord11(0)) <= 0.1 And Abs(rotat2(1) - coord11(1)) <= 0.1) Then
                    Else
                        ' A gap only raises an information box and processing continues, so blocks
                        ' whose ends are more than 0.1 apart are still joined below.
                        MsgBox("Участки не стыкуются друг с другом!!!", vbInformation + vbSystemModal, "Сообщение")
                    End If

                    ' Any error in the joining steps leaves this Try, and the loop carries on to
                    ' the next pair.
                    Try

                        Dim vb1 As Boolean
                        vb1 = Abs(rotat2(0) - coord11(0)) <= 0.1 And Abs(rotat2(1) - coord11(1)) <= 0.1

                        If vb1 Then
                            '0020 Делаем так, чтобы у новых участков, которые проходили сопряжение нумерация шла правильно
                            Try
                                'Переменная prov2 показывает, если участок - участок, проходивший это сопряжение ранее
                                Dim prov2 As Integer = 0
                                Try

                                    Dim oboznachen As Object = Nothing
                                    Dim openmode As Object = Nothing

                                    ' Slot 3 of the earlier segment's KVL_proekt XData holds "0"
                                    ' or a "^"-separated list of handles. Each listed object is
                                    ' deleted before the rejoin, a handle that no longer resolves
                                    ' is skipped, and a missing XData record ends this step
                                    ' quietly.
                                    ent2.GetXData("KVL_proekt", openmode, oboznachen)

                                    If oboznachen(3) <> "0" And oboznachen(3) <> "" Then
                                        Dim vs = oboznachen(3).ToString()
                                        Dim m As String() = vs.Split("^"c)
                                        'Если участок проходил сопряжение ранее
                                        prov2 = 1
                                        For i5 = 0 To m.Length - 1 Step 1
                                            Try
                                                Dim obj As Object = Activdoc.HandleToObject(m(i5))
                                                obj.Delete()
                                            Catch ex As Exception
                                                'Если этого объекта нет, то программа работает дальше
                                                prov2 = 0
                                            End Try
                                        Next
                                    End If
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try


                            Экспресс_панель.SOPRB(coord12, coord22, coord11, coord21, ent1, ent2)

                            ' After SOPRB the earlier segment's XData is rebuilt: slot 1 is kept
                            ' (or set to "0" if it cannot be read), slot 2 gets the later
                            ' segment's handle, and slot 3 is reset to "0".
                            Try
                                Dim ff6 As Object = Nothing
                                Dim ff5 As Object = Nothing
                                ent2.GetXData("KVL_proekt", ff5, ff6)
                                ' 1001 and 1000 are the DXF XData codes for the registered
                                ' application name and for a string, so all four slots are stored
                                ' as strings.
                                Dim typesXD5(3) As Short
                                Dim dataXD5(3) As Object
                                typesXD5(0) = 1001
                                typesXD5(1) = 1000
                                typesXD5(2) = 1000
                                typesXD5(3) = 1000
                                dataXD5(0) = "KVL_proekt"
                                Try
                                    dataXD5(1) = ff6(1)
                                Catch ex As Exception
                                    dataXD5(1) = "0"
                                End Try
                                'Если участок №1 проходил сопряжение ранее, то сохраняем его обозначение
                                dataXD5(2) = ent1.Handle
                                dataXD5(3) = "0"

                                'Put the XData into objInfo:
                                ent2.SetXData(typesXD5, dataXD5)
                                'Finalize the insertion and update the screen:
                                ent2.Update()
                            Catch ex As Exception

                            End Try

                            ' The later segment keeps its slots 2 and 3 (or "0" when they cannot
                            ' be read) and gets the earlier segment's handle in slot 1, so the two
                            ' records point at each other.
                            Try
                                Dim ff4 As Object = Nothing
                                Dim ff3 As Object = Nothing

                                ent1.GetXData("KVL_proekt", ff3, ff4)
                                Dim typesXD3(3) As Short
                                Dim dataXD3(3) As Object
                                typesXD3(0) = 1001
                                typesXD3(1) = 1000
                                typesXD3(2) = 1000
                                typesXD3(3) = 1000
                                dataXD3(0) = "KVL_proekt"
                                dataXD3(1) = ent2.Handle
                                Try
                                    dataXD3(2) = ff4(2)
                                Catch ex As Exception
                                    dataXD3(2) = "0"
                                End Try
                                Try
                                    dataXD3(3) = ff4(3)
                                Catch ex As Exception
                                    dataXD3(3) = "0"
                                End Try


                                'Put the XData into objInfo:
                                ent1.SetXData(typesXD3, dataXD3)
                                'Finalize the insertion and update the screen:
                                ent1.Update()
                            Catch ex As Exception

                            End Try

                        Else
                            'Делаем так, чтобы у новых участков, которые проходили сопряжение нумерация шла правильно
                            Try
                                'Переменная prov2 показывает, если участок - участок, проходивший это сопряжение ранее
                                Dim prov2 As Integer = 0
                                ' This mirrors the vb1 branch with the roles swapped: ent1 is the
                                ' earlier segment, so its slot-3 handles are the ones deleted.
                                Try

                                    Dim oboznachen As Object = Nothing
                                    Dim openmode As Object = Nothing

                                    ent1.GetXData("KVL_proekt", openmode, oboznachen)

                                    If oboznachen(3) <> "0" And oboznachen(3) <> "" Then
                                        Dim vs = oboznachen(3).ToString()
                                        Dim m As String() = vs.Split("^"c)
                                        'Если участок проходил сопряжение ранее
                                        prov2 = 1
                                        For i5 = 0 To m.Length - 1 Step 1
                                            Try
                                                Dim obj As Object = Activdoc.HandleToObject(m(i5))
                                                obj.Delete()
                                            Catch ex As Exception
                                                'Если этого объекта нет, то программа работает дальше
                                                prov2 = 0
                                            End Try
                                        Next
                                    End If
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try


                            Экспресс_панель.SOPRB(coord22, coord12, coord21, coord11, ent2, ent1)

                            ' SOPRB received ent2's data first here, which is the reverse of the
                            ' vb1 branch. ent1 now gets ent2's handle in slot 2 and its slot 3
                            ' cleared, and below ent2 gets ent1's handle in slot 1.
                            Try
                                Dim ff6 As Object = Nothing
                                Dim ff5 As Object = Nothing
                                ent1.GetXData("KVL_proekt", ff5, ff6)
                                Dim typesXD5(3) As Short
                                Dim dataXD5(3) As Object
                                typesXD5(0) = 1001
                                typesXD5(1) = 1000
                                typesXD5(2) = 1000
                                typesXD5(3) = 1000
                                dataXD5(0) = "KVL_proekt"
                                Try
                                    dataXD5(1) = ff6(1)
                                Catch ex As Exception
                                    dataXD5(1) = "0"
                                End Try
                                'Если участок №1 проходил сопряжение ранее, то сохраняем его обозначение
                                dataXD5(2) = ent2.Handle
                                dataXD5(3) = "0"

                                'Put the XData into objInfo:
                                ent1.SetXData(typesXD5, dataXD5)
                                'Finalize the insertion and update the screen:
                                ent1.Update()
                            Catch ex As Exception

                            End Try

                            Try
                                Dim ff4 As Object = Nothing
                                Dim ff3 As Object = Nothing

                                ent2.GetXData("KVL_proekt", ff3, ff4)
                                Dim typesXD3(3) As Short
                                Dim dataXD3(3) As Object
                                typesXD3(0) = 1001
                                typesXD3(1) = 1000
                                typesXD3(2) = 1000
                                typesXD3(3) = 1000
                                dataXD3(0) = "KVL_proekt"
                                dataXD3(1) = ent1.Handle
                                Try
                                    dataXD3(2) = ff4(2)
                                Catch ex As Exception
                                    dataXD3(2) = "0"
                                End Try
                                Try
                                    dataXD3(3) = ff4(3)
                                Catch ex As Exception
                                    dataXD3(3) = "0"
                                End Try

                                'Put the XData into objInfo:
                                ent2.SetXData(typesXD3, dataXD3)
                                'Finalize the insertion and update the screen:
                                ent2.Update()
                            Catch ex As Exception

                            End Try


                        End If

                    Catch ex As Exception
                        Exit Try
                    End Try

                End If

            End While
        Catch ex As Exception

        End Try
        ' VIDpostr decides whether the form reappears; with any other value it stays hidden after
        ' the picks end.
        If VIDpostr = 0 Then
            Show()
        End If
    End Sub

End Class
