' Validates the form, connects to the running CAD application, hides the form and lets the user
' draw a cable line in one of three modes chosen by ComboBox12. Index 0 takes one start point and
' passes it to RISOVANIE. Index 1 builds a lightweight polyline point by point, and index 2 builds
' a multiline in a style listed from the document. In modes 1 and 2 the new entity goes on the
' layer named in TextBox1, is tagged with "KVL_proekt" extended data and is stored in starBlock.
' After drawing, Кабель_меню is shown at the cursor, and the main form returns only when a is 1
' and VIDpostr is 0.
Imports System.Data.SqlServerCe
Imports System.Management
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class Кабель_основная
    Inherits Form

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click

        Dim a As Integer = 0
        Dim rowSQL As String = ""
        ' Smesh is cleared only while the form is visible; otherwise its current value is kept for
        ' the drawing routines.
        If Me.Visible = True Then
            Smesh = 0
        End If
        ' Any exception from closing the menu form is swallowed, so the handler continues whether
        ' or not that form was open.
        Try
            Кабель_меню.Close()
        Catch ex As Exception
        End Try
        RISMP = 0.0
        Dim stanok As Integer = 0
        ' stanok is checked right after FunCAD; if it comes back as 1, the handler exits before
        ' any validation or drawing.
        Call FunCAD(stanok, AcadApp, Activdoc)
        If stanok = 1 Then
            Exit Sub
        End If
        ' The line name is required in every mode; in modes 1 and 2 it also becomes the layer name
        ' of the drawn entity.
        If TextBox1.Text = "" Then
            MsgBox("Заполните ИМЯ линии/трассы!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        ' These checks run only in mode 0. Each ticked option needs a distance, and only an empty
        ' box or the exact text "0" counts as missing, so "0.0" or non-numeric text passes.
        If ComboBox12.SelectedIndex = 0 Then
            Try
                If CheckBox1.Checked = True And (TextBox4.Text = "" Or TextBox4.Text = "0") Then
                    MsgBox("Заполните расстояние между линиями!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If CheckBox3.Checked = True And (TextBox5.Text = "" Or TextBox5.Text = "0") Then
                    MsgBox("Заполните расстояние между линиями!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If CheckBox4.Checked = True And (TextBox7.Text = "" Or TextBox7.Text = "0") Then
                    MsgBox("Заполните расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If CheckBox5.Checked = True And (TextBox6.Text = "" Or TextBox6.Text = "0") Then
                    MsgBox("Заполните расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If CheckBox6.Checked = True And (TextBox8.Text = "" Or TextBox8.Text = "0") Then
                    MsgBox("Заполни расстояние между КЛ и ВОЛС!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If CheckBox7.Checked = True And (TextBox11.Text = "" Or TextBox11.Text = "0") Then
                    MsgBox("Установите максимальную длину участка КЛ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

            Catch ex As Exception
            End Try
            ' A radius is demanded whenever ComboBox1 is not on its first entry.
            Try
                If ComboBox1.SelectedIndex <> 0 And (TextBox9.Text = "" Or TextBox9.Text = "0") Then
                    MsgBox("Установите радиус КЛ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        Call FunActiv()
        ' OSNAPZ is raised to 1 only when it reads as 0; any failure reading or writing the
        ' variable is ignored.
        Try
            Dim valOS = Activdoc.GetVariable("OSNAPZ")
            If (valOS = CShort(0)) Then
                Activdoc.SetVariable("OSNAPZ", CShort(1))
            End If

        Catch ex As Exception

        End Try

        ' The form is hidden so points can be picked in the CAD window; it is shown again at AA
        ' only when a is 1 and VIDpostr is 0.
        Me.Hide()
        If ComboBox12.SelectedIndex = 0 Then
            Try
                ' Cancelling this pick makes GetPoint throw; a becomes 1 and control jumps to AA,
                ' so the menu form is not shown and the main form may reappear.
                TN = Activdoc.Utility.GetPoint(, "Укажите начальную точку КЛ")
                ' Z is forced to 0 so the line is drawn in the XY plane.
                TN(2) = 0.0
            Catch ex As Exception
                a = 1
                GoTo AA
            End Try
            RIS = 0.0
            Call RISOVANIE(Activdoc, TN, UGOL, rowSQL, starBlock)

            Кабель_меню.Show()
            Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
        End If
        If ComboBox12.SelectedIndex = 1 Then

            ' Empty boxes get defaults, so the extended-data value built from them is at least
            ' "1*0".
            Try
                If TextBox52.Text = "" Then
                    TextBox52.Text = "1"
                End If
                If TextBox53.Text = "" Then
                    TextBox53.Text = "0"
                End If
            Catch ex As Exception

            End Try
            ' xdName joins ComboBox4's text with column 1 of each grid row, e.g. "X" with rows "A"
            ' and "B" gives "X#A*^B*"; with no rows it is "X#", and it stays "0" if reading the
            ' grid fails.
            Dim xdName As String = "0"
            Try
                If DataGridView1.RowCount > 0 Then
                    Dim lst As String = ""
                    For i = 0 To DataGridView1.RowCount - 1
                        If i = 0 Then

                            lst = DataGridView1.Item(1, i).Value & "*"
                        Else
                            lst = lst & "^" & DataGridView1.Item(1, i).Value & "*"
                        End If
                    Next
                    xdName = ComboBox4.Text & "#" & lst
                Else
                    xdName = ComboBox4.Text & "#"

                End If

            Catch ex As Exception

            End Try
            Try
                ' a is set before any pick, so every exit from this block, including a cancelled
                ' first pick, reaches AA with a equal to 1.
                a = 1
                ' The buffer holds 50001 values, two per vertex; writing past it throws, which
                ' ends the point loop like a cancel.
                Dim Vertices(0 To 50000) As Double
                Dim pline = Nothing
                Dim kolKoord As Integer = 0
                Dim TNN(0 To 2) As Double
                Dim TNN1(0 To 2) As Double
                ' If this first pick is cancelled, the exception goes to the outer Catch, skipping
                ' starBlock and the menu form.
                TNN = Activdoc.Utility.GetPoint(, "Укажите начальную точку КЛ")
                TNN(2) = 0.0
                Vertices(0) = TNN(0)
                Vertices(1) = TNN(1)
                kolKoord = kolKoord + 2
                Try
                    ' The loop has no normal exit; it ends only when GetPoint throws because the
                    ' user ends or cancels picking.
                    Do While (True)

                        TNN1 = Activdoc.Utility.GetPoint(TNN, "Укажите следующую точку")
                        TNN1(2) = 0.0
                        ' The polyline is created on the second point from the first four values;
                        ' every later point replaces its whole coordinate list, e.g. after three
                        ' points kolKoord is 6 and the list has indices 0 to 5.
                        If kolKoord = 2 Then
                            Vertices(2) = TNN1(0)
                            Vertices(3) = TNN1(1)
                            kolKoord = kolKoord + 2
                            ' ReDim Preserve allocates a new, shorter array for RR1, so Vertices
                            ' keeps its full length for later points.
                            Dim RR1 = Vertices
                            ReDim Preserve RR1(0 To kolKoord - 1)
                            pline = Activdoc.ModelSpace.AddLightweightPolyline(RR1)
                            ' Setting the layer fails when the layer does not exist; the Catch
                            ' creates it with a Continuous linetype, copies lineweight and colour
                            ' from "Кабель_КЛ" when that layer exists, and retries.
                            Try
                                pline.Layer = TextBox1.Text

                            Catch ex As Exception
                                Try
                                    Dim loop_1
                                    Dim Layers2 = Activdoc.Layers
                                    Dim Layer_ = Activdoc.Layers.Add(TextBox1.Text)

                                    Try
                                        For loop_1 = 0 To Layers2.count - 1

                                            If Layers2(loop_1).Name = _
                                            "Кабель_КЛ" Then

                                                Layer_.Linetype = _
                                                "Continuous"

                                                Layer_.Lineweight = _
                                                Layers2(loop_1).Lineweight

                                                Layer_.TrueColor = _
                                                Layers2(loop_1).Truecolor
                                                Exit For

                                            End If
                                        Next
                                    Catch ex2 As Exception
                                    End Try

                                    pline.Layer = TextBox1.Text
                                Catch ex1 As Exception
                                End Try
                            End Try


                        Else
                            Vertices(kolKoord) = TNN1(0)
                            Vertices(kolKoord + 1) = TNN1(1)
                            kolKoord = kolKoord + 2
                            Dim Vertices_2 = Vertices
                            ReDim Preserve Vertices_2(0 To kolKoord - 1)

                            pline.Coordinates = Vertices_2

                        End If
                        ' The next pick rubber-bands from the point just placed.
                        TNN = TNN1
                    Loop

                Catch ex As Exception

                End Try
                ' kolKoord reaches 4 only after a second point, which is also when pline was created.
                If kolKoord >= 4 Then
                    ' The entity gets eight extended-data entries: code 1001 for the "KVL_proekt"
                    ' name, then seven 1000 strings. Slot 2 holds TextBox52*TextBox53 and slot 4
                    ' holds xdName; the rest are "0". A failure leaves the entity untagged.
                    Try

                        Dim xdb(0 To 7) As Short
                        Dim xdt(0 To 7) As Object
                        xdb(0) = 1001
                        xdb(1) = 1000
                        xdb(2) = 1000
                        xdb(3) = 1000
                        xdb(4) = 1000
                        xdb(5) = 1000
                        xdb(6) = 1000
                        xdb(7) = 1000
                        xdt(0) = "KVL_proekt"
                        xdt(1) = "0"
                        xdt(2) = TextBox52.Text & "*" & TextBox53.Text
                        xdt(3) = "0"
                        xdt(4) = xdName
                        xdt(5) = "0"
                        xdt(6) = "0"
                        xdt(7) = "0"
                        pline.SetXData(xdb, xdt)
                        pline.Update()
                    Catch ex As Exception
                    End Try
                End If

                ' If only one point was picked, pline is still Nothing and that is what starBlock
                ' receives.
                starBlock = pline
                Кабель_меню.Show()
                Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            Catch ex As Exception

            End Try

        End If
        If ComboBox12.SelectedIndex = 2 Then
            Try
                ' The current style name is saved before the list is cleared, so it can be
                ' selected again if it is still offered.
                Dim Ltp As String = ComboBox13.Text
                ComboBox13.Items.Clear()
                Dim Dict = Nothing
                ' AutoCAD styles are read by name from the ACAD_MLINESTYLE dictionary.
                If progIDstr = "AutoCAD.Application" Then
                    Dict = Activdoc.Dictionaries.Item("ACAD_MLINESTYLE")
                    For i = 0 To Dict.Count - 1

                        ComboBox13.Items.Add(Dict.GetName(Dict.Item(i)))
                    Next
                End If

                If progIDstr = "NanoCAD.Application" Then

                    For ii = 0 To Activdoc.Dictionaries.Count - 1
                        ' For NanoCAD only the dictionary at position 9 is read, and its items
                        ' supply the style names.
                        If ii = 9 Then
                            Dict = Activdoc.Dictionaries.Item(ii)
                            For i = 0 To Dict.Count - 1
                                ComboBox13.Items.Add(Dict.Item(i).Name)

                            Next
                        End If
                    Next

                End If
                ' A style still in the list is made current through CMLSTYLE with scale 1 and
                ' justification 1; NanoCAD also needs AcadApp.Update. Otherwise the box shows the
                ' current CMLSTYLE.
                If ComboBox13.Items.Contains(Ltp) = True Then
                    ComboBox13.Text = Ltp
                    Dim Ltype = Activdoc.GetVariable("CMLSTYLE")
                    If Ltp <> Ltype Then
                        If progIDstr = "AutoCAD.Application" Then
                            Activdoc.SetVariable("CMLSCALE", 1)
                            Activdoc.SetVariable("CMLJUST", 1)
                            Activdoc.SetVariable("CMLSTYLE", Ltp)
                        End If
                        If progIDstr = "NanoCAD.Application" Then
                            Activdoc.SetVariable("CMLSCALE", 1)
                            Activdoc.SetVariable("CMLJUST", 1)
                            Activdoc.SetVariable("CMLSTYLE", Ltp)
                            AcadApp.Update()

                        End If

                    End If
                Else
                    Dim Ltype = Activdoc.GetVariable("CMLSTYLE")
                    ComboBox13.Text = Ltype
                End If

            Catch ex As Exception

            End Try

            ' Same defaults as mode 1, so slot 2 of the extended data is never built from empty
            ' text.
            Try
                If TextBox52.Text = "" Then
                    TextBox52.Text = "1"
                End If
                If TextBox53.Text = "" Then
                    TextBox53.Text = "0"
                End If
            Catch ex As Exception

            End Try
            ' Built the same way as in mode 1 and stored in extended-data slot 4 of the multiline.
            Dim xdName As String = "0"
            Try
                If DataGridView1.RowCount > 0 Then
                    Dim lst As String = ""
                    For i = 0 To DataGridView1.RowCount - 1
                        If i = 0 Then

                            lst = DataGridView1.Item(1, i).Value & "*"
                        Else
                            lst = lst & "^" & DataGridView1.Item(1, i).Value & "*"
                        End If
                    Next
                    xdName = ComboBox4.Text & "#" & lst
                Else
                    xdName = ComboBox4.Text & "#"

                End If

            Catch ex As Exception

            End Try
            Try

                a = 1
                ' Multiline vertices take three values each, with Z held at 0, so the buffer fits
                ' 16667 vertices.
                Dim Vertices(0 To 50000) As Double
                Dim pline = Nothing
                Dim kolKoord As Integer = 0
                Dim TNN(0 To 2) As Double
                Dim TNN1(0 To 2) As Double
                TNN = Activdoc.Utility.GetPoint(, "Укажите начальную точку КЛ")
                TNN(2) = 0.0
                Vertices(0) = TNN(0)
                Vertices(1) = TNN(1)
                Vertices(2) = 0.0
                kolKoord = kolKoord + 3
                Try
                    Do While (True)

                        TNN1 = Activdoc.Utility.GetPoint(TNN, "Укажите следующую точку")
                        TNN1(2) = 0.0
                        ' The multiline is created from the first two points, once kolKoord
                        ' reaches 6; later points replace its coordinates and call Update so the
                        ' display refreshes.
                        If kolKoord = 3 Then
                            Vertices(3) = TNN1(0)
                            Vertices(4) = TNN1(1)
                            Vertices(5) = TNN1(2)
                            kolKoord = kolKoord + 3
                            Dim RR1 = Vertices
                            ReDim Preserve RR1(0 To kolKoord - 1)
                            pline = Activdoc.ModelSpace.AddMLine(RR1)
                            Try
                                ' A missing layer is created and styled from "Кабель_КЛ" exactly
                                ' as in mode 1.
                                pline.Layer = TextBox1.Text

                            Catch ex As Exception
                                Try
                                    Dim loop_1
                                    Dim Layers2 = Activdoc.Layers
                                    Dim Layer_ = Activdoc.Layers.Add(TextBox1.Text)

                                    Try
                                        For loop_1 = 0 To Layers2.count - 1

                                            If Layers2(loop_1).Name = _
                                            "Кабель_КЛ" Then

                                                Layer_.Linetype = _
                                                "Continuous"

                                                Layer_.Lineweight = _
                                                Layers2(loop_1).Lineweight

                                                Layer_.TrueColor = _
                                                Layers2(loop_1).Truecolor
                                                Exit For

                                            End If
                                        Next
                                    Catch ex2 As Exception
                                    End Try
                                    pline.Layer = TextBox1.Text
                                Catch ex1 As Exception
                                End Try
                            End Try


                        Else
                            Vertices(kolKoord) = TNN1(0)
                            Vertices(kolKoord + 1) = TNN1(1)
                            Vertices(kolKoord + 2) = TNN1(2)
                            kolKoord = kolKoord + 3
                            Dim Vertices_2 = Vertices
                            ReDim Preserve Vertices_2(0 To kolKoord - 1)
                            pline.Coordinates = Vertices_2
                            pline.Update()
                        End If
                        TNN = TNN1
                    Loop


                Catch ex As Exception

                End Try
                ' With a stride of 3, kolKoord goes 3 and then 6, so this holds once the multiline
                ' exists.
                If kolKoord >= 4 Then
                    ' Same eight-entry tag as in mode 1, applied to the multiline.
                    Try

                        Dim xdb(0 To 7) As Short
                        Dim xdt(0 To 7) As Object
                        xdb(0) = 1001
                        xdb(1) = 1000
                        xdb(2) = 1000
                        xdb(3) = 1000
                        xdb(4) = 1000
                        xdb(5) = 1000
                        xdb(6) = 1000
                        xdb(7) = 1000
                        xdt(0) = "KVL_proekt"
                        xdt(1) = "0"
                        xdt(2) = TextBox52.Text & "*" & TextBox53.Text
                        xdt(3) = "0"
                        xdt(4) = xdName
                        xdt(5) = "0"
                        xdt(6) = "0"
                        xdt(7) = "0"
                        pline.SetXData(xdb, xdt)
                        pline.Update()
                    Catch ex As Exception
                    End Try
                End If

                ' As in mode 1, starBlock is Nothing when only one point was picked.
                starBlock = pline
                Кабель_меню.Show()
                Кабель_меню.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            Catch ex As Exception

            End Try
        End If
AA:
        ' a stays 0 after a successful mode-0 start point and when ComboBox12 matches no mode, so
        ' the form then stays hidden; modes 1 and 2 and a cancelled mode-0 pick bring it back when
        ' VIDpostr is 0.
        If a = 1 And VIDpostr = 0 Then
            Me.Show()
        End If

    End Sub

End Class
