' Holds the load and refresh logic of a form that works together with a CAD application through
' COM. On load it applies an optional colour theme, resolves the templates folder into put1 and
' fills the local database tables. It then connects to the CAD application named by progIDstr and
' starts BackgroundWorker1 to process the active drawing. The refresh button repeats that
' connection and worker start after clearing earlier results. INFOKATALOGPR fills and shows the
' Информация1 form with the parameters of one wire from the catalogue. ToolStripButton21's caption
' doubles as a busy flag that both Load and the refresh button check or set.
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices

Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the catalogue card for the wire named ima within project PROEKT; zavod is not read
    ''' here, and kof is passed to Информация1.provod before the form is shown as owned by this
    ''' form.
    ''' </summary>
    Sub INFOKATALOGPR(ima As String, zavod As String, kof As Integer, PROEKT As String)
        Try
            ' Copies the choices of the current row's first combo cell, so the info form offers
            ' the same list. If that cell is not a combo cell, the cast fails and the copy is
            ' skipped, but the text is still set below.
            Dim cel As DataGridViewComboBoxCell = CType(DataGridView1.Item(0, DataGridView1.CurrentRow.Index), DataGridViewComboBoxCell)
            Информация1.ComboBox2.Items.Clear()
            Dim f As Integer
            For f = 0 To cel.Items.Count - 1
                Информация1.ComboBox2.Items.Add(cel.Items(f))
            Next
        Catch ex As Exception
        End Try
        Информация1.ComboBox2.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value

        ' Index of the project row whose column 1 equals PROEKT. If nothing matches, it stays 0,
        ' so the first project's flag is used.
        Dim provi As Integer = 0
        Try
            ' Exit For keeps the first match when project names repeat.
            For i = 0 To Database1DataSet1.Проект.Rows.Count - 1
                If Database1DataSet1.Проект.Rows(i).Item(1).ToString = PROEKT Then
                    provi = i
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try


        ' Each wire row keeps a "^"-separated list of per-project flags in column DISTANCE, in the
        ' same order as the Проект rows. A wire is shown only when its flag at position provi is
        ' "1".
        Try
            For i = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1

                ' For example, a value "1^0^1" with provi = 1 gives data(1) = "0", so that wire is
                ' not available in the second project.
                Dim data() As String = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(DISTANCE).ToString.Split("^")
                ' The display name is column 1 and column 2 joined by a space. For example,
                ' "СИП-2" and "3x35" must equal ima as "СИП-2 3x35". If data has fewer entries
                ' than provi + 1, the exception ends the whole search through the outer Catch.
                If Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString & " " & Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2).ToString = ima And data(provi) = "1" Then
                    Информация1.RichTextBox1.Text = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(5).ToString
                    Информация1.DataGridView1.Rows.Clear()
                    Информация1.DataGridView1.RowCount = 16
                    Информация1.DataGridView1.Item(0, 0).Value = "Масса провода, кг/км"
                    Информация1.DataGridView1.Item(1, 0).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(4).ToString
                    Информация1.DataGridView1.Item(0, 1).Value = "Наружный диаметр провода, мм"
                    Информация1.DataGridView1.Item(1, 1).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(3).ToString
                    Информация1.DataGridView1.Item(0, 2).Value = "Завод-изготовитель"
                    Информация1.DataGridView1.Item(1, 2).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString
                    Информация1.DataGridView1.Item(0, 3).Value = "Допустимый ток нагрузки, А"
                    Информация1.DataGridView1.Item(1, 3).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(14).ToString
                    Информация1.DataGridView1.Item(0, 4).Value = "Допустимый ток КЗ, кА"
                    Информация1.DataGridView1.Item(1, 4).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(17).ToString
                    Информация1.DataGridView1.Item(0, 5).Value = "Удельное активное сопротивление, Ом/км:"
                    Информация1.DataGridView1.Item(1, 5).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(12).ToString
                    Информация1.DataGridView1.Item(0, 6).Value = "Удельное реактивное сопротивление, Ом/км:"
                    Информация1.DataGridView1.Item(1, 6).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(13).ToString
                    Информация1.DataGridView1.Item(0, 7).Value = "Прочность при растяжении жилы, кН:"
                    Информация1.DataGridView1.Item(1, 7).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(8).ToString
                    Информация1.DataGridView1.Item(0, 8).Value = "Максимальная температура эксплуатации, гр.С:"
                    Информация1.DataGridView1.Item(1, 8).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(19).ToString
                    Информация1.DataGridView1.Item(0, 9).Value = "Минимальная температура эксплуатации, гр.С:"
                    Информация1.DataGridView1.Item(1, 9).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(18).ToString
                    Информация1.DataGridView1.Item(0, DISTANCE).Value = "Минимальная температура монтажа, гр.С:"
                    Информация1.DataGridView1.Item(1, DISTANCE).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(20).ToString
                    Информация1.DataGridView1.Item(0, 15).Value = "ГОСТ:"
                    Информация1.DataGridView1.Item(1, 15).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(16).ToString
                    Информация1.DataGridView1.Item(0, 11).Value = "Количество фазных жил, шт.:"
                    Информация1.DataGridView1.Item(1, 11).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(21).ToString
                    Информация1.DataGridView1.Item(0, 12).Value = "Количество несущих / нулевых жил, шт.:"
                    Информация1.DataGridView1.Item(1, 12).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(22).ToString
                    Информация1.DataGridView1.Item(0, 13).Value = "Модуль упругости, Н/мм²:"
                    Информация1.DataGridView1.Item(1, 13).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(23).ToString
                    Информация1.DataGridView1.Item(0, 14).Value = "Температурный коэффициент линейного расширения, гр.-1:"
                    Информация1.DataGridView1.Item(1, 14).Value = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(24).ToString

                    ' The second picture box is shown only when the manufacturer text in grid row
                    ' 2 contains this marker. Otherwise it is hidden, so a previous wire's state
                    ' does not persist.
                    If Информация1.DataGridView1.Item(1, 2).Value.ToString.Contains("Zalnonix") Then
                        Информация1.PictureBox2.Visible = True
                    Else
                        Информация1.PictureBox2.Visible = False
                    End If
                    ' The wire type in column 1 picks the drawing. For types not listed here,
                    ' PictureBox1 keeps whatever image it already had.
                    If Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-1" Then Информация1.PictureBox1.Image = My.Resources.СИП_1
                    If Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-2" Then Информация1.PictureBox1.Image = My.Resources.СИП_2
                    If Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-3" Then Информация1.PictureBox1.Image = My.Resources.СИП_3
                    If Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-4" Then Информация1.PictureBox1.Image = My.Resources.СИП_4
                    If Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "АС" Then Информация1.PictureBox1.Image = My.Resources.Провод_АС
                    ' Only the first matching wire is shown.
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        Информация1.DataGridView1.CurrentCell = Nothing
        Информация1.DataGridView1.ClearSelection()
        Информация1.provod = kof
        Информация1.Show(Me)
    End Sub

    ''' <summary>
    ''' The order matters. The theme and folder are set first, then the data tables are filled, then
    ''' the form is shown and the CAD connection is attempted, and only after that is the background
    ''' processing started.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Theme value 1 switches to dark tool strips and light grey panels. Any other value
            ' leaves the designer colours.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = SystemColors.Control
                ToolStrip1.BackColor = Color.FromArgb(64, 64, 64)
                ToolStrip2.BackColor = Color.FromArgb(64, 64, 64)
                TextBox1.BackColor = Color.FromArgb(64, 64, 64)
                TextBox2.BackColor = Color.FromArgb(64, 64, 64)
                SplitContainer1.Panel1.BackColor = Color.FromArgb(224, 224, 224)
                SplitContainer1.Panel2.BackColor = Color.FromArgb(224, 224, 224)
                SplitContainer2.Panel1.BackColor = Color.FromArgb(224, 224, 224)
                SplitContainer2.Panel2.BackColor = Color.FromArgb(224, 224, 224)
                ' Sends a window message straight to the progress bar's native handle, because the
                ' ToolStripProgressBar wrapper does not expose this setting.
                SendMessage(ToolStripProgressBar1.ProgressBar.Handle, 1040, 3, 0)
                ToolStripButton24.BackColor = Color.FromArgb(64, 64, 64)
            End If
        Catch ex As Exception
        End Try

        Try
            ' SHABLON "0" means no custom folder. A custom folder that no longer exists also falls
            ' back to the Файлы folder beside the executable. put1 always ends with a backslash so
            ' file names can be appended directly.
            If Первоначальная.SHABLON = "0" Then
                put1 = Application.StartupPath & "\Файлы\"
            Else
                If Directory.Exists(Первоначальная.SHABLON) Then
                    put1 = Первоначальная.SHABLON & "\"
                Else
                    put1 = Application.StartupPath & "\Файлы\"
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' If any Fill throws, the tables after it stay unfilled and the error message below is
            ' shown.
            Me.Провода_УнкомтехTableAdapter.Fill(Me.Database1DataSet1.Провода_Ункомтех)
            Me.Стойка_ж_бTableAdapter1.Fill(Me.Database1DataSet1._Стойка_ж_б)
            Me.ОпораTableAdapter1.Fill(Me.Database1DataSet1.Опора)
            Me.ПроектTableAdapter1.Fill(Me.Database1DataSet1.Проект)
            Me.КаталогTableAdapter1.Fill(Me.Database1DataSet1.Каталог)
            Me.Каталог_для_КЛTableAdapter1.Fill(Me.Database1DataSet1.Каталог_для_КЛ)
            Me.ТраншеяTableAdapter1.Fill(Me.Database1DataSet1.Траншея)
            Me.КабельTableAdapter1.Fill(Me.Database1DataSet1.Кабель)
            Try
                ' A sort failure is swallowed separately so it is not reported as a damaged
                ' database.
                SortTable(Database1DataSet1.Tables(1), "Номер")
            Catch ex As Exception
            End Try
        Catch ex As Exception
        MsgBox("Файл базы данных Database1.sdf - повреждён или отсутствует!!!" & vbCr & "Скопируйте сохраненную БД или восстановите см.справку!!!" & vbCr & "Так же возможно у Вас не установлен SQL!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")
            ' Opens the per-user application data folder in the shell so the user can replace the
            ' database file.
            Process.Start(Application.LocalUserAppDataPath)
        End Try

        Try
            ' The form is shown before the COM call so it is visible while the CAD application
            ' starts or attaches.
            Me.Show()
            RadioButton1.Focus()

            ' For any other progIDstr, no CAD connection is made and the worker is started
            ' directly.
            If progIDstr = "AutoCAD.Application" Or progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = CreateObject(progIDstr)
                    Try
                        ' If the CAD application reports it is busy, Load exits here, so the timer
                        ' and worker are not started. A failing state query is ignored and the
                        ' connection goes ahead.
                        If (AcadApp.GetAcadState().IsQuiescent = False) Then Exit Sub
                    Catch ex As Exception
                    End Try
                    ' Activdoc and Activdoc0 both start out pointing at the same active drawing.
                    Activdoc = AcadApp.ActiveDocument
                    Activdoc0 = AcadApp.ActiveDocument
                    AcadApp.Visible = True
                Catch
                    ' When the COM object cannot be created, the button caption changes, so a
                    ' later refresh is not blocked by the busy caption.
                    ToolStripButton21.Text = "Не запущен AutoCAD !!!"
                    Try
                        Dim checkt As Integer = 0
                        ' RadioButton2 is offered only when exactly one entry of CheckedListBox1
                        ' is checked. Otherwise the mode is forced back to RadioButton1. The same
                        ' rule links CheckedListBox2 to RadioButton20 and RadioButton10.
                        For cx = 0 To CheckedListBox1.Items.Count - 1
                            If CheckedListBox1.GetItemChecked(cx) Then checkt = checkt + 1
                        Next
                        If checkt = 1 Then
                            RadioButton2.Visible = True
                        Else
                            RadioButton1.Checked = True
                            RadioButton2.Visible = False
                        End If
                        Dim checkt0 As Integer = 0
                        For cx = 0 To CheckedListBox2.Items.Count - 1
                            If CheckedListBox2.GetItemChecked(cx) Then checkt0 = checkt0 + 1
                        Next
                        If checkt0 = 1 Then
                            RadioButton20.Visible = True
                        Else
                            RadioButton10.Checked = True
                            RadioButton20.Visible = False
                        End If
                    Catch ex As Exception
                    End Try
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
        Try
            Timer3.Enabled = True
            ' ToolStripButton21_Click looks for this exact caption and refuses to start another
            ' update while it is set.
            ToolStripButton21.Text = "Идёт обработка файла..."
            ' RunWorkerAsync throws if the worker is already running, hence the IsBusy guard.
            If BackgroundWorker1.IsBusy <> True Then BackgroundWorker1.RunWorkerAsync()
        Catch
        End Try
        ' Runs right after the worker is started asynchronously, so it sees the check lists as
        ' they are at that moment.
        Try
            Dim checkt As Integer = 0
            For cx = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(cx) Then checkt = checkt + 1
            Next
            If checkt = 1 Then
                RadioButton2.Visible = True
            Else
                RadioButton1.Checked = True
                RadioButton2.Visible = False
            End If
            Dim checkt0 As Integer = 0
            For cx = 0 To CheckedListBox2.Items.Count - 1
                If CheckedListBox2.GetItemChecked(cx) Then checkt0 = checkt0 + 1
            Next
            If checkt0 = 1 Then
                RadioButton20.Visible = True
            Else
                RadioButton10.Checked = True
                RadioButton20.Visible = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Closing this form stops the background work, closes every other window except the start
    ''' form, and shows the start form again.
    ''' </summary>
    Private Sub form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Try
                ' CancelAsync only requests cancellation. The worker has to notice it itself.
                BackgroundWorker1.CancelAsync()
            Catch
            End Try
            Try
                Dim col As FormCollection = Application.OpenForms() 'форма коллекция
                ' The loop counts down because closing a form removes it from OpenForms, which
                ' would shift the later indices.
                For i As Integer = col.Count - 1 To 0 Step -1
                    If col(i).Name <> "Первоначальная" And col(i).Name <> "Совместная_работа_ZENTATIX" Then col(i).Close()
                Next
            Catch
            End Try

            Первоначальная.Show()
        Catch
        End Try
    End Sub

    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        ' The caption set when processing starts acts as a busy flag, so a second update is
        ' refused.
        If ToolStripButton21.Text = "Идёт обработка файла..." Then
            MsgBox("Не завершено предыдущее обновление, подождите!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")
            Exit Sub
        End If
        Dim yy0 As MsgBoxResult = MsgBox("Вы уверены, что хотите ОБНОВИТЬ файл???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        ' Only a Yes answer continues. No, Cancel and any other non-Yes result return without
        ' changes.
        If yy0 = vbNo Or yy0 = vbCancel Or yy0 = vbAbort Or yy0 = vbIgnore Then Exit Sub
        Try
            ' Cancellation is only requested. If the worker is still busy when RunWorkerAsync is
            ' reached below, the IsBusy guard skips starting a new run.
            If BackgroundWorker1.IsBusy = True Then BackgroundWorker1.CancelAsync()
        Catch
        End Try
        Try
            ' Clears the previous results and resets the OKOF and OKOF0 counters before the
            ' drawing is read again.
            CheckedListBox1.Items.Clear()
            CheckedListBox2.Items.Clear()
            RichTextBox2.Text = ""
            RichTextBox20.Text = ""
            DataGridView2.RowCount = 0
            DataGridView10.RowCount = 0
            OKOF = 0
            OKOF0 = 0
        Catch
        End Try
        ' Only this exact progID reconnects here. With any other value, Activdoc keeps the
        ' document from the earlier connection.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                Try
                    If (AcadApp.GetAcadState().IsQuiescent = False) Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Activdoc = AcadApp.ActiveDocument
                Activdoc0 = AcadApp.ActiveDocument
                AcadApp.Visible = True
                ' ActName records the name of the drawing that was active when the update started.
                ActName = Activdoc.Name
            Catch
                ToolStripButton21.Text = "Не запущен AutoCAD !!!"
                Try
                    Dim checkt As Integer = 0
                    For cx = 0 To CheckedListBox1.Items.Count - 1
                        If CheckedListBox1.GetItemChecked(cx) Then checkt = checkt + 1
                    Next
                    If checkt = 1 Then
                        RadioButton2.Visible = True
                    Else
                        RadioButton1.Checked = True
                        RadioButton2.Visible = False
                    End If
                    Dim checkt0 As Integer = 0
                    For cx = 0 To CheckedListBox2.Items.Count - 1
                        If CheckedListBox2.GetItemChecked(cx) Then checkt0 = checkt0 + 1
                    Next
                    If checkt0 = 1 Then
                        RadioButton20.Visible = True
                    Else
                        RadioButton10.Checked = True
                        RadioButton20.Visible = False
                    End If
                Catch ex As Exception
                End Try
                ' Without a CAD connection, the update stops here and the worker is not restarted.
                Exit Sub
            End Try
        End If


        Try
            ' MASSIVPAM is cleared first, so it stays empty when the drawing has no "ПРОЕКТ"
            ' custom property or the read fails.
            MASSIVPAM = ""
            Try
                Dim Value As String = ""
                'для чтения свойств
                Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", Value)
                MASSIVPAM = Value
            Catch ex As Exception
            End Try
        Catch
        End Try

        Try
            CheckedListBox1.Items.Clear()
            CheckedListBox2.Items.Clear()
            If BackgroundWorker1.IsBusy <> True Then BackgroundWorker1.RunWorkerAsync()

        Catch
        End Try
        Try
            ' Random.Next with equal bounds returns that bound, so the toast always gets 2000 and
            ' a height of 100. It is shown as soon as the worker is started, not when processing
            ' finishes.
            Dim myToast2 As New ToastForm(rng.Next(2000, 2000), "ФАЙЛ ОБНОВЛЁН!!!")
            myToast2.Height = rng.Next(100, 100)
            myToast2.Show()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The extra layout panel is visible only while RadioButton1 is unchecked. Every change of this
    ''' button resets OKOF to 0.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        Try
            If RadioButton1.Checked = True Then
                MainLayoutPanel1.Visible = False
            Else
                MainLayoutPanel1.Visible = True
            End If
            OKOF = 0
        Catch
        End Try
    End Sub
End Class
