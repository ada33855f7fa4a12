' Writes the form's pipe-block settings back into an existing block reference in the active
' AutoCAD document, found by the handle in ObhandleKL. PRIMENITTR first attaches to AutoCAD when
' progIDstr names it, then sets the layer and attribute texts, chooses a list value for the
' dynamic property at index 5 and fills distance properties from the text boxes. It then refreshes
' fields by command and measures attribute text widths while the value at properties(13) is held
' at 0. Finally it packs the DataGridView100 rows into attrs(6), updates and selects the block,
' and sets sohr to 1. Errors are mostly swallowed so later steps still run; a bad size aborts the
' method.
Imports System.Data.OleDb
Imports System.Math

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Friend Sub PRIMENITTR()
        ' Attaching and the busy check run only when progIDstr is "AutoCAD.Application"; otherwise
        ' the Activdoc already held by the form is used as it is.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' If creating the COM object or reading ActiveDocument throws, an error is shown
                ' and the method returns before any block is touched.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            Try
                ' A non-quiescent AutoCAD is busy with a command, so edits and SendCommand would
                ' clash. An exception from the check itself is ignored and the method goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' Empty boxes become "0" so the later divisions by 1000 and 2000 get a number instead
            ' of failing to convert.
            If TextBox40.Text = "" Or TextBox40.Text = Nothing Then TextBox40.Text = "0"
            If TextBox48.Text = "" Or TextBox48.Text = Nothing Then TextBox48.Text = "0"

        Catch ex As Exception

        End Try
        Try

            Activdoc.Activate

            ' If the handle cannot be resolved, the outer Catch ends the method silently.
            Dim ent = Activdoc.HandleToObject(ObhandleKL)

            ' Attributes and dynamic properties are then addressed by fixed index, so the block
            ' definition's order must match these positions.
            Dim attrs = ent.GetAttributes
            Dim properties = ent.GetDynamicBlockProperties

            '''''''''''''''''''''''''''''''''''''''''''''''''''''************СЛОЙ*******
            Try
                ent.Layer = TextBox10T.Text
            Catch ex As Exception
                ' Assigning a layer that does not exist throws, and this fallback creates it. The
                ' new layer copies color and lineweight from "Кабель_КЛ". If that layer is absent,
                ' nothing is created, the second assignment throws, and the block stays on its
                ' current layer.
                Try
                    Dim ss = Activdoc.Layers
                    For i = 0 To ss.count - 1

                        If ss(i).Name = "Кабель_КЛ" Then
                            Dim NewLayer = Activdoc.Layers.Add(TextBox10T.Text)
                            NewLayer.TrueColor = ss(i).truecolor
                            NewLayer.Linetype = "Continuous"
                            NewLayer.Lineweight = ss(i).Lineweight
                            Exit For
                        End If

                    Next
                    ent.Layer = TextBox10T.Text
                Catch

                End Try

            End Try

            '**************************************************************НАЗВАНИЕ
            '**************************************************************ТРУБА

            attrs(3).TextString = TextBox12T.Text.Replace("Ø", "%%C")
            attrs(0).TextString = TextBox14T.Text

            Try
                ' CheckBox25 takes precedence. When it is checked, the line-count checkboxes and
                ' CheckBox26 are not read.
                If CheckBox25.Checked = True Then '********Прокладка С футляром
                    properties(5).value = "4) С футляром d710"

                    attrs(1).TextString = TextBox42.Text
                    ' The text is converted implicitly and divided by 1000, so "1500" gives 1.5,
                    ' written to both 15 and 17.
                    properties(15).value = TextBox40.Text / 1000
                    properties(17).value = TextBox40.Text / 1000

                    ' Dividing by 2000 halves the scaled value: "400" gives 0.2 for both 23 and
                    ' 25.
                    properties(23).value = TextBox48.Text / 2000
                    properties(25).value = TextBox48.Text / 2000
                Else
                    ' CheckBox23 and CheckBox22 choose the line count: neither gives 1, either one
                    ' gives 2, both give 3. CheckBox26 switches to the "Под дорогой" items and
                    ' also writes TextBox46 into attrs(4).
                    If CheckBox23.Checked = False And CheckBox22.Checked = False Then '********Прокладка Без футляра на одну ЛИНИЮ
                        properties(15).value = TextBox40.Text / 1000
                        properties(17).value = TextBox40.Text / 1000

                        If CheckBox26.Checked = True Then
                            properties(5).value = "6) Под дорогой 1 Линия"
                            attrs(4).TextString = TextBox46.Text
                        Else
                            properties(5).value = "1) На 1 ЛИНИЮ"
                        End If

                    End If
                    ' Property 17 is property 15 plus the TextBox45 offset. With 40="1000" and
                    ' 45="500": 15=1.0, 19=0.5, 17=1.5.
                    If CheckBox23.Checked = True And CheckBox22.Checked = False Then '********Прокладка Без футляра на 2 ЛИНИИ
                        properties(19).value = TextBox45.Text / 1000

                        properties(15).value = TextBox40.Text / 1000
                        properties(17).value = TextBox40.Text / 1000 + TextBox45.Text / 1000

                        If CheckBox26.Checked = True Then
                            properties(5).value = "7) Под дорогой 2 Линии"
                            attrs(4).TextString = TextBox46.Text
                        Else
                            properties(5).value = "2) На 2 ЛИНИИ"
                        End If

                    End If
                    ' Same layout as the previous case, but the offset comes from TextBox43.
                    If CheckBox23.Checked = False And CheckBox22.Checked = True Then '********Прокладка Без футляра на 2 ЛИНИИ
                        properties(19).value = TextBox43.Text / 1000

                        properties(15).value = TextBox40.Text / 1000
                        properties(17).value = TextBox40.Text / 1000 + TextBox43.Text / 1000

                        If CheckBox26.Checked = True Then
                            properties(5).value = "7) Под дорогой 2 Линии"
                            attrs(4).TextString = TextBox46.Text
                        Else
                            properties(5).value = "2) На 2 ЛИНИИ"
                        End If

                    End If
                    ' Offsets accumulate. With 40="1000", 45="500" and 43="300": 19=0.5, 21=0.8,
                    ' 15=1.0, 17=1.8.
                    If CheckBox23.Checked = True And CheckBox22.Checked = True Then '********Прокладка Без футляра на 3 ЛИНИИ
                        properties(19).value = TextBox45.Text / 1000
                        properties(21).value = TextBox45.Text / 1000 + TextBox43.Text / 1000

                        properties(15).value = TextBox40.Text / 1000
                        properties(17).value = TextBox40.Text / 1000 + TextBox45.Text / 1000 + TextBox43.Text / 1000

                        If CheckBox26.Checked = True Then
                            properties(5).value = "8) Под дорогой 3 Линии"
                            attrs(4).TextString = TextBox46.Text
                        Else
                            properties(5).value = "3) На 3 ЛИНИИ"
                        End If

                    End If
                End If
            Catch ex As Exception
                ' Non-numeric text makes a division throw. Values already assigned before the
                ' failing line stay on the block, and no later step runs.
                MsgBox("Неверный размер!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            Try

                Dim ent1 = ent
                Dim komanda = "_UPDATEFIELD "
                ' This builds "_UPDATEFIELD (handent "H")" followed by Enter. The extra vbCr on
                ' send ends object selection, so only this block's fields refresh.
                Dim handentBloka = "(handent " & Chr(34) & ent1.Handle & Chr(34) & ")"

                komanda = komanda & handentBloka & vbCr
                Activdoc.SendCommand(komanda & vbCr)
            Catch ex As Exception

            End Try

            ' The rotation is saved and set to 0 so the X difference between insertion and
            ' alignment points measures text width along the block axis. It is restored after the
            ' measuring block.
            Dim Ugol As Double = 0
            Try
                Ugol = properties(13).value 'угол
                properties(13).value = 0
            Catch ex As Exception

            End Try
            Try

                ' If RAZtruba fails to convert, no height is set. If a later attribute index is
                ' missing, the earlier heights still apply.
                attrs(3).Height = CDbl(RAZtruba)
                attrs(5).Height = CDbl(RAZtruba)
                attrs(7).Height = CDbl(RAZtruba)
            Catch ex As Exception

            End Try
            Try
                ' The d710 item compares attrs(3) against attrs(7), and every other item compares
                ' it against attrs(5).
                If properties(5).value <> "4) С футляром d710" Then
                    ' Width is the X distance between insertion and alignment points. With widths
                    ' 3 and 5, property 27 becomes 10 and 33 becomes 5, so 33 always equals the
                    ' larger width.
                    Dim Razmax1 As Double = Abs(attrs(3).InsertionPoint(0) - attrs(3).TextAlignmentPoint(0))
                    Dim Razmax2 As Double = 0
                    ' Outside AutoCAD, Razmax2 stays 0 and attrs(3) alone decides.
                    If progIDstr = "AutoCAD.Application" Then
                        Razmax2 = Abs(attrs(5).InsertionPoint(0) - attrs(5).TextAlignmentPoint(0))
                    End If
                    If Razmax1 > Razmax2 Then
                        properties(27).value = Razmax1 * 2
                        properties(33).value = properties(27).value / 2
                    Else
                        properties(27).value = Razmax2 * 2
                        properties(33).value = properties(27).value / 2
                    End If

                Else
                    Dim Razmax1 As Double = Abs(attrs(3).InsertionPoint(0) - attrs(3).TextAlignmentPoint(0))
                    Dim Razmax2 As Double = 0
                    If progIDstr = "AutoCAD.Application" Then
                        Razmax2 = Abs(attrs(7).InsertionPoint(0) - attrs(7).TextAlignmentPoint(0))
                    End If
                    If Razmax1 > Razmax2 Then
                        properties(27).value = Razmax1 * 2
                        properties(33).value = properties(27).value / 2
                    Else
                        properties(27).value = Razmax2 * 2
                        properties(33).value = properties(27).value / 2
                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                ' If reading properties(13) failed earlier, Ugol is still 0 and 0 is written back.
                properties(13).value = Ugol
            Catch ex As Exception

            End Try
            '****************************КАБЕЛЬ
            Try
                ' This first pass drops rows whose column 1 is empty and turns Nothing in column 2
                ' into "" so the later ToString call has a value.
                If DataGridView100.RowCount > 0 Then
                    Try
                        For j = 0 To DataGridView100.RowCount - 1
                            ' Removals shrink RowCount below the loop's fixed bound, so this guard
                            ' stops the loop early.
                            If j > DataGridView100.RowCount - 1 Then Exit For

                            If DataGridView100.Item(2, j).Value = Nothing Then
                                DataGridView100.Item(2, j).Value = ""
                            End If

                            If DataGridView100.Item(1, j).Value = "" Or DataGridView100.Item(1, j).Value = Nothing Then


                                DataGridView100.Rows.RemoveAt(j)
                                ' The For upper bound is fixed when the loop starts, and j is
                                ' incremented right after this step back, so the row that moved
                                ' into position j is checked next.
                                j = j - 1
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Dim Obhand As String = ""

                    ' Rows are joined as col1*col2 separated by "^", with dots in col2 turned into
                    ' commas. Rows ("A","1.5") and ("B","2") give "A*1,5^B*2", and attrs(6)
                    ' receives ComboBox7's text, "#", then that string.
                    For j = 0 To DataGridView100.RowCount - 1
                        If j = 0 Then

                            Obhand = DataGridView100.Item(1, j).Value & "*" & DataGridView100.Item(2, j).Value.ToString.Replace(".", ",")
                        Else
                            Obhand = Obhand & "^" & DataGridView100.Item(1, j).Value & "*" & DataGridView100.Item(2, j).Value.ToString.Replace(".", ",")
                        End If
                    Next

                    attrs(6).TextString = ComboBox7.Text & "#" & Obhand
                End If
            Catch ex As Exception

            End Try

            Try
                ' Update makes the changed attributes and properties visible in the drawing.
                ent.Update()
            Catch ex As Exception

            End Try
            Try
                Dim coorclo = ""
                ' The same handent form is used to leave the edited block selected in AutoCAD.
                coorclo = coorclo & "(handent " & Chr(34) & ent.handle & Chr(34) & ")" & vbCr
                Activdoc.SendCommand("_SELECT" & vbCr & coorclo & vbCr)
            Catch ex As Exception

            End Try


            ' sohr is set to 1 once the steps above have run, including ones whose errors were
            ' swallowed.
            sohr = 1
            Try


                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' here and a height of 100 on the next line.
                Dim Toast = New ToastForm(rng.Next(2000, 2000), "Изменения трубного блока сохранены!!!")
                Toast.Height = rng.Next(100, 100)
                Toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

End Class
