' Two click handlers drive a line-by-line recalculation in an open CAD drawing. Button17 switches
' the form between picking several lines from CheckedListBox1 and picking one line with an
' optional start and end range, and its caption is what Button4 reads to tell the two modes apart.
' Button4 connects to the CAD program named by Form1.progIDstr and checks that it is idle and the
' drawing is still open. It then syncs scale and coefficient with the drawing's custom properties,
' validates the selection, asks for confirmation, resets the result grids and masdop1, calls
' zapolnenie10 for each line and reports. Every exit path jumps to label 111, which resets the
' progress bar, grids and toolbar buttons.
Imports System.Data
Imports System.IO.Directory
Imports System.Data.SqlServerCe
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports DocumentFormat.OpenXml.Packaging
Imports System.Text.RegularExpressions

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles between the two selection modes. The caption names the mode a click will switch to,
    ''' so while it reads "Выбрать несколько линий" the single-line controls are shown. Button4
    ''' relies on exactly these two caption strings. Any exception is swallowed.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Try
            If Button17.Text = "Выбрать несколько линий" Then
                Button17.Text = "Выбрать участок линии"
                CheckedListBox1.Visible = True
                Label37.Visible = False
                ComboBox10.Visible = False
                Label36.Visible = False
                Label33.Visible = False
                TextBox100.Visible = False
                TextBox200.Visible = False
                CheckBox2.Visible = False
            Else
                Button17.Text = "Выбрать несколько линий"
                CheckedListBox1.Visible = False
                Label37.Visible = True
                ComboBox10.Visible = True
                Label36.Visible = True
                Label33.Visible = True
                TextBox100.Visible = True
                TextBox200.Visible = True
                CheckBox2.Visible = True
            End If

        Catch ex As System.Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the recalculation for the chosen line or lines. Nothing is computed when
    ''' Первоначальная.MOZHNO99 is 1, yet the cleanup after label 111 still runs, as it does after
    ''' every failed check or declined confirmation.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        If Первоначальная.MOZHNO99 = 1 Then

        Else

            Dim aa As String

            ' Each supported ProgID gets its own block. If CreateObject fails the program cannot
            ' be reached, and the run jumps to cleanup. Exceptions from the idle check itself are
            ' swallowed, so the run continues when the state cannot be read.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = CreateObject(Form1.progIDstr)


                    AcadApp.Visible = True
                Catch

                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    GoTo 111
                End Try

                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                        GoTo 111
                    End If
                Catch EX As System.Exception

                End Try



            End If
            If Form1.progIDstr = "NanoCAD.Application" Then

                Try
                    AcadApp = CreateObject(Form1.progIDstr)

                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    GoTo 111
                End Try

                Try
                    ' NanoCAD's state is read through GetState, while the AutoCAD and BricsCAD
                    ' blocks use GetAcadState.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                        GoTo 111
                    End If
                Catch EX As System.Exception

                End Try


            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then

                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    GoTo 111
                End Try


                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                        GoTo 111
                    End If
                Catch EX As System.Exception

                End Try

            End If
            ' Activating the stored document tests that the drawing is still open. The file name
            ' in the message is recovered from the form caption by removing its prefix.
            Try
                Activdoc.Activate()
            Catch EX As System.Exception
                MsgBox("Файл: " + Text.Replace("Расчеты для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                GoTo 111
            End Try


            ' Clears section state and sort flags left from a previous run before anything is
            ' recalculated.
            RAZDEL = ""
            RAZDELV = ""
            RAZDELgot = ""
            RAZDELVgot = ""
            SORT2 = "0"
            SORTV2 = "0"

            ' Form1.MASHMOZHNO is held at 1 only while the scale and coefficient controls on Form1
            ' are written below, and is set back to 0 afterwards.
            Form1.MASHMOZHNO = 1
            Try
                Dim koefic1 As String = ""
                ' Reads the drawing's stored scale name into ComboBox14. The resulting index 0 to
                ' 5 maps to MASHTAB 10, 5, 2, 1, 0.5 or 0.2, so index 3 gives 1, and any other
                ' index leaves MASHTAB unchanged. If reading throws, the current combo text is
                ' written into the drawing as a new custom property instead.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", koefic1)
                Form1.ComboBox14.Text = koefic1
                If Form1.ComboBox14.SelectedIndex = 0 Then
                    Form1.MASHTAB = 10
                End If
                If Form1.ComboBox14.SelectedIndex = 1 Then
                    Form1.MASHTAB = 5
                End If
                If Form1.ComboBox14.SelectedIndex = 2 Then
                    Form1.MASHTAB = 2
                End If
                If Form1.ComboBox14.SelectedIndex = 3 Then
                    Form1.MASHTAB = 1
                End If
                If Form1.ComboBox14.SelectedIndex = 4 Then
                    Form1.MASHTAB = 0.5
                End If
                If Form1.ComboBox14.SelectedIndex = 5 Then
                    Form1.MASHTAB = 0.2
                End If
            Catch EX As System.Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try
            Try
                Dim koefic1 As String = ""
                ' The coefficient is stored in the drawing with a dot and shown with a comma, so
                ' "1.2" appears as "1,2". When the key cannot be read, the comma form from the
                ' text box is converted back and saved.
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", koefic1)
                Form1.TextBox16.Text = koefic1.Replace(".", ",")
            Catch EX As System.Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try
            Form1.MASHMOZHNO = 0

            ' This caption means single-line mode is active. A line name is required, and unless
            ' CheckBox2 is checked both range boxes must be filled and form an ascending range.
            If Button17.Text = "Выбрать несколько линий" Then

                If ComboBox10.Text = "" Then
                    MsgBox("Выбери ИМЯ линии!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    GoTo 111
                End If
                If CheckBox2.Checked = False Then
                    Try

                        If TextBox100.Text = "" Or TextBox200.Text = "" Then
                            MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                            GoTo 111
                        End If

                        Try

                            Dim Num30н As Integer = 0
                            Dim Num30к As Integer = 0

                            Dim value30н As String = TextBox100.Text
                            ' Every number in the text is extracted, with an optional dot or comma
                            ' fraction. One number N gives N*100000, and two numbers give
                            ' first*100000 + second, so "12+35" gives 1200035 and "5" gives
                            ' 500000. No number leaves 0, and three or more reject the input. A
                            ' first number of about 21475 or more overflows Integer in CInt, which
                            ' lands in the outer Catch with the same message.
                            Dim matches30н As IEnumerable(Of Match) = Regex.Matches(value30н, "[0-9]+([.,][0-9]+)?").Cast(Of Object).Select(Function(M) DirectCast(M, Match))
                            Dim result30н As String()
                            result30н = matches30н.[Select](Function(M) M.Groups(0).Value).ToArray()
                            If result30н.Length = 1 Then
                                Num30н = CInt((CDbl(result30н(0)) * 100000))

                            End If
                            If result30н.Length = 2 Then
                                Num30н = CInt(CDbl(result30н(0)) * 100000 + CDbl(result30н(1)))

                            End If
                            If result30н.Length > 2 Then
                                MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                                GoTo 111

                            End If


                            Dim value30к As String = TextBox200.Text
                            Dim matches30к As IEnumerable(Of Match) = Regex.Matches(value30к, "[0-9]+([.,][0-9]+)?").Cast(Of Object).Select(Function(M) DirectCast(M, Match))
                            Dim result30к As String()
                            result30к = matches30к.[Select](Function(M) M.Groups(0).Value).ToArray()
                            If result30к.Length = 1 Then

                                Num30к = CInt((CDbl(result30к(0)) * 100000))
                            End If
                            If result30к.Length = 2 Then
                                Num30к = CInt(CDbl(result30к(0)) * 100000 + CDbl(result30к(1)))

                            End If

                            If result30к.Length > 2 Then
                                MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                                GoTo 111

                            End If

                            ' Num30н and Num30к are used only for this order check. A start beyond
                            ' the end is rejected, while equal values pass.
                            If Num30н > Num30к Then
                                MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                                GoTo 111

                            End If


                        Catch ex As System.Exception
                            ' Rethrown so that the outer Catch shows the single range error
                            ' message for any parsing failure.
                            Throw
                        End Try
                    Catch ex As System.Exception
                        MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                        GoTo 111

                    End Try

                End If

            Else
                ' Multi-line mode needs at least one checked item. The loop stops at the first
                ' checked one and reports an error only when the last index is reached unchecked.
                ' With an empty list the loop body never runs and no message appears.
                For i1 = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i1) = True Then
                        Exit For
                    Else
                        If i1 = CheckedListBox1.Items.Count - 1 And CheckedListBox1.GetItemChecked(i1) = False Then
                            MsgBox("Не выбрана линия!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                            GoTo 111
                        End If
                    End If
                Next
            End If

            aa = "Вы уверены, что хотите выполнить РАСЧЕТ???"
            Dim msgButtony As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim msgTitle As String = "Сообщение"
            ' Only Yes continues. No and Cancel, along with Abort and Ignore, skip the calculation
            ' and go on to the cleanup after label 111.
            Dim otvet As Integer = MsgBox(aa, msgButtony + vbQuestion + TopMostMsg, msgTitle)
            If otvet = vbNo Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then

            Else

                Try
                    ' Resets the result area before recalculation: grids are emptied and hidden,
                    ' and the two title boxes get their default captions. Failures here are
                    ' ignored.
                    Me.TabControl3.SelectedIndex = 0

                    Me.SplitContainer9.Panel2Collapsed = True
                    Me.DataGridView10.Rows.Clear()
                    Me.DataGridView100.Rows.Clear()
                    Me.DataGridView101.Rows.Clear()
                    Me.DataGridView103.Rows.Clear()
                    Me.DataGridView104.Rows.Clear()

                    Me.DataGridView100.Visible = False
                    Me.DataGridView101.Visible = False
                    Me.DataGridView103.Visible = False
                    Me.DataGridView104.Visible = False

                    Me.DataGridView10.Visible = False

                    Me.DataGridView13.Visible = False
                    Me.DataGridView130.Visible = False

                    Me.DataGridView33.Visible = False

                    Me.TextBox25.Text = "Спецификация"
                    Me.TextBox72.Text = "Ведомость объёмов работ"

                    Me.DataGridView1003.Rows.Clear()

                    Me.DataGridView1003.Visible = False

                Catch ex As System.Exception

                End Try

                ' ToolStripComboBox1 and every cell of masdop1 in the ranges 0..20, 0..100 and
                ' 0..1 are emptied so that no values from a previous run remain.
                ToolStripComboBox1.Items.Clear()
                Try
                    For i1 = 0 To 20
                        For i2 = 0 To 100
                            For i3 = 0 To 1
                                masdop1(i1, i2, i3) = ""
                            Next
                        Next
                    Next
                Catch ex As System.Exception

                End Try
                ' step20opr and step20txt are reset before each zapolnenie10 call and read
                ' afterwards. step20oshout collects the report for the whole run.
                Dim step20opr As Integer = 0
                Dim step20txt As String = ""
                Dim step20oshout As String = ""

                Try
                    If Button17.Text = "Выбрать участок линии" Then


                        For i1 = 0 To CheckedListBox1.Items.Count - 1
                            If CheckedListBox1.GetItemChecked(i1) = True Then
                                step20opr = 0
                                step20txt = ""
                                zapolnenie10(CheckedListBox1.Items(i1), step20opr, step20txt)

                                ' Report per line: opr 0 with no text adds a no-supports line, opr
                                ' 1 with text adds just the text, and opr 0 with text adds both.
                                ' Opr 1 with no text adds nothing, which counts as success.
                                If step20opr = 0 And step20txt = "" Then

                                    step20oshout = step20oshout + "На линии: " + CheckedListBox1.Items(i1) + "- нет опор!" + vbCr

                                End If

                                If step20txt <> "" And step20opr = 1 Then


                                    step20oshout = step20oshout + step20txt + vbCr
                                End If


                                If step20txt <> "" And step20opr = 0 Then


                                    step20oshout = step20oshout + "На линии: " + CheckedListBox1.Items(i1) + "- нет опор!" + vbCr
                                    step20oshout = step20oshout + step20txt + vbCr
                                End If


                            End If

                        Next
                        ' An empty report shows the success box. Otherwise the report is shown and
                        ' DataGridView10 is made visible.
                        If step20oshout = "" Then
                            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + TopMostMsg, "Сообщение")
                        Else
                            MsgBox(step20oshout, MsgBoxStyle.Information + TopMostMsg, "Сообщение")
                            Me.DataGridView10.Visible = True
                        End If
                        Try
                            ' Selects the first entry of ToolStripComboBox1. If the list is still
                            ' empty, setting index 0 throws and is ignored.
                            Me.ToolStripComboBox1.SelectedItem = Nothing
                            Me.ToolStripComboBox1.SelectedIndex = 0
                        Catch ex As System.Exception

                        End Try
                    Else
                        step20opr = 0
                        step20txt = ""
                        ' In single-line mode only the name from ComboBox10 is passed. The message
                        ' wording says "no such supports" rather than "no supports", but otherwise
                        ' the report rules match the loop above.
                        zapolnenie10(ComboBox10.Text, step20opr, step20txt)

                        If step20opr = 0 And step20txt = "" Then

                            step20oshout = step20oshout + "На линии: " + ComboBox10.Text + "- нет таких опор!" + vbCr

                        End If

                        If step20txt <> "" And step20opr = 1 Then


                            step20oshout = step20oshout + step20txt + vbCr
                        End If


                        If step20txt <> "" And step20opr = 0 Then


                            step20oshout = step20oshout + "На линии: " + ComboBox10.Text + "- нет таких опор!" + vbCr
                            step20oshout = step20oshout + step20txt + vbCr
                        End If

                        If step20oshout = "" Then
                            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + TopMostMsg, "Сообщение")
                        Else
                            MsgBox(step20oshout, MsgBoxStyle.Information + TopMostMsg, "Сообщение")
                            Me.DataGridView10.Visible = True
                        End If
                        Try
                            Me.ToolStripComboBox1.SelectedItem = Nothing
                            Me.ToolStripComboBox1.SelectedIndex = 0
                        Catch ex As System.Exception

                        End Try

                    End If
                Catch ex As System.Exception

                End Try

            End If
        End If
111:
        ' Cleanup reached from every path. The progress bar is hidden and zeroed, and the four
        ' grids hidden before the run are shown again.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        Me.DataGridView100.Visible = True
        Me.DataGridView101.Visible = True
        Me.DataGridView103.Visible = True
        Me.DataGridView104.Visible = True


        Try
            Me.DataGridView100.CurrentCell = Nothing 'возврат снятие выделения с текущей опоры-при перечсет всей линии и соотв возожная непредсказуемая и ошибочная работа
            Me.DataGridView101.CurrentCell = Nothing
            Me.DataGridView100.ClearSelection()
            Me.DataGridView101.ClearSelection()
        Catch ex As System.Exception

        End Try

        ' Only RAZDEL and RAZDELV are cleared here, not the "got" variants. The detail grids 13,
        ' 130 and 33 are emptied and hidden along with their toolbar buttons, and DataGridView1003
        ' is shown.
        Try
            RAZDEL = ""
            RAZDELV = ""

            Me.DataGridView13.Rows.Clear()
            Me.DataGridView130.Rows.Clear()
            Me.TabControl3.SelectedIndex = 0
            Me.DataGridView13.Visible = False
            Me.DataGridView130.Visible = False
            Me.ToolStripButton26.Visible = False
            Me.ToolStripSeparator12.Visible = False
            Me.ToolStripButton20.Visible = False
            Me.ToolStripSeparator9.Visible = False
            Me.ToolStripButton19.Visible = False
            Me.ToolStripSeparator8.Visible = False
            Me.ToolStripButton18.Visible = False
            Me.ToolStripSeparator27.Visible = False
            Me.ToolStripButton45.Visible = False
            Me.DataGridView33.Rows.Clear()
            Me.DataGridView33.Visible = False
            Me.ToolStripButton49.Visible = False
            Me.ToolStripSeparator30.Visible = False
            Me.ToolStripButton50.Visible = False
            Me.DataGridView1003.Visible = True
        Catch ex As System.Exception

        End Try

    End Sub
End Class
