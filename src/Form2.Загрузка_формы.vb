' Prepares Form2 for calculations on the drawing that is active in a CAD application reached
' through COM, and restores the form's inputs from data stored in that drawing. Load fills the
' MASKO table, resolves the template folder into put, attaches to the application named by
' Form1.progIDstr, sets up grids, combos and tabs, and starts BackgroundWorker1 only when
' attaching succeeded. When the worker finishes, the completed handler copies the distinct
' IMALINII entries into four lists and splits a caret-delimited custom property of the drawing
' into the input controls. koff is held at 1 for the whole of Load, and closing sets ZACRIT around
' closing the Добавить and Пролет forms.
Imports AxAcroPDFLib
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound application object created in Load. If CreateObject fails it stays Nothing, and
    ''' the completed handler's ActiveDocument access then throws into its empty Catch.
    ''' </summary>
    Private AcadApp As Object
    ''' <summary>
    ''' Active drawing, read in Load and read again when the worker completes, so the title and the
    ''' restored inputs come from whichever drawing is active at that moment.
    ''' </summary>
    Public Activdoc As Object
    ''' <summary>
    ''' Load sets this to 1 as its first step and to 0 as its last. Every step in between sits
    ''' inside a Try, so the reset to 0 is reached even when steps fail.
    ''' </summary>
    Public koff As Integer 'переменная, отвечающая за вычисление габарита

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView33 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Runs on the UI thread once BackgroundWorker1 finishes, which replaces the "processing"
    ''' placeholders added in Load with the real entries.
    ''' </summary>
    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try 'заполняю комбобоксы
            ComboBox6.Items.Clear()
            ComboBox10.Items.Clear()
            ComboBox9.Items.Clear()
            CheckedListBox1.Items.Clear()
            ' Scans at most 1001 entries and stops at the first "#" entry. Each control skips
            ' duplicates on its own, so {"A","B","A","#"} yields A and B. If IMALINII is shorter
            ' than the scan, the exception skips the SelectedIndex step.
            For i As Integer = 0 To 1000
                If IMALINII(i) <> "#" Then
                    If ComboBox6.Items.Contains(IMALINII(i)) = False Then
                        ComboBox6.Items.Add(IMALINII(i))
                    End If
                    If ComboBox9.Items.Contains(IMALINII(i)) = False Then
                        ComboBox9.Items.Add(IMALINII(i))
                    End If
                    If ComboBox10.Items.Contains(IMALINII(i)) = False Then
                        ComboBox10.Items.Add(IMALINII(i))
                    End If
                    If CheckedListBox1.Items.Contains(IMALINII(i)) = False Then
                        CheckedListBox1.Items.Add(IMALINII(i))
                    End If
                Else
                    Exit For
                End If
            Next
            ' Only ComboBox6 is counted because all four lists received the same distinct entries.
            If ComboBox6.Items.Count > 0 Then
                ComboBox6.SelectedIndex = 0
                ComboBox9.SelectedIndex = 0
                ComboBox10.SelectedIndex = 0
                CheckedListBox1.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
        Try 'ввод всех данных из сводной информации
            Activdoc = AcadApp.ActiveDocument
            Me.Text = "Расчеты для файла: " + Activdoc.Name
        Catch ex As Exception
        End Try
        Try
            Dim dannye As String = ""
            Try
                ' The value comes back through the second argument. If the key is missing, the COM
                ' call throws and every input keeps its current value.
                Activdoc.SummaryInfo.GetCustomByKey("Данные_НИЛЕД", dannye)
                Dim Words() As String = dannye.Split("^")
                ' The value must split into exactly 12 parts (11 carets). Otherwise this exits
                ' only the inner Try, and no control is changed.
                If Words.Length <> 12 Then Exit Try
                ComboBox1.Text = Words(0)
                TextBox1.Text = Words(1)
                TextBox2.Text = Words(2) 'начальный километр трассы нв новой опоре
                TextBox3.Text = Words(3) 'начальный пикет трассы нв новой опоре
                TextBox34.Text = Words(4)
                ' Field 5 picks a radio button: "1", "2" or "3". Any other text leaves all three
                ' buttons as they were.
                If Words(5) = "1" Then : RadioButton1.Checked = True : End If
                If Words(5) = "2" Then : RadioButton2.Checked = True : End If
                If Words(5) = "3" Then : RadioButton3.Checked = True : End If
                ComboBox2.Text = Words(6)
                ComboBox4.Text = Words(7)
                ComboBox3.Text = Words(8)
                TextBox4.Text = Words(9) 'Сопротивление заземляющего устройства на новой опоре, не более
                TextBox5.Text = Words(10) 'Удельное сопротивление земли грунта под новой опорой
                TextBox6.Text = Words(11) 'Длинна заземляющего устройства на новой опоре
            Catch ex As Exception
                Exit Try
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Form2_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter 'устанавливаю фокус на форму и убираю фокус с датагридвью1 при вхождении мыши на форму
        Try
            Me.Focus()
            Me.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Form2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try 'критическая ошибка если не выполняется условие
            ' ZACRIT is 1 only while the two forms close. If either Close throws, the empty Catch
            ' leaves ZACRIT at 1 and Dispose is not reached.
            ZACRIT = 1
            Добавить.Close()
            Пролет.Close()
            ZACRIT = 0
            Me.Dispose()
        Catch ex1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. The title set by the CAD-attach step is tested later to decide whether
    ''' the worker starts.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        koff = 1 'ставлю помеху на automainTextBox_TextChanged после обновления dwg
        Try
            Dim i As Integer 'заполнили шаблоны и коэффициенты запаса заданного давления ниже, выс проседанием ниже
            ' Clears rows 0–100 so any row past 13 reads as an empty string. Then 14 pairs are
            ' written, with column 0 rising from "1" to "600" and column 1 using a comma decimal
            ' separator, as in "0,51".
            For i = 0 To 100
                MASKO(i, 0) = ""
                MASKO(i, 1) = ""
            Next
            MASKO(0, 0) = "1" : MASKO(0, 1) = "1"
            MASKO(1, 0) = "5" : MASKO(1, 1) = "1"
            MASKO(2, 0) = "6" : MASKO(2, 1) = "0,51"
            MASKO(3, 0) = "9" : MASKO(3, 1) = "0,38"
            MASKO(4, 0) = "12" : MASKO(4, 1) = "0,32"
            MASKO(5, 0) = "15" : MASKO(5, 1) = "0,29"
            MASKO(6, 0) = "18" : MASKO(6, 1) = "0,26"
            MASKO(7, 0) = "24" : MASKO(7, 1) = "0,24"
            MASKO(8, 0) = "40" : MASKO(8, 1) = "0,2"
            MASKO(9, 0) = "60" : MASKO(9, 1) = "0,18"
            MASKO(10, 0) = "100" : MASKO(10, 1) = "0,16"
            MASKO(11, 0) = "200" : MASKO(11, 1) = "0,14"
            MASKO(12, 0) = "400" : MASKO(12, 1) = "0,13"
            MASKO(13, 0) = "600" : MASKO(13, 1) = "0,11"
        Catch ex1 As Exception
        End Try
        Try 'проверка пустой ли путь настроек
            ' "0" selects the default folder under the startup path. A custom folder that no
            ' longer exists falls back to the same default. The result always ends with a
            ' backslash: an existing "D:\T" gives "D:\T\".
            If Первоначальная.SHABLON = "0" Then 'взят дефолтный путь
                put = Application.StartupPath + "\Файлы\" 'It is a path of ImportListBack.txt
            Else
                If Directory.Exists(Первоначальная.SHABLON) Then 'взят пользовательский путь шаблонов
                    put = Первоначальная.SHABLON + "\" 'It is a path of ImportListBack.txt
                Else
                    put = Application.StartupPath + "\Файлы\" 'It is a path of ImportListBack.txt
                End If
            End If
        Catch ex As Exception
        End Try
        Try 'режим с двойной буфферизацией
            ' One Try covers all eleven calls, so an exception on any grid skips the grids after
            ' it.
            SetDoubleBuffered(DataGridView1)
            SetDoubleBuffered(DataGridView2)
            SetDoubleBuffered(DataGridView3)
            SetDoubleBuffered(DataGridView4)
            SetDoubleBuffered(DataGridView5)
            SetDoubleBuffered(DataGridView500)
            SetDoubleBuffered(DataGridView13)
            SetDoubleBuffered(DataGridView130)
            SetDoubleBuffered(DataGridView33)
            SetDoubleBuffered(DataGridView330)
            SetDoubleBuffered(DataGridView10K)
        Catch ex As Exception
        End Try
        Try
            ' The ProgID comes from Form1. On failure the title gets one of three fixed messages,
            ' which the worker check below compares exactly. An unknown ProgID leaves the title
            ' unchanged.
            AcadApp = CreateObject(Form1.progIDstr)
            Activdoc = AcadApp.ActiveDocument
            Me.Text = "Расчеты для файла: " + Activdoc.Name
        Catch ex As Exception
            If Form1.progIDstr = "AutoCAD.Application" Then Me.Text = "Не запущен AutoCAD!!!"
            If Form1.progIDstr = "NanoCAD.Application" Then Me.Text = "Не запущен NanoCAD!!!"
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then Me.Text = "Не запущен BricsCAD!!!"
        End Try
        ' n is declared as Object, so it is late-bound and is used to index gorod column 0.
        Dim n As Object
        Try 'заполнение комбоБокса с городами России
            ' Each city goes both into the list and into the autocomplete source. If gorod is
            ' Nothing or empty, the exception also skips the panel collapse and the header change
            ' below.
            For n = 0 To gorod.GetUpperBound(0) Step 1
                ComboBox2.Items.Add(gorod(n, 0))
                ComboBox2.AutoCompleteCustomSource.Add(gorod(n, 0))
            Next n
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.Columns(3).HeaderText = "Sрасч, м²"
        Catch fdf As Exception

        End Try
        Try 'расставленные отображения
            ' A null cell in these columns then shows nothing instead of the column's default null
            ' placeholder.
            DataGridView5.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView5.Columns(11).DefaultCellStyle.NullValue = Nothing

            DataGridView13.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView13.Columns(11).DefaultCellStyle.NullValue = Nothing

            DataGridView130.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView130.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView130.Columns(12).DefaultCellStyle.NullValue = Nothing

            DataGridView500.Columns(8).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(11).DefaultCellStyle.NullValue = Nothing
            DataGridView500.Columns(12).DefaultCellStyle.NullValue = Nothing

            DataGridView2.Columns(3).DefaultCellStyle.NullValue = Nothing
            DataGridView2.Columns(4).DefaultCellStyle.NullValue = Nothing

            DataGridView4.Columns(5).DefaultCellStyle.NullValue = Nothing

            DataGridView10K.Columns(3).DefaultCellStyle.NullValue = Nothing

            DataGridView100.Columns(3).DefaultCellStyle.NullValue = Nothing
            DataGridView100.Columns(11).DefaultCellStyle.NullValue = Nothing

            DataGridView101.Columns(3).DefaultCellStyle.NullValue = Nothing

            DataGridView1.Columns(2).HeaderText = "Cos φ"
            CheckBox1.Text = "Установить Cos φ"

            DataGridView1.Columns(14).HeaderText = "ΔU, %"
            ' The limit is copied from TextBox57 once, at load time. A CellTemplate change affects
            ' only cells created after it.
            DataGridView1.Columns(14).CellTemplate.ToolTipText = "ΔU должно быть < " + TextBox57.Text + " %"
            DataGridView1.Columns(13).HeaderText = "Sэк.пл., мм²"

            DataGridView1.Columns(11).CellTemplate.ToolTipText = "Iдоп должно быть > Iрасч"
            DataGridView1.Columns(7).CellTemplate.ToolTipText = "Iдоп должно быть > Iрасч"

            DataGridView1.Columns(13).CellTemplate.ToolTipText = "Sэк.пл. должно быть < Sпровода"


            RichTextBox1.Text = "По условиям воздействия ветра на ВЛ различают три типа местности:" + vbNewLine + _
            "А - открытые побережья морей, озер, водохранилищ, пустыни, степи, лесостепи, тундра;" + vbNewLine + _
            "В - городские территории, лесные массивы и другие местности, равномерно покрытые препятствиями высотой не менее 2/3 высоты опор;" + vbNewLine + _
            "С - городские районы с застройкой зданиями высотой более 25 м, просеки в лесных массивах с высотой деревьев более высоты опор, орографически защищенные извилистые и узкие склоновые долины и ущелья." + vbNewLine + _
            "Воздушная линия считается расположенной в местности данного типа, если эта местность сохраняется с наветренной стороны ВЛ на расстоянии, равном тридцатикратной высоте опоры при высоте опор до 60 м и 2 км при большей высоте. (см. ПУЭ п.2.5.6)"
        Catch er As Exception

        End Try
        Try 'записываю в комбобокс выбора подстанции "Добавить" информацию из обобщения
            ' Clears the lists that the completed handler fills, so the placeholder entry added
            ' here is the only one until the worker finishes.
            ComboBox6.Items.Clear()
            ComboBox10.Items.Clear()
            ComboBox9.Items.Clear()
            CheckedListBox1.Items.Clear()

            ' The worker starts only if the title is not one of the three failure messages. After
            ' a successful attach the title still holds the file name at this point.
            If Me.Text <> "Не запущен AutoCAD!!!" And Me.Text <> "Не запущен NanoCAD!!!" And Me.Text <> "Не запущен BricsCAD!!!" Then
                ComboBox6.Items.Add("Идет обработка файла...!")
                ComboBox9.Items.Add("Идет обработка файла...!")
                ComboBox10.Items.Add("Идет обработка файла...!")
                CheckedListBox1.Items.Add("Идет обработка файла...!")
                Me.Text = "Идет обработка файла...!"
                ' The IsBusy check keeps RunWorkerAsync from being called while a run is already
                ' in progress, since a second call would throw.
                If BackgroundWorker1.IsBusy <> True Then
                    ' Start the asynchronous operation.
                    BackgroundWorker1.RunWorkerAsync()
                End If
            End If
        Catch ex As Exception

        End Try
        Try 'номенклатура опоры по умолчанию
            ComboBox7.Text = "1000-3000"
        Catch ex As Exception

        End Try
        Try
            ComboBox5.Text = "25"
        Catch ex As Exception

        End Try
        Try
            ' Both combos copy Form1.ComboBox1. ComboBox11 has an extra first entry, so Form1
            ' index 0 is index 1 in ComboBox11 but index 0 in ComboBox100.
            ComboBox100.Items.Clear()
            ComboBox103.Text = "Средняя"
            TextBox104.Text = "3"
            TextBox105.Text = "1"
            ComboBox11.Items.Clear()
            ComboBox11.Items.Add("НЕ ТИПОВОЙ ПРОЕКТ!")
            For i As Integer = 0 To Form1.ComboBox1.Items.Count - 1
                ComboBox100.Items.Add(Form1.ComboBox1.Items.Item(i))
                ComboBox11.Items.Add(Form1.ComboBox1.Items.Item(i))
            Next

        Catch ex As Exception

        End Try
        Try
            DataGridView2.Rows.Clear()

            DataGridView6.Rows.Clear()
        Catch ex As Exception

        End Try
        Try
            ToolStripButton31.Visible = False
            ToolStripButton17.Visible = False
            ToolStripButton10.Visible = False
            ToolStripButton11.Visible = False

            ToolStripSeparator7.Visible = False
            ToolStripSeparator4.Visible = False
            ToolStripSeparator13.Visible = False

            ToolStripSeparator26.Visible = False
            ToolStripButton44.Visible = False
        Catch ex As Exception

        End Try
        Try
            ' The same value from Form1 is shown in two text boxes, which is the only place these
            ' boxes are set in Load.
            TextBox106.Text = Form1.KOFzapasa
            TextBox19.Text = Form1.KOFzapasa
        Catch ex As Exception

        End Try
        Try
            'добавление дефолтной строки с расстоянием пересечения
            DataGridView16.RowCount = 1
            DataGridView16.Columns(0).HeaderText = "Расстояние от опоры №" + TextBox30.Text + " до пересечения, м"
            DataGridView16.Item(0, 0).Value = ("0")
            DataGridView16.Columns(1).HeaderText = "Отметка пересечения, м"
            DataGridView16.Item(1, 0).Value = ("0")
            DataGridView16.Columns(2).HeaderText = "Габарит, м"
            DataGridView16.Item(2, 0).Value = ("0")
            ' Leaves the grid with no selected or current cell, so no cell appears active at
            ' start.
            DataGridView16.ClearSelection()
            DataGridView16.CurrentCell = Nothing
        Catch ex As Exception

        End Try
        Try
            ComboBox14.SelectedIndex = 0
            ' Each of the nine pages is passed with True and an index from 0 to 8 in order. Then
            ' TabPage17 to TabPage21 are passed again with False, so the call order here is what
            ' decides the final tab layout.
            TabShow(TabControl4, TabPage10, True, 0)
            TabShow(TabControl4, TabPage11, True, 1)
            TabShow(TabControl4, TabPage15, True, 2)
            TabShow(TabControl4, TabPage16, True, 3)
            TabShow(TabControl4, TabPage17, True, 4)
            TabShow(TabControl4, TabPage18, True, 5)
            TabShow(TabControl4, TabPage19, True, 6)
            TabShow(TabControl4, TabPage20, True, 7)
            TabShow(TabControl4, TabPage21, True, 8)
            TabShow(TabControl4, TabPage17, False, 0)
            TabShow(TabControl4, TabPage18, False, 0)
            TabShow(TabControl4, TabPage19, False, 0)
            TabShow(TabControl4, TabPage20, False, 0)
            TabShow(TabControl4, TabPage21, False, 0)
        Catch ex As Exception
        End Try
        Try
            Label214.Text = "Ом·м"
            Label215.Text = "Ом·м"
            ' Setting SelectedIndex to 0 throws on an empty combo, and the throw skips the
            ' remaining assignments in this block.
            ComboBox36.SelectedIndex = 0
            ComboBox35.SelectedIndex = 0
            ComboBox350.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            ComboBox26.SelectedIndex = 1
            ComboBox27.SelectedIndex = 0
        Catch ex As Exception
        End Try
        ' Ends the load-time hold, so handlers that check koff treat later text changes as user
        ' edits.
        koff = 0
    End Sub

End Class
