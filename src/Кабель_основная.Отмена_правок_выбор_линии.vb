' Undoes or applies edits to a cable route's properties and selects a whole cable line in the
' active AutoCAD drawing. The undo path copies the saved values in svoistva back into the form's
' text boxes, check boxes, grid and project combo, then runs Proverca and, when sohr is 1,
' reapplies them through PRIMENITTR. The selection path collects "Кабельная линия" block
' references on the layer named in TextBox10, can filter them by a numeric range typed into two
' tool-strip boxes, and passes their handles to the drawing's SELECT command. Option Strict Off
' lets the late-bound COM calls and the string-times-number arithmetic below compile.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Applies the current edits through PRIMENITTR and discards any exception it raises.
    ''' </summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Try
            PRIMENITTR()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores every control from the saved svoistva array, so index order matters: 0–3 and 6–9
    ''' are text boxes, 4, 5, 11 and 12 are check boxes, 14 is the grid text, 37 is the project
    ''' name.
    ''' </summary>
    Private Sub OTMENITTR()
        Try
            ' The group box is hidden while it is refilled and shown again after the outer Try, so
            ' it reappears even when a step fails.
            GroupBox13.Visible = False
            ' Stays 1 for the whole refill, including the grid and project combo, and returns to 0
            ' before Proverca runs.
            SvoistvIZM = 1
            TextBox10T.Text = svoistva(0)
            TextBox12T.Text = svoistva(1)
            TextBox13T.Text = svoistva(2)
            TextBox14T.Text = svoistva(3)

            ' Check boxes are stored as "1" for checked; any other value, including empty,
            ' unchecks.
            If svoistva(4) = "1" Then
                CheckBox23.Checked = True
            Else
                CheckBox23.Checked = False
            End If

            If svoistva(5) = "1" Then
                CheckBox22.Checked = True
            Else
                CheckBox22.Checked = False
            End If

            TextBox40.Text = svoistva(6)
            TextBox45.Text = svoistva(7)
            TextBox43.Text = svoistva(8)
            TextBox46.Text = svoistva(9)
            TextBox42.Text = svoistva(DISTANCE)        'счетчик  DISTANCE(10)
            TextBox48.Text = svoistva(13)   'ширина
            If svoistva(11) = "1" Then
                CheckBox25.Checked = True
            Else
                CheckBox25.Checked = False
            End If

            If svoistva(12) = "1" Then
                CheckBox26.Checked = True
            Else
                CheckBox26.Checked = False
            End If

            Try

                ' The grid text is split into rows at "^" and into cells at "*", with column 0
                ' left empty. For example, "A*B^C" gives row 0 with A and B in columns 1 and 2,
                ' and row 1 with C only.
                DataGridView100.Rows.Clear()
                Dim svprkabtx As String = ""
                svprkabtx = svoistva(14)
                ' Column 2 is hidden when there is no grid text and shown otherwise.
                If svprkabtx <> "" Then
                    DataGridView100.Columns(2).Visible = True
                    Dim rows() As String = svprkabtx.Split("^"c)

                    For row As Integer = 0 To rows.Length - 1 Step 1

                        DataGridView100.Rows.Add()
                        Dim cells() As String = rows(row).Split("*"c)
                        If cells.Length = 1 Then
                            DataGridView100.Item(1, row).Value = cells(0)
                        Else
                            DataGridView100.Item(1, row).Value = cells(0)
                            DataGridView100.Item(2, row).Value = cells(1)
                        End If
                    Next
                    DataGridView100.CurrentCell = Nothing
                    DataGridView100.ClearSelection()
                Else
                    DataGridView100.Columns(2).Visible = False
                End If
            Catch
            End Try

            Try
                ' The grid is cleared and rebuilt from the same text. This pass also fills column
                ' 3 and sets the project combo, so its result is the one that remains.
                DataGridView100.Rows.Clear()
                Dim svprkabtx As String = svoistva(14)      'это типоразмер
                Dim imyaProekta As String = svoistva(37)            'это проект, путь, сторона для участка №9,10,11
                svprkabtx = svoistva(14)
                If svprkabtx <> "" Then
                    DataGridView100.Columns(2).Visible = True
                    Dim rows() As String = svprkabtx.Split("^"c)      'Here i am splitting my string at "^" 

                    For row As Integer = 0 To rows.Length - 1 Step 1

                        DataGridView100.Rows.Add()
                        Dim cells() As String = rows(row).Split("*"c)      'Here i am splitting my string at "*" 
                        If cells.Length = 1 Then
                            DataGridView100.Item(1, row).Value = cells(0)
                        Else
                            DataGridView100.Item(1, row).Value = cells(0)
                            DataGridView100.Item(2, row).Value = cells(1)
                            ' Column 3 is filled only when a row has exactly three cells and the
                            ' third is non-empty. Rows with four or more cells fill only columns 1
                            ' and 2.
                            If cells.Length = 3 Then
                                If cells(2) <> "" Then
                                    DataGridView100.Item(3, row).Value = cells(2)
                                End If
                            End If
                        End If
                    Next
                    DataGridView100.CurrentCell = Nothing
                    DataGridView100.ClearSelection()
                Else
                    DataGridView100.Columns(2).Visible = False
                End If

                ' A known project is selected. An unknown name is added to the combo so it can
                ' still be shown, and the group title warns that it is not in the project. An
                ' empty name clears the selection.
                If imyaProekta <> "" Then       'постраивать проект только если название вообще есть
                    If ComboBox7.Items.Contains(imyaProekta) Then       'проект есть в базе
                        ComboBox7.Text = imyaProekta
                        GroupBox13.Text = "Вариант трассы:"
                    Else
                        ComboBox7.Items.Add(imyaProekta)
                        ComboBox7.Text = imyaProekta
                        GroupBox13.Text = "Такого варианта нет в проекте!!!"
                    End If
                Else
                    GroupBox13.Text = "Нет названия проекта!!!"
                    ComboBox7.SelectedItem = Nothing
                End If
            Catch
            End Try
            ' Reset before Proverca and PRIMENITTR run.
            SvoistvIZM = 0

            Try
                Proverca()
            Catch
            End Try

            ' When sohr is 1, the restored values are applied at once and the flag is cleared, so
            ' this happens only once.
            If sohr = 1 Then
                PRIMENITTR()
                sohr = 0
            End If

            Try
                Dim kn = New ToastForm(rng.Next(200 * 10, 200 * 10), "Изменения отменены!!!")
                kn.Height = rng.Next(100, 100)
                kn.Show()
            Catch
            End Try

        Catch
        End Try
        GroupBox13.Visible = True
    End Sub

    ''' <summary>
    ''' Cancels the edits through OTMENITTR and discards any exception it raises.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        Try
            OTMENITTR()
        Catch
        End Try
    End Sub


#Region "Выделение участка"
    ''' <summary>
    ''' Selects the blocks of one cable line in the drawing, optionally only those whose parsed
    ''' number lies between the values in ToolStripTextBox5 and ToolStripTextBox6.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        Try
            ' This marker text means several lines are involved. The command works on a single
            ' line because TextBox10 is used as the layer filter.
            If TextBox10.Text = "РАЗНЫЕ!" Then
                MsgBox("Только для одной линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim messageBoxText As String = "Выбрать всю линию???"
            Dim caption As String = "Сообщение"

            Dim boxresult As MsgBoxResult = MsgBox(messageBoxText, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, caption)
            ' Only a Yes answer continues.
            If boxresult = MsgBoxResult.No Or boxresult = MsgBoxResult.Cancel Or boxresult = MsgBoxResult.Abort Or boxresult = MsgBoxResult.Ignore Then
                Exit Sub
            End If

            Dim SS As Object
            Dim bsdoc As Object = Nothing
            Dim SSet As Object = Activdoc.SelectionSets
            Dim ss_obj As Object
            ' SelectionSets.Add fails on a name that already exists, so any earlier "Sokol7" set
            ' is deleted first.
            For Each ss_obj In SSet
                If ss_obj.Name = "Sokol7" Then
                    ss_obj.Delete()
                    Exit For
                End If
            Next
            Dim FT(2) As Short
            Dim FD(2) As Object

            ReDim FT(2)
            ReDim FD(2)
            ' DXF filter codes: 0 is the entity type (block inserts), 8 is the layer, and 2 is the
            ' block name. The name may be "Кабельная линия" or an anonymous "*U…" name, because
            ' "`*" stands for a literal asterisk.
            FT(0) = 0 : FD(0) = "insert"
            FT(1) = 8 : FD(1) = TextBox10.Text
            FT(2) = 2 : FD(2) = "Кабельная линия,`*U*"
            SS = Activdoc.SelectionSets.Add("Sokol7")

            ' Mode 5 selects every matching object in the drawing.
            SS.Select(5, , , FT, FD)

            Dim texvar As String = ""
            ToolStrip7.Visible = False           'НижнееМеню
            ProgressBar1.Visible = True          'Сам ПрогерссВар
            ProgressBar1.Minimum = 0
            ' The maximum is count minus 1 and never below 0, so an empty set does not give a
            ' negative range.
            ProgressBar1.Maximum = Math.Max(CInt(SS.count) - 1, 0)
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1

            For Each bsdoc In SS
                ProgressBar1.PerformStep()
                ' Anonymous blocks also passed the filter, so each one is checked by EffectiveName
                ' to keep only real cable-line blocks.
                If bsdoc.ObjectName = "AcDbBlockReference" Then
                    If bsdoc.EffectiveName = "Кабельная линия" Then
                        Dim atts As Object
                        ' With both range boxes empty, every cable-line block is added without
                        ' reading its attributes.
                        If ToolStripTextBox5.Text = "" And ToolStripTextBox6.Text = "" Then
                            texvar = texvar & "(handent " & """" & bsdoc.Handle & """" & ")" & vbCr
                        Else
                            Dim vneDiapazona As Integer = 0
                            atts = bsdoc.GetAttributes
                            Dim stroc As String = atts(0).TextString
                            ' If parsing throws here, vneDiapazona stays 0 and the block is still
                            ' selected.
                            Try
                                If ToolStripTextBox5.Text <> "" Or ToolStripTextBox6.Text <> "" Then
                                    Dim nIz, nDo As Integer
                                    Dim txt As String
                                    Try
                                        nIz = 0
                                        nDo = 0
                                        txt = ""

                                        If ToolStripTextBox5.Text = "" Then
                                            nIz = 0
                                        Else
                                            txt = ToolStripTextBox5.Text

                                            ' Up to three digit runs are combined as first×100000,
                                            ' then second, or first×100000 + second×1000 + third.
                                            ' For example, "12+345" gives 1200345 and "1+2+3"
                                            ' gives 102003. Any other match count leaves the bound
                                            ' at its starting value.
                                            Dim match() As String =
                                                (
                                                From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(txt, "[0-9]+(\[0-9]+)?")
                                                Select M.Groups(0).Value).ToArray

                                            If match.Length = 1 Then nIz = CInt(match(0) * 100000)
                                            If match.Length = 2 Then nIz = CInt(match(0) * 100000 + match(1))
                                            If match.Length = 3 Then nIz = CInt(match(0) * 100000 + match(1) * 1000 + match(2))

                                        End If

                                        If ToolStripTextBox6.Text = "" Then
                                            ' An empty upper box means no upper limit (100000000).
                                            ' An empty lower box means 0.
                                            nDo = 100000000
                                        Else
                                            txt = ToolStripTextBox6.Text


                                            Dim match() As String =
                                            (
                                            From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(txt, "[0-9]+(\[0-9]+)?")
                                            Select M.Groups(0).Value).ToArray

                                            If match.Length = 1 Then nDo = CInt(match(0) * 100000)
                                            If match.Length = 2 Then nDo = CInt(match(0) * 100000 + match(1))
                                            If match.Length = 3 Then nDo = CInt(match(0) * 100000 + match(1) * 1000 + match(2))

                                        End If
                                    Catch
                                    End Try

                                    ' Stays -1 when the first attribute is empty or has no 1–3
                                    ' digit runs. Because every bound that is set is 0 or more,
                                    ' such a block counts as out of range.
                                    Dim usl As Integer = -1
                                    If stroc <> "" Then
                                        ' "%%U" is the AutoCAD underline control code. It is
                                        ' removed so it does not affect the digit matching.
                                        stroc = stroc.Replace("%%U", "")
                                        Dim match() As String =
                                        (
                                        From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(stroc, "[0-9]+(\[0-9]+)?")
                                        Select M.Groups(0).Value).ToArray


                                        If match.Length = 1 Then usl = CInt(match(0) * 100000)
                                        If match.Length = 2 Then usl = CInt(match(0) * 100000 + match(1))
                                        If match.Length = 3 Then usl = CInt(match(0) * 100000 + match(1) * 1000 + match(2))
                                    End If

                                    ' Both bounds are inclusive. A block outside them sets vneDiapazona
                                    ' to 1 and is not selected.
                                    If nIz <= usl And usl <= nDo Then
                                    Else
                                        vneDiapazona = 1
                                    End If

                                End If
                            Catch
                            End Try

                            If vneDiapazona = 0 Then
                                texvar = texvar & "(handent " & """" & bsdoc.Handle & """" & ")" & vbCr
                            End If

                        End If   'есть ли данные в строках поиска

                    End If
                End If
            Next

            If texvar <> "" Then
                Try

                    ' PICKADD set to 2 adds each picked object to the selection and keeps the
                    ' objects selected after SELECT ends.
                    Dim PICKADD = Activdoc.GetVariable("PICKADD")
                    If PICKADD <> 2S Then
                        Activdoc.SetVariable("PICKADD", 2S)
                    End If
                Catch
                End Try

                ' Each "(handent …)" line is evaluated at the SELECT prompt and yields the entity
                ' for that handle. The final extra carriage return ends object picking.
                Activdoc.SendCommand("_SELECT" & vbCr & texvar & vbCr)

            Else
                ' Reached when no block matched the layer, the name and the optional range.
                MsgBox("Нет такого участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End If

            ProgressBar1.Visible = False
            ToolStrip7.Visible = True             'НижнееМеню
            ProgressBar1.Value = 0
            Try
                Dim kn = New ToastForm(rng.Next(200 * 10, 200 * 10), "Команда выполнена УСПЕШНО!!!")
                kn.Height = rng.Next(100, 100)
                kn.Show()
            Catch
            End Try


        Catch Msg As System.Exception
            ' On any error, the tool strip is restored and the progress bar is hidden, just as on
            ' the normal path.
            ProgressBar1.Visible = False
            ToolStrip7.Visible = True             'НижнееМеню
            ProgressBar1.Value = 0


        End Try
    End Sub

#End Region


End Class
