' Refreshes checked, visible rows of the route table in the editor form from the block references
' they point to in the open CAD drawing (AutoCAD, NanoCAD or BricsCAD, chosen by progIDstr).
' Column 0 holds each block's handle. The drawing's attributes and dynamic properties are parsed
' into the other columns, and flag columns 30–39 are rebuilt from a packed string. A second STA
' thread shows the cancel window F2. The main loop polls F2 before each row, and every exit jumps
' to label 111, which aborts that thread and hides the progress bar. Rows whose handle no longer
' resolves are marked black, counted in z1 and deleted once the loop ends.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions


Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton13.Click
        ' koff is 1 for the whole run. The cleanup block after label 111 resets it to 0, and each
        ' GoTo exit lands there.
        koff = 1

        ' q counts rows for the progress bar, z1 counts rows whose block is gone from the drawing,
        ' and l is the row being written.
        Dim q As Integer = 0
        Dim z1 As Integer = 0
        Dim kod01 As String = ""
        Dim l As Integer = 0
        Dim kod02 As String = ""
        Dim med As Double() = New Double(2) {}
        Dim med2 As Double() = New Double(2) {}
        Try

            ' An empty grid has nothing to refresh, so the run stops before any CAD connection is
            ' made.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
            End If

        Catch
        End Try

        ' Each of the three supported programs has the same two steps: get the application object,
        ' then refuse to run while it is busy. A failure of the busy query itself is swallowed, so
        ' only an explicit non-quiescent state blocks the run.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
            End Try
            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
                End If
            Catch ex As Exception
            End Try
        End If

        ' NanoCAD reports its state through GetState, while AutoCAD and BricsCAD use GetAcadState.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)

            Catch
                MsgBox("Не запущен NanoCAD!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
            End Try
            Try
                If AcadApp.GetState().IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
                End If
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(progIDstr)

            Catch
                MsgBox("Не запущен BricsCAD!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
            End Try
            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' If Activate fails, the drawing tied to this editor is treated as closed. The file
            ' name in the message is the form caption with its fixed prefix removed.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", vbSystemModal + vbCritical, "Ошибка")
            GoTo 111
        End Try

        Dim result As MsgBoxResult

        ' The box offers Yes, No and Cancel, and only Yes continues. The other results listed
        ' below all go to cleanup.
        result = MsgBox("Вы уверены, что хотите" & vbCr _
                             & "обновить таблицу??", vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")

        If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then GoTo 111

        ' MASHMOZHNO is 1 only while the scale and coefficient are read back from the drawing's
        ' custom properties, and is set to 0 again right after.
        Form1.MASHMOZHNO = 1
        Try
            Dim st As String = ""

            ' The drawing's stored scale text is put into ComboBox14, and the selected index picks
            ' MASHTAB. For example, index 2 gives 2 and index 4 gives 0.5. If reading fails, the
            ' catch stores the form's current scale text under the key instead.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", st)
            Form1.ComboBox14.Text = st
            If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10
            If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5
            If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2
            If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1
            If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
            If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
        End Try
        Try
            Dim st As String = ""

            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", st)
            ' The coefficient is stored in the drawing with a dot and shown with a comma, so "0.8"
            ' reads back as "0,8". The catch writes it the other way round.
            Form1.TextBox16.Text = st.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try

        Form1.MASHMOZHNO = 0


        Try
            ' Only checked, visible rows are counted, because those are the only rows the main
            ' loop steps the progress bar for.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    q += 1
                End If
            Next
        Catch
        End Try
        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Maximum = q
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Step = 1
        ' F2 is cleared so that the wait below only ends once ShowCancelWindow has shown a new F2.
        F2 = Nothing

        ' The cancel window runs on its own background STA thread so it stays responsive while
        ' this handler blocks the UI thread with COM calls.
        trd = New Thread(New ThreadStart(AddressOf ShowCancelWindow))
        trd.IsBackground = True

        trd.SetApartmentState(ApartmentState.STA)
        trd.Start()


        Try

            ' This busy-wait polls until the new F2 becomes visible, with a limit of ten million
            ' tries. The exceptions thrown while F2 is still Nothing are ignored.
            For i As Integer = 0 To 10000000
                Try
                    If F2.Visible = True Then Exit For
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try

        Try


            Dim obj As Object = Nothing
            Dim objAttribs As Object
            Dim objAttribs_2 As Object
            Dim tm As Object() = New Object(1000) {}
            Dim curindex As Integer = -1
            Dim objDyn As Object = Nothing


            ' Every row is visited, but only checked, visible rows are refreshed. The cancel check
            ' runs first so a closed F2 stops the run between rows.
            For u As Integer = 0 To DataGridView1.Rows.Count - 1
                Try
                    If F2.Visible = False Then
                        Try
                            ' Random.Next with equal bounds returns that bound, so the toast
                            ' always gets 2000 and a height of 100.
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!")
                            toast.Height = rng.Next(100, 100)
                            toast.Show()
                        Catch ex As Exception
                        End Try
                        GoTo 111
                    End If
                Catch
                End Try
                If DataGridView1.Item(1, u).Value = True And DataGridView1.Rows(u).Visible = True Then
                    ToolStripProgressBar1.PerformStep()
                    Try
                        ' Moving CurrentCell scrolls the grid to the row in progress, and the
                        ' white background clears any earlier highlight on column 3.
                        DataGridView1.CurrentCell = DataGridView1.Item(3, u)
                        DataGridView1.Item(3, u).Style.BackColor = Color.White
                    Catch
                    End Try
                    l = u
                    Try
                        ' The busy check is repeated for each row because the CAD program can
                        ' start a command while this loop runs.
                        If progIDstr = "AutoCAD.Application" Then
                            Try
                                If AcadApp.GetAcadState().IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                If AcadApp.GetState().IsQuiescent = False Then
                                    MsgBox("NanoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                If AcadApp.GetAcadState().IsQuiescent = False Then
                                    MsgBox("BricsCAD занят!!!", vbSystemModal + vbCritical, "Ошибка") : GoTo 111
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Column 0 holds the block's handle. If the drawing no longer has it, the
                        ' handle cell turns black, z1 grows, and the row is left for the removal
                        ' pass after the loop.
                        obj = Activdoc.HandleToObject(DataGridView1.Item(0, u).Value)
                    Catch
                        DataGridView1.Item(0, u).Style.BackColor = Color.Black
                        z1 += 1
                        Continue For
                    End Try

                    ' Attribute 1 is the label text with its MText formatting codes. Those codes
                    ' are stripped before the label is split into prefix and number.
                    objAttribs = obj.GetAttributes()
                    objAttribs_2 = obj.GetDynamicBlockProperties()
                    kod01 = objAttribs(1).TextString
                    Try
                        ' Each pass strips one width code, from "\W" through the next ';' (or '}'
                        ' when there is no ';' after it). Example: "\W0.8;Оп.12\Pabc" becomes "Оп.12\Pabc".
                        While (kod01.Contains("\W") = True)
                            Dim pervy As Integer = kod01.IndexOf("\W")
                            Dim vtoroy As Integer
                            If kod01.IndexOf(";", pervy) >= 0 Then
                                vtoroy = kod01.IndexOf(";", pervy)
                            Else
                                vtoroy = kod01.IndexOf("}", pervy)
                            End If
                            ' The width code is removed together with its closing character. If
                            ' neither ';' nor '}' follows it, IndexOf gives -1 and Remove throws;
                            ' the catch then keeps the text as it stands.
                            kod01 = kod01.Remove(pervy, vtoroy - pervy + 1)
                        End While
                    Catch
                    End Try
                    ' Everything from "\P" on is dropped; a label without "\P" is kept whole.
                    ' Example: "Оп.12\Pabc"
                    ' becomes "Оп.12".
                    If kod01.Contains("\P") Then kod01 = kod01.Remove(kod01.IndexOf("\P"), kod01.Length - kod01.IndexOf("\P"))
                    ' "{\L" and "}" are removed as literal text, so a label like "{\LОп.12}"
                    ' becomes "Оп.12".
                    kod01 = kod01.Replace("{\L", "").Replace("}", "")
                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                        ' "%%U" is stripped only for NanoCAD and BricsCAD, so AutoCAD labels keep
                        ' it at this point.
                        kod01 = kod01.Replace("%%U", "")
                    End If

                    Dim nadpis = kod01
                    Dim Rez34 As String()
                    ' This collects each integer or decimal number in the cleaned label, so
                    ' "Оп.12" gives {"12"} and "Оп.12а3" gives {"12", "3"}.
                    Rez34 = (From M As Match In Regex.Matches(nadpis, "[0-9]+(\.[0-9]+)?") Select M.Groups(0).Value).ToArray
                    Try
                        DataGridView1.Item(0, l).Value = obj.Handle
                        DataGridView1.Item(1, l).Value = True
                        ' With exactly one number, column 2 is the label with that number removed,
                        ' so "Оп.12" gives "Оп.". With more numbers, column 2 is everything before
                        ' the first number. A label with no number makes Rez34(0) throw, and the
                        ' catch leaves the rest of the row as it was.
                        If Rez34.Length = 1 Then


                            DataGridView1.Item(2, l).Value = (nadpis.Replace(Rez34(0), ""))
                            DataGridView1.Item(2, l).ToolTipText = "На трассе: " + (nadpis.Replace(Rez34(0), ""))
                        Else
                            DataGridView1.Item(2, l).Value = (nadpis.Substring(0, nadpis.IndexOf(Rez34(0))))
                            DataGridView1.Item(2, l).ToolTipText = "На трассе: " + (nadpis.Substring(0, nadpis.IndexOf(Rez34(0))))
                        End If

                        ' A single number is stored as an integer. With several numbers, column 3
                        ' keeps the text from the first number to the end, so "Оп.12а3" gives
                        ' "12а3".
                        If Rez34.Length = 1 Then
                            DataGridView1.Item(3, l).Value = CInt(Rez34(0))
                            DataGridView1.Item(3, l).ToolTipText = "На трассе: " + Rez34(0)
                            DataGridView1.Item(3, l).Style.BackColor = Color.White
                        Else
                            DataGridView1.Item(3, l).Value = (nadpis.Substring(nadpis.IndexOf(Rez34(0))))
                            DataGridView1.Item(3, l).ToolTipText = "На трассе: " + (nadpis.Substring(nadpis.IndexOf(Rez34(0))))
                            DataGridView1.Item(3, l).Style.BackColor = Color.White
                        End If
                        DataGridView1.Item(4, l).Value = objAttribs(4).TextString
                        DataGridView1.Item(4, l).ToolTipText = "На трассе: " + objAttribs(4).TextString
                        DataGridView1.Item(5, l).Value = obj.Layer
                        DataGridView1.Item(5, l).ToolTipText = "На трассе: " + obj.Layer
                        ' kod02 is not assigned anywhere in this method, so column 6 gets the
                        ' empty string it started with.
                        DataGridView1.Item(6, l).Value = kod02
                        DataGridView1.Item(6, l).ToolTipText = "На трассе: " + kod02

                        ' Attribute 6 goes to column 7 for each of the three programs.
                        If progIDstr = "AutoCAD.Application" Then
                            DataGridView1.Item(7, l).Value = objAttribs(6).TextString
                            DataGridView1.Item(7, l).ToolTipText = "На трассе: " + objAttribs(6).TextString
                        End If
                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                            DataGridView1.Item(7, l).Value = objAttribs(6).TextString
                            DataGridView1.Item(7, l).ToolTipText = "На трассе: " + objAttribs(6).TextString
                        End If

                        DataGridView1.Item(8, l).Value = objAttribs(2).TextString
                        DataGridView1.Item(8, l).ToolTipText = "На трассе: " + objAttribs(2).TextString
                        Dim strIN As String = ""
                        Try
                            ' OBRVIN fills strIN from the attributes and attribute 2. If it fails,
                            ' column 9 gets an empty string.
                            Form1.OBRVIN(objAttribs, objAttribs(2).TextString, strIN)
                        Catch
                        End Try
                        DataGridView1.Item(9, l).Value = strIN
                        DataGridView1.Item(9, l).ToolTipText = "На трассе: " + strIN

                        ' Column 10 is the raw attribute 1 after its first "\P", so "Оп.12\Pabc"
                        ' gives "abc". Without "\P", IndexOf gives -1 and only the first character
                        ' is removed.
                        DataGridView1.Item(10, l).Value = objAttribs(1).TextString.ToString.Remove(0, objAttribs(1).TextString.ToString.IndexOf("\P") + 2)
                        DataGridView1.Item(10, l).ToolTipText = "На трассе: " + objAttribs(1).TextString.ToString.Remove(0, objAttribs(1).TextString.ToString.IndexOf("\P") + 2)
                        ' The insertion point is the route's start, with Z forced to 0.
                        med = obj.InsertionPoint
                        med(2) = 0

                        ' The end point is the start moved by dynamic property 0 (a length) at
                        ' angle property 1 in radians. For example, a start of (100, 200), a
                        ' length of 10 and an angle of 0 give (110, 200).
                        med2(0) = med(0) + objAttribs_2(0).value * Math.Cos(objAttribs_2(1).value)
                        med2(1) = med(1) + objAttribs_2(0).value * Math.Sin(objAttribs_2(1).value)
                        med2(2) = 0

                        DataGridView1.Item(11, l).Value = Format(med(0), "0.0000") & "; " & Format(med(1), "0.0000")
                        DataGridView1.Item(11, l).ToolTipText = "На трассе: " & Format(med(0), "0.0000") & "; " & Format(med(1), "0.0000")
                        DataGridView1.Item(12, l).Value = Format(med2(0), "0.0000") & "; " & Format(med2(1), "0.0000")
                        DataGridView1.Item(12, l).ToolTipText = "На трассе: " & Format(med2(0), "0.0000") & "; " & Format(med2(1), "0.0000")

                        ' For a "Отв. №" prefix, column 13 is left empty, but its tooltip still
                        ' shows attribute 3 from the drawing.
                        If DataGridView1.Item(2, l).Value = "Отв. №" Then
                            DataGridView1.Item(13, l).Value = ""
                            DataGridView1.Item(13, l).ToolTipText = "На трассе: " + objAttribs(3).TextString
                        Else
                            DataGridView1.Item(13, l).Value = objAttribs(3).TextString
                            DataGridView1.Item(13, l).ToolTipText = "На трассе: " + objAttribs(3).TextString
                        End If

                        Try
                            ' Dynamic property 15 is scaled by 1000/MASHTAB. The check multiplies
                            ' by MASHTAB again, so the value is zeroed whenever property × 1000 <
                            ' 300. For example, 0.25 with MASHTAB 2 gives 125, and 125 × 2 = 250,
                            ' so it becomes "0".
                            DataGridView1.Item(14, l).Value = CStr((objAttribs_2(15).value * 1000) / Form1.MASHTAB)
                            If CDbl(DataGridView1.Item(14, l).Value) * Form1.MASHTAB < 300 Then
                                DataGridView1.Item(14, l).Value = "0"
                            End If
                            DataGridView1.Item(15, l).Value = CStr((objAttribs_2(13).value * 1000) / Form1.MASHTAB)
                            If CDbl(DataGridView1.Item(15, l).Value) * Form1.MASHTAB < 300 Then
                                DataGridView1.Item(15, l).Value = "0"
                            End If
                            ' For the new block type, a non-zero column 14 switches to property 52
                            ' when 52 + 0.1 ≥ 2 × property 15. Property 15 is kept only when 54
                            ' also fails that test and column 15 is "0". For example, with 15 =
                            ' 0.5, 52 = 1.0 and 54 = 0.95, both tests pass and column 14 becomes
                            ' 1000/MASHTAB.
                            If NOVIYBlock = 1 Then
                                If DataGridView1.Item(14, l).Value <> "0" Then
                                    If objAttribs_2(52).value + 0.1 >= 2 * objAttribs_2(15).value Then
                                        If objAttribs_2(54).value + 0.1 >= 2 * objAttribs_2(15).value Then
                                            DataGridView1.Item(14, l).Value = CStr((objAttribs_2(52).value * 1000) / Form1.MASHTAB)
                                        Else
                                            If DataGridView1.Item(15, l).Value = "0" Then
                                                DataGridView1.Item(14, l).Value = CStr((objAttribs_2(15).value * 1000) / Form1.MASHTAB)
                                            Else
                                                DataGridView1.Item(14, l).Value = CStr((objAttribs_2(52).value * 1000) / Form1.MASHTAB)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            DataGridView1.Item(14, l).ToolTipText = "На трассе: " + DataGridView1.Item(14, l).Value
                            DataGridView1.Item(15, l).ToolTipText = "На трассе: " + DataGridView1.Item(15, l).Value
                        Catch
                        End Try


                        ' The value shown is property 0 divided by MASHTAB, with one decimal. The
                        ' tooltip shows the unscaled drawing value, so 25 with MASHTAB 5 appears
                        ' as 5.0 against 25.0.
                        DataGridView1.Item(16, l).Value = Format(CDbl(objAttribs_2(0).value) / Form1.MASHTAB, "0.0")
                        DataGridView1.Item(16, l).ToolTipText = "На трассе: " + Format(objAttribs_2(0).value, "0.0")

                        DataGridView1.Item(17, l).ToolTipText = "Открыть"

                        Try
                            ' The cell Tags carry attributes 17 and 16 for the coordinate and size
                            ' columns. If the block has fewer attributes, the Tags are left
                            ' unchanged.
                            DataGridView1.Item(11, l).Tag = objAttribs(17).TextString
                            DataGridView1.Item(12, l).Tag = objAttribs(17).TextString
                            DataGridView1.Item(13, l).Tag = objAttribs(16).TextString
                            DataGridView1.Item(14, l).Tag = objAttribs(16).TextString
                        Catch
                        End Try
                        ' Attributes 7, 8 and 9 are each written into two columns (18/20, 19/22,
                        ' 21/23). Attribute 13 goes into the Tags of 19 and 22.
                        If progIDstr = "AutoCAD.Application" Then

                            DataGridView1.Item(18, l).Value = objAttribs(7).TextString
                            DataGridView1.Item(20, l).Value = objAttribs(7).TextString
                            DataGridView1.Item(19, l).Value = objAttribs(8).TextString
                            DataGridView1.Item(22, l).Value = objAttribs(8).TextString
                            DataGridView1.Item(19, l).Tag = objAttribs(13).TextString
                            DataGridView1.Item(22, l).Tag = objAttribs(13).TextString

                            Try
                                DataGridView1.Item(24, l).Value = objAttribs(11).TextString
                                DataGridView1.Item(25, l).Value = objAttribs_2(23).value
                            Catch
                            End Try
                            ' An empty attribute 9 is stored as "0", and the flag parsing below
                            ' treats that the same as empty.
                            If objAttribs(9).TextString = "" Then
                                DataGridView1.Item(21, l).Value = "0"
                                DataGridView1.Item(23, l).Value = "0"
                            Else
                                DataGridView1.Item(21, l).Value = objAttribs(9).TextString
                                DataGridView1.Item(23, l).Value = objAttribs(9).TextString
                            End If
                        End If

                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then

                            DataGridView1.Item(18, l).Value = objAttribs(7).TextString
                            DataGridView1.Item(20, l).Value = objAttribs(7).TextString
                            DataGridView1.Item(19, l).Value = objAttribs(8).TextString
                            DataGridView1.Item(22, l).Value = objAttribs(8).TextString
                            DataGridView1.Item(19, l).Tag = objAttribs(13).TextString
                            DataGridView1.Item(22, l).Tag = objAttribs(13).TextString

                            Try
                                DataGridView1.Item(24, l).Value = objAttribs(11).TextString
                                DataGridView1.Item(25, l).Value = objAttribs_2(23).value
                            Catch
                            End Try
                            If objAttribs(9).TextString = "" Then
                                DataGridView1.Item(21, l).Value = "0"
                                DataGridView1.Item(23, l).Value = "0"
                            Else
                                DataGridView1.Item(21, l).Value = objAttribs(9).TextString
                                DataGridView1.Item(23, l).Value = objAttribs(9).TextString
                            End If
                        End If

                        DataGridView1.Item(17, l).ToolTipText = "Соответствует!!!"

                        Try

                            ' Flags 30–39 are all cleared first, so they always reflect only the
                            ' current column 21 string.
                            DataGridView1.Item(30, l).Value = False
                            DataGridView1.Item(31, l).Value = False
                            DataGridView1.Item(32, l).Value = False
                            DataGridView1.Item(33, l).Value = False
                            DataGridView1.Item(34, l).Value = False
                            DataGridView1.Item(35, l).Value = False
                            DataGridView1.Item(36, l).Value = False
                            DataGridView1.Item(37, l).Value = False
                            DataGridView1.Item(38, l).Value = False
                            DataGridView1.Item(39, l).Value = False

                            If DataGridView1.Item(21, l).Value <> "" And DataGridView1.Item(21, l).Value <> "0" Then
                                ' Column 21 is split on '^'. A segment containing "n]" sets flag
                                ' column 29 + n. A segment containing "10]" also contains "1]", so
                                ' it sets both column 30 and column 39.
                                Dim Rez56() As String = DataGridView1.Item(21, l).Value.ToString.Split("^")
                                ' With no selection or index 0 in ToolStripComboBox1, every
                                ' segment counts. Otherwise a segment counts only if the part
                                ' before '*', split on ';', has exactly two pieces and the second
                                ' equals the selected index. For example, "a;2*…3]" sets column 32
                                ' when index 2 is selected.
                                If ToolStripComboBox1.Text = "" Then
                                    For dd As Integer = 0 To Rez56.Length - 1
                                        If Rez56(dd).Contains("1]") = True Then DataGridView1.Item(30, l).Value = True
                                        If Rez56(dd).Contains("2]") = True Then DataGridView1.Item(31, l).Value = True
                                        If Rez56(dd).Contains("3]") = True Then DataGridView1.Item(32, l).Value = True
                                        If Rez56(dd).Contains("4]") = True Then DataGridView1.Item(33, l).Value = True
                                        If Rez56(dd).Contains("5]") = True Then DataGridView1.Item(34, l).Value = True
                                        If Rez56(dd).Contains("6]") = True Then DataGridView1.Item(35, l).Value = True
                                        If Rez56(dd).Contains("7]") = True Then DataGridView1.Item(36, l).Value = True
                                        If Rez56(dd).Contains("8]") = True Then DataGridView1.Item(37, l).Value = True
                                        If Rez56(dd).Contains("9]") = True Then DataGridView1.Item(38, l).Value = True
                                        If Rez56(dd).Contains("10]") = True Then DataGridView1.Item(39, l).Value = True
                                    Next
                                Else
                                    If ToolStripComboBox1.SelectedIndex = 0 Then
                                        For dd As Integer = 0 To Rez56.Length - 1
                                            If Rez56(dd).Contains("1]") = True Then DataGridView1.Item(30, l).Value = True
                                            If Rez56(dd).Contains("2]") = True Then DataGridView1.Item(31, l).Value = True
                                            If Rez56(dd).Contains("3]") = True Then DataGridView1.Item(32, l).Value = True
                                            If Rez56(dd).Contains("4]") = True Then DataGridView1.Item(33, l).Value = True
                                            If Rez56(dd).Contains("5]") = True Then DataGridView1.Item(34, l).Value = True
                                            If Rez56(dd).Contains("6]") = True Then DataGridView1.Item(35, l).Value = True
                                            If Rez56(dd).Contains("7]") = True Then DataGridView1.Item(36, l).Value = True
                                            If Rez56(dd).Contains("8]") = True Then DataGridView1.Item(37, l).Value = True
                                            If Rez56(dd).Contains("9]") = True Then DataGridView1.Item(38, l).Value = True
                                            If Rez56(dd).Contains("10]") = True Then DataGridView1.Item(39, l).Value = True
                                        Next
                                    Else
                                        For dd As Integer = 0 To Rez56.Length - 1
                                            Dim Rez256() As String = Rez56(dd).Split("*")
                                            Dim Rez256_1() As String = Rez256(0).Split(";")
                                            If Rez256_1.Length = 2 Then
                                                If ToolStripComboBox1.SelectedIndex = CDbl(Rez256_1(1)) Then
                                                    If Rez56(dd).Contains("1]") = True Then DataGridView1.Item(30, l).Value = True
                                                    If Rez56(dd).Contains("2]") = True Then DataGridView1.Item(31, l).Value = True
                                                    If Rez56(dd).Contains("3]") = True Then DataGridView1.Item(32, l).Value = True
                                                    If Rez56(dd).Contains("4]") = True Then DataGridView1.Item(33, l).Value = True
                                                    If Rez56(dd).Contains("5]") = True Then DataGridView1.Item(34, l).Value = True
                                                    If Rez56(dd).Contains("6]") = True Then DataGridView1.Item(35, l).Value = True
                                                    If Rez56(dd).Contains("7]") = True Then DataGridView1.Item(36, l).Value = True
                                                    If Rez56(dd).Contains("8]") = True Then DataGridView1.Item(37, l).Value = True
                                                    If Rez56(dd).Contains("9]") = True Then DataGridView1.Item(38, l).Value = True
                                                    If Rez56(dd).Contains("10]") = True Then DataGridView1.Item(39, l).Value = True
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Catch
                        End Try

                        Try
                            ' Column 28 starts at "0", and column 29 copies the end point just
                            ' written to column 12.
                            DataGridView1.Item(28, l).Value = "0"
                            DataGridView1.Item(29, l).Value = DataGridView1.Item(12, l).Value
                        Catch
                        End Try


                        Try
                            ' PROVERCA runs last so it sees every column of the row already
                            ' refreshed, along with the same dynamic properties. Any error it
                            ' raises is ignored.
                            PROVERCA(l, objAttribs_2)
                        Catch
                        End Try
                    Catch
                    End Try
                End If
            Next

            Try
                ' After a black row is removed, fff is set to -1 so Next restarts the scan at 0.
                ' Shifted rows are rechecked instead of skipped.
                For fff As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, fff).Value = True And DataGridView1.Rows(fff).Visible = True Then

                        If DataGridView1.Item(0, fff).Style.BackColor = Color.Black Then
                            DataGridView1.Rows.Remove(DataGridView1.Rows(fff))
                            fff = -1
                        End If

                    End If
                Next
            Catch
            End Try
            ' If no rows were lost, a short toast is shown. If some were, a modal box reports how
            ' many blocks were missing and removed.
            If z1 = 0 Then
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception
                End Try
            Else
                MsgBox("Команда выполнена УСПЕШНО!!!" & Chr(13) & _
                       "(Из файла было удалено опор -" & z1 & "шт.)", vbInformation + vbSystemModal, "Сообщение")
            End If
        Catch
        End Try

111:
        Try
            ' Aborting the cancel-window thread closes F2 on both normal completion and the early
            ' exits that jump here. Failures are ignored.
            trd.Abort()
        Catch
        End Try

        ' The progress bar is hidden and reset so the next run starts from zero.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0

    End Sub


End Class
