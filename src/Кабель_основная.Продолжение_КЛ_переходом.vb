' Handles a toolbar click that continues an existing cable line drawn in AutoCAD or NanoCAD from a
' block the user picks. It first checks the form's inputs and stops with a message if any are
' incomplete. It then asks for an entity and accepts only the blocks "Кабельная линия", "Муфта" or
' "Кабельная линия 2024". From the chosen block it works out the start point TN and angle UGOL,
' fills the form fields, and passes them with starBlock to the drawing routines RISOVANIEG and
' then RISOVANIE2024 or RISOVANIE. All exits go through the Finish label, where pf decides whether
' the hidden form is shown again.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Dim komm As New Object
        Dim objects As Object
        Dim dynprops As Object
        ' Each point holds X, Y and Z. p1 is later overwritten with the computed end of the picked
        ' block, so the pick location itself is never used for drawing.
        Dim p1 As Double() = New Double(2) {}
        Dim p2 As Double() = New Double(2) {}
        ' pf = 1 marks a failure after the form may already be hidden, so that Finish shows the
        ' form again.
        Dim pf As Integer = 0
        Dim inblock As String = ""

        Dim nomer As Integer = 0

        ' When FunCAD leaves nomer at 1, nothing else runs, including the validation below.
        FunCAD(nomer, AcadApp, Activdoc)
        If nomer = 1 Then Exit Sub

        Try
            ' Only an empty box or the literal text "0" is rejected here, so "0,0" passes. These
            ' checks run before the form is hidden, so jumping to Finish with pf still 0 leaves
            ' the form visible. Any exception inside a validation block is swallowed and execution
            ' goes on.
            If CheckBox1G.Checked And (TextBox4G.Text = "" Or TextBox4G.Text = "0" Or TextBox6G.Text = "" Or TextBox6G.Text = "0") Then
                MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
            If CheckBox3G.Checked And (TextBox5G.Text = "" Or TextBox5G.Text = "0" Or TextBox8G.Text = "" Or TextBox8G.Text = "0") Then
                MsgBox("Заполни расстояние между проколами и диаметр ГНБ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
            If TextBox7G.Text = "" Or TextBox7G.Text = "0" Then
                MsgBox("Заполни диаметр ГНБ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try

        Try
            If CheckBox7.Checked And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                MsgBox("Установи максимальную длину участка КЛ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try
        Try
            ' Any selection in ComboBox1 other than index 0 requires a radius in TextBox9.
            If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                MsgBox("Установи радиус КЛ!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception
        End Try
        Try
            ' CheckBox16 requires both chamber sizes, TextBox36 and TextBox37.
            If CheckBox16.Checked Then
                If (TextBox36.Text = "" Or TextBox36.Text = "0") Or (TextBox37.Text = "" Or TextBox37.Text = "0") Then
                    MsgBox("Установи размеры камеры для ГШБ!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo Finish
                End If
            End If
        Catch ex As Exception
        End Try


        FunActiv()

        Dim blkname As String
        Try
            Try
                ' AutoCAD returns the pick point as an Object that is cast to Double(). On
                ' NanoCAD, p1 is passed straight in and receives the point. A cancelled or failed
                ' pick throws, and the Catch below turns that into the "choose a line" message.
                If progIDstr = "AutoCAD.Application" Then
                    Dim pickPoint As Object = Nothing
                    Activdoc.Utility.GetEntity(komm, pickPoint, "Выберите кабельную линию!")
                    p1 = DirectCast(pickPoint, Double())

                End If


                If progIDstr = "NanoCAD.Application" Then
                    Dim entity As Object = Nothing
                    p1 = Nothing
                    Activdoc.Utility.GetEntity(entity, p1, "Выберите кабельную линию!")
                    komm = entity

                End If


            Catch
                MsgBox("Выбери кабельную линию!!!", vbSystemModal + vbCritical, "Ошибка")
                pf = 1
                GoTo Finish
            End Try


            ' ObjectName and EffectiveName are late-bound COM properties, so any entity that is
            ' not a block reference goes to the final Else message.
            If komm.ObjectName = "AcDbBlockReference" Then
                blkname = komm.EffectiveName
                If blkname = "Кабельная линия" Or blkname = "Муфта" Or blkname = "Кабельная линия 2024" Then
                    If blkname = "Кабельная линия 2024" Then
                        ' infoKL2024 loads the block's data into row 1001 of masKABEL2024. An
                        ' empty column 5 in that row marks a block that cannot be continued.
                        infoKL2024(komm, 1001)

                        If masKABEL2024(1001, 5) = "" Then
                            MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", vbSystemModal + vbCritical, "Ошибка")
                            pf = 1
                            GoTo Finish
                        Else
                            ' For the two end-marker types, the picked marker is deleted first.
                            ' Its linked block is then found through the handle stored in column
                            ' 3, and row 1001 is reloaded from that block. If the handle lookup
                            ' throws, the marker is already gone when the error message appears.
                            Select Case masKABEL2024(1001, 12)
                                Case "7. Конец (выноска)", "8. Конец (без выноски)"
                                    Try
                                        komm.Delete
                                        komm = Activdoc.HandleToObject(masKABEL2024(1001, 3))
                                        infoKL2024(komm, 1001)
                                        If masKABEL2024(1001, 5) = "" Then
                                            MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", vbSystemModal + vbCritical, "Ошибка")
                                            pf = 1
                                            GoTo Finish
                                        End If
                                    Catch
                                        MsgBox("От этой точки продолжить НЕЛЬЗЯ (удалите её)!!!", vbSystemModal + vbCritical, "Ошибка")
                                        pf = 1
                                        GoTo Finish
                                    End Try
                            End Select

                        End If

                        ' The form hides so the user can work in the drawing. From here on,
                        ' failures set pf = 1 so that Finish restores the form.
                        Me.Hide()

                        dynprops = komm.GetDynamicBlockProperties()
                        p2 = komm.InsertionPoint
                        p2(2) = 0
                        ' Dynamic properties 15 and 16 are X and Y offsets from the insertion
                        ' point to the line's end. For example, insertion (100, 50) with offsets
                        ' (20, 0) gives TN = (120, 50) and UGOL = 0. Z is forced to 0 on both
                        ' points.
                        p1(0) = p2(0) + dynprops(15).value
                        p1(1) = p2(1) + dynprops(16).value
                        p1(2) = 0
                        starBlock = komm
                        UGOL = Activdoc.Utility.AngleFromXAxis(p2, p1)
                        Try
                            ' On NanoCAD, the angle comes from a temporary line that is deleted at
                            ' once, so the drawing is left unchanged. If this step fails, the
                            ' AngleFromXAxis value is kept.
                            If progIDstr = "NanoCAD.Application" Then
                                Dim linecad = Activdoc.ModelSpace.AddLine(p2, p1)
                                UGOL = linecad.Angle
                                linecad.delete()
                            End If
                        Catch

                        End Try

                        TN = p1

                        Try

                            TextBox1G.Text = komm.Layer
                            ' Column 0 holds the section number and column 1 its prefix. The next
                            ' section gets number + 1, so stored 4 becomes 5. The values are
                            ' copied into both the plain and the G-suffixed boxes.
                            TextBox3.Text = masKABEL2024(1001, 0)
                            TextBox2.Text = masKABEL2024(1001, 1)
                            TextBox3.Text = CInt(TextBox3.Text) + 1
                            TextBox3G.Text = TextBox3.Text
                            TextBox2G.Text = TextBox2.Text


                            Dim nazkab1 As String

                            nazkab1 = masKABEL2024(1001, 6)
                            ' The cable name is the text before "#". When there is no "#", IndexOf
                            ' returns -1 and Substring throws, so the empty Catch skips the rest
                            ' of this block and leaves ComboBox11 unchanged.
                            nazkab1 = nazkab1.Substring(0, nazkab1.IndexOf("#"))

                            If nazkab1 <> "" Then
                                ' A name that is not in ComboBox11's items stops the whole
                                ' operation with pf = 1, and nothing is drawn.
                                If ComboBox11.Items.Contains(nazkab1) Then
                                    ComboBox11.Text = nazkab1
                                Else
                                    MsgBox("Такого варианта нет в проекте!!!", vbSystemModal + vbCritical, "Ошибка")
                                    pf = 1
                                    GoTo Finish
                                End If
                            End If

                        Catch
                        End Try
                        ' RISMP and RIS are shared fields. Each one is set right before the
                        ' drawing call that follows, so the two routines run with different
                        ' values: RISMP = 2 for RISOVANIEG, then RIS = 0 and RISMP = 3 for
                        ' RISOVANIE2024.
                        RISMP = 2
                        RISOVANIEG(Activdoc, TN, UGOL, "1", starBlock)
                        RIS = 0
                        RISMP = 3
                        RISOVANIE2024(Activdoc, TN, "", starBlock)



                        Try
                            Кабель_меню.Show()
                            Кабель_меню.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                        Catch
                        End Try

                    Else

                        ' Older blocks keep the label in attribute 0 and the cable name in a
                        ' type-specific attribute. Dynamic property 8 holds the visibility state
                        ' string that drives the checkbox setup further down.
                        objects = komm.GetAttributes
                        dynprops = komm.GetDynamicBlockProperties()

                        ' A block in the "15) Точка" state is refused before the form is hidden,
                        ' so pf = 1 has nothing to restore here.
                        If dynprops(8).value = "15) Точка" Then
                            MsgBox("От точки продолжить НЕЛЬЗЯ (удали её)!!!", vbSystemModal + vbCritical, "Ошибка")
                            pf = 1
                            GoTo Finish
                        End If

                        Me.Hide()


                        p2 = komm.InsertionPoint
                        p2(2) = 0
                        ' Here the end point is polar: property 3 is the length and property 4 the
                        ' angle in radians. Length 10 at angle 0 from (100, 50) gives TN = (110,
                        ' 50).
                        p1(0) = p2(0) + dynprops(3).value * Math.Cos(dynprops(4).value)
                        p1(1) = p2(1) + dynprops(3).value * Math.Sin(dynprops(4).value)
                        p1(2) = 0
                        starBlock = komm
                        UGOL = Activdoc.Utility.AngleFromXAxis(p2, p1)

                        ' This is the same NanoCAD angle override as in the 2024 branch.
                        Try
                            If progIDstr = "NanoCAD.Application" Then
                                Dim linecad = Activdoc.ModelSpace.AddLine(p2, p1)
                                UGOL = linecad.Angle
                                linecad.delete()
                            End If
                        Catch

                        End Try

                        TN = p1

                        Try

                            TextBox1G.Text = komm.Layer

                            Try
                                Dim tx As String
                                tx = ""

                                tx = objects(0).TextString
                                ' The NanoCAD label text can contain "%%U" codes, which are
                                ' removed before the number is parsed.
                                If progIDstr = "NanoCAD.Application" Then tx = tx.Replace("%%U", "")

                                ' This collects each run of digits in the label. With one run, as
                                ' in "КЛ-5", the next number is 6 and the prefix is the label with
                                ' that run removed, "КЛ-". With two or more, as in "Л2-7", the
                                ' second run gives the number 8, and the prefix is the text before
                                ' its last occurrence, "Л2-". A label with no digits makes
                                ' numbers(1) throw, and the Catch leaves the boxes unchanged.
                                Dim numbers = Regex.Matches(tx, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) DirectCast(m, Match)).Select(Function(m) m.Value).ToArray()
                                If numbers.Length = 1 Then
                                    TextBox3G.Text = CInt(numbers(0)) + 1
                                    TextBox2G.Text = tx.Replace(numbers(0), "")
                                Else
                                    TextBox3G.Text = CInt(numbers(1)) + 1
                                    TextBox2G.Text = tx.Substring(0, tx.LastIndexOf(numbers(1)))
                                End If


                            Catch
                            End Try


                        Catch
                        End Try

                        Try

                            ' The same layer and label parsing is repeated for the plain-named
                            ' boxes, so both field sets start from the picked block.
                            TextBox1.Text = komm.Layer

                            Try

                                Dim tx As String
                                tx = ""

                                tx = objects(0).TextString
                                If progIDstr = "NanoCAD.Application" Then tx = tx.Replace("%%U", "")

                                Dim numbers = Regex.Matches(tx, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(m) DirectCast(m, Match)).Select(Function(m) m.Value).ToArray()
                                If numbers.Length = 1 Then
                                    TextBox3.Text = CInt(numbers(0)) + 1
                                    TextBox2.Text = tx.Replace(numbers(0), "")
                                Else
                                    TextBox3.Text = CInt(numbers(1)) + 1
                                    TextBox2.Text = tx.Substring(0, tx.LastIndexOf(numbers(1)))
                                End If


                            Catch
                            End Try

                            Try
                                Dim nazkab As String

                                nazkab = ""

                                If komm.EffectiveName = "Кабельная линия" Then
                                    nazkab = objects(5).TextString
                                    ' The line's cable name is attribute 5, cut at "#". It must
                                    ' already be one of ComboBox11's items, or the run aborts with
                                    ' pf = 1.
                                    nazkab = nazkab.Substring(0, nazkab.IndexOf("#"))


                                    If nazkab <> "" Then
                                        If ComboBox11.Items.Contains(nazkab) Then
                                            ComboBox11.Text = nazkab
                                        Else
                                            MsgBox("Такого варианта нет в проекте!!!", vbSystemModal + vbCritical, "Ошибка")
                                            pf = 1
                                            GoTo Finish
                                        End If
                                    End If
                                End If

                                If komm.EffectiveName = "Муфта" Then
                                    ' On a coupling, attribute 20 is cut first at "#" and then at
                                    ' "^". A missing marker throws, and the empty Catch leaves
                                    ' ComboBox11 as it was.
                                    nazkab = objects(20).TextString
                                    nazkab = nazkab.Substring(0, nazkab.IndexOf("#"))

                                    nazkab = nazkab.Substring(0, nazkab.IndexOf("^"))
                                    If nazkab <> "" Then
                                        If ComboBox11.Items.Contains(nazkab) Then
                                            ComboBox11.Text = nazkab
                                        Else
                                            MsgBox("Такого варианта нет в проекте!!!", vbSystemModal + vbCritical, "Ошибка")
                                            pf = 1
                                            GoTo Finish
                                        End If
                                    End If
                                End If

                                If komm.EffectiveName = "ГНБ" Then
                                    nazkab = objects(7).TextString
                                    nazkab = nazkab.Substring(0, nazkab.IndexOf("#"))


                                    If nazkab <> "" Then
                                        If ComboBox11.Items.Contains(nazkab) Then
                                            ComboBox11.Text = nazkab
                                        Else
                                            MsgBox("Такого варианта нет в проекте!!!", vbSystemModal + vbCritical, "Ошибка")
                                            pf = 1
                                            GoTo Finish
                                        End If
                                    End If
                                End If

                            Catch
                            End Try
                            ' All five option checkboxes are cleared first, so only the states
                            ' matched below stay checked. Without this, options from a previous
                            ' run would remain set.
                            CheckBox1.Checked = False
                            CheckBox3.Checked = False
                            CheckBox4.Checked = False
                            CheckBox5.Checked = False
                            CheckBox6.Checked = False


                            ' Several of these state checks overlap, and later matches overwrite
                            ' earlier ones. "8) 3 Линии с ВОЛС" first sets TextBox7 from property
                            ' 13. It then also matches the three-line, CheckBox5 and CheckBox6
                            ' checks below. Dots become commas so the values display with a comma
                            ' decimal separator.
                            If (dynprops(8).value = "8) 3 Линии с ВОЛС" Or dynprops(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or dynprops(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or dynprops(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                                CheckBox4.Checked = True
                                TextBox7.Text = CStr(dynprops(13).value).Replace(".", ",")
                                ' Direction flag value 1 gives the Forward image and Tag "0". Any
                                ' other value gives the Back image and Tag "1". The same pattern
                                ' drives Button1 and Button3 below.
                                If dynprops(15).value = 1 Then
                                    Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                    Button2.Tag = "0"
                                Else
                                    Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                    Button2.Tag = "1"
                                End If

                            End If

                            If (dynprops(8).value = "3) 2 Линии" Or dynprops(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or dynprops(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or dynprops(8).value = "6) 2 Линии с ВОЛС (1 шт.н)") Then
                                CheckBox1.Checked = True
                                ' For two lines, the single spacing is the sum of properties 24
                                ' and 26. For example, 0.5 + 0.3 gives "0,8".
                                TextBox4.Text = CStr(dynprops(24).value + dynprops(26).value).Replace(".", ",")
                            End If

                            If (dynprops(8).value = "7) 3 Линии" Or dynprops(8).value = "8) 3 Линии с ВОЛС" Or dynprops(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or dynprops(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or dynprops(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or dynprops(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or dynprops(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or dynprops(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                                CheckBox1.Checked = True
                                CheckBox3.Checked = True
                                ' For three lines, the two spacings stay separate: property 24
                                ' goes to TextBox4 and property 26 to TextBox5.
                                TextBox4.Text = CStr(dynprops(24).value).Replace(".", ",")
                                TextBox5.Text = CStr(dynprops(26).value).Replace(".", ",")
                            End If

                            ' These states use property 32 and flag 40 for CheckBox5 and Button1.
                            If (dynprops(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or dynprops(8).value = "5) 2 Линии с ВОЛС (1 шт.в)") Then
                                CheckBox5.Checked = True
                                TextBox6.Text = CStr(dynprops(32).value).Replace(".", ",")
                                If dynprops(40).value = 1 Then
                                    Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                    Button1.Tag = "0"
                                Else
                                    Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                    Button1.Tag = "1"
                                End If

                            End If

                            ' These states read property 38 and flag 41 into TextBox7 and Button2.
                            ' For "4) 2 Линии с ВОЛС (2 шт.)", this runs after the block above, so
                            ' both options end up checked.
                            If (dynprops(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or dynprops(8).value = "6) 2 Линии с ВОЛС (1 шт.н)") Then
                                CheckBox4.Checked = True
                                TextBox7.Text = CStr(dynprops(38).value).Replace(".", ",")
                                If dynprops(41).value = 1 Then
                                    Button2.BackgroundImage = My.Resources.Forward.ToBitmap
                                    Button2.Tag = "0"
                                Else
                                    Button2.BackgroundImage = My.Resources.Back.ToBitmap
                                    Button2.Tag = "1"
                                End If
                            End If

                            If (dynprops(8).value = "8) 3 Линии с ВОЛС" Or dynprops(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or dynprops(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or dynprops(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)") Then
                                CheckBox5.Checked = True
                                TextBox6.Text = CStr(dynprops(32).value).Replace(".", ",")
                                If dynprops(40).value = 1 Then
                                    Button1.BackgroundImage = My.Resources.Forward.ToBitmap
                                    Button1.Tag = "0"
                                Else
                                    Button1.BackgroundImage = My.Resources.Back.ToBitmap
                                    Button1.Tag = "1"
                                End If
                            End If
                            ' In the three-line states the same properties 38 and 41 fill TextBox8
                            ' and Button3 instead.
                            If (dynprops(8).value = "8) 3 Линии с ВОЛС" Or dynprops(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or dynprops(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or dynprops(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)") Then
                                CheckBox6.Checked = True
                                TextBox8.Text = CStr(dynprops(38).value).Replace(".", ",")
                                If dynprops(41).value = 1 Then
                                    Button3.BackgroundImage = My.Resources.Forward.ToBitmap
                                    Button3.Tag = "0"
                                Else
                                    Button3.BackgroundImage = My.Resources.Back.ToBitmap
                                    Button3.Tag = "1"
                                End If
                            End If
                        Catch

                        End Try

                        ' The old-block path draws with RISOVANIEG and then, after RIS is reset to
                        ' 0, RISOVANIE, both from the same TN, UGOL and starBlock. If the drawing
                        ' succeeds, the menu form opens at the mouse cursor, and pf stays 0.
                        RISOVANIEG(Activdoc, TN, UGOL, "1", starBlock)
                        RIS = 0
                        RISOVANIE(Activdoc, TN, UGOL, "1", starBlock)
                        Try
                            Кабель_меню.Show()
                            Кабель_меню.Location = New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y)
                        Catch
                        End Try
                    End If
                Else
                    MsgBox("Выберите кабельную линию (кроме ГНБ)!!!", vbSystemModal + vbCritical, "Ошибка")

                End If

            Else
                MsgBox("Выберите кабельную линию (кроме ГНБ)!!!", vbSystemModal + vbCritical, "Ошибка")
            End If
        Catch ex As Exception
            ' Any other failure in picking or drawing is shown with its message. pf = 1 then makes
            ' Finish restore the form.
            MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
            pf = 1
        End Try

Finish:
        ' The form is re-shown only when a failure was flagged and VIDpostr is 0.
        If pf = 1 And VIDpostr = 0 Then Me.Show()

    End Sub


End Class
