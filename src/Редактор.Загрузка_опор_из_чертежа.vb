' Fills the route editor's main grid with pole data read from the drawing open in AutoCAD, NanoCAD
' or BricsCAD. The click handler asks the user to confirm, attaches to the CAD application through
' COM, and syncs the scale and coefficient settings between the drawing's custom properties and
' Form1. It then builds a selection set of block references to find the layers that hold support
' blocks. For each such layer it clears DataGridView2, lets MASSIV1 fill it, and copies each
' staged row into DataGridView1 with tooltips, filter values and branch-point flags, then calls
' PROVERCA on the new row. The flags koff and POSLKOF are raised to 1 for the run and reset at the
' KONEC label, which the normal and early-exit paths reach.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters
Imports Newtonsoft.Json.Linq
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Returns at once when the Первоначальная form's MOZHNO99 flag is 1; the jump still runs
        ' the KONEC cleanup, so koff and POSLKOF end at 0 either way.
        If Первоначальная.MOZHNO99 = 1 Then GoTo KONEC
        ' koff stays 1 from here until the KONEC label sets it back to 0, so it marks the span of
        ' the fill.
        koff = 1
        Try
            ' Double buffering is turned on before the many row and cell updates below; a failure
            ' to set it is ignored and the fill goes on.
            SetDoubleBuffered(DataGridView1)
            SetDoubleBuffered(DataGridView2)
        Catch ex As Exception

        End Try
        Dim Otvet3 = "Вы уверены, что хотите заполнить ТАБЛИЦУ???"
        Dim Otvet2 = vbYesNoCancel
        Dim Otvet4 = "Сообщение"
        Dim Otvet1 = MsgBox(Otvet3, Otvet2 + MsgBoxStyle.Question + TopMostMsg, Otvet4)
        ' Only Yes reaches the fill; any other answer leaves the grids and timers as they were and
        ' drops straight to KONEC.
        If Otvet1 = vbNo Or Otvet1 = vbCancel Or Otvet1 = vbAbort Or Otvet1 = vbIgnore Then
        Else
            Try
                ' Timer1 is re-enabled once the fill has run, whether or not it succeeds, and
                ' Timer4 is not re-enabled in this method.
                Timer1.Enabled = False
                Timer4.Enabled = False
            Catch ex As Exception
            End Try
            ' Like koff, POSLKOF is held at 1 until KONEC.
            POSLKOF = 1
            ' Each CAD branch binds AcadApp and Activdoc through COM late binding. If either the
            ' CreateObject call or reading ActiveDocument throws, the user gets an error box, and
            ' the jump to KONEC leaves Timer1 and Timer4 disabled.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo KONEC
                End Try
                Try
                    ' A CAD application that is not quiescent is in the middle of a command, so
                    ' the fill is abandoned; if the state query itself throws, the error is
                    ' swallowed and the fill goes ahead.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        GoTo KONEC
                    End If
                Catch ex As Exception
                End Try
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    MsgBox("Не запущен NanoCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo KONEC
                End Try
                Try
                    ' NanoCAD is asked through GetState rather than GetAcadState; the same busy
                    ' rule applies.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        GoTo KONEC
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Unlike the two branches above, this one tests the form's own progIDstr field, which
            ' is copied from Form1.progIDstr only further down.
            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = CreateObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    MsgBox("Не запущен BricsCAD!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                    GoTo KONEC
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
                        GoTo KONEC
                    End If
                Catch ex As Exception
                End Try
            End If


            Try
                ' The title names the drawing while the fill runs and is replaced with the editor
                ' title once the fill succeeds.
                Me.Text = "Идет обработка и проверка файла: " + Activdoc.Name + " ..."
            Catch ex As Exception
            End Try
            ' MASHMOZHNO is 1 while ComboBox14 and TextBox16 on Form1 are rewritten from the
            ' drawing, and goes back to 0 after both are done.
            Form1.MASHMOZHNO = 1
            Try
                Dim MASH1 As String = ""
                ' The scale is kept in the drawing's custom property "Масштаб_ЛЭП_ПРО" and matched
                ' to a ComboBox14 item. Item indexes 0 to 5 map to MASHTAB 10, 5, 2, 1, 0.5 and
                ' 0.2, so the third item sets MASHTAB to 2. Text that matches no item leaves
                ' SelectedIndex at -1 and MASHTAB unchanged.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", MASH1)
                Form1.ComboBox14.Text = MASH1
                If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10
                If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5
                If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2
                If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1
                If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
                If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2

            Catch ex As Exception
                ' When reading the property fails, the drawing gets the property with ComboBox14's
                ' current text, so a later fill can read it.
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try

            Try
                Dim koefLEP As String = ""
                ' The coefficient is stored in the drawing with a dot and shown with a comma. A
                ' stored "1.25" appears as "1,25", and the catch converts the other way when it
                ' creates the property.
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", koefLEP)
                Form1.TextBox16.Text = koefLEP.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try
            Form1.MASHMOZHNO = 0

            ' From here on the form's progIDstr matches Form1's.
            progIDstr = Form1.progIDstr
            Try
                ' The grid is hidden while rows are added and shown again at the end of the fill.
                DataGridView1.Visible = False
                CheckBox1.Checked = False
                DataGridView1.Rows.Clear()
                DataGridView1.RowCount = 0
                DataGridView1.Refresh()
                ComboBox1.Items.Clear()
                ' Each filter combo is rebuilt with "!Все" as its first item, and values found in
                ' the new rows are appended after it.
                ComboBox1.Items.Add("!Все")
                ComboBox2.Items.Clear()
                ComboBox2.Items.Add("!Все")
                ComboBox2.Text = "!Все"
                ComboBox4.Items.Clear()
                ComboBox4.Items.Add("!Все")
                ComboBox4.Text = "!Все"
                ComboBox5.Items.Clear()
                ComboBox5.Items.Add("!Все")
                ComboBox5.Text = "!Все"
                Privazka = 1
                ToolStripTextBox9.BackColor = Color.Green
                ToolStripTextBox9.ForeColor = Color.White
            Catch ex As Exception
            End Try
            Try
                ' The listed columns size to their content while rows are added. After the fill,
                ' the widths of columns 2 to 16 are frozen, while columns 30 to 39 keep AllCells.
                DataGridView1.Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(16).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(30).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(31).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(32).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(33).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(34).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(35).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(36).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(37).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(38).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1.Columns.Item(39).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Catch ex As Exception

            End Try
            Dim MyEntity As Object

            Try
                ' A selection set named "Brirolio34" from an earlier run is deleted first, because
                ' SelectionSets.Add fails when the name already exists.
                For Each MyEntity In Activdoc.SelectionSets
                    If MyEntity.Name = "Brirolio34" Then
                        MyEntity.Delete
                        Exit For
                    End If
                Next
                Dim FilterType(0 To 1) As Short, FilterData(0 To 1) As Object

                ' DXF group 0 limits the set to block references. Group 2 accepts either the
                ' support block's own name or any anonymous name such as "*U12". The backquote
                ' makes the first asterisk literal, and dynamic blocks carry such anonymous names
                ' once their properties change.
                FilterType(0) = 0 : FilterData(0) = "insert"
                FilterType(1) = 2 : FilterData(1) = "Блок_Опора_Нилед,`*U*"
                MyEntity = Activdoc.SelectionSets.Add("Brirolio34")
                ' Mode 5 selects across the whole drawing rather than asking the user to pick.
                MyEntity.Select(5, , , FilterType, FilterData)
                Try
                    ' If nothing matched the name filter, the set is refilled with every block
                    ' reference, so blocks stored under other names can still be found through
                    ' EffectiveName below.
                    If MyEntity.Count = 0 Then
                        Dim FilterType1(0 To 0) As Short, FilterData1(0 To 0) As Object
                        FilterType1(0) = 0 : FilterData1(0) = "insert"
                        MyEntity.Select(5, , , FilterType1, FilterData1)
                    End If
                Catch ex As Exception
                End Try

                ToolStripProgressBar1.Visible = True
                ToolStripProgressBar1.Minimum = 0
                ' Maximum is twice the entity count. The bar is stepped once per copied row below
                ' and set to Maximum at the end, so it may jump to full.
                ToolStripProgressBar1.Maximum = MyEntity.Count * 2
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Step = 1
                For Each obj In MyEntity
                    If obj.ObjectName = "AcDbBlockReference" Then
                        ' EffectiveName gives the original block name even for an anonymous
                        ' dynamic reference, so both kinds count.
                        If obj.EffectiveName = "Блок_Опора_Нилед" Then
                            Try
                                ' Layers whose name contains "#" are skipped. Each remaining layer
                                ' is added once, giving the list of layers the fill walks through
                                ' below.
                                If obj.layer.ToString.Contains("#") = False Then
                                    If ComboBox2.Items.Contains(obj.layer) = False Then
                                        ComboBox2.Items.Add(obj.layer)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            Dim MASS1(0 To 2) As Double
            Dim MASS1ind(0 To 2) As Double


            ' kk8 starts at 0 and is passed to MASSIV1 for every layer in turn.
            Dim kk8 As Integer = 0
            Try
                For iii = 0 To ComboBox2.Items.Count - 1
                    ' The "!Все" entry is not a layer and is skipped.
                    If ComboBox2.Items(iii) <> "!Все" Then
                        ' DataGridView2 is a staging grid: it is cleared, MASSIV1 fills it with
                        ' that layer's rows, and each row is then copied into DataGridView1. An
                        ' exception from MASSIV1 is swallowed, so any rows it added before failing
                        ' are still copied.
                        DataGridView2.Rows.Clear()
                        Try
                            MASSIV1(ComboBox2.Items(iii), kk8)
                        Catch ex As Exception
                        End Try
                        For r = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = DataGridView2.Item(0, r).Value
                            ' Each new row starts with column 1 checked.
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = True
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = DataGridView2.Item(2, r).Value
                            ' Copied columns get the tooltip "На трассе: " plus their value, so
                            ' hovering shows the value read from the drawing.
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, DataGridView1.RowCount - 1).Value
                            ' Rows whose column 2 holds "Отв. №" get column 2 locked here. Further
                            ' down, column 13 is also locked, and it is emptied instead of copied.
                            If DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = "Отв. №" Then DataGridView1.Item(2, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = DataGridView2.Item(3, r).Value
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = DataGridView2.Item(4, r).Value
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = DataGridView2.Item(5, r).Value
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(5, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = DataGridView2.Item(6, r).Value
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(6, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(7, DataGridView1.RowCount - 1).Value = DataGridView2.Item(7, r).Value
                            DataGridView1.Item(7, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(7, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = DataGridView2.Item(8, r).Value
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(8, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = DataGridView2.Item(9, r).Value
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, DataGridView1.RowCount - 1).Value

                            DataGridView1.Item(10, DataGridView1.RowCount - 1).Value = DataGridView2.Item(10, r).Value
                            DataGridView1.Item(10, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(10, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = DataGridView2.Item(11, r).Value
                            DataGridView1.Item(11, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(11, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = DataGridView2.Item(12, r).Value
                            DataGridView1.Item(12, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(12, DataGridView1.RowCount - 1).Value
                            If DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = "Отв. №" Then
                                DataGridView1.Item(13, DataGridView1.RowCount - 1).ReadOnly = True
                                DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = ""
                                DataGridView1.Item(13, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(13, DataGridView1.RowCount - 1).Value
                            Else
                                DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DataGridView2.Item(13, r).Value
                                DataGridView1.Item(13, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(13, DataGridView1.RowCount - 1).Value
                            End If
                            DataGridView1.Item(14, DataGridView1.RowCount - 1).Value = DataGridView2.Item(14, r).Value
                            DataGridView1.Item(14, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(15, DataGridView1.RowCount - 1).Value = DataGridView2.Item(15, r).Value
                            DataGridView1.Item(15, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(15, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(16, DataGridView1.RowCount - 1).Value = DataGridView2.Item(16, r).Value
                            DataGridView1.Item(16, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(16, DataGridView1.RowCount - 1).Value

                            ' Columns 18 to 23, 25, 28 and 29 are copied without tooltips, and
                            ' column 24 with one. Column 17 is never copied and only gets a
                            ' tooltip at the end of the row.
                            DataGridView1.Item(18, DataGridView1.RowCount - 1).Value = DataGridView2.Item(18, r).Value

                            DataGridView1.Item(20, DataGridView1.RowCount - 1).Value = DataGridView2.Item(20, r).Value
                            DataGridView1.Item(19, DataGridView1.RowCount - 1).Value = DataGridView2.Item(19, r).Value
                            DataGridView1.Item(22, DataGridView1.RowCount - 1).Value = DataGridView2.Item(22, r).Value
                            ' A tag of "0" in column 19 or 22 is stored as an empty tag; any other
                            ' tag is copied as is.
                            If DataGridView2.Item(19, r).Tag = "0" Then
                                DataGridView1.Item(19, DataGridView1.RowCount - 1).Tag = ""
                            Else
                                DataGridView1.Item(19, DataGridView1.RowCount - 1).Tag = DataGridView2.Item(19, r).Tag
                            End If
                            If DataGridView2.Item(22, r).Tag = "0" Then
                                DataGridView1.Item(22, DataGridView1.RowCount - 1).Tag = ""
                            Else
                                DataGridView1.Item(22, DataGridView1.RowCount - 1).Tag = DataGridView2.Item(22, r).Tag
                            End If
                            DataGridView1.Item(21, DataGridView1.RowCount - 1).Value = DataGridView2.Item(21, r).Value
                            DataGridView1.Item(23, DataGridView1.RowCount - 1).Value = DataGridView2.Item(23, r).Value
                            DataGridView1.Item(24, DataGridView1.RowCount - 1).Value = DataGridView2.Item(24, r).Value
                            DataGridView1.Item(24, DataGridView1.RowCount - 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, DataGridView1.RowCount - 1).Value
                            DataGridView1.Item(25, DataGridView1.RowCount - 1).Value = DataGridView2.Item(25, r).Value

                            'ПРОВЕРКА И УКАЗАНИЕ О НАШИХ ТОЧКАХ ЛИ В ТОЧКЕ ОТВЕТВЛЕНИЯ
                            Try
                                ' Column 21 holds entries separated by "^". An entry containing
                                ' "N]", for N from 1 to 10, checks column 29 + N. For "a1]^b10]",
                                ' the first entry checks column 30 and the second checks column
                                ' 39. An empty value or "0" checks nothing. An entry containing
                                ' "11]" also contains "1]" and checks column 30.
                                If DataGridView1.Item(21, DataGridView1.RowCount - 1).Value <> "" And DataGridView1.Item(21, DataGridView1.RowCount - 1).Value <> "0" Then
                                    Dim MASS_MOSKOVSKIE() = DataGridView1.Item(21, DataGridView1.RowCount - 1).Value.ToString.Split("^")
                                    For mu = 0 To MASS_MOSKOVSKIE.Length - 1
                                        If MASS_MOSKOVSKIE(mu).Contains("1]") Then DataGridView1.Item(30, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("2]") Then DataGridView1.Item(31, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("3]") Then DataGridView1.Item(32, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("4]") Then DataGridView1.Item(33, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("5]") Then DataGridView1.Item(34, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("6]") Then DataGridView1.Item(35, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("7]") Then DataGridView1.Item(36, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("8]") Then DataGridView1.Item(37, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("9]") Then DataGridView1.Item(38, DataGridView1.RowCount - 1).Value = True
                                        If MASS_MOSKOVSKIE(mu).Contains("10]") Then DataGridView1.Item(39, DataGridView1.RowCount - 1).Value = True
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                            DataGridView1.Item(28, DataGridView1.RowCount - 1).Value = DataGridView2.Item(28, r).Value
                            DataGridView1.Item(29, DataGridView1.RowCount - 1).Value = DataGridView2.Item(29, r).Value
                            ' The tags of columns 11 to 14 are copied after the values; column
                            ' 13's tag is copied even on "Отв. №" rows whose value was emptied.
                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Tag = DataGridView2.Item(11, r).Tag
                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Tag = DataGridView2.Item(12, r).Tag
                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Tag = DataGridView2.Item(13, r).Tag
                            DataGridView1.Item(14, DataGridView1.RowCount - 1).Tag = DataGridView2.Item(14, r).Tag
                            Try
                                ' Distinct values of columns 4, 7 and 8 are gathered into the
                                ' ComboBox1, ComboBox4 and ComboBox5 filters.
                                If ComboBox1.Items.Contains(DataGridView1.Item(4, DataGridView1.RowCount - 1).Value) = False Then
                                    ComboBox1.Items.Add(DataGridView1.Item(4, DataGridView1.RowCount - 1).Value)
                                End If
                                If ComboBox4.Items.Contains(DataGridView1.Item(7, DataGridView1.RowCount - 1).Value) = False Then
                                    ComboBox4.Items.Add(DataGridView1.Item(7, DataGridView1.RowCount - 1).Value)
                                End If
                                If ComboBox5.Items.Contains(DataGridView1.Item(8, DataGridView1.RowCount - 1).Value) = False Then
                                    ComboBox5.Items.Add(DataGridView1.Item(8, DataGridView1.RowCount - 1).Value)
                                End If

                                Try
                                    ' PROVERCA gets the new row's index and the staging row's
                                    ' column 39 value. Its own try keeps a failure there from
                                    ' skipping the tooltip below, while a failure in the combo
                                    ' updates above skips PROVERCA as well.
                                    PROVERCA(DataGridView1.RowCount - 1, DataGridView2.Item(39, r).Value)
                                Catch ex As Exception
                                End Try

                            Catch ex As Exception
                            End Try
                            DataGridView1.Item(17, DataGridView1.RowCount - 1).ToolTipText = "Соответствует!!!"
                        Next
                    End If
                Next
                Try
                    For k = 0 To DataGridView1.Rows.Count - 1
                        ' Column 3's back color is reset to white on every row once all rows are
                        ' in.
                        DataGridView1.Item(3, k).Style.BackColor = Color.White
                    Next
                Catch ex As Exception
                End Try
                Try
                    Dim ww As Integer = 0
                    ' Each of columns 2 to 16 in this block keeps the width AllCells gave it: the
                    ' width is read, the mode is set to None, then the width is written back, so
                    ' later edits no longer resize these columns.
                    ww = DataGridView1.Columns.Item(2).Width
                    DataGridView1.Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(2).Width = ww
                    ww = DataGridView1.Columns.Item(3).Width
                    DataGridView1.Columns.Item(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(3).Width = ww
                    ww = DataGridView1.Columns.Item(4).Width
                    DataGridView1.Columns.Item(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(4).Width = ww
                    ww = DataGridView1.Columns.Item(5).Width
                    DataGridView1.Columns.Item(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(5).Width = ww
                    ww = DataGridView1.Columns.Item(8).Width
                    DataGridView1.Columns.Item(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(8).Width = ww
                    ww = DataGridView1.Columns.Item(9).Width
                    DataGridView1.Columns.Item(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(9).Width = ww
                    ww = DataGridView1.Columns.Item(10).Width
                    DataGridView1.Columns.Item(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(10).Width = ww
                    ww = DataGridView1.Columns.Item(13).Width
                    DataGridView1.Columns.Item(13).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(13).Width = ww
                    ww = DataGridView1.Columns.Item(14).Width
                    DataGridView1.Columns.Item(14).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(14).Width = ww
                    ww = DataGridView1.Columns.Item(15).Width
                    DataGridView1.Columns.Item(15).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(15).Width = ww
                    ww = DataGridView1.Columns.Item(16).Width
                    DataGridView1.Columns.Item(16).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    DataGridView1.Columns.Item(16).Width = ww
                Catch ex As Exception
                End Try
                Try
                    ' After "!Все" is selected, ToolStripComboBox1 is hidden unless ComboBox1
                    ' holds exactly one value besides "!Все". In that case it shows only when
                    ' ToolStripButton20 has the light-green color (192, 255, 192). For the items
                    ' "!Все" and one line name, it is visible if the button is green.
                    ComboBox1.Text = "!Все"
                    If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                        ToolStripComboBox1.Visible = False
                    Else
                        If ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192) Then
                            ToolStripComboBox1.Visible = True
                        Else
                            ToolStripComboBox1.Visible = False
                        End If

                    End If
                Catch ex As Exception
                End Try
                ' The grid was hidden while rows were added. An exception inside the fill skips
                ' this line; the catch below then shows the grid and turns Timer1 back on.
                DataGridView1.Visible = True
                Timer1.Enabled = True
                ' Clearing CurrentCell leaves no cell selected after the fill.
                DataGridView1.CurrentCell = Nothing
                ' Value is forced to Maximum because the per-row steps need not add up to it.
                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                MsgBox("Команда выполнена УСПЕШНО!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
                ' The title now names the drawing without the processing text.
                Me.Text = "Редактор трассы для файла: " + Activdoc.Name
            Catch ex As Exception
                DataGridView1.Visible = True
                Timer1.Enabled = True
                ' The message shows the exception text, and the title keeps the processing text in
                ' this case.
                MsgBox("Ошибка: " + ex.Message, vbOKOnly + vbCritical + vbSystemModal, "Ошибка")
            End Try
        End If
KONEC:
        ' The declined prompt, the early exits and both ends of the fill all reach this label. The
        ' progress bar is hidden and reset, and koff and POSLKOF go back to 0.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0
        POSLKOF = 0
    End Sub

End Class
