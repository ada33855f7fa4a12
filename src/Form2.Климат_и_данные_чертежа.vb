' Event handlers for the form that holds a drawing's climate input data. One pair of lookups
' chains through the shared arrays gorod, vetr and gololed: picking an entry in ComboBox2 sets the
' indices of ComboBox4 and ComboBox3, and their own SelectedIndexChanged handlers then fill
' TextBox4–TextBox6. Three radio buttons switch between picking from the list, typing values by
' hand, or neither. Toolbar buttons toggle groups of DataGridView1 columns, save the inputs as a
' caret-delimited custom property of the active CAD document, or re-read that document through
' BackgroundWorker1. TextBox13 can push one typed value into column 2 of DataGridView1, block by
' block.
Imports Newtonsoft.Json
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports DocumentFormat.OpenXml
Imports System.Windows.Forms.DataGridView
Imports System.Runtime.InteropServices

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the gorod row whose column 0 equals the typed text, and treats columns 1 and 2 as
    ''' 1-based numbers for ComboBox4 and ComboBox3. For example, "3" selects index 2. Setting
    ''' SelectedIndex triggers ComboBox4_SelectedIndexChanged and ComboBox3_SelectedIndexChanged,
    ''' which fill TextBox4–TextBox6. A non-numeric entry or an out-of-range index throws, and the
    ''' exception is swallowed, so the other fields keep their old values.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            For i = 0 To gorod.GetUpperBound(0) Step 1
                If ComboBox2.Text = gorod(i, 0) Then
                    ComboBox4.SelectedIndex = CInt(gorod(i, 1)) - 1
                    ComboBox3.SelectedIndex = CInt(gorod(i, 2)) - 1
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mode 1 (pick from the list): ComboBox2 is shown and the three value boxes are locked.
    ''' Everything is cleared so that values from the previous mode do not remain.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        Try
            If RadioButton1.Checked() Then
                ComboBox2.Visible = True
                TextBox4.Enabled = False
                TextBox5.Enabled = False
                TextBox6.Enabled = False
                ComboBox2.Text = ""
                TextBox4.Text = ""
                TextBox5.Text = ""
                TextBox6.Text = ""
                ComboBox3.Text = " "
                ComboBox4.Text = " "
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mode 2 (manual entry): the list is hidden and TextBox4–TextBox6 become editable, starting
    ''' empty.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked() Then
            ComboBox2.Visible = False
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            TextBox6.Enabled = True
            ComboBox3.Text = " "
            ComboBox4.Text = " "
            TextBox4.Text = ""
            TextBox5.Text = ""
            TextBox6.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Mode 3: the list is hidden and the value boxes are both locked and emptied, so none of the
    ''' three ways of giving values is active.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked() Then
            ComboBox2.Visible = False
            TextBox4.Enabled = False
            TextBox5.Enabled = False
            TextBox6.Enabled = False
            TextBox4.Text = ""
            TextBox5.Text = ""
            TextBox6.Text = ""
            ComboBox3.Text = " "
            ComboBox4.Text = " "
        End If

    End Sub

    ''' <summary>
    ''' Maps ComboBox4's 0-based index back to the 1-based number in vetr column 0, and copies
    ''' columns 1 and 2 into TextBox4 and TextBox5. For example, index 1 matches the row with number
    ''' 2. If no row matches, the boxes are left unchanged.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            For i = 0 To vetr.GetUpperBound(0) Step 1
                If ComboBox4.SelectedIndex + 1 = CInt(vetr(i, 0)) Then
                    TextBox4.Text = CStr(vetr(i, 1))
                    TextBox5.Text = CStr(vetr(i, 2))
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the ComboBox4 handler, but reads gololed and fills only TextBox6.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            For i = 0 To gololed.GetUpperBound(0) Step 1
                If ComboBox3.SelectedIndex + 1 = CInt(gololed(i, 0)) Then
                    TextBox6.Text = CStr(gololed(i, 1))
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The button's BackColor is the toggle state: light green means columns 1–3 are shown. A click
    ''' while green hides them and turns the button light red. Any other colour, including the
    ''' initial one, shows them and turns it green.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        If ToolStripButton6.BackColor = Color.FromArgb(192, 255, 192) Then
            ToolStripButton6.BackColor = Color.FromArgb(255, 192, 192)
            DataGridView1.Columns.Item(1).Visible = False
            DataGridView1.Columns.Item(2).Visible = False
            DataGridView1.Columns.Item(3).Visible = False
        Else
            ToolStripButton6.BackColor = Color.FromArgb(192, 255, 192)
            DataGridView1.Columns.Item(1).Visible = True
            DataGridView1.Columns.Item(2).Visible = True
            DataGridView1.Columns.Item(3).Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same colour toggle for columns 5–7, 9 and 10. When showing, columns 9 and 10 come
    ''' back only if at least one row has a non-empty value in either of them. Otherwise they stay
    ''' hidden.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            If ToolStripButton2.BackColor = Color.FromArgb(192, 255, 192) Then
                ToolStripButton2.BackColor = Color.FromArgb(255, 192, 192)
                DataGridView1.Columns.Item(5).Visible = False
                DataGridView1.Columns.Item(6).Visible = False
                DataGridView1.Columns.Item(7).Visible = False
                DataGridView1.Columns.Item(9).Visible = False
                DataGridView1.Columns.Item(10).Visible = False
            Else
                ToolStripButton2.BackColor = Color.FromArgb(192, 255, 192)
                DataGridView1.Columns.Item(5).Visible = True
                DataGridView1.Columns.Item(6).Visible = True
                DataGridView1.Columns.Item(7).Visible = True
                ' Stops at the first row that has data, because one such row is enough to show
                ' both columns.
                For I = 0 To DataGridView1.RowCount - 1 Step 1
                    If DataGridView1(9, I).Value <> "" Or DataGridView1(10, I).Value <> "" Then
                        DataGridView1.Columns.Item(9).Visible = True
                        DataGridView1.Columns.Item(10).Visible = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same colour toggle for columns 11–14.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192) Then
            ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192)
            DataGridView1.Columns.Item(11).Visible = False
            DataGridView1.Columns.Item(12).Visible = False
            DataGridView1.Columns.Item(13).Visible = False
            DataGridView1.Columns.Item(14).Visible = False
        Else
            ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
            DataGridView1.Columns.Item(11).Visible = True
            DataGridView1.Columns.Item(12).Visible = True
            DataGridView1.Columns.Item(13).Visible = True
            DataGridView1.Columns.Item(14).Visible = True
        End If

    End Sub

    ''' <summary>
    ''' TextBox13 is visible only while CheckBox1 is checked. The same check also gates the copying
    ''' in TextBox13_TextChanged.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            TextBox13.Visible = True
        Else
            TextBox13.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Suppresses every key except digits, comma, period and Backspace. Pasted text is not filtered
    ''' here.
    ''' </summary>
    Private Sub TextBox13_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox13.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns periods into commas so that the value always uses a comma as the decimal separator.
    ''' Assigning Text moves the caret, so the saved position is restored afterwards. The assignment
    ''' fires this handler again, and that nested call does the grid update for the already
    ''' converted text.
    ''' </summary>
    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged
        Try
            Dim pos As Integer = TextBox13.SelectionStart
            If TextBox13.Text.Contains(".") Then
                TextBox13.Text = TextBox13.Text.Replace(".", ",")
                TextBox13.SelectionStart = pos
            End If
        Catch
        End Try
        Try
            If CheckBox1.Checked = True Then
                ' With "Все" selected, DataGridView1 is treated as consecutive blocks of kol rows,
                ' one block per ComboBox8 item after item 0. For example, with kol = 5, item 2
                ' covers rows 5–9. Only rows with a value in column 1 get column 2 overwritten. A
                ' block that runs past the last row throws, and the rest is skipped silently.
                If ComboBox8.Text = "Все" Then
                    Try
                        For i = 1 To ComboBox8.Items.Count - 1
                            For j = 0 To kol - 1
                                If DataGridView1.Rows(j + kol * (i - 1)).Cells(1).Value <> Nothing Then
                                    DataGridView1.CurrentCell = DataGridView1.Rows(j + kol * (i - 1)).Cells(2)
                                    DataGridView1.Rows(j + kol * (i - 1)).Cells(2).Value = TextBox13.Text
                                End If
                            Next
                        Next
                    Catch
                    End Try
                Else
                    ' For any other selection, only the first kol rows are updated.
                    For i = 0 To kol - 1
                        If DataGridView1.Rows(i).Cells(1).Value <> Nothing Then
                            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(2)
                            DataGridView1.Rows(i).Cells(2).Value = TextBox13.Text
                        End If
                    Next
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Before saving, checks that the CAD application named by Form1.progIDstr can be reached and
    ''' is not busy, and that Activdoc is still open. A failed busy check is ignored, so saving goes
    ''' ahead when the state cannot be read.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    'Привязка к уже открытому AutoCAD
                    AcadApp = CreateObject(Form1.progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    'Привязка к уже открытому NanoCAD
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    'Привязка к уже открытому BricsCAD
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
            Try
                ' Activate throws once the document is closed. The error message takes the file
                ' name from the form title set by ToolStripButton5.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Dim message As String = "Вы уверены, что хотитете сохранить исходные данные в файл???"
            Dim title As String = "Сообщение"  'Заголовок
            Dim Response As MsgBoxResult = MsgBox(message, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, Title) 'Отображаем сообщение
            Dim strJSON As String = ""
            ' Only Yes saves. No and Cancel leave silently.
            If Response = MsgBoxResult.Yes Then     'Если нажали YES
                Try
                    ' The record is a "^"-joined string in this fixed order: ComboBox1, TextBox1,
                    ' TextBox2, TextBox3, TextBox34, the mode digit 1/2/3, ComboBox2, ComboBox4,
                    ' ComboBox3, TextBox4, TextBox5, TextBox6. Any code that reads it splits by
                    ' position. If no radio button is checked, the mode field is missing and every
                    ' later field shifts left by one.
                    strJSON = ComboBox1.Text + "^" + TextBox1.Text + "^" + TextBox2.Text + "^" + TextBox3.Text + "^" + TextBox34.Text + "^"
                    If RadioButton1.Checked = True Then
                        strJSON = strJSON & "1^"
                    End If
                    If RadioButton2.Checked = True Then
                        strJSON = strJSON & "2^"
                    End If
                    If RadioButton3.Checked = True Then
                        strJSON = strJSON & "3^"
                    End If
                    strJSON = strJSON & ComboBox2.Text + "^" + ComboBox4.Text + "^" + ComboBox3.Text + "^" + TextBox4.Text + "^" + TextBox5.Text + "^" + TextBox6.Text
                    ' Updates the existing custom property. If that throws, the property is added
                    ' instead, so the first save on a document creates it.
                    Activdoc.SummaryInfo.SetCustomByKey("Данные_НИЛЕД", strJSON)
                Catch
                    Activdoc.SummaryInfo.AddCustomInfo("Данные_НИЛЕД", strJSON)
                End Try
                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
        Catch ex As Exception
            MsgBox("Данные не сохранены!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' koff is 1 while this handler runs and is reset to 0 at the end on every path, including when
    ''' the user declines.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        koff = 1
        Dim message As String = "Вы уверены, что хотите ОБНОВИТЬ файл???"
        Dim title As String = "Сообщение"  'Заголовок
        Dim Response As MsgBoxResult = MsgBox(message, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, Title) 'Отображаем сообщение
        ' Anything other than Yes does nothing.
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
        Else
            Try
                Try
                    ' Rebinds AcadApp and Activdoc to the current active document and puts its
                    ' name in the title. On failure the title is set to the matching "not running"
                    ' message.
                    AcadApp = CreateObject(Form1.progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    Text = "Расчеты для файла: " + Activdoc.Name
                Catch ex As Exception
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Text = "Не запущен AutoCAD!!!"
                    End If
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Text = "Не запущен NanoCAD!!!"
                    End If
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Text = "Не запущен BricsCAD!!!"
                    End If

                End Try
                ComboBox6.Items.Clear()
                ComboBox10.Items.Clear()
                ComboBox9.Items.Clear()
                CheckedListBox1.Items.Clear()
                ' The title doubles as the status flag: the background read starts only if the
                ' title is not one of the three "not running" messages. The placeholder items stay
                ' in the lists until BackgroundWorker1 replaces them.
                If Text <> "Не запущен AutoCAD!!!" And Text <> "Не запущен NanoCAD!!!" And Text <> "Не запущен BricsCAD!!!" Then
                    ComboBox6.Items.Add("Идет обработка файла...!")
                    ComboBox9.Items.Add("Идет обработка файла...!")
                    ComboBox10.Items.Add("Идет обработка файла...!")
                    CheckedListBox1.Items.Add("Идет обработка файла...!")
                    Text = "Идет обработка файла...! Автокад не д.б. ЗАНЯТ!!!"
                    ' RunWorkerAsync throws if the worker is already running, so a refresh while
                    ' one is in progress does not start a second read.
                    If BackgroundWorker1.IsBusy <> True Then
                        BackgroundWorker1.RunWorkerAsync()
                    End If
                End If
            Catch
            End Try
            Try
                ComboBox100.Items.Clear()
                ComboBox11.Items.Clear()
                ' ComboBox11 gets an extra first entry, so each of its indices is one higher than
                ' the same project in ComboBox100. For example, Form1 item 0 is at index 1 in
                ' ComboBox11 and index 0 in ComboBox100.
                ComboBox11.Items.Add("НЕ ТИПОВОЙ ПРОЕКТ!")
                For i = 0 To Form1.ComboBox1.Items.Count - 1
                    ComboBox100.Items.Add(Form1.ComboBox1.Items(i))
                    ComboBox11.Items.Add(Form1.ComboBox1.Items(i))
                Next
            Catch ex As Exception
            End Try
            Try
                ' Results from the previous document are discarded.
                DataGridView2.Rows.Clear()
                DataGridView6.Rows.Clear()
            Catch ex As Exception
            End Try

            Try
                ' Both bounds of each rng.Next call are equal, so the toast gets a fixed duration
                ' of 2000 and a fixed height of 100.
                Dim T = New ToastForm(rng.Next(2000, 2000), "Файл обновлен!!!") With {
                        .Height = rng.Next(100, 100)
                }
                T.Show()
            Catch
            End Try
        End If
        koff = 0
    End Sub

    ''' <summary>
    ''' Green on TextBox10 and TextBox11 mirrors CheckBox3's state.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Try
            If CheckBox3.Checked Then
                TextBox11.BackColor = Color.Green
                TextBox10.BackColor = Color.Green
            Else
                TextBox11.BackColor = Color.White
                TextBox10.BackColor = Color.White
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Handles CellMouseDown, so the current cell follows the pointer on a press of any mouse
    ''' button, including a right click, and not only on clicks of cell content.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            ' Headers have index -1, so a click on a header does not move the current cell.
            If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
                DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)
            End If
        Catch
        End Try
    End Sub

End Class
