' Builds a lightweight polyline along a cable route in the running CAD application, one polyline
' for each route name in Namelinii, using the points held in DataGridView2. The click handler
' first checks the CAD connection and the form state and asks for confirmation. It then takes an
' optional range from typed point numbers or from coupling names, or lets the user pick blocks on
' screen. For each route it loads the grid when OKOF is 0, warns about repeated segment numbers,
' collects the filtered X/Y vertices and adds the polyline to model space. Finally it selects all
' created polylines through the command line, zooms to their common extent, and always restores
' the toolbar at vix.
Imports System.ComponentModel    'для поиска строк <filter> в Журнале расчетов - см.ФункФильтр() и ФункФильтр2()
Imports System.IO
Imports System.Drawing.Color
Imports System.Data.SqlClient    'этой библиотеки не было в предыдущей версии(.net 3.5)
Imports System.Math
Imports System.Management
Imports System.Data.DataTableExtensions
Imports VB = Microsoft.VisualBasic
Imports BaseFunc
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to vix, so the toolbar items and the progress bar are restored on
    ''' each path out of the handler.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click 'ПостроитьПолилинию
        ' Only the AutoCAD ProgID connects here; for other ProgIDs the handler uses whatever
        ' AcadApp and Activdoc already hold.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo vix
            End Try

            Try
                ' A non-quiescent AutoCAD is still running a command and would reject the objects
                ' and commands sent below, so the handler stops. If this check itself throws a COM
                ' exception, the error is ignored and the handler continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo vix
                End If
            Catch ex As Exception
                'Во время последней внедрения вылетало:
                'System.Runtime.InteropServices.COMException (0x8001010A): Фильтр сообщений указал, что приложение занято.
            End Try
        End If

        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo vix
            End If
        Catch ex As Exception
        End Try

        Try
            ' In VB, And binds tighter than Or, so this reads as (empty name and linii = 0) or the
            ' placeholder text shown while a file is still being processed.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo vix
            End If
        Catch ex As Exception
        End Try
        Try
            ' The status label turns red when the active file differs from the one the grid was
            ' built for; drawing then would use stale data.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then       'ActBase
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo vix
            End If
        Catch ex As Exception
        End Try

        ' Both range modes need at least one bound. One empty box means that side is open.
        If RadioButton2.Checked = True And (TextBox49.Text = "" And TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo vix
        End If

        If RadioButton3.Checked = True And (TextBox49.Text = "" And TextBox50.Text = "") Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo vix
        End If

        Dim A As String = "Вы уверены, что хотите ПОСТРОИТЬ полилинию по оси трассы???"  'Вставляем текст сообщения
        Dim B As MsgBoxStyle
        B = MsgBoxStyle.YesNoCancel 'Выбираем кнопки отображаемые в окне сообщения
        Dim C As String = "Сообщение"  'Вставляем заголовок сообщения
        Dim N As MsgBoxResult  'N - это число, определяет какая кнопка была нажата 

        ' Only Yes continues. No, Cancel and any other button leave without drawing.
        N = MsgBox(A, B + MsgBoxStyle.Question + TopMostMsg, C)    'Отображаем окно сообщения, результат нажатия помещаем в переменную N
        If N = MsgBoxResult.No Or N = MsgBoxResult.Cancel Or N = MsgBoxResult.Abort Or N = MsgBoxResult.Ignore Then
            GoTo vix
        End If

        ' pik = 1 switches the row loop below into range filtering on column 3, between nomer1 and
        ' nomer2 inclusive.
        Dim pik As Integer = 0
        Dim nomer1, nomer2 As Integer
        nomer1 = 0
        nomer2 = 0

        Try
            ' The typed point range applies only when linii is 0.
            If RadioButton2.Checked = True And linii = 0 Then   'Диапазон оп
                'PICKSET=1 PICKFIRST=1
                pik = 1
                Dim mass(), st As String
                st = ""
                If TextBox49.Text = "" Then
                    nomer1 = 0
                Else
                    st = TextBox49.Text
                    ' Each match's full text is kept, so "45" gives {"45"} and "45[1]" gives
                    ' {"45", "1"}, because the "[1" does not fit the literal optional group and
                    ' the 1 becomes a second match.
                    mass = Regex.Matches(st, "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray
                    If mass.Length = 1 Then
                        ' Point numbers are encoded as main number × 10000 plus sub-number. A
                        ' single part "12" gives 120000, and two parts "45","1" give 450001. That
                        ' is the scale the column 3 values are compared against.
                        nomer1 = mass(0) * 10000
                    End If
                    If mass.Length = 2 Then
                        nomer1 = mass(0) * 10000 + mass(1)
                    End If
                End If
                If TextBox50.Text = "" Then
                    ' An empty upper box leaves the range open-ended at 100000000.
                    nomer2 = 100000000
                Else
                    st = TextBox50.Text
                    mass = Regex.Matches(st, "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray
                    If mass.Length = 1 Then
                        nomer2 = mass(0) * 10000
                    End If
                    If mass.Length = 2 Then
                        nomer2 = mass(0) * 10000 + mass(1)
                    End If
                End If

                ' A reversed range would match no row, so it is rejected before anything is
                ' loaded.
                If nomer1 > nomer2 Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo vix
                End If
            End If
        Catch ex As Exception
        End Try


        Dim ssetObj
        ssetObj = Nothing
        ' In on-screen selection mode the user picks block references, and that selection set is
        ' handed to MASSIVVIBtab in place of a name-only load.
        If RadioButton4.Checked Then
            FunActiv()
            Try
                MsgBox("Выберите кабельную линию в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try

            Dim ss As Object = Nothing
            Try
                Dim objSelSet As Object
                objSelSet = Activdoc.SelectionSets
                ' Selection set names must be unique in the document, so any leftover TrassaSel72
                ' is deleted before Add reuses the name.
                For Each ssetObj In objSelSet       'если есть группа объектов с таким именем, то удаляем ее
                    If ssetObj.Name = "TrassaSel72" Then
                        ssetObj.Delete()
                        Exit For
                    End If
                Next

                Dim filtr1(0) As Int16
                Dim filtr2(0) As Object
                ' DXF group code 0 is the entity type, so the filter limits the on-screen pick to
                ' INSERT entities, that is, block references.
                filtr1(0) = 0               '0-основной тип объекта
                filtr2(0) = "insert"
                ssetObj = Activdoc.SelectionSets.Add("TrassaSel72")    'создание группы с именем TrassaSel72
                ssetObj.SelectOnScreen(filtr1, filtr2)

                ' An empty pick leaves nothing to load, so the handler exits before any route
                ' processing.
                If ssetObj.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo vix
                End If
            Catch e1 As Exception
                'System.Runtime.InteropServices.COMException был не обработан
                'HResult=-2147417851
                'Message=Сервер RPC недоступен. (Исключение из HRESULT: 0x800706BA (RPC_S_SERVER_DIC))
                GoTo vix
            End Try
        End If

        ' kodasc becomes 1 only after at least one polyline is created, and it gates the final
        ' select, zoom and success message. m1L collects one handent expression per created
        ' polyline.
        Dim kodasc As Integer = 0
        Dim m1L As String = ""
        Dim koord(2), koord2(2) As Double
        Dim k1, k2, k3, k4 As Double
        ' k1/k2 track the minimum and maximum X, and k3/k4 the minimum and maximum Y. They start
        ' far outside any real coordinate and are never reset between routes, so the zoom box
        ' covers every route drawn.
        k1 = 1000000000
        k2 = -100000000
        k3 = 1000000000
        k4 = -100000000
        Try
            If Namelinii <> "" Then

                ' Namelinii may hold several route names separated by "^"; a trailing "^" yields
                ' an extra empty name.
                Dim strmass() As String = Namelinii.Split(New Char() {"^"c})
                'В файле ошибок: "ToolStripMenuItem13_Click" переменная OKOF = 0, Namelinii = 0111^
                'End Try - проблема была здесь, 5 строчек ниже, срабатывает вылет после прошивки №57
                For cikll As Integer = 0 To strmass.Length - 1
                    Dim Mes0 As String = ""
                    Dim Mes As String = ""
                    ' ll is a flat X,Y vertex buffer with room for 25000 vertices. ii is the next
                    ' free slot, and oo records whether any row passed the filters.
                    Dim ll(50000) As Double
                    Dim ii As Integer = 0
                    Dim oo As Integer = 0

                    Try
                        ' OKOF = 0 means the grid is not loaded for this route yet. After a
                        ' successful load the flag is set so that a single route is not reloaded
                        ' on the next click.
                        If OKOF = 0 Then
                            If RadioButton4.Checked Then
                                Try
                                    MASSIVVIBtab(strmass(cikll), ssetObj)
                                Catch ex As Exception
                                    MsgBox("Ошибка загрузки линии: " + strmass(cikll) + Chr(13) + ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    ' A failed load skips only this route; continuee0 still clears
                                    ' the grid for the next one.
                                    GoTo continuee0
                                End Try
                            Else
                                Try
                                    MASSIVtab(strmass(cikll))
                                Catch ex As Exception
                                    'Неполадки с объемом носителя данных. Недостаточный объем диска. 
                                    'Чтобы освободить дисковое пространство, удалите нужные файлы или попробуйте сохранить этот файл на другом диске.
                                    'System.IO.IOException Namelinii = 6116
                                    MsgBox("Ошибка загрузки линии: " + strmass(cikll) + Chr(13) + ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo continuee0
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For i As Integer = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(i).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ' The progress bar is stepped once for each grid row in the vertex
                            ' loop.
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' A segment number (column 2) is reported as repeated when its column 3
                        ' value appears again in a later row. Mes0 keeps space-padded numbers, so
                        ' the Contains check lists each number only once.
                        For i As Integer = 0 To DataGridView2.RowCount - 2   'Натыкаюсь на NullReferenceException         SIGMA = 5800000.
                            If ComboBox3.SelectedIndex <= 0 Then
                                If Mes0.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                    For ii2 As Integer = i + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, ii2).Value Then
                                            Mes0 = Mes0 + " " + DataGridView2.Item(2, i).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' Column 18 holds "^"-separated entries whose first "*"-separated
                                ' field is compared with the ComboBox3 text. Only rows tagged with
                                ' the chosen value take part in the check.
                                Dim arr() As String = DataGridView2.Item(18, i).Value.ToString.Split(New Char() {"^"c})
                                For i0 As Integer = 0 To arr.Length - 1
                                    Dim arr2() As String = arr(i0).Split(New Char() {"*"c})
                                    If arr2(0) = ComboBox3.Text Then
                                        If Mes0.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                            For ii2 As Integer = i + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, ii2).Value Then
                                                    Mes0 = Mes0 + " " + DataGridView2.Item(2, i).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If Mes0 <> "" Then
                            Mes0 = "На трассе: " + strmass(cikll) + "-одинаковые участки №:" + Mes0
                            A = Mes0 + Chr(13) + "Продолжить???"  'Вставляем текст сообщения
                            C = "Сообщение"  'Вставляем заголовок сообщения
                            ' Declining skips only this route and goes to continuee0; the
                            ' remaining routes are still processed.
                            N = MsgBox(A, B + MsgBoxStyle.Question + TopMostMsg, C)    'Отображаем окно сообщения, результат нажатия помещаем в переменную N
                            If N = MsgBoxResult.No Or N = MsgBoxResult.Cancel Or N = MsgBoxResult.Abort Or N = MsgBoxResult.Ignore Then
                                GoTo continuee0
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Coupling mode replaces any typed range: the bounds become the column 3
                        ' values of the coupling rows whose names match the text boxes.
                        If RadioButton3.Checked Then
                            pik = 1
                            nomer2 = 100000000
                            nomer1 = 0
                            Dim zifr1, zifr2 As Double
                            zifr1 = 0
                            zifr2 = 0
                            ' An empty box counts as already found, so one given coupling leaves
                            ' the other side open (0 or 100000000).
                            If TextBox49.Text = "" Then zifr1 = 1
                            If TextBox50.Text = "" Then zifr2 = 1
                            For i As Integer = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, i).Value = "Муфта" Then
                                    Dim m1 As String = ""
                                    '                        [0-9]+  цифры под номер 1
                                    '                        (\[0-9]+)?  возможна 2-ая часть номера - нечто типа 45[1] под номер 1
                                    '                                нарезаных участков не бывает!!! на точкефиксации[3]
                                    Dim mass() As String = Regex.Matches(CStr(DataGridView2.Item(14, i).Value), "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray
                                    If mass.Length <> 0 Then
                                        ' The name is cut from the first digit run onward, so a
                                        ' column 14 value "М45" becomes "45" and must equal the
                                        ' typed text exactly.
                                        m1 = DataGridView2.Item(14, i).Value.ToString.Remove(0, DataGridView2.Item(14, i).Value.ToString.IndexOf(mass(0)))
                                    End If
                                    If TextBox49.Text <> "" And m1 = TextBox49.Text Then
                                        nomer1 = DataGridView2.Item(3, i).Value
                                        zifr1 = 1
                                    End If
                                    If TextBox50.Text <> "" And m1 = TextBox50.Text Then
                                        nomer2 = DataGridView2.Item(3, i).Value
                                        zifr2 = 1
                                    End If
                                    ' The scan stops as soon as both bounds are known. If the same
                                    ' name appears again later, the first matching row wins.
                                    If zifr1 = 1 And zifr2 = 1 Then Exit For
                                End If
                            Next
                            If zifr1 = 0 Or zifr2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                ' The grid is cleared only when it would be reloaded anyway, that
                                ' is, in pick mode or with several routes. A single loaded route
                                ' stays in the grid for the next click.
                                If RadioButton4.Checked = True Or strmass.Length > 1 Then
                                    DataGridView2.RowCount = 0
                                    OKOF = 0
                                End If
                                GoTo vix
                            End If

                            If nomer1 > nomer2 Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                If RadioButton4.Checked = True Or strmass.Length > 1 Then
                                    DataGridView2.RowCount = 0
                                    OKOF = 0
                                End If
                                GoTo vix
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    If DataGridView2.RowCount <> 0 Then
                        For ss As Integer = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim takeRow As Integer = 0

                            If pik = 1 Then
                                ' Rows whose column 2 is "-//-" are left out of range builds only.
                                ' Without a range they are used like any other row.
                                If DataGridView2.Item(2, ss).Value <> "-//-" Then
                                    ' Example: with the range 120000 to 450001, a row with 300000
                                    ' in column 3 is taken and a row with 450002 is not.
                                    If nomer1 <= DataGridView2.Item(3, ss).Value And nomer2 >= DataGridView2.Item(3, ss).Value Then   'костыль №7 для любой операции с диапазоном
                                        If ComboBox3.Items.Count = 0 Then
                                            takeRow = 1
                                        Else
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                takeRow = 1
                                            Else
                                                Dim arr() As String = DataGridView2.Item(18, ss).Value.ToString.Split(New Char() {"^"c})
                                                For i As Integer = 0 To arr.Length - 1
                                                    Dim arr2() As String = arr(i).Split(New Char() {"*"c})
                                                    If arr2(0) = ComboBox3.Text Then
                                                        takeRow = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' With an empty ComboBox3 list or the first item selected, no tag
                                ' filter applies and every row is taken.
                                If ComboBox3.Items.Count = 0 Then
                                    takeRow = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        takeRow = 1
                                    Else
                                        Dim arr() As String = DataGridView2.Item(18, ss).Value.ToString.Split(New Char() {"^"c})
                                        For i As Integer = 0 To arr.Length - 1
                                            Dim arr2() As String = arr(i).Split(New Char() {"*"c})
                                            If arr2(0) = ComboBox3.Text Then
                                                takeRow = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            If takeRow = 1 Then
                                Dim bb As Object = Nothing
                                ' Column 12 holds the point as an indexable value whose elements 0
                                ' and 1 are read as X and Y.
                                bb = DataGridView2.Item(12, ss).Value
                                If bb(0) > k2 Then k2 = bb(0)
                                If bb(0) < k1 Then k1 = bb(0)
                                If bb(1) > k4 Then k4 = bb(1)
                                If bb(1) < k3 Then k3 = bb(1)
                                If ii <> 0 Then
                                    ' A point equal to the previously stored vertex is skipped, so
                                    ' consecutive duplicates never create zero-length segments.
                                    ' Repeats that are not adjacent are still kept.
                                    If bb(0) <> ll(ii - 2) Or bb(1) <> ll(ii - 1) Then
                                        ll(ii) = bb(0)
                                        ll(ii + 1) = bb(1)
                                        ii = ii + 2
                                    End If
                                Else
                                    ll(ii) = bb(0)
                                    ll(ii + 1) = bb(1)
                                    ii = ii + 2
                                End If
                                oo = 1
                            End If
                        Next
                    End If
                    If oo = 0 Then
                        MsgBox("НЕ обнаружена линия: " + strmass(cikll), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' The buffer is trimmed to the ii values actually written, since
                        ' AddLightweightPolyline takes the whole array as X,Y pairs.
                        ReDim Preserve ll(ii - 1)
                        ' Fewer than four values means fewer than two distinct vertices, which is
                        ' too few for a polyline.
                        If ll.Length < 4 Then
                            MsgBox("Менее двух точек на линии: " + strmass(cikll), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            kodasc = 1
                            Dim objModelSpace As Object = Activdoc.ModelSpace
                            ' The polyline goes into model space on layer "0" whatever layer is
                            ' current.
                            Dim objpltLine As Object = objModelSpace.AddLightweightPolyline(ll)
                            With objpltLine
                                .Layer = "0"
                            End With
                            If progIDstr = "AutoCAD.Application" Or (progIDstr = "BricscadApp.AcadApplication") Then
                                Try
                                    ' Each entry has the form (handent "HANDLE") followed by a
                                    ' carriage return. The _SELECT command later evaluates these
                                    ' entries to turn the handles back into objects.
                                    m1L = m1L & "(handent " & Chr(34) & objpltLine.Handle & Chr(34) & ")" & Chr(13)
                                Catch ex As Exception
                                End Try
                            End If
                            Try
                                If progIDstr = "NanoCAD.Application" Then         'для закраски полилинии
                                    objpltLine.Highlight(True)                     'Supported in: AutoCAD 2010 and later
                                End If
                            Catch ex As Exception
                            End Try
                            ' The window uses the box built so far when either the X or the Y
                            ' extent is non-zero. When all points coincide, for example at
                            ' (100,200), a 60-unit square from (70,170) to (130,230) is used.
                            If Not (k2 = k1) Or Not (k4 = k3) Then
                                koord(0) = k1
                                koord(1) = k3
                                koord2(0) = k2
                                koord2(1) = k4
                            Else
                                koord(0) = k1 - 30
                                koord(1) = k3 - 30
                                koord2(0) = koord(0) + 60
                                koord2(1) = koord(1) + 60
                            End If
                        End If
                    End If
continuee0:
                    ' In pick mode, and when there are several routes, the grid is cleared and
                    ' OKOF is reset so that the next route loads its own data.
                    If RadioButton4.Checked = True Or strmass.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
        Catch ex As Exception
        End Try

        If kodasc = 1 Then
            If progIDstr = "AutoCAD.Application" Then
                Try
                    Dim var62 As Object = Activdoc.GetVariable("PICKADD")
                    ' With PICKADD at 2, each object chosen adds to the current selection, so all
                    ' handles sent to _SELECT stay selected together.
                    If var62 <> CShort(2) Then
                        Activdoc.SetVariable("PICKADD", CShort(2))
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' Each handent line answers a "Select objects" prompt, and the two final
                    ' carriage returns end the selection and the command.
                    Activdoc.SendCommand("_SELECT" + Chr(13) + m1L + Chr(13) + Chr(13))
                Catch ex As Exception
                    MsgBox("AutoCAD не выполнил команду: " + ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo vix
                End Try

            End If
            If progIDstr = "BricscadApp.AcadApplication" Then     'НЕ проходил тестирование!!!
                ' The two Escape characters cancel any command still active before _SELECT is
                ' sent.
                Activdoc.SendCommand(Chr(27) + Chr(27))
                Activdoc.SendCommand("_SELECT" + Chr(13) + m1L + Chr(13) + Chr(13))
            End If
            Try
                ' koord and koord2 hold the box from the last route drawn, which already includes
                ' the points of every earlier route because the min/max values accumulate.
                Activdoc.Application.ZoomWindow(koord, koord2)
            Catch ex As Exception
            End Try

            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        End If
vix:
        ' The toolbar items are shown again because the progress phase hid them all.
        For i As Integer = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(i).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
End Class
