' Draws a route point by point in a running AutoCAD, NanoCAD or BricsCAD document from the rows of
' DataGridView1. Column 3 of each row holds the point as an X, Y, Z array and column 1 holds an
' optional pole brand. The toolbar handler checks the grid, the CAD connection and the project
' settings held on Form1, and syncs scale and coefficient with the drawing's custom properties. It
' then codes each point by whether it has a brand and, for inner points, by the turn angle, and
' calls Form1's drawing routine once per row through Form1's shared fields TN, VIDOP1, VIDOP2 and
' UGOL, while Form4 shows progress and a cancel window runs on its own thread. The two grid
' handlers turn typed «X;Y» text into the point array and show it back.
Partial Class Чужая_трасса
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each failed check before the form is hidden shows a message and leaves with Exit Sub, so
    ''' those exits skip the cleanup at the end; a check whose own code throws is ignored and the
    ''' run goes on.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click

        Try
            Dim knopki As MsgBoxStyle
            Dim Mystr1, zagolovok As String
            Dim Response As MsgBoxResult
            Dim tn As Object
            ' tochkaZoom is only the far corner of the fixed 10 × 10 zoom window set before
            ' drawing starts.
            Dim tochkaZoom(0 To 2) As Double
            Dim PTN(0 To 2) As Double
            Dim PTConec(0 To 2) As Double
            ' PtAvar holds the last route point on the last row and again after the loop, where it
            ' becomes a zoom corner.
            Dim PtAvar(0 To 2) As Double
            Dim UG As Double
            ' MasMassivOpor and Mameroper are only passed to the AutoCAD and NanoCAD drawing
            ' routines; the BricsCAD routine takes neither.
            Dim MasMassivOpor(100, 5) As Object
            Dim Mameroper As Integer
            ' MasTN holds one code per grid row, indexed by row (0 to 5000): 0, 1 and 2 come from
            ' the turn angle, 3 marks an end point without a project brand, and 4 marks a point
            ' with one. Code 5 never goes into this array; it is only passed for the point beyond
            ' the route's end.
            Dim MasTN(0 To 5000) As Integer
            ' ugolPrevyshen becomes 1 when any turn exceeds its allowed limit, and is checked once
            ' after the angle pass.
            Dim ugolPrevyshen As Integer
            '*ПРОВЕРКИ 1
            Try


                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Трасса не определена...!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If

                If DataGridView1.Visible = False Then
                    MsgBox("Нажмите применить!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' A failed CreateObject is reported as that CAD not running. A ProgID matching none of
            ' the three branches leaves AcadApp as it already was.
            If Form1.progIDstr = "AutoCAD.Application" Then

                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try

                Try
                    ' A CAD that is not quiescent is taken to be busy, and the run stops. If the
                    ' state query itself throws, that error is ignored. NanoCAD is asked through
                    ' GetState instead of GetAcadState.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If

            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try

                Try
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If

            If Form1.progIDstr = "BricscadApp.AcadApplication" Then

                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End Try

                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If


            Try
                ' If the active document cannot be fetched or activated, the run stops with the
                ' message that the file was closed.
                Activdoc = AcadApp.ActiveDocument : Activdoc.Activate()

            Catch ex As Exception
                MsgBox("Файл был закрыт!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try

            ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are filled from the drawing, and
            ' is set back to 0 once both are done.
            Form1.MASHMOZHNO = 1
            Try
                Dim Scal1 As String = ""
                ' The scale text is read from the drawing's custom property. If the read throws,
                ' the catch stores the form's current scale text under that key instead, so a
                ' later run finds it.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", Scal1)
                Form1.ComboBox14.Text = Scal1
                ' Index to MASHTAB: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2, so a text matching the
                ' third item gives 2.0. Any other index leaves MASHTAB unchanged.
                If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10.0#
                If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5.0#
                If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2.0#
                If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1.0#
                If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5#
                If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2#
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try

            Try
                Dim Scal1 As String = ""
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", Scal1)
                ' The drawing keeps the coefficient with a decimal point and the form shows it
                ' with a comma, so "1.5" becomes "1,5". The catch writes the form's value back the
                ' other way.
                Form1.TextBox16.Text = Scal1.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try
            Form1.MASHMOZHNO = 0
            Mystr1 = "Построить трассу ВЛ???"
            knopki = vbYesNoCancel
            zagolovok = "Сообщение"
            response = MsgBox(Mystr1, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
            ' Only Yes goes on.
            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then Exit Sub

            ' Only index 0 of ComboBox7 lets the run continue.
            If Form1.ComboBox7.SelectedIndex <> 0 Then
                MsgBox("Уберите ограничения длины пролёта!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If


            Try
                If Form1.ComboBox2.SelectedIndex = 0 Or Form1.ComboBox2.SelectedIndex = 1 Then
                    ' The text is converted to a number for this comparison, and text that is not
                    ' a number throws into the catch with its own message. The check applies only
                    ' for ComboBox2 indices 0 and 1.
                    If Form1.TextBox12.Text < 0.3 Then
                        MsgBox("Размеры опоры д.б. не менее 0,3м!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                MsgBox("Установите корректные размеры опоры!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try


            If Form1.ComboBox1.Text = "" Then
                MsgBox("Выберите ТИПОВОЙ ПРОЕКТ!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End If

            Try
                If Form1.МаркаОпоры.Items.Count = 0 Then
                    MsgBox("В проекте не заполнены ОПОРЫ!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If

                ' Rows 0 and 2 supply the turn limits used below, and row 3's name is used for the
                ' pole drawn past the route's end, so all three need a name. Errors here are
                ' ignored.
                If Form1.MassivOpor(0, 0) = "" Or Form1.MassivOpor(2, 0) = "" Or Form1.MassivOpor(3, 0) = "" Then
                    MsgBox("В проекте не заполнены основные ОПОРЫ!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            Form1.DataGridView2.CurrentCell = Nothing
            For p = 0 To Form1.DataGridView2.Rows.Count - 1
                ' Only the first empty cable brand asks. Yes continues without checking the other
                ' rows, and any other answer stops the run.
                If Form1.DataGridView2.Item(0, p).Value = "" Then

                    Mystr1 = "Отсутствует марка кабеля, продолжить???"
                    response = MsgBox(Mystr1, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
                    If response = vbYes Then
                    Else
                        Exit Sub
                    End If
                    Exit For
                End If
            Next
            Try
                ' Errors from VINOSKA100 are ignored, and the run continues.
                Form1.VINOSKA100(Form1.DataGridView2, Form1.ComboBox1)
            Catch ex As Exception

            End Try
            Try
                For i = 0 To DataGridView1.RowCount - 1
                    ' An empty or missing number in column 0 of any row stops the run.
                    If DataGridView1.Item(0, i).Value = "" Or DataGridView1.Item(0, i).Value = Nothing Then
                        MsgBox("Пронумеруйте опоры!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                Dim VRMAR As Integer = 0
                ' Each row's brand in column 1 is looked up in MassivOpor column 0. On a match,
                ' column 1's Tag gets the brand and column 0's Tag gets that project row's column
                ' 5, which is the turn limit later checked for branded points. For example, a
                ' brand found in row 7 tags column 0 with MassivOpor(7, 5). An empty or unmatched
                ' brand leaves column 1's Tag "", and that point is then handled as having no
                ' brand.
                For i = 0 To DataGridView1.RowCount - 1
                    Mystr1 = Me.DataGridView1.Item(1, i).Value
                    DataGridView1.Item(1, i).Tag = ""
                    If Mystr1 <> "" Then


                        Dim typeFound As Integer = 0
                        ' The search covers rows 0 to 200 and stops at the first row with an empty
                        ' name, so a brand listed after such a row is never found.
                        For r = 0 To 200
                            If Form1.MassivOpor(r, 0) = Mystr1 Then
                                typeFound = 1
                                DataGridView1.Item(1, i).Tag = Mystr1
                                DataGridView1.Item(0, i).Tag = Form1.MassivOpor(r, 5)
                                Exit For
                            End If
                            If Form1.MassivOpor(r, 0) = "" Or Form1.MassivOpor(r, 0) = Nothing Then
                                Exit For
                            End If
                        Next

                        ' Any unmatched brand sets VRMAR, so after the loop the user is asked once
                        ' for all rows.
                        If typeFound = 0 Then
                            VRMAR = 1
                        End If

                    End If
                Next
                If VRMAR = 1 Then
                    Mystr1 = "В таблице есть марки опор, не соответствующие проекту, продолжить???"
                    response = MsgBox(Mystr1, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
                    If response = vbYes Then
                    Else
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                Dim osnapZ = Activdoc.GetVariable("OSNAPZ")
                ' OSNAPZ is switched from 0 to 1 and stays so after the run; with 1, object snaps
                ' take the current elevation instead of the snapped object's Z.
                If osnapZ = 0S Then
                    Activdoc.SetVariable("OSNAPZ", 1S)

                End If
            Catch ex As Exception

            End Try

            Try
                Dim FIELDEVAL = Activdoc.GetVariable("FIELDEVAL")
                ' 31 sets all five FIELDEVAL update bits (1+2+4+8+16); the variable also stays
                ' changed after the run.
                If FIELDEVAL <> 31S Then

                    Activdoc.SetVariable("FIELDEVAL", 31S)
                End If
            Catch ex As Exception

            End Try

            tn = New Object
            Mystr1 = ""
            Mameroper = 0
            ugolPrevyshen = 0

            ' For each row r from 1 on, UG is the direction of the segment from row r-1 to row r.
            ' From row 2 on, the turn at row r-1 is the change from the previous direction UG1 to
            ' UG, and its code goes into MasTN(r-1). An error outside the inner Try ends this
            ' whole pass silently.
            Try

                ' УГОЛ ПОВОРОТА ТРАССЫ В РЕВЕРСНОМ СОСТОЯНИИ!!!!!

                Dim MasPTN As Double()
                ' MasPTN2 is an array of its own that holds the previous point's X and Y, so
                ' MasPTN can simply point at each row's stored array.
                ReDim MasPTN(2)
                Dim MasPTN2 As Double()
                ReDim MasPTN2(2)
                ' AngleFromXAxis returns radians from 0 up to 2π, so 1000 can never be a real
                ' direction; it marks that no earlier segment exists yet.
                Dim UG1 As Double = 1000.0#
                For r = 0 To DataGridView1.RowCount - 1
                    ' Column 3 holds the Double() built by DataGridView1_CellValueChanged.
                    MasPTN = DataGridView1.Item(3, r).Value

                    Try
                        ' The first point's code depends only on whether it has a project brand.
                        If r = 0 Then
                            If DataGridView1.Item(1, r).Tag = "" Then
                                MasTN(0) = 3
                            Else
                                MasTN(0) = 4
                            End If

                        Else
                            ' The direction is measured in radians from the X axis, from the
                            ' previous point to the current one.
                            UG = Activdoc.Utility.AngleFromXAxis(MasPTN2, MasPTN)

                            ' At r = 1 nothing is graded; UG is only kept as UG1 for the next row.
                            If UG1 <> 1000.0# Then

                                ' The brand tested is that of point r-1, the point where the two
                                ' segments meet.
                                If DataGridView1.Item(1, r - 1).Tag = "" Then

                                    ' This test selects the cases where the plain difference |UG -
                                    ' UG1| is the turn. For example, UG1 = 30° and UG = 50° meet
                                    ' «UG1 ≤ 180 and UG ≤ 90», which gives a 20° turn.
                                    If UG1 / Math.PI * 180.0# >= 90.0# And UG / Math.PI * 180.0# > 180.0# And UG / Math.PI * 180.0# <= 270.0# Or UG1 / Math.PI * 180.0# <= 270.0# And UG / Math.PI * 180.0# <= 180.0# And UG / Math.PI * 180.0# >= 90.0# Or UG1 / Math.PI * 180.0# <= 180.0# And UG / Math.PI * 180.0# <= 90.0# Or UG1 / Math.PI * 180.0# >= 180.0# And UG / Math.PI * 180.0# >= 180.0# Or UG1 / Math.PI * 180.0# <= 90.0# And UG / Math.PI * 180.0# <= 270.0# And
                                    UG / Math.PI * 180.0# > 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Or UG1 / Math.PI * 180.0# > 270.0# And UG / Math.PI * 180.0# >= 90.0# And UG / Math.PI * 180.0# < 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Or UG1 / Math.PI * 180.0# > 180.0# And UG / Math.PI * 180.0# < 90.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Or UG1 / Math.PI * 180.0# < 180.0# And UG / Math.PI * 180.0# > 270.0# And
                                     Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Then
                                        ' Column 5 of MassivOpor rows 0 to 2 holds upper turn
                                        ' limits in degrees for codes 0, 1 and 2. Example with
                                        ' limits 10, 30 and 60: a 20° turn gives 1, 45° gives 2,
                                        ' and 75° gives 2 and sets ugolPrevyshen. A row 1 limit of "-1" skips
                                        ' code 1, so any turn above row 0's limit up to row 2's
                                        ' limit gets 2.
                                        If Math.Abs(UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(0, 5)) Then
                                            ' If none of the three angle tests matches, MasTN(r-1)
                                            ' keeps its earlier value, which starts at 0.
                                            MasTN(r - 1) = 0
                                        End If

                                        If Form1.MassivOpor(1, 5) <> "" Then
                                            If Math.Abs(UG - UG1) / Math.PI * 180.0# > CDbl(Form1.MassivOpor(0, 5)) And Math.Abs(UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(1, 5)) And Form1.MassivOpor(1, 5) <> "-1" Then
                                                MasTN(r - 1) = 1
                                            End If
                                        End If


                                        ' Within the limits, code 2 is set only when MassivOpor(2,
                                        ' 3) is "1", "2" or "3"; the three tests differ in nothing
                                        ' else. Above row 2's limit, code 2 is set whatever column
                                        ' 3 holds.
                                        If Math.Abs(UG - UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "2" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(UG - UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "1" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(UG - UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "3" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(UG - UG1) / Math.PI * 180.0# > CDbl(Form1.MassivOpor(2, 5)) Then
                                            MasTN(r - 1) = 2
                                            ugolPrevyshen = 1

                                        End If
                                    End If
                                    ' These are the cases where the direction crosses 0°
                                    ' counter-clockwise; 6.283185307179586 is 2π. For example, UG1
                                    ' = 350° and UG = 10° differ by 340°, so the turn is taken as
                                    ' 360 + 10 − 350 = 20° and graded with the same limits.
                                    If UG1 / Math.PI * 180.0# > 180.0# And UG / Math.PI * 180.0# < 90.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Or UG1 / Math.PI * 180.0# > 270.0# And UG / Math.PI * 180.0# >= 90.0# And UG / Math.PI * 180.0# < 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Then


                                        If Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(0, 5)) Then
                                            MasTN(r - 1) = 0
                                        End If

                                        If Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# > CDbl(Form1.MassivOpor(0, 5)) And Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(1, 5)) And Form1.MassivOpor(1, 5) <> "-1" Then
                                            MasTN(r - 1) = 1
                                        End If

                                        If Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "2" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "1" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "3" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# > CDbl(Form1.MassivOpor(2, 5)) Then
                                            MasTN(r - 1) = 2
                                            ugolPrevyshen = 1
                                        End If
                                    End If
                                    ' This is the mirror case, crossing 0° clockwise. For example,
                                    ' UG1 = 10° and UG = 350° give 360 − 350 + 10 = 20°.
                                    If UG1 / Math.PI * 180.0# < 180.0# And UG / Math.PI * 180.0# > 270.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Or UG1 / Math.PI * 180.0# <= 90.0# And UG / Math.PI * 180.0# <= 270.0# And UG / Math.PI * 180.0# > 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Then
                                        If Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(0, 5)) Then
                                            MasTN(r - 1) = 0
                                        End If
                                        If Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# > CDbl(Form1.MassivOpor(0, 5)) And Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(1, 5)) And Form1.MassivOpor(1, 5) <> "-1" Then
                                            MasTN(r - 1) = 1
                                        End If
                                        If Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "2" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "1" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# > CDbl(If(Form1.MassivOpor(1, 5) = "-1", Form1.MassivOpor(0, 5), Form1.MassivOpor(1, 5))) And Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# <= CDbl(Form1.MassivOpor(2, 5)) And Form1.MassivOpor(2, 3) = "3" Then
                                            MasTN(r - 1) = 2
                                        End If
                                        If Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# > CDbl(Form1.MassivOpor(2, 5)) Then
                                            MasTN(r - 1) = 2
                                            ugolPrevyshen = 1
                                        End If
                                    End If
                                Else
                                    ' With a project brand the point keeps code 4 whatever the
                                    ' turn. The turn is only compared with the limit held in the
                                    ' column-0 Tag, and it can raise ugolPrevyshen. A brand with no
                                    ' limit in the project skips that comparison.
                                    MasTN(r - 1) = 4
                                    If UG1 / Math.PI * 180.0# >= 90.0# And UG / Math.PI * 180.0# > 180.0# And UG / Math.PI * 180.0# <= 270.0# Or UG1 / Math.PI * 180.0# <= 270.0# And UG / Math.PI * 180.0# <= 180.0# And UG / Math.PI * 180.0# >= 90.0# Or UG1 / Math.PI * 180.0# <= 180.0# And UG / Math.PI * 180.0# <= 90.0# Or UG1 / Math.PI * 180.0# >= 180.0# And UG / Math.PI * 180.0# >= 180.0# Or UG1 / Math.PI * 180.0# <= 90.0# And UG / Math.PI * 180.0# <= 270.0# And
                                   UG / Math.PI * 180.0# > 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Or UG1 / Math.PI * 180.0# > 270.0# And UG / Math.PI * 180.0# >= 90.0# And UG / Math.PI * 180.0# < 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Or UG1 / Math.PI * 180.0# > 180.0# And UG / Math.PI * 180.0# < 90.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Or UG1 / Math.PI * 180.0# < 180.0# And UG / Math.PI * 180.0# > 270.0# And
                                    Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) < 180.0# Then
                                        ' For example, a limit Tag of "30" and a 40° turn set
                                        ' ugolPrevyshen, while the point keeps code 4.
                                        If DataGridView1.Item(0, r - 1).Tag <> "" AndAlso Math.Abs(UG - UG1) / Math.PI * 180.0# > CDbl(DataGridView1.Item(0, r - 1).Tag) Then
                                            ugolPrevyshen = 1
                                        End If


                                    End If
                                    If UG1 / Math.PI * 180.0# > 180.0# And UG / Math.PI * 180.0# < 90.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Or UG1 / Math.PI * 180.0# > 270.0# And UG / Math.PI * 180.0# >= 90.0# And UG / Math.PI * 180.0# < 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Then
                                        If DataGridView1.Item(0, r - 1).Tag <> "" AndAlso Math.Abs(6.283185307179586 + UG - UG1) / Math.PI * 180.0# > CDbl(DataGridView1.Item(0, r - 1).Tag) Then
                                            ugolPrevyshen = 1
                                        End If


                                    End If
                                    If UG1 / Math.PI * 180.0# < 180.0# And UG / Math.PI * 180.0# > 270.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Or UG1 / Math.PI * 180.0# <= 90.0# And UG / Math.PI * 180.0# <= 270.0# And UG / Math.PI * 180.0# > 180.0# And Math.Abs(UG1 / Math.PI * 180.0# - UG / Math.PI * 180.0#) > 180.0# Then
                                        If DataGridView1.Item(0, r - 1).Tag <> "" AndAlso Math.Abs(6.283185307179586 - UG + UG1) / Math.PI * 180.0# > CDbl(DataGridView1.Item(0, r - 1).Tag) Then
                                            ugolPrevyshen = 1
                                        End If


                                    End If

                                End If
                            End If
                            ' UG1 is updated on every row from 1 on, so each turn compares two
                            ' consecutive segments.
                            UG1 = UG
                        End If
                    Catch ex As InvalidCastException
                        ' A turn limit of the project that is empty or not a number.
                        MsgBox("Установите корректные углы поворота опор в проекте!!!", vbCritical + vbSystemModal, "Ошибка")
                        Exit Sub
                    Catch ex As Exception

                    End Try


                    ' Only X and Y are copied. MasPTN2 keeps its own storage, so the next row's
                    ' assignment to MasPTN does not change it.
                    MasPTN2(0) = MasPTN(0)
                    MasPTN2(1) = MasPTN(1)

                Next

                ' The last point is never a turning point, so it is coded here the same way as the
                ' first.
                If DataGridView1.Item(1, DataGridView1.RowCount - 1).Tag = "" Then
                    MasTN(DataGridView1.RowCount - 1) = 3
                Else
                    MasTN(DataGridView1.RowCount - 1) = 4
                End If

            Catch ex As Exception

            End Try



            ' ugolPrevyshen only warns; drawing still goes on.
            If ugolPrevyshen = 1 Then
                MsgBox("Угол поворота трассы больше допустимого для опоры!!!", vbCritical + vbSystemModal, "Ошибка")
            End If
            ' From here on, every path, including errors caught by the outer Try, reaches the
            ' cleanup that closes Form4 and shows this form again.
            Me.Hide()
            Form4.Show()
            Try

                PTConec(0) = 0.0#
                PTConec(1) = 0.0#
                tochkaZoom(0) = 10.0#
                tochkaZoom(1) = 10.0#

                Activdoc.Application.ZoomWindow(PTConec, tochkaZoom)

            Catch ex As Exception

            End Try
            ' F2 is cleared before the thread starts. While F2 is Nothing, reading F2.Visible
            ' throws and the wait loop just tries again, up to 10,000,001 times.
            F2 = Nothing

            ' ShowCancelWindow runs on an STA thread, as WinForms windows need a single-threaded
            ' apartment. The thread is a background thread, so it does not keep the process alive.
            trd = New Threading.Thread(AddressOf ShowCancelWindow)
            trd.IsBackground = True
            trd.SetApartmentState(System.Threading.ApartmentState.STA)
            trd.Start()

            Try
                ' This busy wait ends as soon as the cancel window is visible. If the window never
                ' appears, the cancel check in the drawing loop throws on every row and is
                ' ignored, so drawing runs to the end without a way to cancel.
                For r = 0 To 10000000
                    Try
                        If F2.Visible = True Then Exit For
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try


            Form4.ProgressBar1.Visible = True


            Form4.ProgressBar1.Minimum = 0
            ' With N rows the bar gets N steps against a maximum of N−1, and PerformStep stops at
            ' Maximum.
            Form4.ProgressBar1.Maximum = DataGridView1.RowCount - 1
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1

            ' This is a backup of all 201 × 23 cells of MassivOpor, filled only when the first
            ' point has a brand.
            Dim MasOpor(0 To 200, 0 To 22) As String
            For i = 0 To DataGridView1.RowCount - 1
                ' The backup is restored as the second row starts, before a cancel can leave the
                ' loop and before the last-row branch reads row 3, or every later pole and command
                ' would see the overwritten row 3.
                If i = 1 Then
                    If DataGridView1.Item(1, 0).Tag <> "" Then
                        For jj = 0 To 200
                            For j = 0 To 22
                                Form1.MassivOpor(jj, j) = MasOpor(jj, j)
                            Next
                        Next
                    End If
                End If
                Form4.ProgressBar1.PerformStep()

                Try
                    ' Once the cancel window is no longer visible, a toast is shown and the loop
                    ' is left; the regen, final zoom and success message after the loop still run.
                    If F2.Visible = False Then
                        Try

                            ' Random.Next with equal bounds returns that bound, so the toast
                            ' always gets 2000 and a height of 100.
                            Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                            toast.Height = rng.Next(100, 100)
                            toast.Show()
                        Catch ex As Exception

                        End Try
                        Exit For
                    End If
                Catch ex As Exception

                End Try

                ' The last row draws the closing pole. Mystr1 takes row 3's name unless the point
                ' has a brand, and the target point lies 10 drawing units past the last point
                ' along the last segment.
                If i = DataGridView1.RowCount - 1 Then
                    'СПУСК 

                    Mystr1 = Form1.MassivOpor(3, 0)


                    Form1.TN = DataGridView1.Item(3, i).Value
                    PTN = DataGridView1.Item(3, i - 1).Value

                    PtAvar = DataGridView1.Item(3, i).Value


                    ' UG is reused here as the last segment's length. For example, a previous
                    ' point (0, 0) and a last point (30, 40) give UG = 50 and PTConec = (30·60/50,
                    ' 40·60/50) = (36, 48), which is 10 units beyond the last point.
                    UG = Math.Sqrt((PTN(0) - PtAvar(0)) * (PTN(0) - PtAvar(0)) + (PTN(1) - PtAvar(1)) * (PTN(1) - PtAvar(1)))

                    PTConec(0) = PTN(0) + (PtAvar(0) - PTN(0)) * (UG + 10.0#) / UG
                    PTConec(1) = PTN(1) + (PtAvar(1) - PTN(1)) * (UG + 10.0#) / UG
                    PTConec(2) = 0.0#
                    Form1.VIDOP1 = CInt(MasTN(i))
                    ' VIDOP2 = 5 marks that extension point in place of a real next point.
                    Form1.VIDOP2 = 5

                Else

                    Form1.TN = DataGridView1.Item(3, i).Value
                    ' Clone keeps the Z reset below from changing the next row's stored point
                    ' array.
                    PTConec = DataGridView1.Item(3, i + 1).Value.Clone

                    PTConec(2) = 0.0#
                    Form1.VIDOP1 = CInt(MasTN(i))
                    Form1.VIDOP2 = CInt(MasTN(i + 1))
                End If
                ' For the first pole, the next point's code is forced to 3 whatever MasTN(1)
                ' holds, and UGOL gets the 1000 marker; this loop never sets UGOL again.
                If i = 0 Then
                    Form1.VIDOP2 = 3
                    Form1.UGOL = 1000.0#
                    ' With a brand on the first point, the brand's project row is copied over row
                    ' 3, so the first pole's drawing finds that brand's data in row 3. For
                    ' example, a brand in row 7 makes row 3 equal to row 7 for this pole only. If
                    ' the brand is not found, row 3 is left unchanged.
                    If DataGridView1.Item(1, i).Tag <> "" Then
                        For jj = 0 To 200
                            For j = 0 To 22
                                MasOpor(jj, j) = Form1.MassivOpor(jj, j)
                            Next
                        Next

                        For jj = 0 To 200
                            If Form1.MassivOpor(jj, 0) = DataGridView1.Item(1, i).Tag Then
                                For j = 0 To 22
                                    Form1.MassivOpor(3, j) = Form1.MassivOpor(jj, j)
                                Next
                                Exit For
                            End If
                        Next

                    End If


                End If

                ' Mystr1 is the point's brand. Without a brand it is "", except on the last row,
                ' which keeps row 3's name.
                If DataGridView1.Item(1, i).Tag <> "" Then

                    Mystr1 = DataGridView1.Item(1, i).Tag
                Else
                    If i <> DataGridView1.RowCount - 1 Then Mystr1 = ""
                End If




                ' Form1's drawing routines are given this form's document through Form1.Activdoc.
                Form1.Activdoc = Activdoc

                ' At most one routine runs per row, chosen by ProgID, so an unknown ProgID draws
                ' nothing.
                If Form1.progIDstr = "AutoCAD.Application" Then

                    Form1.RISOVANIE1(Form1.Activdoc, Form1.TN, Form1.UGOL, Mystr1,
                    Form1.starBlock, PTConec, MasMassivOpor, Mameroper)

                End If

                If Form1.progIDstr = "NanoCAD.Application" Then


                    Form1.RISOVANIE1N(Form1.Activdoc, Form1.TN, Form1.UGOL, Mystr1,
                    Form1.starBlock, PTConec, MasMassivOpor, Mameroper)

                End If

                If Form1.progIDstr = "BricscadApp.AcadApplication" Then

                    Form1.RISOVANIE1B(Form1.Activdoc, Form1.TN, Form1.UGOL, Mystr1,
                    Form1.starBlock, PTConec)
                End If


            Next

            ' The final zoom window spans the first and last route points.
            PTN = DataGridView1.Item(3, 0).Value
            PtAvar = DataGridView1.Item(3, DataGridView1.RowCount - 1).Value


            Try
                ' REGEN is sent only to BricsCAD ("REGEN ") and AutoCAD ("_REGEN"), each followed
                ' by vbCr to run the command. NanoCAD gets no regen, and errors here are ignored.
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim Com1 As String = "REGEN "
                    Activdoc.SendCommand(Com1 + vbCr)
                ElseIf Form1.progIDstr = "AutoCAD.Application" Then
                    Dim Com1 As String = "_REGEN"
                    Activdoc.SendCommand(Com1 + vbCr)
                End If
            Catch ex As Exception

            End Try

            Activdoc.Application.ZoomWindow(PTN, PtAvar)
            Try
                ' This ends the cancel window's thread, and any failure to abort is ignored.
                trd.Abort()
            Catch ex As Exception

            End Try

            Form4.Close()
            MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")

        Catch ex As Exception

        End Try

        ' This cleanup runs after success, cancel or a caught error: the thread and Form4 are
        ' ended again with errors ignored, and the form hidden before drawing is shown.
        Try
            trd.Abort()
        Catch ex As Exception

        End Try
        Try
            Form4.Close()
        Catch ex As Exception

        End Try

        Me.Show()


    End Sub

    ' Column 3 holds the point as the Double() {X, Y, Z} the routine reads: a typed «X;Y» (or «X;Y;Z») becomes it, shown so.
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' Only real rows of column 3 that hold a String are converted. Storing the new Double()
        ' raises this event again, and it stops here because the value is no longer a String.
        If e.ColumnIndex <> 3 OrElse e.RowIndex < 0 OrElse TypeOf DataGridView1(3, e.RowIndex).Value IsNot String Then Exit Sub
        ' Appending ";0;0" ensures at least three parts, so "10;20" gives {10, 20, 0} and
        ' "10;20;5" gives {10, 20, 5}; any further parts are ignored.
        Dim p = (DataGridView1(3, e.RowIndex).Value & ";0;0").Split(";"c)
        DataGridView1(3, e.RowIndex).Value = New Double() {CDbl(p(0)), CDbl(p(1)), CDbl(p(2))}
    End Sub

    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Z is never shown, so the point {10, 20, 5} is displayed as «10;20».
        If e.ColumnIndex = 3 AndAlso TypeOf e.Value Is Double() Then e.Value = CDbl(e.Value(0)) & ";" & CDbl(e.Value(1)) : e.FormattingApplied = True
    End Sub


End Class
