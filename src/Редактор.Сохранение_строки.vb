' Writes one edited grid row back to its block in an open CAD drawing, or drops the row when its
' block can no longer be found. SOHRANENIE gets the CAD application named by progIDstr through COM
' and stops if that fails or the application reports it is busy. It then activates Activdoc, asks
' the user to confirm, and syncs two drawing custom properties with controls on Form1. Next it
' finds the block by the handle in column 0, rewrites its attributes, dynamic properties and layer
' from the row's cells, and marks the row as matching the drawing. koff stays 1 while this runs,
' and every jump label leads to the line that sets it back to 0.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports iTextSharp.text.pdf
Imports System.Drawing.Text
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Math
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Runtime.InteropServices
Imports System.Security


Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the index of the grid row to save. The row is only read, never reassigned. Nothing is
    ''' written unless column 1 is True and the row is visible.
    ''' </summary>
    Sub SOHRANENIE(ByRef i As Integer)

        ' Holds a copy of the row index, used when the row's tooltips and last-saved columns are
        ' refreshed after a write.
        Dim nomer As Integer = i
        ' Counts failed handle lookups. A nonzero value makes the closing toast report a removal
        ' instead of a save.
        Dim delete As Integer = 0

        Dim myMsgk, myMsgT As String
        Dim myStyle As MsgBoxStyle
        Dim myResponse As MsgBoxResult

        koff = 1

        ' Each host gets the same check: if CreateObject throws, the not-running message is shown
        ' and control jumps to the exit. An exception from the busy query is swallowed, so a host
        ' that cannot answer is treated as idle.
        If progIDstr = "AutoCAD.Application" Then

            Try
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True

            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo NE_otkr
            End Try


            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo NE_otkr
                End If
            Catch ex As Exception

            End Try


        End If

        ' NanoCAD is asked for GetState rather than GetAcadState, and its window visibility is
        ' left as it is.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo NE_otkr
            End Try


            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo NE_otkr
                End If
            Catch ex As Exception

            End Try


        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo NE_otkr
            End Try

            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo NE_otkr
                End If
            Catch ex As Exception

            End Try


        End If

        ' Activdoc must still be open. If Activate throws, the file name for the message is taken
        ' from the form caption with its prefix removed.
        Try
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!",
                   vbCritical + vbSystemModal, "Ошибка")
            GoTo NE_otkr
        End Try

        myMsgk = "Вы уверены, что хотите сохранить" & Chr(13) &
                        "изменения в опоре???"

        myStyle = vbYesNoCancel
        myMsgT = "Сообщение"
        myResponse = MsgBox(myMsgk, myStyle + vbExclamation + TopMostMsg, myMsgT)

        ' Only a Yes answer goes on. Every other answer jumps straight to the exit without
        ' touching the drawing.
        If myResponse = vbNo Or myResponse = vbCancel Or myResponse = vbAbort Or myResponse = vbIgnore Then
            GoTo net
        End If

        ' MASHMOZHNO is raised while the two Form1 controls are loaded from the drawing and
        ' lowered once both are done.
        Form1.MASHMOZHNO = 1
        Try
            Dim masht As String = ""

            ' When the key exists, its text selects a ComboBox14 entry, and the index maps to
            ' MASHTAB: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Text with no matching entry leaves
            ' MASHTAB as it was. If the read throws, the current combo text is stored under the
            ' key instead.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", masht)
            Form1.ComboBox14.Text = masht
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
            Dim rr As String = ""

            ' The drawing stores the coefficient with a dot and the text box shows it with a
            ' comma, so "1.5" shows as "1,5". When the key is missing, the box text is stored with
            ' the comma turned back into a dot.
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", rr)
            Form1.TextBox16.Text = rr.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try


        Form1.MASHMOZHNO = 0


        Try
            Dim newSel As Object
            newSel = Nothing

            If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then


                Try

                    ' The busy check runs again right before the block is looked up, so nothing is
                    ' written while the host is busy.
                    If progIDstr = "AutoCAD.Application" Then
                        Try
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo NE_otkr

                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    If progIDstr = "NanoCAD.Application" Then
                        Try
                            If AcadApp.GetState.IsQuiescent = False Then
                                MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo NE_otkr
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo NE_otkr
                            End If
                        Catch ex As Exception

                        End Try
                    End If


                    ' A handle that no longer resolves paints cell 0 black and counts a deletion.
                    ' The jump skips every write, and the later check removes that row.
                    newSel = Activdoc.HandleToObject(DataGridView1(0, i).Value)

                Catch ex As Exception
                    DataGridView1(0, i).Style.BackColor = Color.Black
                    delete = delete + 1
                    GoTo proverka
                End Try

                ' Attributes and dynamic properties are addressed by fixed positions in the block,
                ' so each index below refers to one particular attribute or property.
                Dim objAdd = newSel.GetAttributes
                Dim adp = newSel.GetDynamicBlockProperties

                Try
                    Dim razn As Integer = 0
                    Dim str_zp As String = ""
                    ' Reads the text after the first "\P" in attribute 1. For "{\LA12}\P35",
                    ' IndexOf gives 7 and removing 9 characters leaves "35". razn marks a change
                    ' against column 10, so this must run before attribute 1 is overwritten.
                    Try
                        str_zp = objAdd(1).TextString.ToString.Remove(0, (objAdd(1).TextString.ToString).IndexOf("\P") + 2)
                        If str_zp <> DataGridView1(10, i).Value Then
                            razn = 1
                        End If
                    Catch ex As Exception

                    End Try


                    ' Builds the text as underlined column 2 plus column 3, a paragraph break,
                    ' then column 10. Columns "A", "12" and "35" give "{\LA12}\P35".
                    objAdd(1).TextString = "{\L" + DataGridView1(2, i).Value +
                            CStr(DataGridView1(3, i).Value) + "}\P" + DataGridView1(10, i).Value
                    objAdd(2).TextString = DataGridView1(8, i).Value
                    objAdd(3).TextString = DataGridView1(13, i).Value
                    Try
                        If progIDstr = "AutoCAD.Application" Then


                            ' Runs only on AutoCAD, with CheckBox11 ticked, for rows typed
                            ' "Ответвительная линия". A column 3 value with exactly one "-"
                            ' replaces the part of attribute 5 before "=": "5-3" with "L2=10"
                            ' gives "L3=10".
                            If Form1.CheckBox11.Checked = True Then
                                If DataGridView1(7, i).Value = "Ответвительная линия" Then
                                    Dim Split = CStr(DataGridView1(3, i).Value).Split("-")
                                    If Split.Length = 2 Then
                                        Dim n2 As Integer = objAdd(5).TextString.ToString.IndexOf("=")
                                        objAdd(5).TextString = "L" & Split(1) & objAdd(5).TextString.ToString.Remove(0, n2)

                                    End If


                                End If
                            End If

                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ' IZMGEO is called only when the column 10 part of attribute 1 has
                        ' changed.
                        If razn = 1 Then
                            IZMGEO(i, adp)
                        End If
                    Catch ex As Exception

                    End Try
                    Dim str1 As String
                    ' Column 9 text containing "х(" goes into attribute 0 unchanged. Other text is
                    ' first formatted from column 9, then re-derived through OBRVIN and formatted
                    ' again. A step that throws leaves attribute 0 with the last value that
                    ' succeeded.
                    If DataGridView1(9, i).Value.ToString.Contains("х(") Then
                        objAdd(0).TextString = DataGridView1(9, i).Value

                    Else
                        Try
                            str1 = ""

                            Form1.VINOSKAOB1(DataGridView1(9, i).Value.ToString, str1, objAdd(2).TextString)
                            objAdd(0).TextString = str1
                        Catch ex As Exception

                        End Try

                        Try
                            Dim str2 As String = ""
                            Form1.OBRVIN(objAdd, objAdd(2).TextString, str2)
                            Dim str3 As String = ""

                            Form1.VINOSKAOB1(str2, str3, objAdd(2).TextString)
                            objAdd(0).TextString = str3
                        Catch ex As Exception

                        End Try
                    End If

                    Try
                        ' t_top and t_left measure the gap between each text's insertion point and
                        ' alignment point for attributes 0 and 5. AutoCAD and NanoCAD use the
                        ' straight-line distance, so (0,0) to (3,4) gives 5. BricsCAD uses only
                        ' the X difference.
                        Dim t_top As Double = 0
                        Dim t_left As Double = 0
                        If progIDstr = "NanoCAD.Application" Or progIDstr = "AutoCAD.Application" Then
                            t_top = Sqrt((objAdd(0).InsertionPoint(0) - objAdd(0).TextAlignmentPoint(0)) *
                                   (objAdd(0).InsertionPoint(0) - objAdd(0).TextAlignmentPoint(0)) +
                                   (objAdd(0).InsertionPoint(1) - objAdd(0).TextAlignmentPoint(1)) *
                                   (objAdd(0).InsertionPoint(1) - objAdd(0).TextAlignmentPoint(1)))
                            t_left = Sqrt((objAdd(5).InsertionPoint(0) - objAdd(5).TextAlignmentPoint(0)) *
                                   (objAdd(5).InsertionPoint(0) - objAdd(5).TextAlignmentPoint(0)) +
                                   (objAdd(5).InsertionPoint(1) - objAdd(5).TextAlignmentPoint(1)) *
                                   (objAdd(5).InsertionPoint(1) - objAdd(5).TextAlignmentPoint(1)))


                        End If

                        If progIDstr = "BricscadApp.AcadApplication" Then
                            t_top = Abs(objAdd(0).InsertionPoint(0) - objAdd(0).TextAlignmentPoint(0))
                            t_left = Abs(objAdd(5).InsertionPoint(0) - objAdd(5).TextAlignmentPoint(0))

                        End If

                        ' An invisible attribute counts as 0. When both are invisible, each counts
                        ' as 15.
                        If objAdd(0).invisible = True And objAdd(5).invisible = True Then
                            t_top = 15
                            t_left = 15
                        Else
                            If objAdd(0).invisible = True Then
                                t_top = 0
                            End If
                            If objAdd(5).invisible = True Then
                                t_left = 0
                            End If
                        End If


                        ' The larger gap sets the size: property 9 becomes twice that gap and
                        ' property 7 half of property 9. For example, t_top 5 and t_left 3 give 10
                        ' and 5.
                        If t_top > t_left Then
                            adp(9).value = t_top * 2
                            adp(7).value = adp(9).value / 2

                        Else
                            adp(9).value = t_left * 2
                            adp(7).value = adp(9).value / 2

                        End If

                    Catch ex As Exception

                    End Try


                    objAdd(4).TextString = DataGridView1(4, i).Value


                    Try
                        ' If creating the layer from column 5 (with "," changed to ".") succeeds,
                        ' the block is put on that layer. If either step throws, the
                        ' block is put on the column 5 name directly.
                        Dim lp = Activdoc.Layers.Add(DataGridView1(5, i).Value.ToString.Replace(",", "."))
                        newSel.Layer = DataGridView1(5, i).Value.ToString.Replace(",", ".")

                    Catch ex As Exception
                        Try
                            ' Retries the same layer name directly. If that fails too, the error
                            ' is ignored and the block keeps its current layer.
                            newSel.Layer = DataGridView1(5, i).Value.ToString.Replace(",", ".")

                        Catch

                        End Try
                    End Try

                    Try
                        ' Attributes 16 and 17 are filled only when NOVIYBlock is positive. They
                        ' take their values from the Tags of columns 13 and 11, and a block
                        ' without them throws here harmlessly.
                        If NOVIYBlock > 0 Then
                            objAdd(17).TextString = DataGridView1(11, i).Tag
                            objAdd(16).TextString = DataGridView1(13, i).Tag
                        End If
                    Catch ex As Exception

                    End Try

                    ' Both host branches write the same six attributes. An exception here reaches
                    ' the outer handler, which reports the row as not saved, while the attributes
                    ' already written keep their new values.
                    If progIDstr = "AutoCAD.Application" Then
                        objAdd(11).TextString = DataGridView1(24, i).Value
                        objAdd(6).TextString = DataGridView1(7, i).Value

                        objAdd(7).TextString = DataGridView1(18, i).Value
                        objAdd(8).TextString = DataGridView1(19, i).Value
                        objAdd(9).TextString = DataGridView1(21, i).Value
                        objAdd(13).TextString = DataGridView1(19, i).Tag


                    End If
                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                        objAdd(11).TextString = DataGridView1(24, i).Value
                        objAdd(6).TextString = DataGridView1(7, i).Value

                        objAdd(7).TextString = DataGridView1(18, i).Value
                        objAdd(8).TextString = DataGridView1(19, i).Value
                        objAdd(9).TextString = DataGridView1(21, i).Value
                        objAdd(13).TextString = DataGridView1(19, i).Tag

                    End If

                    Try
                        DataGridView1(17, i).ToolTipText = "Открыть"
                    Catch ex As Exception

                    End Try

                    Try
                        ' Column 19 holds entries separated by "^", each with fields separated by
                        ' "*". The first entry whose kind is "1ф", "3ф" or "3м" supplies the two
                        ' values. "3ф*A*B^1ф*C*D" gives "A" and "B", and BricsCAD puts the second
                        ' value in attribute 5 instead of 12.
                        Dim ss = DataGridView1(19, i).Value.ToString.Split("^")
                        For ij As Integer = 0 To ss.Length - 1
                            Dim ss1 = ss(ij).ToString.Split("*")
                            If ss1(0) = "1ф" Or ss1(0) = "3ф" Or ss1(0) = "3м" Then
                                If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                                    objAdd(10).TextString = ss1(1)
                                    objAdd(12).TextString = ss1(2)
                                End If
                                If progIDstr = "BricscadApp.AcadApplication" Then
                                    objAdd(10).TextString = ss1(1)
                                    objAdd(5).TextString = ss1(2)
                                End If
                                Exit For
                            End If
                        Next

                    Catch ex As Exception

                    End Try

                    ' Commits the attribute and property changes so the drawing shows them.
                    newSel.Update()

                Catch ex As Exception
                    ' Reports the failure and exits without refreshing the row's tooltips or
                    ' last-saved columns.
                    MsgBox("Опора не сохранена: " + ex.Message, vbCritical + vbSystemModal, "Ошибка")
                    GoTo NE_otkr
                End Try


                Try


                    ' Each tooltip records the value now in the drawing. Columns 20, 22 and 23
                    ' take copies of 18, 19 and 21, and the Tags of 19, 11 and 13 go to 22, 12 and
                    ' 14, so each pair matches what was just written.
                    DataGridView1(2, nomer).ToolTipText = "На трассе: " + DataGridView1(2, nomer).Value
                    DataGridView1(3, nomer).ToolTipText = "На трассе: " + DataGridView1(3, nomer).Value
                    DataGridView1(4, nomer).ToolTipText = "На трассе: " + DataGridView1(4, nomer).Value
                    DataGridView1(5, nomer).ToolTipText = "На трассе: " + DataGridView1(5, nomer).Value
                    DataGridView1(6, nomer).ToolTipText = "На трассе: " + DataGridView1(6, nomer).Value
                    DataGridView1(7, nomer).ToolTipText = "На трассе: " + DataGridView1(7, nomer).Value
                    DataGridView1(8, nomer).ToolTipText = "На трассе: " + DataGridView1(8, nomer).Value
                    DataGridView1(9, nomer).ToolTipText = "На трассе: " + DataGridView1(9, nomer).Value
                    DataGridView1(10, nomer).ToolTipText = "На трассе: " + DataGridView1(10, nomer).Value
                    DataGridView1(11, nomer).ToolTipText = "На трассе: " + DataGridView1(11, nomer).Value
                    DataGridView1(12, nomer).ToolTipText = "На трассе: " + DataGridView1(12, nomer).Value
                    DataGridView1(13, nomer).ToolTipText = "На трассе: " + DataGridView1(13, nomer).Value
                    DataGridView1(14, nomer).ToolTipText = "На трассе: " + DataGridView1(14, nomer).Value
                    DataGridView1(15, nomer).ToolTipText = "На трассе: " + DataGridView1(15, nomer).Value
                    DataGridView1(16, nomer).ToolTipText = "На трассе: " + DataGridView1(16, nomer).Value

                    DataGridView1(17, nomer).ToolTipText = "Соответствует!!!"

                    DataGridView1(20, nomer).Value = DataGridView1(18, nomer).Value
                    DataGridView1(22, nomer).Value = DataGridView1(19, nomer).Value
                    DataGridView1(23, nomer).Value = DataGridView1(21, nomer).Value
                    DataGridView1(22, nomer).Tag = DataGridView1(19, nomer).Tag
                    DataGridView1(12, nomer).Tag = DataGridView1(11, nomer).Tag
                    DataGridView1(14, nomer).Tag = DataGridView1(13, nomer).Tag
                    DataGridView1(24, nomer).ToolTipText = "На трассе: " + DataGridView1(24, nomer).Value

                Catch ex As Exception

                End Try

                Try

                    ' Selects column 3 of the saved row and resets its background to white.
                    DataGridView1.CurrentCell = DataGridView1(3, i)
                    DataGridView1(3, i).Style.BackColor = Color.White

                Catch ex As Exception

                End Try

            End If

' Rows blackened by a failed handle lookup are removed here, but only while they are still ticked
' and visible. Removing a row shifts every later row up by one index.
proverka:
            Try
                If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                    If DataGridView1(0, i).Style.BackColor = Color.Black Then
                        DataGridView1.Rows().Remove(DataGridView1.Rows(i))

                    End If
                End If
            Catch ex As Exception

            End Try

            ' Random.Next with equal bounds returns that bound, so the toast always gets 2000 and
            ' a height of 100.
            If delete = 0 Then
                Try

                    Dim newToastForm As New ToastForm(rng.Next(2000, 2000), "Опора сохранена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    newToastForm.Show()
                Catch ex As Exception

                End Try
            Else
                Try
                    Dim newToastForm As New ToastForm(rng.Next(2000, 2000), "Опора удалена из файла!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    newToastForm.Show()
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
        End Try
' Both labels mark the same point, so cancelling and every error jump end by clearing koff.
net:
NE_otkr:

        koff = 0
    End Sub

End Class
