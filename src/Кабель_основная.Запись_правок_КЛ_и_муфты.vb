' Pushes the values edited on this form into one block reference in the active AutoCAD drawing.
' When progIDstr is "AutoCAD.Application", PRIMENIT first attaches to AutoCAD through COM and
' stops if the attach fails or AutoCAD reports it is not quiescent. It then finds the block by the
' handle in ObhandleKL and moves it to the layer typed in TextBox10, creating that layer if
' needed. Next it writes attributes and dynamic-block properties by position from the text boxes,
' check boxes and button tags, and packs the DataGridView100 rows into one attribute string. Extra
' attributes are written when koffBL is 2, and sohr is set to 1 only if the whole pass ends
' without an unhandled error.
Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Friend Sub PRIMENIT()



        'ОБРАБОТКА ОТВЕТОВ И ПЕРЕДАЧА ИЗМЕНЕНИЙ В АВТОКАД
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' Any failure here, either creating the COM object or reading ActiveDocument when
                ' no drawing is open, shows the error box and leaves before anything is written.
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")

                Exit Sub
            End Try
            Try
                ' IsQuiescent is False while AutoCAD is busy, for example inside a running
                ' command, and writing then would collide with it. If the state check itself
                ' throws, the error is ignored and processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")

                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        ' When progIDstr is not the AutoCAD ProgID, Activdoc is used exactly as it was set before
        ' this call. Any error not caught by an inner block ends here, so sohr stays unchanged.
        Try
            Activdoc.activate()
            ' The block is resolved from the stored handle string. If the handle no longer exists,
            ' the outer Catch reports it and nothing is changed.
            Dim block = Activdoc.HandleToObject(ObhandleKL)
            ' Attributes and dynamic properties are addressed by position below, so every index
            ' depends on the order in the block definition.
            Dim Att = block.GetAttributes
            Dim dyn = block.GetDynamicBlockProperties
            Try
                ' Assigning a layer name that does not exist in the drawing throws, which sends
                ' control to the fallback that creates it.
                block.Layer = TextBox10.Text
            Catch ex As Exception
                Try
                    ' The new layer copies the true colour and lineweight of the existing layer
                    ' "Кабель_КЛ" and gets a Continuous linetype. If no layer of that name exists,
                    ' nothing is added, the retry fails silently and the block keeps its old
                    ' layer.
                    Dim Ps = Activdoc.Layers
                    For i As Object = 0 To Ps.count - 1
                        If Ps(i).Name = "Кабель_КЛ" Then
                            Dim Ps1 As Object = Activdoc.Layers.Add(TextBox10.Text)
                            Ps1.TrueColor = Ps(i).truecolor
                            Ps1.Linetype = "Continuous"
                            Ps1.Lineweight = Ps(i).Lineweight


                            Exit For
                        End If
                    Next
                    block.Layer = TextBox10.Text
                Catch
                End Try
            End Try
            ' Att(2) is not written here, and Att(3) and Att(4) get "Z" when their boxes are
            ' empty.
            Att(0).TextString = TextBox12.Text
            Att(1).TextString = TextBox14.Text
            If TextBox15.Text = "" Then
                Att(3).TextString = "Z"
            Else
                Att(3).TextString = TextBox15.Text
            End If
            If TextBox16.Text = "" Then
                Att(4).TextString = "Z"
            Else
                Att(4).TextString = TextBox16.Text
            End If

            Try
                ' The whole dynamic-property section is skipped for blocks whose stored property
                ' 38 is "15) Точка".
                If svoistva(38) <> "15) Точка" Then
                    ' With neither CheckBox12 nor CheckBox11 checked, the block is a single line.
                    ' CheckBox10 chooses the variant with the extra line and fills its distance
                    ' dyn(13) and its 0/1 flag dyn(15).
                    If Not CheckBox12.Checked And Not CheckBox11.Checked Then
                        If Not CheckBox10.Checked Then
                            dyn(8).value = "1) 1 Линия"
                        Else
                            dyn(8).value = "2) 1 Линия с ВОЛС"
                            ' Button tags act as toggles: a Tag of "1" writes Short 0, and any
                            ' other Tag, including none, writes Short 1.
                            If Button5.Tag = "1" Then
                                dyn(15).value = CShort(0)
                            Else
                                dyn(15).value = CShort(1)
                            End If
                            ' A dot is turned into a comma before CDbl, so "1.5" becomes "1,5".
                            ' This assumes the current culture uses a comma as its decimal
                            ' separator.
                            dyn(13).value = CDbl(TextBox18.Text.Replace(".", ","))
                        End If
                    End If
                    ' And binds tighter than Or, so this branch runs when exactly one of
                    ' CheckBox12 and CheckBox11 is checked, which is the two-line case.
                    If CheckBox12.Checked And Not CheckBox11.Checked Or Not CheckBox12.Checked And CheckBox11.Checked Then
                        If CheckBox12.Checked Then
                            ' In the two-line case dyn(24) and dyn(26) both get half of one
                            ' spacing. For example, TextBox21 = "10" gives 5 and 5.
                            dyn(24).value = CDbl(TextBox21.Text) / 2
                            dyn(26).value = CDbl(TextBox21.Text) / 2
                        Else
                            dyn(24).value = CDbl(TextBox20.Text) / 2
                            dyn(26).value = CDbl(TextBox20.Text) / 2
                        End If
                        ' Reads as (CheckBox12 And Not CheckBox9) Or (Not CheckBox8 And
                        ' CheckBox11). It sets the plain two-line value, which the checks at 131
                        ' to 137 may then overwrite.
                        If CheckBox12.Checked And Not CheckBox9.Checked Or Not CheckBox8.Checked And CheckBox11.Checked Then
                            dyn(8).value = "3) 2 Линии"
                        End If
                        ' Reads as CheckBox9 Or (CheckBox11 And CheckBox10). The distance comes
                        ' from TextBox19 and Button6 when CheckBox11 is off, and from TextBox18
                        ' and Button5 when it is on.
                        If CheckBox9.Checked Or CheckBox11.Checked And CheckBox10.Checked Then
                            If Not CheckBox11.Checked Then
                                dyn(32).value = CDbl(TextBox19.Text.Replace(".", ","))
                                If Button6.Tag = "1" Then
                                    dyn(40).value = CShort(0)
                                Else
                                    dyn(40).value = CShort(1)
                                End If
                            Else
                                dyn(32).value = CDbl(TextBox18.Text.Replace(".", ","))
                                If Button5.Tag = "1" Then
                                    dyn(40).value = CShort(0)
                                Else
                                    dyn(40).value = CShort(1)
                                End If
                            End If
                        End If
                        ' Reads as (CheckBox10 And CheckBox12) Or CheckBox8. This fills dyn(38)
                        ' and dyn(41) from TextBox18 and Button5 when CheckBox12 is checked,
                        ' otherwise from TextBox17 and Button4.
                        If CheckBox10.Checked And CheckBox12.Checked Or CheckBox8.Checked Then
                            If CheckBox12.Checked Then
                                dyn(38).value = CDbl(TextBox18.Text.Replace(".", ","))
                                If Button5.Tag = "1" Then
                                    dyn(41).value = CShort(0)
                                Else
                                    dyn(41).value = CShort(1)
                                End If
                            Else
                                dyn(38).value = CDbl(TextBox17.Text.Replace(".", ","))
                                If Button4.Tag = "1" Then
                                    dyn(41).value = CShort(0)
                                Else
                                    dyn(41).value = CShort(1)
                                End If
                            End If
                        End If

                        Try
                            ' Within each of the CheckBox12 and CheckBox11 cases, the three
                            ' conditions at 131, 134 and 137 exclude each other. At most one
                            ' overrides the value set at 93. For example, CheckBox12 with
                            ' CheckBox9 and CheckBox10 both checked gives "4) 2 Линии с ВОЛС (2
                            ' шт.)".
                            If CheckBox9.Checked And Not CheckBox10.Checked And CheckBox12.Checked Or CheckBox10.Checked And Not CheckBox8.Checked And CheckBox11.Checked Then
                                dyn(8).value = "5) 2 Линии с ВОЛС (1 шт.в)"
                            End If
                            If Not CheckBox9.Checked And CheckBox10.Checked And CheckBox12.Checked Or Not CheckBox10.Checked And CheckBox8.Checked And CheckBox11.Checked Then
                                dyn(8).value = "6) 2 Линии с ВОЛС (1 шт.н)"
                            End If
                            If CheckBox9.Checked And CheckBox10.Checked And CheckBox12.Checked Or CheckBox8.Checked And CheckBox10.Checked And CheckBox11.Checked Then
                                dyn(8).value = "4) 2 Линии с ВОЛС (2 шт.)"
                            End If
                        Catch ex As Exception

                        End Try

                    End If
                    ' With both CheckBox12 and CheckBox11 checked, the block has three lines and
                    ' the two spacings are written whole, each from its own box, not halved.
                    If CheckBox12.Checked And CheckBox11.Checked Then
                        dyn(24).value = CDbl(TextBox21.Text)
                        dyn(26).value = CDbl(TextBox20.Text)
                        If CheckBox10.Checked Then
                            If Button5.Tag = "1" Then
                                dyn(15).value = CShort(0)
                            Else
                                dyn(15).value = CShort(1)
                            End If
                            dyn(13).value = CDbl(TextBox18.Text.Replace(".", ","))
                        End If
                        If CheckBox9.Checked Then
                            dyn(32).value = CDbl(TextBox19.Text.Replace(".", ","))
                            If Button6.Tag = "1" Then
                                dyn(40).value = CShort(0)
                            Else
                                dyn(40).value = CShort(1)
                            End If
                        End If
                        If CheckBox8.Checked Then
                            If Button4.Tag = "1" Then
                                dyn(41).value = CShort(0)
                            Else
                                dyn(41).value = CShort(1)
                            End If
                            dyn(38).value = CDbl(TextBox17.Text.Replace(".", ","))
                        End If
                        Try
                            ' The eight checks below cover each combination of CheckBox9,
                            ' CheckBox10 and CheckBox8 exactly once, so exactly one value is
                            ' written. For example, only CheckBox10 checked gives "10) 3 Линии с
                            ' ВОЛС (1 шт. ср)".
                            If Not CheckBox9.Checked And Not CheckBox10.Checked And Not CheckBox8.Checked Then
                                dyn(8).value = "7) 3 Линии"
                            End If
                            If CheckBox9.Checked And CheckBox10.Checked And CheckBox8.Checked Then
                                dyn(8).value = "8) 3 Линии с ВОЛС"
                            End If
                            If CheckBox9.Checked And Not CheckBox10.Checked And Not CheckBox8.Checked Then
                                dyn(8).value = "9) 3 Линии с ВОЛС (1 шт. в)"
                            End If
                            If Not CheckBox9.Checked And CheckBox10.Checked And Not CheckBox8.Checked Then
                                dyn(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)"
                            End If
                            If Not CheckBox9.Checked And Not CheckBox10.Checked And CheckBox8.Checked Then
                                dyn(8).value = "11) 3 Линии с ВОЛС (1 шт. н)"
                            End If
                            If Not CheckBox9.Checked And CheckBox10.Checked And CheckBox8.Checked Then
                                dyn(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)"
                            End If
                            If CheckBox9.Checked And Not CheckBox10.Checked And CheckBox8.Checked Then
                                dyn(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)"
                            End If
                            If CheckBox9.Checked And CheckBox10.Checked And Not CheckBox8.Checked Then
                                dyn(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)"
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Catch ex As Exception
                ' An error in the dynamic properties is shown, but the grid and attribute writing
                ' below still runs.
                MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
            End Try
            Try
                If DataGridView100.RowCount > 0 Then
                    Try

                        ' Empty column 2 values become "" before concatenation. A row whose column
                        ' 1 is empty is removed, and o = -1 restarts the scan at row 0 after the
                        ' loop's increment.
                        For o = 0 To DataGridView100.RowCount - 1
                            If DataGridView100.Item(2, o).Value = Nothing Then DataGridView100.Item(2, o).Value = ""
                            If DataGridView100.Item(1, o).Value = "" Or DataGridView100.Item(1, o).Value = Nothing Then
                                DataGridView100.Rows.RemoveAt(o)
                                o = -1
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' When koffBL is 2, each row is written as col1*col2*col3 and rows are joined
                    ' by "^". For example, rows (A, 1.5, x) and (B, 2, empty) give "A*1,5*x^B*2*".
                    If koffBL = 2 Then
                        Dim vid As String = ""

                        For o = 0 To DataGridView100.RowCount - 1
                            If o = 0 Then
                                If DataGridView100.Item(3, o).Value = "" Then
                                    vid = CStr(DataGridView100.Item(1, o).Value) & "*" & CStr(DataGridView100.Item(2, o).Value).Replace(".", ",") & "*"

                                Else
                                    vid = CStr(DataGridView100.Item(1, o).Value) & "*" & CStr(DataGridView100.Item(2, o).Value).Replace(".", ",") & "*" & CStr(DataGridView100.Item(3, o).Value)
                                End If
                            Else
                                If DataGridView100.Item(3, o).Value = "" Then
                                    vid = vid & "^" & CStr(DataGridView100.Item(1, o).Value) & "*" & CStr(DataGridView100.Item(2, o).Value).Replace(".", ",") & "*"

                                Else
                                    vid = vid & "^" & CStr(DataGridView100.Item(1, o).Value) & "*" & CStr(DataGridView100.Item(2, o).Value).Replace(".", ",") & "*" & CStr(DataGridView100.Item(3, o).Value)
                                End If

                            End If
                        Next
                        ' The result is ComboBox7 ^ ComboBox10 # rows and goes to Att(20), because
                        ' Att(5) is overwritten with TextBox31 further down in this mode.
                        Att(20).TextString = ComboBox7.Text & "^" & ComboBox10.Text & "#" & vid

                    Else
                        Dim vid As String = ""
                        ' In other modes only columns 1 and 2 are used. For example, (A, 1.5) and
                        ' (B, 2) give "A*1,5^B*2", stored in Att(5) as ComboBox7 # rows.
                        For o = 0 To DataGridView100.RowCount - 1
                            If o = 0 Then
                                vid = CStr(DataGridView100.Item(1, o).Value) & "*" & CStr(DataGridView100.Item(2, o).Value).Replace(".", ",")
                            Else
                                vid = vid & "^" & CStr(DataGridView100.Item(1, o).Value) & "*" & CStr(DataGridView100.Item(2, o).Value).Replace(".", ",")

                            End If
                        Next

                        Att(5).TextString = ComboBox7.Text & "#" & vid
                    End If
                End If
            Catch ex As Exception

            End Try
            ' This section applies only to blocks with koffBL = 2. A failure partway through
            ' leaves the attributes already written in place and is ignored.
            If koffBL = 2 Then
                Try
                    ' A length or width that is no number is reported; the attributes below are still written.
                    Try
                        dyn(44).value = CDbl(TextBox26.Text)
                        dyn(42).value = CDbl(TextBox27.Text)
                    Catch ex As Exception
                        MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
                    End Try
                    If CheckBox15.Checked Then
                        ' dyn(58) takes one of two fixed strings depending on CheckBox15.
                        dyn(58).value = "С колодцем"
                    Else
                        dyn(58).value = "Без колодца"
                    End If
                    ' dyn(76) decides the mapping. At 0, the L boxes go to attributes 6, 8,
                    ' DISTANCE, 12, 14 and 16, and the P boxes to 7, 9, 11, 13, 15 and 17. Any
                    ' other value swaps each pair.
                    If dyn(76).value = CShort(0) Then
                        Att(6).TextString = TextBox28L1.Text
                        Att(7).TextString = TextBox28P1.Text
                        ' The two size boxes combine like this: both empty gives "", an empty
                        ' second box gives the first alone, and otherwise "first x second" with no
                        ' spaces, e.g. "3" and "4" give "3x4".
                        If TextBox28L11.Text = "" And TextBox28L111.Text = "" Then
                            Att(8).TextString = ""
                        ElseIf TextBox28L111.Text = "" Then
                            Att(8).TextString = TextBox28L11.Text
                        Else
                            Att(8).TextString = TextBox28L11.Text & "x" & TextBox28L111.Text
                        End If
                        If TextBox28P11.Text = "" And TextBox28P111.Text = "" Then
                            Att(9).TextString = ""
                        ElseIf TextBox28P111.Text = "" Then
                            Att(9).TextString = TextBox28P11.Text
                        Else
                            Att(9).TextString = TextBox28P11.Text & "x" & TextBox28P111.Text
                        End If
                        Att(DISTANCE).TextString = TextBox28L12.Text
                        Att(11).TextString = TextBox28P12.Text
                        Att(12).TextString = TextBox28L2.Text
                        Att(13).TextString = TextBox28P2.Text
                        ' Unlike the pairs above, these two are always joined with "x", so two
                        ' empty boxes give "x".
                        Att(14).TextString = TextBox28L21.Text & "x" & TextBox28L211.Text
                        Att(15).TextString = TextBox28P21.Text & "x" & TextBox28P211.Text
                        Att(16).TextString = TextBox28L22.Text
                        Att(17).TextString = TextBox28P22.Text
                    Else
                        Att(7).TextString = TextBox28L1.Text
                        Att(6).TextString = TextBox28P1.Text
                        If TextBox28L11.Text = "" And TextBox28L111.Text = "" Then
                            Att(9).TextString = ""
                        ElseIf TextBox28L111.Text = "" Then
                            Att(9).TextString = TextBox28L11.Text
                        Else
                            Att(9).TextString = TextBox28L11.Text & "x" & TextBox28L111.Text
                        End If
                        If TextBox28P11.Text = "" And TextBox28P111.Text = "" Then
                            Att(8).TextString = ""
                        ElseIf TextBox28P111.Text = "" Then
                            Att(8).TextString = TextBox28P11.Text
                        Else
                            Att(8).TextString = TextBox28P11.Text & "x" & TextBox28P111.Text
                        End If
                        Att(11).TextString = TextBox28L12.Text
                        Att(DISTANCE).TextString = TextBox28P12.Text
                        Att(13).TextString = TextBox28L2.Text
                        Att(12).TextString = TextBox28P2.Text
                        Att(15).TextString = TextBox28L21.Text & "x" & TextBox28L211.Text
                        Att(14).TextString = TextBox28P21.Text & "x" & TextBox28P211.Text
                        Att(17).TextString = TextBox28L22.Text
                        Att(16).TextString = TextBox28P22.Text
                    End If
                    ' Att(5) holds TextBox31 in this mode, replacing anything written to it
                    ' earlier.
                    Att(5).TextString = TextBox31.Text
                Catch ex As Exception

                End Try
            End If
            Try
                ' Update makes AutoCAD apply the changed attributes and properties to the block's
                ' display. A failure here is ignored.
                block.Update()
            Catch ex As Exception
            End Try
            ' Reached only when no exception escaped to the outer Catch, so sohr = 1 marks a
            ' completed pass.
            sohr = 1

        Catch ex As Exception
            MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
        End Try

    End Sub


End Class
