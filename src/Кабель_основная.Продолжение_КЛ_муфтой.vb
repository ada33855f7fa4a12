' Continues an existing cable line or coupling block in the open CAD drawing. The toolbar handler
' checks the radius and coupling sizes on the form, asks the user to pick a block, and works out
' the far end point and direction of the picked segment from the block's dynamic properties. It
' stores that point, angle and block in the shared TN, UGOL and starBlock fields. It then copies
' the block's layer, label numbering, project variant and per-row offsets into two parallel sets
' of form controls. Under AutoCAD it next calls RISOVANIEM and then RISOVANIE with those shared
' values, and it finally shows the Кабель_меню window at the cursor.
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.IO.File

Partial Public Class Кабель_основная
    Inherits Form


    ''' <summary>
    ''' Runs when ToolStripButton3 is clicked. The handler returns early on a CAD connection error
    ''' or a failed input check. Every other path ends at label1, where star decides whether the
    ''' form reappears.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' somEnt receives the picked entity. Atributesvse and properbloka hold the block's
        ' attribute and dynamic property collections, and the code reads both by fixed position.
        Dim somEnt = New Object, Atributesvse, properbloka As Object
        ' PS is the block insertion point. TNk first holds the pick point and is later overwritten
        ' with the computed far end of the segment. Both are three-element X, Y, Z arrays.
        Dim TNk(2), PS(2) As Double
        Dim star As Integer
        Dim spisok As String = ""
        Dim errover As Integer = 0
        ' FunCAD reports failure through errover, and a value of 1 stops the handler before any
        ' check or pick.
        FunCAD(errover, AcadApp, Activdoc)
        If (errover = 1) Then
            Exit Sub
        End If
        Try
            ' A nonzero ComboBox1 selection requires a radius in TextBox9. Only an empty box or
            ' the exact text "0" is rejected, so "0,0" passes this check.
            If (ComboBox1.SelectedIndex <> 0) And (Me.TextBox9.Text = "" Or Me.TextBox9.Text = "0") Then
                MsgBox("Установи радиус КЛ!!!", MsgBoxStyle.SystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' Both coupling dimensions must be filled in. If either box is empty or exactly "0", the
        ' command stops with a system-modal error.
        Try
            If (Me.TextBox24.Text = "" Or Me.TextBox24.Text = "0") _
                    Or (Me.TextBox25.Text = "" Or Me.TextBox25.Text = "0") Then
                MsgBox("Установи размеры муфты!!!", MsgBoxStyle.SystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Repeats the coupling size check with the same condition and message.
        Try
            If (Me.TextBox24.Text = "" Or Me.TextBox24.Text = "0") _
                    Or (Me.TextBox25.Text = "" Or Me.TextBox25.Text = "0") Then
                MsgBox("Установи размеры муфты!!!", MsgBoxStyle.SystemModal + vbCritical, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        FunActiv()
        Try
            ' The outer Catch swallows anything from the block handling and falls through
            ' to label1 with star set to 1.
            Try
                ' Both host branches pass the entity as the first GetEntity argument and the pick
                ' point as the second. They differ only in the variables used and in the cast of
                ' the point to Double() for AutoCAD.
                If (progIDstr = "AutoCAD.Application") Then

                    Dim valkz As Object
                    valkz = Nothing
                    Activdoc.Utility.GetEntity(somEnt, valkz, "Выберите кабельную линию!")
                    TNk = CType(valkz, Double())
                End If

                If (progIDstr = "NanoCAD.Application") Then
                    Dim valkz As Object
                    valkz = Nothing
                    TNk = Nothing
                    Activdoc.Utility.GetEntity(valkz, TNk, "Выберите кабельную линию!")
                    somEnt = valkz
                End If

            Catch ex As Exception
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim toastik As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!") With {.Height = rng.Next(100, 100)} : toastik.Show()
                Catch
                End Try
                ' Any exception from the pick lands here. Setting star to 1 lets label1 bring the
                ' form back, since nothing usable was selected.
                star = 1
                GoTo label1
            End Try

            ' Only block references named "Кабельная линия" or "Муфта" are continued. Anything
            ' else gets the toast and leaves star at 0, so label1 does not show the form.
            If (somEnt.ObjectName = "AcDbBlockReference") Then
                If (somEnt.EffectiveName = "Кабельная линия" Or somEnt.EffectiveName = "Муфта") Then

                    Atributesvse = somEnt.GetAttributes
                    properbloka = somEnt.GetDynamicBlockProperties
                    ' Dynamic property 8 holds the layout variant text. The variant "15) Точка"
                    ' cannot be continued, and it is rejected before the form is hidden.
                    If (properbloka(8).value = "15) Точка") Then
                        MsgBox("От точки продолжить НЕЛЬЗЯ (удали её)!!!", MsgBoxStyle.SystemModal + vbCritical, "Ошибка")

                        star = 1
                        GoTo label1
                    End If

                    ' The form is hidden only after the pick checks pass. A later exception
                    ' reaches the outer Catch, and label1 shows the form again if VIDpostr is 0.
                    Me.Hide()
                    PS = somEnt.InsertionPoint
                    ' Z is forced to 0 so the far end and the angle are both computed in the XY
                    ' plane.
                    PS(2) = 0
                    ' The far end is the insertion point moved by property 3 as a distance along
                    ' property 4 as an angle, in radians as Math.Cos and Math.Sin expect. For
                    ' example, PS = (100, 50) with distance 10 and angle 0 gives TNk = (110, 50).
                    TNk(0) = PS(0) + properbloka(3).value * Math.Cos(properbloka(4).value)
                    TNk(1) = PS(1) + properbloka(3).value * Math.Sin(properbloka(4).value)
                    TNk(2) = 0
                    starBlock = somEnt

                    ' AngleFromXAxis measures the direction from PS to TNk, so the example above
                    ' returns 0. That value becomes the direction in which the line continues.
                    Dim ugolOtX As Double = Activdoc.Utility.AngleFromXAxis(PS, TNk)

                    UGOL = ugolOtX

                    ' TN, UGOL and starBlock are shared fields read by the drawing calls below.
                    ' They must be set before RISOVANIEM and RISOVANIE run.
                    TN = TNk



                    ' Fills the M-suffixed controls. This pass has its own Try, so a failure here
                    ' does not stop the second, matching pass over the plain controls.
                    Try
                        TextBox1M.Text = somEnt.Layer
                        Try
                            Dim tekstNadpisi As String = ""
                            ' Attribute 0 carries the label. Its number is incremented to name the
                            ' new segment.
                            tekstNadpisi = Atributesvse(0).TextString
                            If (progIDstr = "NanoCAD.Application") Then tekstNadpisi = tekstNadpisi.Replace("%%U", "") 'заменяем в нанокадовских номерах %%U на пустоту
                            Dim str As String = tekstNadpisi
                            ' Each match is a run of digits, so the label's numbers come out in
                            ' the order they appear.
                            Dim mathes = Regex.Matches(str, "[0-9]+(\[0-9]+)?")
                            Dim Array() As String = (From m As Match In mathes Select m.Value).ToArray

                            ' With one number, the number is incremented and every occurrence of
                            ' it is removed to form the prefix, so "Л12" gives 13 and "Л". With
                            ' two or more numbers, the second is incremented and the prefix ends
                            ' just before its last occurrence, so "КЛ-2.5" gives 6 and "КЛ-2.". A
                            ' label with no digits makes Array(1) throw, and the Catch leaves both
                            ' boxes unchanged.
                            If (Array.Length = 1) Then
                                TextBox3M.Text = CInt(Array(0)) + 1
                                TextBox2M.Text = tekstNadpisi.Replace(Array(0), "")
                            Else
                                TextBox3M.Text = CInt(Array(1)) + 1
                                TextBox2M.Text = tekstNadpisi.Substring(0, tekstNadpisi.LastIndexOf(Array(1)))

                            End If
                        Catch ex As Exception : End Try
                        Try
                            Dim vid As String = ""
                            ' The variant text sits in attribute 5 for a cable line and in
                            ' attribute 20 for a coupling.
                            If (somEnt.EffectiveName = "Кабельная линия") Then vid = Atributesvse(5).TextString
                            If (somEnt.EffectiveName = "Муфта") Then vid = Atributesvse(20).TextString
                            If (somEnt.EffectiveName = "ГНБ") Then vid = Atributesvse(7).TextString
                            ' Only the text before the first "#" counts. If there is no "#",
                            ' IndexOf returns -1, Substring throws, and ComboBox8 keeps its
                            ' current value.
                            vid = vid.Substring(0, vid.IndexOf("#"))
                            If (vid <> "") Then
                                ' The text before a "^" is the variant name, so "В1^x" selects
                                ' "В1". Without a "^", the whole prefix is used.
                                If vid.Contains("^") Then
                                    Dim words As String() = vid.Split(New Char() {"^"c})
                                    vid = words(0)
                                    ' A variant missing from the ComboBox8 list aborts the command
                                    ' with an error and sets star to 1. The form is already hidden
                                    ' at this point, so label1 can show it again.
                                    Dim variantEst As Boolean = ComboBox8.Items.Contains(vid)
                                    If (variantEst = True) Then
                                        ComboBox8.Text = vid
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", MsgBoxStyle.SystemModal + vbCritical, "Ошибка")
                                        star = 1
                                        GoTo label1
                                    End If
                                Else
                                    Dim variantEst As Boolean = ComboBox8.Items.Contains(vid)
                                    If (variantEst = True) Then
                                        ComboBox8.Text = vid
                                    Else
                                        MsgBox("Такого варианта нет в проекте!!!", MsgBoxStyle.SystemModal + vbCritical, "Ошибка")
                                        star = 1
                                        GoTo label1
                                    End If
                                End If

                            End If
                        Catch ex As Exception : End Try
                        'Ричаг
                        CheckBox1M.Checked = False '1
                        CheckBox3M.Checked = False '2
                        CheckBox4M.Checked = False '4
                        CheckBox5M.Checked = False '8
                        CheckBox6M.Checked = False '16
                        ' Variants 8, 10, 12 and 14 take this row's value from property 13 and its
                        ' direction flag from property 15. Variants 4 and 6 further down fill the
                        ' same controls from properties 38 and 41 instead.
                        If (properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" _
                            Or properbloka(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" _
                            Or properbloka(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                            CheckBox4M.Checked = True
                            ' Each numeric value is turned into text with its point replaced by a
                            ' comma, so the box shows a comma decimal separator. A direction
                            ' property equal to 1 shows the Forward image with Tag "0", and any
                            ' other value shows Back with Tag "1".
                            TextBox7M.Text = CType(properbloka(13).value, String).Replace(".", ",") : If properbloka(15).value = 1 Then
                                Button2M.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button2M.Tag = "0"
                            Else
                                Button2M.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button2M.Tag = "1"
                            End If
                        End If

                        ' Two-line variants put the sum of properties 24 and 26 into TextBox4M as
                        ' one offset. For example, 0.3 and 0.2 give "0,5".
                        If (properbloka(8).value = "3) 2 Линии" _
                            Or properbloka(8).value = "4) 2 Линии с ВОЛС (2 шт.)" _
                            Or properbloka(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" _
                            Or properbloka(8).value = "6) 2 Линии с ВОЛС (1 шт.н)") Then
                            CheckBox1M.Checked = True
                            TextBox4M.Text = CType(properbloka(24).value + properbloka(26).value, String).Replace(".", ",")
                        End If

                        ' Three-line variants keep properties 24 and 26 apart, as two offsets in
                        ' TextBox4M and TextBox5M, and check both rows.
                        If (properbloka(8).value = "7) 3 Линии" _
                            Or properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" _
                            Or properbloka(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" _
                            Or properbloka(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" _
                            Or properbloka(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" _
                            Or properbloka(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                            Or properbloka(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                            CheckBox1M.Checked = True
                            CheckBox3M.Checked = True
                            TextBox4M.Text = CType(properbloka(24).value, String).Replace(".", ",")
                            TextBox5M.Text = CType(properbloka(26).value, String).Replace(".", ",")
                        End If

                        ' Variants 4 and 5 fill the CheckBox5M row from property 32, with its
                        ' direction flag from property 40.
                        If (properbloka(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or properbloka(8).value = "5) 2 Линии с ВОЛС (1 шт.в)") Then
                            CheckBox5M.Checked = True
                            TextBox6M.Text = CType(properbloka(32).value, String).Replace(".", ",")
                            If properbloka(40).value = 1 Then
                                Button1M.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button1M.Tag = "0"
                            Else
                                Button1M.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button1M.Tag = "1"
                            End If
                        End If

                        ' Variants 4 and 6 reuse CheckBox4M, TextBox7M and Button2M, but they read
                        ' properties 38 and 41.
                        If (properbloka(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or properbloka(8).value = "6) 2 Линии с ВОЛС (1 шт.н)") Then
                            CheckBox4M.Checked = True
                            TextBox7M.Text = CType(properbloka(38).value, String).Replace(".", ",")
                            If properbloka(41).value = 1 Then
                                Button2M.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button2M.Tag = "0"
                            Else
                                Button2M.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button2M.Tag = "1"
                            End If
                        End If

                        ' Variants 8, 9, 13 and 14 feed CheckBox5M from the 32/40 pair, and
                        ' variants 8, 11, 12 and 13 feed CheckBox6M from the 38/41 pair. Variant 8
                        ' therefore fills all three optional rows.
                        If (properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                            Or properbloka(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" _
                            Or properbloka(8).value = "9) 3 Линии с ВОЛС (1 шт. в)") Then
                            CheckBox5M.Checked = True
                            TextBox6M.Text = CType(properbloka(32).value, String).Replace(".", ",")
                            If properbloka(40).value = 1 Then
                                Button1M.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button1M.Tag = "0"
                            Else
                                Button1M.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button1M.Tag = "1"
                            End If
                        End If

                        If (properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                            Or properbloka(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" _
                            Or properbloka(8).value = "11) 3 Линии с ВОЛС (1 шт. н)") Then
                            CheckBox6M.Checked = True
                            TextBox8M.Text = CType(properbloka(38).value, String).Replace(".", ",")
                            If properbloka(41).value = 1 Then
                                Button3M.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button3M.Tag = "0"
                            Else
                                Button3M.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button3M.Tag = "1"
                            End If
                        End If

                    Catch ex As Exception : End Try

                    ' The second pass writes the same values into the controls without the M
                    ' suffix. It reads the same layer, attributes and properties.
                    Try
                        TextBox1.Text = somEnt.Layer

                        Try
                            Dim tekstNadpisi As String = ""
                            tekstNadpisi = Atributesvse(0).TextString
                            If (progIDstr = "NanoCAD.Application") Then tekstNadpisi = tekstNadpisi.Replace("%%U", "") 'заменяем в нанокадовских номерах %%U на пустоту
                            Dim str As String = tekstNadpisi
                            Dim mathes = Regex.Matches(str, "[0-9]+(\[0-9]+)?")
                            Dim Array() As String = (From m As Match In mathes Select m.Value).ToArray

                            ' Uses the same label split as the first pass. One number is
                            ' incremented and removed; otherwise the second number is incremented
                            ' and the prefix ends before its last occurrence.
                            If (Array.Length = 1) Then
                                TextBox3.Text = CInt(Array(0)) + 1
                                TextBox2.Text = tekstNadpisi.Replace(Array(0), "")
                            Else
                                TextBox3.Text = CInt(Array(1)) + 1
                                TextBox2.Text = tekstNadpisi.Substring(0, tekstNadpisi.LastIndexOf(Array(1)))

                            End If
                        Catch ex As Exception : End Try
                        'Ричаг
                        CheckBox1.Checked = False '1
                        CheckBox3.Checked = False '2
                        CheckBox4.Checked = False '4
                        CheckBox5.Checked = False '8
                        CheckBox6.Checked = False '16
                        ' The five row check boxes were just cleared, and they are refilled from
                        ' the same variant groups as in the first pass.
                        If (properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" _
                            Or properbloka(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" _
                            Or properbloka(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                            CheckBox4.Checked = True
                            TextBox7.Text = CType(properbloka(13).value, String).Replace(".", ",") : If properbloka(15).value = 1 Then
                                Button2.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button2.Tag = "0"
                            Else
                                Button2.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button2.Tag = "1"
                            End If
                        End If

                        If (properbloka(8).value = "3) 2 Линии" _
                            Or properbloka(8).value = "4) 2 Линии с ВОЛС (2 шт.)" _
                            Or properbloka(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" _
                            Or properbloka(8).value = "6) 2 Линии с ВОЛС (1 шт.н)") Then
                            CheckBox1.Checked = True
                            TextBox4.Text = CType(properbloka(24).value + properbloka(26).value, String).Replace(".", ",")
                        End If

                        If (properbloka(8).value = "7) 3 Линии" _
                            Or properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" _
                            Or properbloka(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" _
                            Or properbloka(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" _
                            Or properbloka(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" _
                            Or properbloka(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                            Or properbloka(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                            CheckBox1.Checked = True
                            CheckBox3.Checked = True
                            TextBox4.Text = CType(properbloka(24).value, String).Replace(".", ",")
                            TextBox5.Text = CType(properbloka(26).value, String).Replace(".", ",")
                        End If

                        If (properbloka(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or properbloka(8).value = "5) 2 Линии с ВОЛС (1 шт.в)") Then
                            CheckBox5.Checked = True
                            TextBox6.Text = CType(properbloka(32).value, String).Replace(".", ",")
                            If properbloka(40).value = 1 Then
                                Button1.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button1.Tag = "0"
                            Else
                                Button1.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button1.Tag = "1"
                            End If
                        End If

                        If (properbloka(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or properbloka(8).value = "6) 2 Линии с ВОЛС (1 шт.н)") Then
                            CheckBox4.Checked = True
                            TextBox7.Text = CType(properbloka(38).value, String).Replace(".", ",")
                            If properbloka(41).value = 1 Then
                                Button2.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button2.Tag = "0"
                            Else
                                Button2.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button2.Tag = "1"
                            End If
                        End If

                        If (properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                            Or properbloka(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" _
                            Or properbloka(8).value = "9) 3 Линии с ВОЛС (1 шт. в)") Then
                            CheckBox5.Checked = True
                            TextBox6.Text = CType(properbloka(32).value, String).Replace(".", ",")
                            If properbloka(40).value = 1 Then
                                Button1.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button1.Tag = "0"
                            Else
                                Button1.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button1.Tag = "1"
                            End If
                        End If

                        If (properbloka(8).value = "8) 3 Линии с ВОЛС" _
                            Or properbloka(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                            Or properbloka(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" _
                            Or properbloka(8).value = "11) 3 Линии с ВОЛС (1 шт. н)") Then
                            CheckBox6.Checked = True
                            TextBox8.Text = CType(properbloka(38).value, String).Replace(".", ",")
                            If properbloka(41).value = 1 Then
                                Button3.BackgroundImage = My.Resources.Forward.ToBitmap() '0 лево, право 1
                                Button3.Tag = "0"
                            Else
                                Button3.BackgroundImage = My.Resources.Back.ToBitmap() '0 лево, право 1
                                Button3.Tag = "1"
                            End If
                        End If

                    Catch ex As Exception : End Try

                    ' The preview drawing runs only under AutoCAD. Under NanoCAD the shared fields
                    ' are set, but neither routine is called here.
                    If (progIDstr = "AutoCAD.Application") Then
                        RISOVANIEM(Activdoc, TN, UGOL, "1", starBlock)
                        ' RIS is set to 0 between the two calls, so RISOVANIE always starts with
                        ' RIS at 0.
                        RIS = 0
                        RISOVANIE(Activdoc, TN, UGOL, "1", starBlock)
                    End If

                    ' Кабель_меню opens at the mouse position. Errors while opening it are
                    ' ignored, and star stays 0.
                    Try
                        Кабель_меню.Show()
                        Кабель_меню.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)

                    Catch ex As Exception


                    End Try

                Else
                    ' The block has a different name, so it is refused with the same toast. star
                    ' stays 0, and the form is not shown again.
                    Try
                        Dim toastik As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!") With {.Height = rng.Next(100, 100)} : toastik.Show()
                    Catch ex As Exception
                    End Try
                End If
            Else
                ' The picked object is not a block reference. It gets the toast and leaves star at
                ' 0.
                Try
                    Dim toastik As New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!") With {.Height = rng.Next(100, 100)} : toastik.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' Any other exception in the pick or fill sequence ends here and marks the run as
            ' failed, so label1 can restore the form.
            star = 1
        End Try

label1:
        ' star = 1 marks a rejected, cancelled or failed pick. The form is shown again only when
        ' VIDpostr is 0.
        If star = 1 And VIDpostr = 0 Then
            MyBase.Show()
        End If

    End Sub

End Class
