' Runs the calculation for the supports the user picks in the drawing. It attaches to the running
' CAD program named by Form1.progIDstr, syncs the drawing's stored scale and coefficient with
' Form1, and clears this form's result grids and the masdop1 array. While the form is hidden, the
' user selects blocks on screen; blocks named Блок_Опора_Нилед are grouped by layer, and
' zapolnenie10 is called once per distinct layer with the whole selection set. The per-layer
' outcomes are merged into one message, and every early exit jumps to met12, which restores the
' form and its grids.
Imports System.Runtime.InteropServices
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Partial Public Class Form2
    Inherits System.Windows.Forms.Form



    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim otvet, msgtitle As String
        Dim stil As MsgBoxStyle, result As MsgBoxResult
        ' When Первоначальная.MOZHNO99 is 1, all work is skipped and only the met12 cleanup runs.
        If Первоначальная.MOZHNO99 = 1 Then GoTo met12

        If Form1.progIDstr = "AutoCAD.Application" Then
            Try
                ' A failure here is reported as the program not running and ends the command
                ' through met12.
                AcadApp = CreateObject(Form1.progIDstr)
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo met12
            End Try
            Try
                ' A non-quiescent state means CAD is busy, and the command stops; an error from
                ' the state query itself is ignored and the command continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo met12
                End If
            Catch ex As Exception : End Try


        End If

        If Form1.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
            Catch ex As Exception
                MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo met12
            End Try
            Try
                ' NanoCAD is queried through GetState, whereas AutoCAD and BricsCAD use
                ' GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo met12
                End If
            Catch ex As Exception : End Try
        End If
        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
            Catch ex As Exception
                MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo met12
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo met12
                End If
            Catch ex As Exception : End Try
        End If



        Try
            ' Activdoc must still be open; for the message, the file name is taken from the form
            ' caption with its prefix removed.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo met12
        End Try

        ' These fields are cleared at the start of each run, so values from an earlier run do not
        ' carry over.
        RAZDEL = ""
        RAZDELV = ""
        RAZDELgot = ""
        RAZDELVgot = ""
        SORT2 = "0"
        SORTV2 = "0"

        Form1.MASHMOZHNO = 1
        Try
            Dim MashT1 As String = ""
            ' The scale is kept as a custom property of the drawing and pushed into Form1's combo
            ' box.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", MashT1)

            Form1.ComboBox14.Text = MashT1

            ' The item index maps to MASHTAB: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. If the stored
            ' text matches no item, no branch fires and MASHTAB keeps its earlier value.
            If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10
            If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5
            If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2
            If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1
            If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
            If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2

        Catch ex As Exception


            ' When reading the property fails, Form1's current scale text is written into the
            ' drawing as the new property.
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
        End Try


        Try
            Dim MashT1 As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", MashT1)
            Form1.TextBox16.Text = MashT1.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try

        Form1.MASHMOZHNO = 0
        otvet = "Выберите опоры на трассе для расчета!!!"
        stil = MsgBoxStyle.YesNoCancel
        msgtitle = "Сообщение"
        result = MsgBox(otvet, stil + MsgBoxStyle.Information + TopMostMsg, msgtitle)
        ' Only a Yes answer continues; No and Cancel end through met12.
        If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or
                    result = MsgBoxResult.Ignore Then
            GoTo met12
        End If


        Try

            TabControl1.SelectedIndex = 0
            SplitContainer9.Panel2Collapsed = True
            DataGridView10.Rows.Clear()
            DataGridView100.Rows.Clear()
            DataGridView101.Rows.Clear()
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


        ToolStripComboBox1.Items.Clear()

        Try
            ' All 21×101×2 entries of masdop1 are emptied before new results are written.
            For D1 = 0 To 20
                For D2 = 0 To 100
                    For D3 = 0 To 1
                        masdop1(D1, D2, D3) = ""
                    Next
                Next
            Next
        Catch ex As Exception

        End Try


        ' The form is hidden and the CAD main window is brought to the front so the user can pick
        ' on screen. A missing process makes the (0) index throw, and that error is swallowed.
        Me.Hide()
        Try
            Dim rProcess As New System.Diagnostics.Process
            If Form1.progIDstr = "AutoCAD.Application" Then rProcess = System.Diagnostics.Process.GetProcessesByName("acad")(0)
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    ' For NanoCAD, the process name "ncad" is tried first and "nano" is the
                    ' fallback.
                    rProcess = System.Diagnostics.Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception : rProcess = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then rProcess = System.Diagnostics.Process.GetProcessesByName("bricscad")(0)

            SetForegroundWindow(rProcess.MainWindowHandle)

        Catch ex As Exception

        End Try

        Dim s6, ss1 As Object

        Try
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any existing NanoCAD pick set so that only the on-screen choice
                    ' counts.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception : End Try
            End If



            s6 = Activdoc.SelectionSets
            ' Adding a selection set under a name that already exists raises an error, so any
            ' leftover "Dorlalin" set is deleted first.
            For Each sset In s6
                If sset.Name = "Dorlalin" Then
                    sset.Delete()

                    Exit For
                End If
            Next


            Dim poldop(0) As Short
            Dim datadop(0) As Object
            poldop(0) = 0
            ' DXF group code 0 with "insert" limits the selection to block references.
            datadop(0) = "insert"
            ss1 = Activdoc.SelectionSets.Add("Dorlalin")


            ss1.SelectOnScreen(poldop, datadop)

            ' An empty pick ends the command through met12.
            If ss1.Count = 0 Then
                MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + vbSystemModal, "Сообщение") : GoTo met12
            End If


        Catch ex As Exception : GoTo met12
        End Try

        Dim PERE2() As String, PERE7, PERE8 As Integer, PERE6 As String
        Dim blokOpory As Object, vybrObj As Object, nomz As Integer

        PERE7 = 0
        ReDim PERE2(1000)
        For pir11 = 0 To 1000
            PERE2(pir11) = ""
        Next

        PERE8 = 0

        Try
            For Each vybrObj In ss1
                If vybrObj.ObjectName = "AcDbBlockReference" Then
                    If vybrObj.EffectiveName = "Блок_Опора_Нилед" Then
                        blokOpory = vybrObj
                        ' Builds the list of distinct layers, with PERE8 as the last used index.
                        ' Trace: the first block on L1 fills the empty PERE2(0). A block on L2
                        ' fails the match at index 0 = PERE8, so PERE8 becomes 1 and
                        ' PERE2(1)="L2". A later L2 block matches at index 1 and exits.
                        For pir101 = 0 To PERE8
                            If PERE2(pir101) = "" Then PERE2(pir101) = blokOpory.Layer
                            If PERE2(pir101) = blokOpory.Layer Then Exit For
                            If PERE2(pir101) <> blokOpory.Layer And pir101 = PERE8 Then
                                PERE8 = PERE8 + 1
                                PERE2(PERE8) = blokOpory.Layer
                            End If
                        Next
                        ' PERE7 records that at least one support block was found among the picked
                        ' objects.
                        PERE7 = 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try


        If PERE7 = 0 Then
            MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + vbSystemModal, "Сообщение") : GoTo met12
        End If

        Show()

        Try

            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' The bar allows one step per object per layer; for example, 40 objects on 3 layers
            ' gives a maximum of 120.
            ToolStripProgressBar1.Maximum = ss1.Count * (PERE8 + 1)
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
        Catch ex As Exception
        End Try


        nomz = 0
        PERE6 = ""

        Try
            'перебор
            Dim PERE611 As String = ""


            For PIRV = 0 To PERE8     'ВХОД
                nomz = 0
                PERE6 = ""
                ' Each distinct layer is processed against the full selection set.
                zapolnenie10(PERE2(PIRV), nomz, PERE6, ss1)
                ' After each call, nomz and PERE6 are combined: 0 and empty reports no supports; 1
                ' with text reports only the text; 0 with text reports both.
                If nomz = 0 And PERE6 = "" Then PERE611 = PERE611 & "На линии: " & PERE2(PIRV) & "- нет опор!" & vbCr
                If PERE6 <> "" And nomz = 1 Then PERE611 = PERE611 & PERE6 & vbCr
                If PERE6 <> "" And nomz = 0 Then PERE611 = PERE611 & "На линии: " & PERE2(PIRV) & "- нет опор!" & vbCr : PERE611 = PERE611 & PERE6 & vbCr
            Next
            ' The bar is forced to full once all layers are done.
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            If PERE611 = "" Then
                MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
            Else
                ' Any collected report is shown instead of the success message, and DataGridView10
                ' is revealed.
                MsgBox(PERE611, vbInformation + vbSystemModal, "Сообщение")

                DataGridView10.Visible = True
            End If

            Try
                ' Clearing the selection first turns the move to index 0 into a real change, even
                ' when index 0 was already selected.
                ToolStripComboBox1.SelectedItem = Nothing
                ToolStripComboBox1.SelectedIndex = 0
            Catch ex As Exception : End Try
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")

        End Try

' Every path arrives here, both successful runs and each early exit, so the form is shown again
' and the progress bar is reset. DataGridView13, DataGridView130, DataGridView33 and their toolbar
' buttons are cleared or hidden.
met12:  Show()
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0


        DataGridView10.Visible = True
        DataGridView100.Visible = True
        DataGridView101.Visible = True
        DataGridView103.Visible = True
        DataGridView104.Visible = True

        Try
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
