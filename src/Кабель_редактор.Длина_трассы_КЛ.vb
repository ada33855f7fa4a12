' Two handlers on the cable route editor form work over the rows of DataGridView1. Each handler
' uses only rows whose column 1 check is set and that are visible, and both read the element type
' text from column 6. One handler sums plan and installed lengths, pipe lengths, closed crossings
' and couplings, optionally restricted to the ComboBox2 entry stored in column 18, and reports
' them in a message box. The other clears the installed length in column 9 and writes that empty
' value into the drawing block found by the handle in column 0, dropping rows whose block cannot
' be reached.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports DocumentFormat
Imports Newtonsoft.Json

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound attribute array of BlockPAM, refilled for each row by the clearing command; index
    ''' 1 or index 0 is written, depending on the element type.
    ''' </summary>
    Public varAttributesBlPAM As Object
    ''' <summary>
    ''' Drawing object looked up from the handle in column 0 of the row being processed; it is
    ''' reassigned for each row.
    ''' </summary>
    Public BlockPAM As Object

    ''' <summary>
    ''' Its text is matched against the first field of each entry in column 18, and the text "!Все"
    ''' turns that filter off; SelectedIndex also decides how couplings are counted.
    ''' </summary>
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Only decides whether the summary shows the pipe total; the total is computed either way.
    ''' </summary>
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Eksp is the installed length, DlUstan the plan length from column 8, and Trs the length of
    ''' rows outside the six cable types. U and Ee are the length and count of closed crossings,
    ''' Mufta counts couplings, and Opred records that some column 9 value could not be converted.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click

        Try
            ' An empty grid means nothing is loaded, so the command stops before any totals are
            ' shown.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim Eksp As Double = 0
            Dim DlUstan As Double = 0
            Dim Trs As Double = 0
            Dim U As Double = 0
            Dim Mufta As Double = 0
            Dim Opred As Integer = 0
            Dim Ee As Double = 0

            ' "!Все" counts every row in full; any other text takes installed and pipe lengths
            ' only from the matching entry in column 18.
            If ComboBox2.Text = "!Все" Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then


                        ' These six types are treated as cable route parts; every other type falls
                        ' to the Else branch and feeds the pipe total.
                        If DataGridView1(6, i).Value = "Кабельная линия" Or DataGridView1(6, i).Value = "Закрытый переход" Or _
                           DataGridView1(6, i).Value = "Муфта" Or DataGridView1(6, i).Value = "Кабельная полилиния" Or _
                           DataGridView1(6, i).Value = "Кабельная мультилиния" Or DataGridView1(6, i).Value = "Универсальная линия" Then

                            ' The dot is replaced with a comma before VB converts the string to
                            ' Double with the current culture, so "12.5" becomes 12.5 where a
                            ' comma is the decimal separator. This conversion has no inner Try, so
                            ' a bad value here goes to the outer handler and ends the command with
                            ' the exception text.
                            If DataGridView1(8, i).Value <> "" And DataGridView1(8, i).Value <> Nothing Then
                                DlUstan = DlUstan + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                            End If

                            ' Installed length prefers column 9 and falls back to the plan length
                            ' in column 8 when column 9 is empty. A non-numeric column 9 only sets
                            ' Opred, and that row then adds nothing to Eksp.
                            If DataGridView1(9, i).Value <> "" And DataGridView1(9, i).Value <> Nothing Then
                                Try
                                    Eksp = Eksp + DataGridView1(9, i).Value.ToString.Replace(".", ",")
                                Catch ex As Exception
                                    Opred = 1
                                End Try
                            Else
                                If DataGridView1(8, i).Value <> "" And DataGridView1(8, i).Value <> Nothing Then
                                    Eksp = Eksp + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                                End If
                            End If

                            ' A closed crossing adds its installed length, or its plan length, to
                            ' U and counts once in Ee, on top of its share of Eksp.
                            If DataGridView1(6, i).Value = "Закрытый переход" Then

                                If DataGridView1(9, i).Value <> "" And DataGridView1(9, i).Value <> Nothing Then
                                    Try
                                        U = U + DataGridView1(9, i).Value.ToString.Replace(".", ",")
                                    Catch ex As Exception
                                        Opred = 1
                                    End Try
                                Else
                                    If DataGridView1(8, i).Value <> "" And DataGridView1(8, i).Value <> Nothing Then
                                        U = U + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                                    End If
                                End If
                                Ee = Ee + 1
                            End If

                            ' Couplings are counted by type here, and their lengths still enter
                            ' the totals above.
                            If DataGridView1(6, i).Value = "Муфта" Then
                                Mufta = Mufta + 1
                            End If

                        Else
                            ' Rows of other types add their installed length, or their plan length
                            ' when column 9 is empty, to the pipe total Trs.
                            If DataGridView1(9, i).Value <> "" And DataGridView1(9, i).Value <> Nothing Then
                                Try
                                    Trs = Trs + DataGridView1(9, i).Value.ToString.Replace(".", ",")
                                Catch ex As Exception
                                    Opred = 1
                                End Try
                            Else
                                If DataGridView1(8, i).Value <> "" And DataGridView1(8, i).Value <> Nothing Then
                                    Trs = Trs + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                                End If
                            End If
                        End If
                    End If
                Next
            Else

                ' In the filtered pass, plan length is still summed for every cable row, but
                ' installed length comes only from a column 18 entry whose name equals
                ' ComboBox2.Text.
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                        If DataGridView1(6, i).Value = "Кабельная линия" Or DataGridView1(6, i).Value = "Закрытый переход" Or _
                            DataGridView1(6, i).Value = "Муфта" Or DataGridView1(6, i).Value = "Кабельная полилиния" Or _
                            DataGridView1(6, i).Value = "Кабельная мультилиния" Or DataGridView1(6, i).Value = "Универсальная линия" Then

                            If DataGridView1(8, i).Value <> "" And DataGridView1(8, i).Value <> Nothing Then
                                DlUstan = DlUstan + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                            End If

                            ' Column 18 holds entries separated by "^", with fields separated by
                            ' "*": name, length and an optional coupling mark. For
                            ' "A*12,5*Да^B**Нет" and filter "A", arr is {"A","12,5","Да"}, so 12.5
                            ' goes to Eksp and Mufta grows by one when SelectedIndex > 0. A name
                            ' that matches must have a second field, because arr(1) is read at
                            ' once.
                            Dim text = DataGridView1(18, i).Value.ToString
                            Dim massiv = text.Split("^")

                            For ii = 0 To massiv.Length - 1
                                Dim arr = massiv(ii).Split("*")

                                If arr(0) = ComboBox2.Text Then
                                    ' An empty length field, as in "B**Нет", means the row's own
                                    ' column 9 value, or its column 8 value, is used instead.
                                    If arr(1) = "" Then
                                        If DataGridView1(9, i).Value <> "" And DataGridView1(9, i).Value <> Nothing Then
                                            Try
                                                Eksp = Eksp + DataGridView1(9, i).Value.ToString.Replace(".", ",")
                                                If DataGridView1(6, i).Value = "Закрытый переход" Then
                                                    U = U + DataGridView1(9, i).Value.ToString.Replace(".", ",")
                                                End If
                                            Catch ex As Exception
                                                Opred = 1
                                            End Try
                                        Else
                                            If DataGridView1(8, i).Value <> "" And DataGridView1(8, i).Value <> Nothing Then
                                                Eksp = Eksp + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                                                If DataGridView1(6, i).Value = "Закрытый переход" Then
                                                    U = U + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' CDbl parses with the current culture and sits outside
                                        ' the inner Try, so a non-numeric entry length goes to the
                                        ' outer handler.
                                        Eksp = Eksp + CDbl(arr(1))
                                        If DataGridView1(6, i).Value = "Закрытый переход" Then
                                            U = U + CDbl(arr(1))
                                        End If
                                    End If

                                    ' With a named filter selected, any third field other than
                                    ' "Нет" counts one coupling, and an entry with only two fields
                                    ' counts none.
                                    If ComboBox2.SelectedIndex > 0 Then
                                        If arr.Length = 3 Then
                                            If arr(2) <> "Нет" Then
                                                Mufta = Mufta + 1
                                            End If
                                        End If
                                    End If

                                    ' Only the first matching entry is used, so later entries with
                                    ' the same name are ignored.
                                    Exit For
                                End If
                            Next

                            ' With no selection (-1) or the first item chosen, couplings are
                            ' counted by row type, as in the unfiltered pass.
                            If ComboBox2.SelectedIndex <= 0 Then
                                If DataGridView1(6, i).Value = "Муфта" Then
                                    Mufta = Mufta + 1
                                End If
                            End If


                            ' Closed crossings are counted whether or not an entry matched, while
                            ' their length in U depends on a match.
                            If DataGridView1(6, i).Value = "Закрытый переход" Then
                                Ee = Ee + 1
                            End If

                        Else

                            ' Non-cable rows use the same entry format: the matching entry's
                            ' length goes to Trs, or the row's column 9 or column 8 value when
                            ' that field is empty.
                            Dim text = DataGridView1(18, i).Value.ToString
                            Dim massiv = text.Split("^")

                            For ii = 0 To massiv.Length - 1
                                Dim arr = massiv(ii).Split("*")

                                If arr(0) = ComboBox2.Text Then
                                    If arr(1) = "" Then
                                        If DataGridView1(9, i).Value <> "" And DataGridView1(9, i).Value <> Nothing Then
                                            Try
                                                Trs = Trs + DataGridView1(9, i).Value.ToString.Replace(".", ",")
                                            Catch ex As Exception
                                                Opred = 1
                                            End Try
                                        Else
                                            If DataGridView1(8, i).Value <> "" And DataGridView1(8, i).Value <> Nothing Then
                                                Trs = Trs + DataGridView1(8, i).Value.ToString.Replace(".", ",")
                                            End If
                                        End If
                                    Else
                                        Trs = Trs + CDbl(arr(1))
                                    End If
                                    Exit For
                                End If
                            Next

                        End If
                    End If
                Next

            End If

            ' The totals are still shown after this warning, without the column 9 values that
            ' could not be converted.
            If Opred = 1 Then MsgBox("В одной из ячеек с установленной длиной НЕ число!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

            ' The "0.0" format shows each length with one decimal, and counts are shown as they
            ' are.
            If CheckBox5.Checked = True Then
                MsgBox("Общая длина трассы (уст.), м - " & Format(Eksp, "0.0") & vbCr & _
                       "Длина трассы по плану, м - " & Format(DlUstan, "0.0") & vbCr & _
                       "В том числе:" & vbCr & _
                       "Длина труб, м - " & Format(Trs, "0.0") & vbCr & _
                       "Длина закрытых переходов, м - " & Format(U, "0.0") & vbCr & _
                       "Количество закрытых переходов, шт. - " & Ee & vbCr & _
                       "Количество кабельных муфт, шт. - " & Mufta, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Else
                MsgBox("Общая длина трассы (уст.), м - " & Format(Eksp, "0.0") & vbCr & _
                       "Длина трассы по плану, м - " & Format(DlUstan, "0.0") & vbCr & _
                       "В том числе:" & vbCr & _
                       "Длина труб, м - (фильтр ВЫКЛ)" & vbCr & _
                       "Длина закрытых переходов, м - " & Format(U, "0.0") & vbCr & _
                       "Количество закрытых переходов, шт. - " & Ee & vbCr & _
                       "Количество кабельных муфт, шт. - " & Mufta, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
        Catch ex As Exception
            ' Conversion errors from column 8 or from entry lengths, and a missing column 18
            ' value, end the summary here with the exception text.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

    End Sub

    ''' <summary>
    ''' Clears the installed length of every checked, visible row, both in column 9 and in the block
    ''' attribute in the drawing, then removes rows whose block could not be updated. koff stays 1
    ''' while the command runs and is reset at label 1.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click

        koff = 1

        Try
            ' An empty grid jumps straight to label 1, so the progress bar and koff are still
            ' reset.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try

        Try

            ' k is passed to FunCADminus together with AcadApp, and a value of 1 afterwards aborts
            ' the command before the drawing is touched.
            Dim k As Integer = 0
            Кабель_основная.FunCADminus(k, AcadApp)
            If k = 1 Then GoTo 1

            ' If the document cannot be activated, the error names the file using the form caption
            ' without its fixed prefix.
            Try
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try

            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0 'Minimum value
            ' PerformStep runs once per row, while the bar stops at Maximum, which is Rows.Count -
            ' 1.
            ToolStripProgressBar1.Maximum = DataGridView1.Rows.Count - 1 'Maximum value
            ToolStripProgressBar1.Value = 0 'Start value
            ToolStripProgressBar1.Step = 1 'Step 

            Dim dd As Integer = 0

            For i = 0 To DataGridView1.Rows.Count - 1

                ToolStripProgressBar1.PerformStep()

                If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                    ' The cell is emptied first, so an empty string is what gets written to the
                    ' attribute and shown in the tooltip. Making the cell current moves the grid
                    ' to the row being processed.
                    DataGridView1(9, i).Value = ""
                    DataGridView1.CurrentCell = DataGridView1(9, i)

                    Try
                        BlockPAM = Activdoc.HandleToObject(DataGridView1(0, i).Value)
                        varAttributesBlPAM = BlockPAM.GetAttributes
                        ' Cable lines, couplings and closed crossings keep the installed length in
                        ' attribute 1, and every other type keeps it in attribute 0.
                        If DataGridView1(6, i).Value = "Кабельная линия" Or DataGridView1(6, i).Value = "Муфта" Or DataGridView1(6, i).Value = "Закрытый переход" Then
                            varAttributesBlPAM(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                        Else
                            varAttributesBlPAM(0).TextString = DataGridView1.Rows(i).Cells(9).Value
                        End If
                        DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                        ' Update redraws the block so that the cleared attribute shows in the
                        ' drawing.
                        BlockPAM.Update()
                    Catch ex As Exception
                        ' A black column 0 marks a row whose handle lookup or attribute write
                        ' failed, and dd counts these rows for the final message.
                        DataGridView1(0, i).Style.BackColor = Color.Black
                        dd = dd + 1
                    End Try
                End If
            Next

            Try
                ' Rows are removed from the end backwards, so each removal does not shift the
                ' indices still to be visited. Any checked, visible row with a black column 0 is
                ' removed, including one marked by an earlier run.
                For i = DataGridView1.Rows.Count - 1 To 0 Step -1
                    If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                        If DataGridView1(0, i).Style.BackColor = Color.Black Then
                            DataGridView1.Rows.RemoveAt(i)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            If dd = 0 Then
                Try
                    ' Shown only when every processed row was updated; rng.Next is called with
                    ' equal bounds for both the duration and the height.
                    Dim s As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With _
                        {.Height = rng.Next(100, 100)}
                    s.Show()
                Catch ex As Exception

                End Try
            Else
                ' Reports how many rows failed and were marked for the removal loop above.
                MsgBox("Команда выполнена УСПЕШНО!!!" & Chr(13) & "(Из файла было удалено участков -" & dd & _
                       "шт.)", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If

        Catch ex As Exception

        End Try

1:
        ' Every path reaches label 1, whether the command finished, was aborted early or failed
        ' inside the outer Try; here the progress bar is hidden and reset and koff is cleared.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0
    End Sub

End Class
