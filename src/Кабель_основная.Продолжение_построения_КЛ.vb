' Continues a cable route from an object the user picks in the drawing: a block reference with one
' of four accepted effective names, a lightweight polyline or a multiline. For blocks, the form's
' fields are filled from the block's attributes, its dynamic properties or row 1001 of
' masKABEL2024, and the next start point is computed from the insertion point. Drawing is then
' handed to RISOVANIE or RISOVANIE2024 through the shared TN, ris, risMP, UGOL and starBlock
' values. In КП mode a new lightweight polyline is drawn from a point block instead. For polylines
' and multilines the nearer end becomes the last vertex, picked points are appended until GetPoint
' throws, and KVL_proekt extended data links each object to its start block.
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Net.NetworkInformation
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Single entry point of the continuation workflow. The picked object's ObjectName chooses the
    ''' branch. Errors almost everywhere go to empty Catch blocks, so a failing step leaves the form
    ''' fields as they were and the flow moves on. Each branch ends in one of three ways: showing
    ''' Кабель_меню at the cursor, Exit Sub, or a jump to label 200.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Dim kabel As Object = New Object
        Dim p As Object, m As Object
        ' uav is the base point (x, y, z) the route continues from. pik holds the last point read
        ' from the drawing or a block's insertion point. Both are reassigned from COM results, so
        ' their lengths follow what the host returns.
        Dim uav(2), pik(2) As Double
        ' per = 1 makes label 200 show this form again when VIDpostr is 0. The block branches
        ' leave it at 0, while the polyline and multiline branches set it to 1 up front.
        Dim per As Integer
        ' Кабель_меню is closed before the pick, and any error from doing so is ignored.
        Try
            Кабель_меню.Close()
        Catch ex As Exception
        End Try
        ' VAR is checked after FunCAD has been handed the host objects. A value of 1 ends the sub
        ' before the form or the drawing is touched.
        Dim VAR As Integer = 0
        FunCAD(VAR, AcadApp, Activdoc)
        If VAR = 1 Then Exit Sub
        Try
            ' When ComboBox1 is on any entry but the first, a radius in TextBox9 is required.
            ' Empty or "0" shows an error and jumps to label 200 with per still 0, so the form is
            ' not shown again.
            If Me.ComboBox1.SelectedIndex <> 0 And (Me.TextBox9.Text = "" Or Me.TextBox9.Text = "0") Then
                MsgBox("Установите радиус КЛ!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                GoTo 200
            End If
        Catch err As Exception

        End Try
        Call FunActiv()
        Try
            Try
                ' For each of the three host ProgIDs, GetEntity's out arguments are ordered
                ' differently, but every branch ends with the entity in kabel and the pick point
                ' in uav. uav later decides which end of a polyline or multiline is nearer.
                If progIDstr = "AutoCAD.Application" Then
                    Dim create As Object = Nothing
                    Call Activdoc.Utility.GetEntity(kabel, create, "Выберите кабельную линию!")
                    uav = create
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        ' Clearing the selection before the pick is done only for this host, and
                        ' its failure is ignored.
                        Call Activdoc.SendCommand("UnSelectAll" & vbCr)
                    Catch ex As Exception
                    End Try
                    Dim create As Object = Nothing
                    uav = Nothing
                    Call Activdoc.Utility.GetEntity(create, uav, "Выберите кабельную линию!")
                    kabel = create
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    Dim create As Object = Nothing
                    Call Activdoc.Utility.GetEntity(kabel, create, "Выберите кабельную линию!")
                    uav = create
                End If

            Catch ex As Exception
                ' GetEntity throws when nothing is picked, so a toast reports it and per = 1
                ' brings the form back at label 200. Random.Next returns the lower bound when both
                ' bounds are equal, so the duration is 2000 and the height 100.
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex1 As Exception
                End Try
                per = 1
                GoTo 200
            End Try
            ' The form is hidden while the user works in the drawing.
            Me.Hide()

            ' Branches on entity type: block references, lightweight polylines, multilines, and
            ' anything else, which only gets a toast.
            If kabel.ObjectName = "AcDbBlockReference" Then
                ' EffectiveName is compared because a dynamic block reference whose properties
                ' were changed can carry an anonymous Name.
                Dim effName As String = kabel.EffectiveName

                If effName = "Кабельная линия" Or effName = "Муфта" Or effName = "ГНБ" Or effName = "Кабельная линия 2024" Then


                    If effName = "Кабельная линия 2024" Then
                        ' After infoKL2024, row 1001 of masKABEL2024 describes the block. An empty
                        ' column 5 means the block cannot be continued from, and the sub exits
                        ' with the form still hidden.
                        Call infoKL2024(kabel, 1001)

                        If masKABEL2024(1001, 5) = "" Then
                            MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                            Exit Sub
                        End If

                        ' End markers are not continued from. The object whose handle is in
                        ' column 3 is loaded in place of the marker, and the marker is deleted
                        ' once it is found, so if the lookup fails the sub exits with the marker
                        ' kept.
                        If masKABEL2024(1001, 12) = "7. Конец (выноска)" Or masKABEL2024(1001, 12) = "8. Конец (без выноски)" Then
                            Try
                                Dim endMarker As Object = kabel
                                kabel = Activdoc.HandleToObject(masKABEL2024(1001, 3))
                                endMarker.Delete()
                                ' The row is refilled from the linked object so every later read
                                ' describes it, not the deleted marker.
                                Call infoKL2024(kabel, 1001)
                                If masKABEL2024(1001, 5) = "" Then
                                    MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                MsgBox("От этой точки продолжить НЕЛЬЗЯ (удалите её)!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                Exit Sub
                            End Try
                        End If


                        ' Dynamic properties are used by position: 15 and 16 give the offset of
                        ' the continuation point, and DISTANCE, 2, 4 and 6 are read or written
                        ' below.
                        p = kabel.GetDynamicBlockProperties

                        Try
                            ' Column 0 is parsed and incremented into TextBox3 as the next number,
                            ' and column 1 goes to TextBox2. If CInt fails, TextBox3 keeps the raw
                            ' column-0 text.
                            TextBox3.Text = masKABEL2024(1001, 0)
                            TextBox2.Text = masKABEL2024(1001, 1)
                            TextBox3.Text = CInt(TextBox3.Text) + 1
                        Catch ex As Exception

                        End Try
                        Try
                            ' TextBox1 takes the block's layer name.
                            TextBox1.Text = kabel.Layer
                            Try
                                Dim varnom As String
                                varnom = masKABEL2024(1001, 6)
                                ' The variant name is the text before the first "#". With no "#",
                                ' IndexOf returns -1, Substring throws and the inner Catch leaves
                                ' ComboBox4 unchanged. A name not in ComboBox4's list stops the
                                ' continuation with per = 1.
                                varnom = varnom.Substring(0, varnom.IndexOf("#"))
                                If varnom <> "" Then
                                    If ComboBox4.Items.Contains(varnom) Then
                                        ComboBox4.Text = varnom
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                        per = 1
                                        GoTo 200
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try

                        Me.Hide()
                        ' The continuation point is the insertion point plus the offsets in
                        ' properties 15 and 16, flattened to z = 0. Example: insertion (100, 50)
                        ' with offsets 20 and -5 gives uav (120, 45).
                        pik = kabel.InsertionPoint
                        pik(2) = 0
                        uav(0) = p(15).value + pik(0)
                        uav(1) = p(16).value + pik(1)
                        uav(2) = 0
                        ' starBlock carries the block to RISOVANIE2024 as the object the new run
                        ' starts from.
                        starBlock = kabel
                        Try
                            ' R is half of the third "^"-separated field of the Кабель2024
                            ' setting, converted implicitly from text. A setting with fewer than
                            ' three fields throws here and skips all the property writes below.
                            Dim myStrings() As String = My.Settings.Кабель2024.Split("^")
                            Dim LL As Double = p(DISTANCE).value
                            Dim radius As Double = masKABEL2024(1001, 13)
                            Dim R As Double = myStrings(2) / 2
                            Dim leng As Double
                            leng = 0
                            ' leng is the half-chord of a circle of radius R cut by a chord of
                            ' length radius, and it is used only when the chord fits (radius / 2 <
                            ' R). Example: R = 5 and radius = 6 give leng = sqrt(25 − 9) = 4, so
                            ' property 6 becomes LL − 4. With radius = 10, leng stays 0 and
                            ' property 6 equals LL.
                            If radius / 2 < R Then leng = Math.Sqrt(R * R - radius * radius / 4)
                            ' Writes radius and R back into the block and shortens property 6 by
                            ' leng. Update redraws the block with the new values.
                            p(4).value = radius
                            p(2).value = R
                            p(6).value = LL - leng

                            kabel.Update()
                        Catch ex As Exception

                        End Try
                        ' TN, ris and risMP are shared values read by RISOVANIE2024, which
                        ' continues drawing from TN. The menu then opens at the cursor.
                        TN = uav
                        ris = 0
                        risMP = 2
                        Call RISOVANIE2024(Activdoc, TN, "", starBlock)
                        Try
                            Кабель_меню.Show()
                            Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                        Catch ex As Exception

                        End Try
                    Else
                        ' Older block names: attributes and dynamic properties are read from the
                        ' block itself. The label text on Экспресс_панель chooses between the КЛ
                        ' and КП modes below. With any other text neither mode runs and only the
                        ' menu opens.
                        p = kabel.GetDynamicBlockProperties
                        m = kabel.GetAttributes
                        If Экспресс_панель.ToolStripLabel1.Text = "КЛ" Then
                            ' ComboBox12 index 0 is set only for the plain cable block, while the
                            ' polyline and multiline branches use 1 and 2.
                            If effName = "Кабельная линия" Then ComboBox12.SelectedIndex = 0


                            ' A "15) Точка" block may hold another object's handle in KVL_proekt
                            ' entry 1. When that entry is neither empty nor "0", the point block
                            ' is deleted and continuation starts from that object, with attributes
                            ' and properties reread. A point without KVL_proekt data makes
                            ' xdataValue(1) throw and lands in the Catch, which shows an error and
                            ' exits.
                            If p(8).value = "15) Точка" Then
                                Try
                                    Dim xdataType As Object = Nothing
                                    Dim xdataValue As Object = Nothing
                                    Call kabel.GetXData("KVL_proekt", xdataType, xdataValue)
                                    If xdataValue(1) <> "" And xdataValue(1) <> "0" Then
                                        Dim endMarker As Object = kabel
                                        kabel = Activdoc.HandleToObject(xdataValue(1))
                                        endMarker.Delete()
                                        m = kabel.GetAttributes
                                        p = kabel.GetDynamicBlockProperties
                                    End If
                                Catch ex As Exception
                                    MsgBox("От этой точки продолжить НЕЛЬЗЯ (удалите её)!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                    Exit Sub
                                End Try
                            End If

                            Try
                                Dim per7 As String = ""
                                ' The first attribute, with "%%U" underline codes stripped, is
                                ' split into prefix and number. Every run of digits is collected.
                                ' With one run, e.g. "КЛ-5", TextBox3 becomes 6 and TextBox2
                                ' "КЛ-", since Replace removes each occurrence of the number. With
                                ' more runs the second is used: "Л2-7" gives TextBox3 = 8 and
                                ' TextBox2 = "Л2-". No digits makes result(1) throw, which leaves
                                ' both boxes as they were.
                                per7 = m(0).TextString
                                per7 = per7.Replace("%%U", "")
                                Dim str As String = per7
                                Dim matches As MatchCollection = Regex.Matches(str, "[0-9]+(\[0-9]+)?")

                                Dim result() As String = (From match As Match In matches
                                                          Let v = match.Value
                                                          Select v).ToArray()
                                If result.Length = 1 Then
                                    TextBox3.Text = CInt(result(0)) + 1
                                    TextBox2.Text = per7.Replace(result(0), "")
                                Else
                                    TextBox3.Text = CInt(result(1)) + 1
                                    TextBox2.Text = per7.Substring(0, per7.LastIndexOf(result(1)))
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' TextBox1 takes the block's layer name before the variant is
                                ' looked up.
                                TextBox1.Text = kabel.Layer
                                Try
                                    Dim varnom As String = ""

                                    ' The variant name sits in a different attribute for each
                                    ' block name: 5 for the cable block, 20 for Муфта (cut at both
                                    ' "#" and "^"), and 7 for ГНБ. A missing "#" or "^" throws and
                                    ' leaves ComboBox4 untouched. An unknown name stops the
                                    ' continuation with per = 1.
                                    If effName = "Кабельная линия" Then
                                        varnom = m(5).TextString
                                        varnom = varnom.Substring(0, varnom.IndexOf("#"))
                                        If varnom <> "" Then
                                            If ComboBox4.Items.Contains(varnom) Then
                                                ComboBox4.Text = varnom
                                            Else
                                                MsgBox("Такого варианта нет в проекте!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                                per = 1
                                                GoTo 200
                                            End If
                                        End If
                                    End If
                                    If effName = "Муфта" Then
                                        varnom = m(20).TextString
                                        varnom = varnom.Substring(0, varnom.IndexOf("#"))
                                        varnom = varnom.Substring(0, varnom.IndexOf("^"))
                                        If varnom <> "" Then
                                            If ComboBox4.Items.Contains(varnom) Then
                                                ComboBox4.Text = varnom
                                            Else
                                                MsgBox("Такого варианта нет в проекте!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                                per = 1
                                                GoTo 200
                                            End If
                                        End If
                                    End If

                                    If effName = "ГНБ" Then
                                        varnom = m(7).TextString
                                        varnom = varnom.Substring(0, varnom.IndexOf("#"))
                                        If varnom <> "" Then
                                            If ComboBox4.Items.Contains(varnom) Then
                                                ComboBox4.Text = varnom
                                            Else
                                                MsgBox("Такого варианта нет в проекте!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                                per = 1
                                                GoTo 200
                                            End If
                                        End If
                                    End If


                                Catch ex As Exception

                                End Try
                                If effName = "Кабельная линия" Or effName = "Муфта" Then

                                    ' The five option boxes are cleared, then set from the layout
                                    ' label in property 8. One label can match several groups: "8)
                                    ' 3 Линии с ВОЛС" sets CheckBox4 from property 13, CheckBox1
                                    ' and CheckBox3 from 24 and 26, CheckBox5 from 32 and
                                    ' CheckBox6 from 38. Decimal points are shown as commas.
                                    CheckBox1.Checked = False
                                    CheckBox3.Checked = False
                                    CheckBox4.Checked = False
                                    CheckBox5.Checked = False
                                    CheckBox6.Checked = False


                                    ' For this group, CheckBox4 and TextBox7 come from property
                                    ' 13. Property 15 equal to 1 shows the Forward image with Tag
                                    ' "0", and any other value shows Back with Tag "1".
                                    If p(8).value = "2) 1 Линия с ВОЛС" Or p(8).value = "8) 3 Линии с ВОЛС" Or p(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or p(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or p(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                        CheckBox4.Checked = True
                                        TextBox7.Text = CStr(p(13).value).Replace(".", ",")
                                        If p(15).value = 1 Then
                                            Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                            Button2.Tag = "0"
                                        Else
                                            Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                            Button2.Tag = "1"
                                        End If
                                    End If
                                    ' Two-line layouts show one value in TextBox4: properties 24
                                    ' and 26 are added as numbers before CStr. Example: 1.5 and
                                    ' 0.5 show "2".
                                    If p(8).value = "3) 2 Линии" Or p(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or p(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or p(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                        CheckBox1.Checked = True
                                        TextBox4.Text = CStr(p(24).value + p(26).value).Replace(".", ",")
                                    End If


                                    ' Three-line layouts keep properties 24 and 26 apart, in
                                    ' TextBox4 and TextBox5.
                                    If p(8).value = "7) 3 Линии" Or p(8).value = "8) 3 Линии с ВОЛС" Or p(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or p(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or p(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or p(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or p(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or p(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                        CheckBox1.Checked = True
                                        CheckBox3.Checked = True
                                        TextBox4.Text = CStr(p(24).value).Replace(".", ",")
                                        TextBox5.Text = CStr(p(26).value).Replace(".", ",")
                                    End If


                                    ' For two-line layouts, property 32 with direction 40 feeds
                                    ' CheckBox5 and Button1, and property 38 with direction 41
                                    ' feeds CheckBox4 and Button2. Label "4)" matches both blocks.
                                    If p(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or p(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Then
                                        CheckBox5.Checked = True
                                        TextBox6.Text = CStr(p(32).value).Replace(".", ",")
                                        If p(40).value = 1 Then
                                            Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                            Button1.Tag = "0"
                                        Else
                                            Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                            Button1.Tag = "1"
                                        End If
                                    End If
                                    If p(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or p(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                        CheckBox4.Checked = True
                                        TextBox7.Text = CStr(p(38).value).Replace(".", ",")
                                        If p(41).value = 1 Then
                                            Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                            Button2.Tag = "0"
                                        Else
                                            Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                            Button2.Tag = "1"
                                        End If
                                    End If


                                    ' Three-line layouts reuse properties 32/40 and 38/41, but
                                    ' 38/41 feed CheckBox6 and Button3 instead of CheckBox4.
                                    ' Labels "8)" and "13)" match both blocks.
                                    If p(8).value = "8) 3 Линии с ВОЛС" Or p(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or p(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                        CheckBox5.Checked = True
                                        TextBox6.Text = CStr(p(32).value).Replace(".", ",")
                                        If p(40).value = 1 Then
                                            Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                            Button1.Tag = "0"
                                        Else
                                            Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                            Button1.Tag = "1"
                                        End If
                                    End If
                                    If p(8).value = "8) 3 Линии с ВОЛС" Or p(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or p(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then
                                        CheckBox6.Checked = True
                                        TextBox8.Text = CStr(p(38).value).Replace(".", ",")
                                        If p(41).value = 1 Then
                                            Button3.BackgroundImage = My.Resources.Forward.ToBitmap
                                            Button3.Tag = "0"
                                        Else
                                            Button3.BackgroundImage = My.Resources.Back.ToBitmap
                                            Button3.Tag = "1"
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' A point block still selected here (its data named no other object)
                            ' is not drawn from. It becomes starBlock and the menu opens, and with
                            ' per at 0 the form stays hidden.
                            If effName = "Кабельная линия" Or effName = "Муфта" Then
                                If p(8).value = "15) Точка" Then
                                    starBlock = kabel
                                    Call Кабель_меню.Show()
                                    Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                                    GoTo 200
                                End If
                            End If

                            Me.Hide()
                            ' For older blocks the continuation point is polar from the insertion
                            ' point. The cable and Муфта blocks use length in property 3 and angle
                            ' in property 4, in radians as Math.Cos expects, and ГНБ uses
                            ' properties 4 and 5. Example: insertion (100, 50), length 10 and
                            ' angle 0 give uav (110, 50).
                            pik = kabel.InsertionPoint
                            pik(2) = 0

                            If effName = "Кабельная линия" Or effName = "Муфта" Then
                                uav(0) = pik(0) + p(3).Value * Math.Cos(p(4).Value)
                                uav(1) = pik(1) + p(3).Value * Math.Sin(p(4).Value)
                            Else
                                uav(0) = pik(0) + p(4).Value * Math.Cos(p(5).Value)
                                uav(1) = pik(1) + p(4).Value * Math.Sin(p(5).Value)
                            End If

                            uav(2) = 0

                            starBlock = kabel

                            ' UGOL is the direction from the insertion point to the continuation
                            ' point. For one host it is instead read from a temporary line drawn
                            ' between the two points and then deleted. If that fails, the
                            ' AngleFromXAxis value stays.
                            UGOL = Activdoc.Utility.AngleFromXAxis(pik, uav)

                            Try
                                If progIDstr = "NanoCAD.Application" Then
                                    Dim zd As Object = Activdoc.ModelSpace.AddLine(pik, uav)
                                    UGOL = zd.Angle
                                    Call zd.delete
                                End If
                            Catch ex As Exception
                            End Try
                            ' ris is reset before RISOVANIE continues from TN along UGOL with
                            ' starBlock as the start.
                            TN = uav
                            ris = 0
                            Call RISOVANIE(Activdoc, TN, UGOL, "1", starBlock)

                        End If

                        ' КП mode draws a new lightweight polyline, and only from a "15) Точка"
                        ' block, whose insertion point becomes the first vertex. Any other block
                        ' shows an error and exits.
                        If Экспресс_панель.ToolStripLabel1.Text = "КП" Then
                            Dim objStart(2) As Double
                            If p(8).value = "15) Точка" Then
                                Dim mask As Object = kabel.Insertionpoint
                                objStart(0) = mask(0)
                                objStart(1) = mask(1)
                            Else
                                MsgBox("Построить можно только от точки!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                Exit Sub
                            End If

                            ' Same prefix and number split as in КЛ mode, read from the point
                            ' block's first attribute.
                            Try
                                Dim per7 As String = ""
                                per7 = m(0).TextString
                                per7 = per7.Replace("%%U", "")
                                Dim str As String = per7
                                Dim matches As MatchCollection = Regex.Matches(str, "[0-9]+(\[0-9]+)?")
                                Dim result() As String = (From match As Match In matches
                                                          Let v = match.Value
                                                          Select v).ToArray()
                                If result.Length = 1 Then
                                    TextBox3.Text = CInt(result(0)) + 1
                                    TextBox2.Text = per7.Replace(result(0), "")
                                Else
                                    TextBox3.Text = CInt(result(1)) + 1
                                    TextBox2.Text = per7.Substring(0, per7.LastIndexOf(result(1)))
                                End If

                            Catch ex As Exception

                            End Try
                            ' In this mode only the cable block's attribute 5 supplies a variant
                            ' name.
                            Try
                                TextBox1.Text = kabel.Layer
                                Dim varnom As String = ""
                                If effName = "Кабельная линия" Then
                                    varnom = m(5).TextString
                                    varnom = varnom.Substring(0, varnom.IndexOf("#"))
                                    If varnom <> "" Then
                                        If ComboBox4.Items.Contains(varnom) Then
                                            ComboBox4.Text = varnom
                                        Else
                                            MsgBox("Такого варианта нет в проекте!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                                            per = 1
                                            GoTo 200
                                        End If
                                    End If
                                End If

                            Catch ex As Exception

                            End Try

                            ' potr packs the variant and the grid as ComboBox4 text, "#", then
                            ' column 1 of each row followed by "*", with rows joined by "^".
                            ' Example: variant V with rows A and B gives "V#A*^B*", and an empty
                            ' grid gives "V#". It stays "0" if building it throws.
                            Dim potr As String
                            potr = "0"
                            Try
                                If DataGridView1.RowCount > 0 Then 'само заполнение в базах
                                    Dim st As String = ""
                                    For i = 0 To DataGridView1.RowCount - 1
                                        If i = 0 Then
                                            st = DataGridView1.Item(1, i).Value & "*"
                                        Else
                                            st = st & "^" & DataGridView1.Item(1, i).Value & "*"
                                        End If
                                    Next
                                    potr = ComboBox4.Text & "#" & st
                                Else
                                    potr = ComboBox4.Text & "#" & ""
                                End If



                            Catch ex As Exception

                            End Try

                            ' massPoints is a flat x, y list, and tochka counts the doubles used,
                            ' so 2 means only the start vertex is stored. Its 50001 slots hold
                            ' 25000 vertices; writing past them throws and ends the loop the same
                            ' way a cancelled GetPoint does.
                            Dim massPoints(50000) As Double, pls As Object = Nothing, tochka As Integer = 0
                            uav(0) = objStart(0)
                            uav(1) = objStart(1)
                            uav(2) = 0
                            massPoints(0) = uav(0)
                            massPoints(1) = uav(1)
                            tochka = tochka + 2

                            Try
                                ' Input goes on until GetPoint throws, which the surrounding Catch
                                ' treats as the end of picking. uav follows the last point, so
                                ' each prompt's rubber band starts there.
                                While (True)
                                    pik = Activdoc.Utility.GetPoint(uav, "Укажите следующую точку")
                                    pik(2) = 0

                                    ' The polyline is created at the second point, the first
                                    ' moment it has two vertices, and later points replace its
                                    ' whole coordinate list. ReDim Preserve gives points a new
                                    ' array of length tochka, so massPoints keeps its full size.
                                    If tochka = 2 Then
                                        massPoints(2) = pik(0)
                                        massPoints(3) = pik(1)
                                        tochka = tochka + 2
                                        Dim points() As Double = massPoints
                                        ReDim Preserve points(tochka - 1)
                                        pls = Activdoc.ModelSpace.AddLightweightPolyline(points)
                                        Try
                                            ' Assigning a layer that does not exist throws. The
                                            ' fallback adds it with the colour and lineweight of
                                            ' layer "Кабель_КЛ" and retries. Without "Кабель_КЛ"
                                            ' no layer is added, the retry throws, and the
                                            ' polyline keeps its current layer.
                                            pls.Layer = TextBox1.Text
                                        Catch ex As Exception
                                            Dim layers
                                            Try
                                                layers = Activdoc.Layers
                                                For i = 0 To layers.count - 1
                                                    If layers(i).Name = "Кабель_КЛ" Then
                                                        Dim NewLayer As Object = Activdoc.Layers.Add(TextBox1.Text)
                                                        With NewLayer
                                                            .TrueColor = layers(i).truecolor
                                                            .Linetype = "Continuous"
                                                            .Lineweight = layers(i).Lineweight
                                                        End With
                                                        Exit For
                                                    End If
                                                Next
                                                pls.Layer = TextBox1.Text
                                            Catch ex1 As Exception

                                            End Try
                                        End Try


                                    Else
                                        massPoints(tochka) = pik(0)
                                        massPoints(tochka + 1) = pik(1)
                                        tochka = tochka + 2
                                        Dim points() As Double = massPoints
                                        ReDim Preserve points(tochka - 1)
                                        pls.Coordinates = points
                                    End If


                                    uav = pik
                                End While
                            Catch ex As Exception

                            End Try

                            ' A tochka of at least 4 means at least one point was picked, so pls
                            ' exists. The polyline gets an eight-entry KVL_proekt record whose
                            ' entry 1 is the previous number with ".1". Because subtraction binds
                            ' tighter than &, TextBox2 "КЛ-" and TextBox3 "6" give "КЛ-5.1".
                            If tochka >= 4 Then
                                starBlock = kabel
                                Try
                                    Dim newXDataType(7) As Short, newXDataValue(7) As Object
                                    newXDataType(0) = 1001 : newXDataValue(0) = "KVL_proekt"
                                    newXDataType(1) = 1000 : newXDataValue(1) = TextBox2.Text & CInt(TextBox3.Text) - 1 & ".1"
                                    newXDataType(2) = 1000 : newXDataValue(2) = TextBox52.Text & "*" & TextBox53.Text
                                    newXDataType(3) = 1000 : newXDataValue(3) = "0"
                                    newXDataType(4) = 1000 : newXDataValue(4) = potr
                                    newXDataType(5) = 1000 : newXDataValue(5) = "0"
                                    ' Entry 6 holds the start block's handle followed by "^"; +
                                    ' joins two strings here.
                                    newXDataType(6) = 1000 : newXDataValue(6) = starBlock.Handle + "^"
                                    newXDataType(7) = 1000 : newXDataValue(7) = "0"
                                    pls.SetXData(newXDataType, newXDataValue)
                                    pls.Update()
                                Catch ex As Exception

                                End Try

                                ' The start block's own record is rewritten with four entries.
                                ' Entries 1 and 3 are kept and entry 2 now holds the new
                                ' polyline's handle, linking point and polyline both ways. Without
                                ' existing data on the block, indexing xdataValue throws and
                                ' nothing is written.
                                Try
                                    Dim xdataType As Object = Nothing
                                    Dim xdataValue As Object = Nothing
                                    Call starBlock.GetXData("KVL_proekt", xdataType, xdataValue)

                                    Dim newXDataType(3) As Short, newXDataValue(3) As Object
                                    newXDataType(0) = 1001 : newXDataValue(0) = "KVL_proekt"
                                    newXDataType(1) = 1000 : newXDataValue(1) = xdataValue(1)
                                    newXDataType(2) = 1000 : newXDataValue(2) = pls.Handle
                                    newXDataType(3) = 1000 : newXDataValue(3) = xdataValue(3)

                                    starBlock.SetXData(newXDataType, newXDataValue)
                                    starBlock.Update()
                                Catch ex As Exception

                                End Try
                                ' The new polyline becomes starBlock, so the menu continues from
                                ' it.
                                starBlock = pls

                            End If
                        End If
                        Try
                            Кабель_меню.Show()
                            Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    ' A block with any other effective name is not continued, and per stays 0.
                    Try
                        Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception
                    End Try
                End If

            ElseIf kabel.ObjectName = "AcDbPolyline" Then
                ' Lightweight polyline: with per = 1 the form comes back at label 200 on every
                ' exit from this branch.
                ComboBox12.SelectedIndex = 1
                per = 1
                Dim objStart(2) As Double, objEnd(2) As Double
                ' Coordinate(n) returns vertex n, and Coordinates holds x and y per vertex. So
                ' Length / 2 − 1 is the last vertex index: 6 doubles give vertex 2.
                objStart = kabel.Coordinate(0)
                objEnd = kabel.Coordinate(kabel.Coordinates.Length / 2 - 1)
                ' The end nearer the pick point becomes the continuation point, and a tie picks
                ' the last vertex. When the start is nearer, _REVERSE is sent with a (handent ...)
                ' expression naming this polyline. The old start then becomes the last vertex and
                ' new points append after it.
                If Math.Sqrt(Math.Pow(objStart(0) - uav(0), 2) + Math.Pow(objStart(1) - uav(1), 2)) < Math.Sqrt(Math.Pow(objEnd(0) - uav(0), 2) + Math.Pow(objEnd(1) - uav(1), 2)) Then
                    Try
                        uav(0) = objStart(0)
                        uav(1) = objStart(1)
                        uav(2) = 0
                        Dim str As String = ""
                        str = str & "(handent """ & kabel.handle & """)" & vbCr
                        Call Activdoc.SendCommand("_REVERSE" & vbCr & str & vbCr)
                        kabel.Update()
                    Catch ex As Exception

                    End Try
                Else
                    uav(0) = objEnd(0)
                    uav(1) = objEnd(1)
                    uav(2) = 0
                End If
                ' Vertices are copied into massPoints as x, y pairs after the reverse command was
                ' sent, and tochka ends at twice the vertex count.
                Dim tochka As Integer = 0, massPoints(50000) As Double, massStart() As Double
                For i = 0 To kabel.Coordinates.Length / 2 - 1
                    massStart = kabel.Coordinate(i)
                    massPoints(tochka) = massStart(0)
                    tochka = tochka + 1
                    massPoints(tochka) = massStart(1)
                    tochka = tochka + 1

                Next
                Dim PLayer As String
                PLayer = "0"
                Try
                    Dim xdataType As Object = Nothing
                    Dim xdataValue As Object = Nothing
                    ' With KVL_proekt data present, the number, variant and TextBox52/53 are
                    ' restored from it and the loop below appends points. Missing data makes an
                    ' index throw, and the outer Catch treats the polyline as new.
                    Call kabel.GetXData("KVL_proekt", xdataType, xdataValue)

                    Try
                        Dim PLayer2 As String = ""
                        ' Only the first run of digits in entry 1 is used, in both branches:
                        ' "КЛ-5.1" gives TextBox3 = 6.
                        PLayer2 = xdataValue(1)
                        Dim str As String = PLayer2

                        Dim matches As MatchCollection = Regex.Matches(str, "[0-9]+(\[0-9]+)?")
                        Dim result() As String = (From match As Match In matches
                                                  Let v = match.Value
                                                  Select v).ToArray()
                        If result.Length = 1 Then
                            TextBox3.Text = CInt(result(0)) + 1
                        Else
                            TextBox3.Text = CInt(result(0)) + 1
                        End If
                    Catch ex As Exception

                    End Try

                    Dim potr1 As String = ""
                    Dim varnom As String = ""
                    potr1 = xdataValue(4)
                    potr1 = potr1.Remove(0, potr1.IndexOf("#") + 1)
                    ' The variant is the text of entry 4 before "#", matching how potr and potr11
                    ' are written. Without "#" no variant is set.
                    If xdataValue(4).ToString.Contains("#") Then
                        varnom = xdataValue(4).Substring(0, xdataValue(4).IndexOf("#"))
                    Else
                        varnom = ""
                    End If
                    TextBox1.Text = kabel.Layer
                    If varnom <> "" Then
                        If ComboBox4.Items.Contains(varnom) Then
                            ComboBox4.Text = varnom

                        Else
                            MsgBox("Такого варианта нет в проекте!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                            per = 1
                            GoTo 200
                        End If
                    End If
                    ComboBox12.SelectedIndex = 1
                    ' Entry 2 is split at "*" into TextBox52 and TextBox53, the reverse of how it
                    ' is written. With no "*", potr2(1) throws and the outer Catch takes over.
                    Dim potr2() As String = xdataValue(2).ToString.Split("*")
                    TextBox52.Text = potr2(0)
                    TextBox53.Text = potr2(1)
                    PLayer = xdataValue(1)
                    ' Each picked point is appended and the whole list written back. When GetPoint
                    ' throws, the Catch opens the menu and jumps to label 200, so the record
                    ' rewrite after this Try is not reached on this path.
                    Try
                        While (True)
                            pik = Activdoc.Utility.GetPoint(uav, "Укажите следующую точку")
                            pik(2) = 0
                            massPoints(tochka) = pik(0)
                            massPoints(tochka + 1) = pik(1)
                            tochka = tochka + 2
                            Dim points() As Double = massPoints
                            ReDim Preserve points(tochka - 1)
                            kabel.Coordinates = points
                            uav = pik
                        End While
                    Catch ex As Exception
                        starBlock = kabel
                        Кабель_меню.Show()
                        Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                        GoTo 200
                    End Try
                Catch ex As Exception
                    ' Polyline without usable KVL_proekt data: a name in TextBox1 is required, and
                    ' TextBox52 and TextBox53 default to "1" and "0". The polyline moves to the
                    ' named layer, which is created from "Кабель_КЛ" as in КП mode if needed.
                    If TextBox1.Text = "" Then
                        MsgBox("Заполните ИМЯ линии/трассы!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                        per = 1
                        GoTo 200
                    End If
                    ComboBox12.SelectedIndex = 1
                    Try
                        If TextBox52.Text = "" Then TextBox52.Text = "1"
                        If TextBox53.Text = "" Then TextBox53.Text = "0"
                    Catch ex1 As Exception
                    End Try
                    Try
                        kabel.Layer = TextBox1.Text
                    Catch ex1 As Exception
                        Dim layers
                        Try
                            layers = Activdoc.Layers
                            For i = 0 To layers.count - 1
                                If layers(i).Name = "Кабель_КЛ" Then
                                    Dim NewLayer As Object = Activdoc.Layers.Add(TextBox1.Text)
                                    With NewLayer
                                        .TrueColor = layers(i).truecolor
                                        .Linetype = "Continuous"
                                        .Lineweight = layers(i).Lineweight
                                    End With
                                    Exit For
                                End If
                            Next
                            kabel.Layer = TextBox1.Text
                        Catch ex2 As Exception

                        End Try
                    End Try
                    ' Same point loop. Here the Catch only ends it, and execution falls through to
                    ' write a fresh record.
                    Try
                        While (True)
                            pik = Activdoc.Utility.GetPoint(uav, "Укажите следующую точку")
                            pik(2) = 0
                            massPoints(tochka) = pik(0)
                            massPoints(tochka + 1) = pik(1)
                            tochka = tochka + 2
                            Dim points() As Double = massPoints
                            ReDim Preserve points(tochka - 1)
                            kabel.Coordinates = points
                            uav = pik
                        End While
                    Catch ex1 As Exception
                    End Try
                End Try

                ' potr11 follows the same "variant#row*^row*" format as potr.
                Dim potr11 As String = "0"
                Try
                    If DataGridView1.RowCount > 0 Then 'само заполнение в базах

                        Dim st As String = ""
                        For i = 0 To DataGridView1.RowCount - 1
                            If i = 0 Then
                                st = DataGridView1.Item(1, i).Value & "*"
                            Else
                                st = st & "^" & DataGridView1.Item(1, i).Value & "*"
                            End If
                        Next
                        potr11 = ComboBox4.Text & "#" & st
                    Else
                        potr11 = ComboBox4.Text & "#" & ""
                    End If
                Catch ex As Exception
                End Try

                ' Writes an eight-entry record. Entry 1 is PLayer, which is "0" unless it was read
                ' from existing data before the failure. Entry 2 joins TextBox52 and TextBox53
                ' with "*", entry 4 is potr11, and the rest are "0". Unlike the КП record, entry 6
                ' holds no start-block handle.
                Try
                    Dim xdataType As Object = Nothing
                    Dim xdataValue As Object = Nothing
                    Call kabel.GetXData("KVL_proekt", xdataType, xdataValue)

                    Dim xdataType2(7) As Short, xdataValue2(7) As Object
                    xdataType2(0) = 1001 : xdataValue2(0) = "KVL_proekt"
                    xdataType2(1) = 1000 : xdataValue2(1) = PLayer
                    xdataType2(2) = 1000 : xdataValue2(2) = TextBox52.Text & "*" & TextBox53.Text
                    xdataType2(3) = 1000 : xdataValue2(3) = "0"
                    xdataType2(4) = 1000 : xdataValue2(4) = potr11
                    xdataType2(5) = 1000 : xdataValue2(5) = "0"
                    xdataType2(6) = 1000 : xdataValue2(6) = "0"
                    xdataType2(7) = 1000 : xdataValue2(7) = "0"

                    kabel.SetXData(xdataType2, xdataValue2)
                    kabel.Update()
                Catch ex As Exception

                End Try

                starBlock = kabel
                Кабель_меню.Show()
                Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)

            ElseIf kabel.ObjectName = "AcDbMline" Then
                ' Multiline, ComboBox12 index 2. ComboBox13's style list is refilled only when the
                ' multiline's style differs from the shown text. On one host it comes from the
                ' ACAD_MLINESTYLE dictionary, on the other from the dictionary at index 9, and
                ' then the style is selected.
                ComboBox12.SelectedIndex = 2
                Try
                    If kabel.StyleName <> ComboBox13.Text Then
                        ComboBox13.Items.Clear()
                        Dim listmstyle As Object
                        listmstyle = Nothing
                        If progIDstr = "AutoCAD.Application" Then
                            listmstyle = Activdoc.Dictionaries.Item("ACAD_MLINESTYLE")

                            For j = 0 To listmstyle.Count - 1
                                ComboBox13.Items.Add(listmstyle.GetName(listmstyle.Item(j)))
                            Next
                        End If
                        If progIDstr = "NanoCAD.Application" Then
                            For j = 0 To Activdoc.Dictionaries.Count - 1 Step 1
                                If j = 9 Then
                                    listmstyle = Activdoc.Dictionaries.Item(j)
                                    For ij = 0 To listmstyle.Count - 1

                                        ComboBox13.Items.Add(listmstyle.Item(ij).name)
                                    Next
                                End If
                            Next
                        End If
                        ComboBox13.Text = kabel.StyleName

                    End If
                Catch ex As Exception

                End Try


                per = 1

                Dim objStart(2) As Double, objEnd(2) As Double

                ' Multiline coordinates are x, y, z triples, so the last vertex starts three from
                ' the end. Example: 9 doubles give objEnd from indices 6 and 7.
                Dim coords() As Double = kabel.Coordinates
                Dim coordsLength As Double = kabel.Coordinates.Length
                objStart(0) = coords(0)
                objStart(1) = coords(1)
                objEnd(0) = coords(coordsLength - 3)
                objEnd(1) = coords(coordsLength - 2)

                ' All coordinates are copied as they are, so tochka ends at three times the vertex
                ' count.
                Dim tochka As Integer = 0, massPoints(50000) As Double
                For i = 0 To coordsLength - 1
                    massPoints(tochka) = coords(i)
                    tochka = tochka + 1
                Next
                ' If the start is nearer the pick point, the list is reversed in memory triple by
                ' triple rather than by command, so A, B, C become C, B, A. The multiline changes
                ' only when the first new point is written, giving C, B, A, D.
                If Math.Sqrt(Math.Pow(objStart(0) - uav(0), 2) + Math.Pow(objStart(1) - uav(1), 2)) < Math.Sqrt(Math.Pow(objEnd(0) - uav(0), 2) + Math.Pow(objEnd(1) - uav(1), 2)) Then
                    uav(0) = objStart(0)
                    uav(1) = objStart(1)
                    uav(2) = 0
                    Dim reversed(50000) As Double, idx As Integer = 0
                    ' tochka is a multiple of 3, so tochka / 3 − 1 is the last vertex index.
                    For i = tochka / 3 - 1 To 0 Step -1
                        reversed(idx) = massPoints(i * 3)
                        idx = idx + 1
                        reversed(idx) = massPoints(i * 3 + 1)
                        idx = idx + 1
                        reversed(idx) = massPoints(i * 3 + 2)
                        idx = idx + 1
                    Next
                    For i = 0 To tochka - 1
                        massPoints(i) = reversed(i)
                    Next

                Else
                    uav(0) = objEnd(0)
                    uav(1) = objEnd(1)
                    uav(2) = 0
                End If
                Dim PLayer As String
                PLayer = "0"
                ' Restores variant, TextBox52/53 and PLayer from KVL_proekt as in the polyline
                ' case, but TextBox3 is not updated here.
                Try
                    Dim xdataType As Object = Nothing
                    Dim xdataValue As Object = Nothing
                    Call kabel.GetXData("KVL_proekt", xdataType, xdataValue)


                    Dim potr1 As String = ""
                    Dim varnom As String = ""
                    potr1 = xdataValue(4)
                    potr1 = potr1.Remove(0, potr1.IndexOf("#") + 1)
                    If xdataValue(4).ToString.Contains("#") Then
                        varnom = xdataValue(4).Substring(0, xdataValue(4).IndexOf("#"))
                    Else
                        varnom = ""
                    End If
                    TextBox1.Text = kabel.Layer
                    If varnom <> "" Then
                        If ComboBox4.Items.Contains(varnom) Then
                            ComboBox4.Text = varnom

                        Else
                            MsgBox("Такого варианта нет в проекте!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                            per = 1
                            GoTo 200
                        End If
                    End If
                    ComboBox12.SelectedIndex = 2
                    Dim potr2() As String = xdataValue(2).ToString.Split("*")
                    TextBox52.Text = potr2(0)
                    TextBox53.Text = potr2(1)
                    PLayer = xdataValue(1)
                    ' Points are appended as triples with z = 0 and written back with Update after
                    ' each one. When GetPoint throws, the menu opens and label 200 is reached
                    ' without rewriting the record.
                    Try
                        While (True)
                            pik = Activdoc.Utility.GetPoint(uav, "Укажите следующую точку")
                            pik(2) = 0
                            massPoints(tochka) = pik(0)
                            massPoints(tochka + 1) = pik(1)
                            massPoints(tochka + 2) = 0
                            tochka = tochka + 3
                            Dim points() As Double = massPoints
                            ReDim Preserve points(tochka - 1)
                            kabel.Coordinates = points
                            kabel.Update()
                            uav = pik
                        End While
                    Catch ex As Exception
                        starBlock = kabel
                        Кабель_меню.Show()
                        Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
                        GoTo 200
                    End Try
                Catch ex As Exception
                    ' Multiline without usable data: the same name check, defaults and layer
                    ' handling as for polylines.
                    If TextBox1.Text = "" Then
                        MsgBox("Заполните ИМЯ линии/трассы!!!", Buttons:=MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Title:="Ошибка")
                        per = 1
                        GoTo 200
                    End If
                    ComboBox12.SelectedIndex = 2
                    Try
                        If TextBox52.Text = "" Then TextBox52.Text = "1"
                        If TextBox53.Text = "" Then TextBox53.Text = "0"
                    Catch ex1 As Exception
                    End Try
                    Try
                        kabel.Layer = TextBox1.Text
                    Catch ex1 As Exception
                        Dim layers
                        Try
                            layers = Activdoc.Layers
                            For i = 0 To layers.count - 1
                                If layers(i).Name = "Кабель_КЛ" Then
                                    Dim NewLayer As Object = Activdoc.Layers.Add(TextBox1.Text)
                                    With NewLayer
                                        .TrueColor = layers(i).truecolor
                                        .Linetype = "Continuous"
                                        .Lineweight = layers(i).Lineweight
                                    End With
                                    Exit For
                                End If
                            Next
                            kabel.Layer = TextBox1.Text
                        Catch ex2 As Exception

                        End Try
                    End Try
                    Try
                        While (True)
                            pik = Activdoc.Utility.GetPoint(uav, "Укажите следующую точку")
                            pik(2) = 0
                            massPoints(tochka) = pik(0)
                            massPoints(tochka + 1) = pik(1)
                            massPoints(tochka + 2) = 0
                            tochka = tochka + 3
                            Dim points() As Double = massPoints
                            ReDim Preserve points(tochka - 1)
                            kabel.Coordinates = points
                            kabel.Update()
                            uav = pik
                        End While
                    Catch ex1 As Exception
                    End Try
                End Try

                Dim potr11 As String = "0"
                Try
                    If DataGridView1.RowCount > 0 Then 'само заполнение в базах
                        Dim st As String = ""
                        For i = 0 To DataGridView1.RowCount - 1
                            If i = 0 Then
                                st = DataGridView1.Item(1, i).Value & "*"
                            Else
                                st = st & "^" & DataGridView1.Item(1, i).Value & "*"
                            End If
                        Next
                        potr11 = ComboBox4.Text & "#" & st
                    Else
                        potr11 = ComboBox4.Text & "#" & ""
                    End If
                Catch ex As Exception
                End Try
                ' Fresh record with the same layout as the polyline one, PLayer in entry 1 and
                ' potr11 in entry 4.
                Try
                    Dim xdataType As Object = Nothing
                    Dim xdataValue As Object = Nothing
                    Call kabel.GetXData("KVL_proekt", xdataType, xdataValue)

                    Dim xdataType2(7) As Short, xdataValue2(7) As Object
                    xdataType2(0) = 1001 : xdataValue2(0) = "KVL_proekt"
                    xdataType2(1) = 1000 : xdataValue2(1) = PLayer
                    xdataType2(2) = 1000 : xdataValue2(2) = TextBox52.Text & "*" & TextBox53.Text
                    xdataType2(3) = 1000 : xdataValue2(3) = "0"
                    xdataType2(4) = 1000 : xdataValue2(4) = potr11
                    xdataType2(5) = 1000 : xdataValue2(5) = "0"
                    xdataType2(6) = 1000 : xdataValue2(6) = "0"
                    xdataType2(7) = 1000 : xdataValue2(7) = "0"

                    kabel.SetXData(xdataType2, xdataValue2)
                    kabel.Update()
                Catch ex As Exception

                End Try

                starBlock = kabel
                Кабель_меню.Show()
                Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)

            Else
                ' Any other entity type gets a toast, and per = 1 shows the form again.
                per = 1
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try

200:
        ' Common exit: the form returns only when per is 1 and VIDpostr is 0. Paths ending in Exit
        ' Sub skip this label, so the form stays hidden if it had been hidden.
        If per = 1 And VIDpostr = 0 Then MyBase.Show()
    End Sub
End Class
