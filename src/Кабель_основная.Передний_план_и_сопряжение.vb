' Brings the active AutoCAD drawing's block references, lightweight polylines and multilines to
' the front of the draw order, then places "Труба" pipe blocks above them, and keeps the
' fillet-radius controls consistent. The menu handler first checks the CAD link through FunCAD and
' asks for confirmation. It then fills a selection set named "Sokol73" twice, turns each match
' into a handle list, and drives the draw-order command through SendCommand. The CheckBox29 and
' TextBox51 handlers share one rule: CheckBox27 shows only while the radius text is neither empty
' nor "0".
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click

        Dim oshibkaCAD As Integer = 0
        ' A value of 1 left in oshibkaCAD by FunCAD stops the command before any prompt is shown.
        FunCAD(oshibkaCAD, AcadApp, Activdoc)
        If oshibkaCAD = 1 Then
            Exit Sub
        End If
        Dim messagee As String = "Вы уверены, что хотите ПОМЕСТИТЬ трассу на передний план???"
        Dim titlee As String
        Dim defaultt As MsgBoxStyle = MsgBoxStyle.YesNoCancel      ' Define settings.
        titlee = "Сообщение"
        ' Display message.
        Dim responsee As MsgBoxResult = MsgBox(messagee, defaultt + MsgBoxStyle.Question + TopMostMsg, titlee)
        ' Only a Yes answer reaches the Else branch; every other answer leaves the drawing
        ' untouched.
        If responsee = MsgBoxResult.No Then    ' User chose No.
        ElseIf responsee = MsgBoxResult.Cancel Then
        ElseIf responsee = MsgBoxResult.Abort Then
        ElseIf responsee = MsgBoxResult.Ignore Then
        Else
            Dim korp As String = ""
            Try

                Dim selectionSets = Activdoc.SelectionSets
                Dim Sset As Object
                ' Any earlier set with this name is deleted first, because SelectionSets.Add fails
                ' when the name is already in use.
                For Each Sset In selectionSets
                    If Sset.Name = "Sokol73" Then
                        Sset.Delete()
                        Exit For
                    End If
                Next

                ' The -4 "<OR" and "OR>" codes bracket the three entity-type tests on group code
                ' 0, so an entity matches if it has any one of the types.
                Dim groupCodes(4) As Short
                Dim dataValues(4) As Object
                groupCodes(0) = -4 : dataValues(0) = "<OR"
                groupCodes(1) = 0 : dataValues(1) = "insert"
                groupCodes(2) = 0 : dataValues(2) = "LWPOLYLINE"
                groupCodes(3) = 0 : dataValues(3) = "MLINE"
                groupCodes(4) = -4 : dataValues(4) = "OR>"
                Sset = Activdoc.SelectionSets.Add("Sokol73")
                ' Mode 5 selects from the whole drawing, not from a window or user pick.
                Sset.Select(5, , , groupCodes, dataValues)

                ' Each handle is wrapped in a LISP handent call so the command line resolves it to
                ' the entity; handle 2A5 becomes (handent "2A5") followed by a carriage return.
                For Each entt In Sset
                    If entt.ObjectName = "AcDbBlockReference" Then
                        korp = korp & "(handent """ & entt.Handle & """)" & vbCr
                    End If
                    If entt.ObjectName = "AcDbMline" Then
                        korp = korp & "(handent """ & entt.Handle & """)" & vbCr
                    End If
                    If entt.ObjectName = "AcDbPolyline" Then
                        korp = korp & "(handent """ & entt.Handle & """)" & vbCr
                    End If
                Next

                ' The string feeds ПОРЯДОК the collected objects, an empty Enter to end selection,
                ' then the option letter Е.
                Activdoc.SendCommand("ПОРЯДОК" & vbCr & korp & vbCr & "Е" & vbCr)
                AcadApp.Update()

            Catch ex As Exception
                MsgBox("Ошибка: " & ex.Message, MsgBoxStyle.Critical + TopMostMsg, titlee)
                Exit Sub
            End Try
            Try

                Dim selectionSets2 = Activdoc.SelectionSets
                Dim Sset As Object
                For Each Sset In selectionSets2
                    If Sset.Name = "Sokol73" Then
                        Sset.Delete()
                        Exit For
                    End If
                Next

                Dim groupCodes(1) As Short
                Dim dataValues(1) As Object
                groupCodes(0) = 0 : dataValues(0) = "insert"
                groupCodes(1) = 2 : dataValues(1) = "Труба,`*U*"
                Sset = Activdoc.SelectionSets.Add("Sokol73")
                Sset.Select(5, , , groupCodes, dataValues)
                Dim korp2 As String = ""
                For Each entt In Sset
                    If entt.ObjectName = "AcDbBlockReference" Then
                        If entt.EffectiveName = "Труба" Then
                            korp2 = korp2 & "(handent """ & entt.Handle & """)" & vbCr
                        End If
                    End If
                Next

                ' Pipes are ordered against the handles still held in korp from the first pass, so
                ' korp must not be reassigned before this call. If the first pass failed, this pass
                ' does not run.
                Activdoc.SendCommand("ПОРЯДОК" & vbCr & korp2 & vbCr & "П" & vbCr & korp & vbCr)
                korp = korp2
                AcadApp.Update()
                ' The argument 1 regenerates every viewport, not just the active one.
                Activdoc.Regen(1) 'перерисовка видового экрана
                Try
                    ' Both bounds are equal, so Next returns exactly 2000 here, and 100 for the
                    ' height. Toast errors are swallowed so they cannot turn a finished command
                    ' into an error report.
                    Dim toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception

                End Try

            Catch ex As Exception
                MsgBox("Ошибка: " & ex.Message, MsgBoxStyle.Critical + TopMostMsg, titlee)
            End Try
        End If
    End Sub

    Private Sub CheckBox29_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox29.CheckedChanged
        Try
            If CheckBox29.Checked = True Then
                CheckBox29.Text = "Сопряжение КЛ, R="
                TextBox51.Visible = True
                Label68.Visible = True
                ' Any text other than "" or "0" shows CheckBox27, so "0,0" still counts as a
                ' radius.
                If (TextBox51.Text = "") Or (TextBox51.Text = "0") Then
                    CheckBox27.Visible = False
                Else
                    CheckBox27.Visible = True
                End If

            Else
                CheckBox29.Text = "Сопряжение КЛ"
                TextBox51.Visible = False
                Label68.Visible = False
                CheckBox27.Visible = False

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox51_TextChanged(sender As Object, e As EventArgs) Handles TextBox51.TextChanged
        Try
            Dim selstart As Integer
            selstart = TextBox51.SelectionStart
            ' Periods become commas for a comma decimal separator. Setting Text moves the caret,
            ' so the saved position is put back. The assignment fires TextChanged again, but that
            ' nested pass finds no period.
            If TextBox51.Text.Contains(".") Then
                TextBox51.Text = TextBox51.Text.Replace(".", ",")
                TextBox51.SelectionStart = selstart
            End If
        Catch ex As Exception

        End Try
        Try
            ' Repeats the rule from CheckBox29 so that typing a radius updates CheckBox27 without
            ' toggling the checkbox.
            If (TextBox51.Text = "") Or (TextBox51.Text = "0") Then
                CheckBox27.Visible = False
            Else
                CheckBox27.Visible = True
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
