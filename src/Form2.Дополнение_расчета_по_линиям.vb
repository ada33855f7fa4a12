' Adds more lines to an existing calculation from the drawing open in a CAD application. The
' handler connects through COM to AutoCAD, NanoCAD or BricsCAD, chosen by Form1.progIDstr, and
' stops if the program cannot be reached or is busy. It then loads the scale and coefficient
' custom properties of Activdoc into Form1 and checks the selection for the current mode. After
' the user confirms, it clears the result grids, calls zapolnenie10 for each selected line and
' shows the collected messages. Every exit, early or normal, passes through the Konec label, which
' restores the grids and hides the detail toolbar.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so handlers can attach to them with Handles. The
    ''' click handler below clears or hides them at the start and sets their visibility again at
    ''' Konec.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents DataGridView10 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1003 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton49 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton50 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Runs the whole add-to-calculation sequence: CAD checks, reading document properties,
    ''' validating input, confirmation, then filling through zapolnenie10. Each failed check shows a
    ''' critical message and jumps to Konec instead of returning, so the UI reset still happens.
    ''' </summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        ' When MOZHNO99 is 1, all work is skipped, but Konec still runs and resets the grids and
        ' toolbar.
        If Первоначальная.MOZHNO99 = 1 Then GoTo Konec

        ' A failed CreateObject is reported as the CAD program not running. If progIDstr matches
        ' none of the three ProgIDs, AcadApp keeps whatever object it already held.
        If Form1.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Konec
            End Try
            Try
                ' An exception from the busy query is swallowed, so only an explicit non-quiescent
                ' state blocks the run.
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception
            End Try
        End If
        If Form1.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Konec
            End Try
            Try
                ' NanoCAD is queried with GetState, while the other two programs use GetAcadState.
                If AcadApp.GetState().IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception
            End Try
        End If
        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Konec
            End Try
            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Konec
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' If Activate fails, the document is treated as closed. Its file name is recovered by
            ' stripping the prefix from the form caption.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo Konec
        End Try

        ' Resets the section and sort state before refilling, so values from an earlier run are
        ' not carried over.
        RAZDEL = ""
        RAZDELV = ""
        RAZDELgot = ""
        RAZDELVgot = ""
        SORT2 = "0"
        SORTV2 = "0"
        ' MASHMOZHNO stays at 1 only while Form1's scale and coefficient controls are loaded from
        ' the document, and returns to 0 afterwards.
        Form1.MASHMOZHNO = 1
        Try
            Dim Y As String = ""
            ' When the key is missing, GetCustomByKey throws. The catch then stores the current
            ' ComboBox14 text as a new property. An index outside 0 to 5, such as -1 for text that
            ' is not in the list, leaves MASHTAB unchanged.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", Y)
            Form1.ComboBox14.Text = Y
            If Form1.ComboBox14.SelectedIndex = 0 Then
                Form1.MASHTAB = 10
            ElseIf Form1.ComboBox14.SelectedIndex = 1 Then
                Form1.MASHTAB = 5
            ElseIf Form1.ComboBox14.SelectedIndex = 2 Then
                Form1.MASHTAB = 2
            ElseIf Form1.ComboBox14.SelectedIndex = 3 Then
                Form1.MASHTAB = 1
            ElseIf Form1.ComboBox14.SelectedIndex = 4 Then
                Form1.MASHTAB = 0.5
            ElseIf Form1.ComboBox14.SelectedIndex = 5 Then
                Form1.MASHTAB = 0.2
            End If
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
        End Try
        Try
            Dim Y As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", Y)
            ' The coefficient is stored in the document with "." and shown in TextBox16 with ",";
            ' writing it back reverses the swap.
            Form1.TextBox16.Text = Y.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try
        Form1.MASHMOZHNO = 0

        ' Button17's caption selects the mode. This caption means a single line named in
        ' ComboBox10, which must not be empty. Any other caption means the checked lines in
        ' CheckedListBox1.
        If Button17.Text = "Выбрать несколько линий" Then
            If ComboBox10.Text = "" Then
                MsgBox("Выбери ИМЯ линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Konec
            End If

            ' With CheckBox2 unchecked, both section bounds must be filled in and must parse, with
            ' the start not after the end.
            If CheckBox2.Checked = False Then
                Try
                    If TextBox100.Text = "" Or TextBox200.Text = "" Then
                        MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Konec
                    End If
                    Try
                        Dim NACHALOSTOLP As Integer = 0
                        Dim KONECSTOLP As Integer = 0
                        Dim Data As String = TextBox100.Text
                        ' Every run of digits, with any fraction after "." or ",", counts as one
                        ' number. One number N gives N*100000,
                        ' and two numbers A and B give A*100000+B. So "12" gives 1200000 and "12
                        ' 3" gives 1200003. Text with no digits leaves the value at 0, and more
                        ' than two numbers is rejected.
                        Dim Matches = From M As Match In Regex.Matches(Data, "[0-9]+([.,][0-9]+)?")
                        Dim Result = (From M As Match In Matches Select M.Groups(0).Value).ToArray
                        If Result.Length = 1 Then NACHALOSTOLP = Result(0) * 100000
                        If Result.Length = 2 Then NACHALOSTOLP = Result(0) * 100000 + Result(1)
                        If Result.Length > 2 Then
                            MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Konec
                        End If
                        Data = TextBox200.Text
                        Matches = From M As Match In Regex.Matches(Data, "[0-9]+([.,][0-9]+)?")
                        Result = (From M As Match In Matches Select M.Groups(0).Value).ToArray
                        If Result.Length = 1 Then KONECSTOLP = Result(0) * 100000
                        If Result.Length = 2 Then KONECSTOLP = Result(0) * 100000 + Result(1)
                        If Result.Length > 2 Then
                            MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Konec
                        End If
                        ' Example: a start of "12" gives 1200000 and an end of "11 5" gives
                        ' 1100005, so the section is rejected. Equal bounds pass.
                        If NACHALOSTOLP > KONECSTOLP Then
                            MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Konec
                        End If
                    Catch ex As Exception
                        ' Rethrowing sends any conversion error to the outer catch, which shows
                        ' the same "section not selected" message.
                        Throw
                    End Try
                Catch ex As Exception
                    MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Konec
                End Try
            End If
        Else
            ' The loop stops at the first checked item. An error is raised only when the last
            ' index is reached unchecked. An empty list skips the loop, so no error is shown.
            For i = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(i) = True Then Exit For
                If i = CheckedListBox1.Items.Count - 1 And CheckedListBox1.GetItemChecked(i) = False Then
                    MsgBox("Не выбрана линия!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Konec
                End If
            Next
        End If
        Dim VOPROS, ZAGOLOVOK As String
        Dim STIL As MsgBoxStyle
        VOPROS = "Вы уверены, что хотите добавить к существующему РАСЧЕТУ???"
        STIL = vbYesNoCancel
        ZAGOLOVOK = "Сообщение"
        ' Only a Yes answer continues; No, Cancel and any other result go to Konec.
        Dim OTVET = MsgBox(VOPROS, STIL + vbQuestion + TopMostMsg, ZAGOLOVOK)
        If OTVET = vbNo Or OTVET = vbCancel Or OTVET = vbAbort Or OTVET = vbIgnore Then GoTo Konec

        ' The result grids are hidden while they are refilled. Errors here are ignored so the fill
        ' still runs.
        Try
            TabControl1.SelectedIndex = 0
            SplitContainer9.Panel2Collapsed = True
            DataGridView103.Rows.Clear()
            DataGridView104.Rows.Clear()
            DataGridView100.Visible = False
            DataGridView101.Visible = False
            DataGridView103.Visible = False
            DataGridView104.Visible = False
            DataGridView10.Visible = False
            TextBox25.Text = "Спецификация"
            TextBox72.Text = "Ведомость объёмов работ"
            DataGridView1003.Rows.Clear()
            DataGridView1003.Visible = False
        Catch ex As Exception
        End Try

        ' NAIDENO and SOOBSHENIE are reset before each zapolnenie10 call and read after it as that
        ' call's outcome: whether supports were found, and any message.
        Dim NAIDENO As Integer = 0
        Dim SOOBSHENIE As String = ""
        Try
            ' This caption selects the several-lines branch, which fills each checked line in turn
            ' and collects one combined report.
            If Button17.Text = "Выбрать участок линии" Then
                Dim sobrannoeSoobshenie As String = ""
                For i = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) Then
                        NAIDENO = 0
                        SOOBSHENIE = ""
                        zapolnenie10(CheckedListBox1.Items(i), NAIDENO, SOOBSHENIE)
                        ' If nothing was found and there is no message, a "no such supports" line
                        ' is added. If something was found and there is a message, only the
                        ' message is added. If nothing was found but there is a message, both are
                        ' added.
                        If NAIDENO = 0 And SOOBSHENIE = "" Then
                            sobrannoeSoobshenie = sobrannoeSoobshenie + "На линии: " + CheckedListBox1.Items(i) + "- нет таких опор!" + vbCr
                        End If
                        If SOOBSHENIE <> "" And NAIDENO = 1 Then
                            sobrannoeSoobshenie = sobrannoeSoobshenie + SOOBSHENIE + vbCr
                        End If
                        If SOOBSHENIE <> "" And NAIDENO = 0 Then
                            sobrannoeSoobshenie = sobrannoeSoobshenie + "На линии: " + CheckedListBox1.Items(i) + "- нет таких опор!" + vbCr
                            sobrannoeSoobshenie = sobrannoeSoobshenie + SOOBSHENIE + vbCr
                        End If
                    End If
                Next
                ' Any collected text is shown as information instead of the success message, and
                ' DataGridView10 is made visible.
                If sobrannoeSoobshenie = "" Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    MsgBox(sobrannoeSoobshenie, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    DataGridView10.Visible = True
                End If
                Try
                    ' Clearing SelectedItem and then setting index 0 reselects the first entry. An
                    ' exception, such as on an empty combo box, is ignored.
                    ToolStripComboBox1.SelectedItem = Nothing
                    ToolStripComboBox1.SelectedIndex = 0
                Catch ex As Exception
                End Try
            Else
                Dim sobrannoeSoobshenie As String = ""
                NAIDENO = 0
                SOOBSHENIE = ""
                zapolnenie10(ComboBox10.Text, NAIDENO, SOOBSHENIE)
                ' Unlike the several-lines branch, a non-empty message is appended whether or not
                ' supports were found.
                If NAIDENO = 0 And SOOBSHENIE = "" Then
                    sobrannoeSoobshenie = sobrannoeSoobshenie + "На линии: " + ComboBox10.Text + "- нет опор!" + vbCr
                End If
                If SOOBSHENIE <> "" Then
                    sobrannoeSoobshenie = sobrannoeSoobshenie + SOOBSHENIE + vbCr
                End If
                If sobrannoeSoobshenie = "" Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    MsgBox(sobrannoeSoobshenie, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    DataGridView10.Visible = True
                End If
                Try
                    ToolStripComboBox1.SelectedItem = Nothing
                    ToolStripComboBox1.SelectedIndex = 0
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try
' Every path arrives here, including the early exits. The progress bar is hidden and zeroed, and
' the grids hidden at the start are shown again.
Konec:
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        DataGridView100.Visible = True
        DataGridView101.Visible = True
        DataGridView103.Visible = True
        DataGridView104.Visible = True
        Try
            ' Clears and hides the detail grids and their toolbar buttons, leaving
            ' DataGridView1003 visible. Errors are ignored so the reset never raises.
            DataGridView13.Rows.Clear()
            DataGridView130.Rows.Clear()
            TabControl3.SelectedIndex = 0
            DataGridView13.Visible = False
            DataGridView130.Visible = False
            ToolStripButton26.Visible = False
            ToolStripSeparator12.Visible = False
            ToolStripButton20.Visible = False
            ToolStripSeparator9.Visible = False
            ToolStripButton19.Visible = False
            ToolStripSeparator8.Visible = False
            ToolStripButton18.Visible = False
            ToolStripSeparator27.Visible = False
            ToolStripButton45.Visible = False
            DataGridView33.Rows.Clear()
            DataGridView33.Visible = False
            ToolStripButton49.Visible = False
            ToolStripSeparator30.Visible = False
            ToolStripButton50.Visible = False
            DataGridView1003.Visible = True
        Catch ex As Exception
        End Try
    End Sub
End Class
