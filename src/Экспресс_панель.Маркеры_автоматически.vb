' Places numbered marker or benchmark blocks along one selected cable route in the active CAD
' drawing, all from a single toolbar menu handler. The handler first checks the selection and the
' active document. It then reads an optional range, given either as point numbers or as coupling
' labels, and shows the Маркеры_автоматически dialog. Next it reads the chosen rows of
' DataGridView2 into MAS1 (x, y, stop flag, object type, pipe entries), merging points closer than
' 0.1 and marking a vertex as a stop where the route turns by at least marcerU degrees. MAS2 adds
' optional forced stops and pipe points, and MAS3 splits each stretch between stops that is longer
' than marcerL into equal parts. Each MAS3 point becomes one inserted block numbered from the
' shared counter marcerN, after which the view is zoomed to the route's box and Form4 is closed.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Math
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole automatic-marking command for the line named in Namelinii. Every early exit
    ''' except the Exit Sub after FunCAD jumps to label 101, which closes Form4. Errors inside the
    ''' main Try are swallowed, so a failure part-way leaves any blocks already inserted in the
    ''' drawing and simply ends the command.
    ''' </summary>
    Private Sub ToolStripMenuItem80_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem80.Click

        Try
            'ВЫПОЛНЕНИЕ
            'проверка на наличие выделенных линий
            If Namelinii = "" Then
                ' With no line selected nothing is read or drawn; the jump to 101 only closes
                ' Form4.
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                GoTo 101
            End If
            'проверка на количество линий
            'РАБОТАЕТ ТОЛЬКО для 1-ой линии!!!
            If linii > 1 Then
                ' The route walk below builds one continuous point list, so a linii count above
                ' one stops the command before anything is read from the grid.
                MsgBox("Только для одной линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 101
            End If
            ' The active document's name is taken before FunCAD runs, so that a document switch
            ' during that call, or by the user, can be spotted just below.
            Dim nameact As String = Кабель_основная.Activdoc.Name
            Dim i As Integer = 0
            Кабель_основная.FunCAD(i, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            ' FunCAD reports failure by setting i to 1. Exit Sub returns without passing label
            ' 101, so this handler does not close Form4 on this path.
            If i = 1 Then
                Exit Sub
            End If

            'проверка на активный документ в Автокаде
            If Кабель_основная.Activdoc.Name <> nameact Then
                ' A different active document means the grid and combo boxes describe a route from
                ' another drawing. So the selection state is wiped (button caption, the three
                ' combo lists, Namelinii and NameliniiV) and the user is asked to choose a line
                ' again.
                ToolStripSplitButton2.Text = "Выберите линию!"
                Try
                    ' Captions longer than 21 characters get the wider 800 window. The
                    ' 15-character caption just set gives 700. Any error while resizing is
                    ' ignored.
                    If ToolStripSplitButton2.Text.Length > 21 Then
                        Me.Size = New System.Drawing.Size(800, 30)
                    Else
                        Me.Size = New System.Drawing.Size(700, 30)
                    End If
                Catch
                End Try
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                ToolStripComboBox4.Items.Clear()
                Namelinii = ""
                NameliniiV = ""
                MsgBox("Выберите линию из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                GoTo 101
            End If

            '-----------------------------------------
            'интервал по точкам
            '-----------------------------------------


            Dim poDiapazonu As Integer = 0
            ' Range bounds are compared with column 3 of DataGridView2. A row qualifies when
            ' granicaNach <= value < granicaKon, and the test applies only while poDiapazonu is 1.
            Dim granicaNach As Integer = 0
            Dim granicaKon As Integer = 0

            'проверка числовых значений
            Try
                ' Index 1 of ToolStripComboBox6 means a range typed as point numbers in
                ' ToolStripTextBox2 and ToolStripTextBox3. Index 2, handled further down, means a
                ' range given by coupling labels. Any other index leaves poDiapazonu at 0, so
                ' every row is used.
                If ToolStripComboBox6.SelectedIndex = 1 Then
                    poDiapazonu = 1
                    Dim MM As String = ""
                    '1-ый
                    If ToolStripTextBox2.Text = "" Then
                        ' An empty start box opens the range at 0.
                        granicaNach = 0
                    Else
                        MM = ToolStripTextBox2.Text
                        ' Each run of digits is read separately. Example: "12.5" gives "12" and
                        ' "5", so granicaNach = 12 * 10000 + 5 = 120005. Any other number of runs leaves granicaNach
                        ' at 0.
                        Dim myStringCollection = From M As Match In Regex.Matches(MM, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value

                        Dim zz() As String = myStringCollection.ToArray
                        If zz.Length = 1 Then
                            ' A single number becomes the major part only: "12" gives 120000.
                            ' granicaNach is an Integer, so a number above 214748 overflows. The
                            ' exception is caught by the empty Catch below, the bound keeps its
                            ' earlier value and the order check is skipped.
                            granicaNach = CDbl(zz(0)) * 10000
                        End If
                        If zz.Length = 2 Then
                            granicaNach = CDbl(zz(0)) * 10000 + CDbl(zz(1))
                        End If
                    End If
                    '2-ой
                    If ToolStripTextBox3.Text = "" Then
                        ' An empty end box sets 100000000, which is 10000 * 10000, so every row
                        ' whose major number is below 10000 falls inside the range.
                        granicaKon = 100000000
                    Else
                        MM = ToolStripTextBox3.Text
                        Dim myStringCollection = From M As Match In Regex.Matches(MM, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value

                        ' Same parsing as the start box: "15.3" gives 150003. Text with no digits,
                        ' or with more than two digit runs, leaves granicaKon at 0, which the
                        ' order check below rejects unless the start is also 0.
                        Dim zz() As String = myStringCollection.ToArray
                        If zz.Length = 1 Then
                            granicaKon = CDbl(zz(0)) * 10000
                        End If
                        If zz.Length = 2 Then
                            granicaKon = CDbl(zz(0)) * 10000 + CDbl(zz(1))
                        End If
                    End If
                    ' Equal bounds pass this check but select nothing, because the range excludes
                    ' its end. "5" and "5" both give 50000, no row satisfies 50000 <= v < 50000,
                    ' and the command ends with the line-not-found message.
                    If granicaNach > granicaKon Then
                        MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo 101
                    End If
                End If
            Catch ex As Exception
            End Try

            'проверка меток
            Try
                ' The dialog's own result is not used. Whether to continue is read afterwards from
                ' Кабель_основная.MOZHNO, and "0" ends the command at 101. Any error while opening
                ' the dialog is ignored and the command goes on.
                Dim formaMarkerov As New Маркеры_автоматически
                If formaMarkerov.ShowDialog = Windows.Forms.DialogResult.OK Then
                End If
                If Кабель_основная.MOZHNO = "0" Then
                    GoTo 101
                End If
            Catch ex As Exception
            End Try
            ' min and max become the zoom window. coord1 and coord2 track the smallest and largest
            ' x of every point read, and coord3 and coord4 the smallest and largest y. All four
            ' start from large sentinel values.
            Dim max(2) As Double, min(2) As Double, ps As Integer
            Dim coord1 As Double = 1000000000
            Dim coord2 As Double = -100000000
            Dim coord3 As Double = 1000000000
            Dim coord4 As Double = -100000000
            ' MAS1 holds the route in drawing order, one row per kept vertex. Column 0 is x and 1
            ' is y. Column 2 is the stop flag: 1 means the point ends a measured stretch, 0 means
            ' it is passed through. Column 3 is the object type from grid column 6, and column 4
            ' holds the pipe entries of the segment that starts there. kolMAS1 counts the filled
            ' rows out of 5001.
            Dim MAS1(5000, 4) As Object, kolMAS1 As Integer
            Dim INFO$
            ' ps becomes 1 only after at least one row has contributed a point. The zoom and the
            ' success toast at the end depend on it.
            ps = 0
            kolMAS1 = 0
            INFO = ""

            Try
                '----------------
                ' проверка циклов! не срабатывает при дублированных участках (здесь проверка не нужна!)
                Dim stroka1 As String = ""
                Dim stroka2 As String = ""
                Dim kolLin As Integer = 0
                Try
                    ' MASSIVtab is called with the line name before DataGridView2 is read. Any
                    ' exception from it is ignored and the grid is used as it then stands.
                    MASSIVtab(Namelinii, 1)
                Catch ex As Exception
                End Try
                Try
                    ' Duplicate-section check: a row is reported when some later row has the same
                    ' column 3 value. The outer loop stops one row early because the last row has
                    ' nothing after it to compare with.
                    For i2 As Integer = 0 To DataGridView2.RowCount - 2
                        'проверка на пустую строку
                        If Not ToolStripComboBox4.SelectedIndex > 0 Then
                            ' Padding with spaces makes the Contains test match whole numbers
                            ' only. " 1 " is not found inside " 12 ", so section 1 is still
                            ' checked after 12 has been listed.
                            If Not stroka1.Contains(" " + DataGridView2.Item(2, i2).Value + " ") Then
                                For ii As Integer = i2 + 1 To DataGridView2.RowCount - 1
                                    If DataGridView2.Item(3, i2).Value = DataGridView2.Item(3, ii).Value Then
                                        stroka1 = stroka1 + " " + DataGridView2.Item(2, i2).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Else
                            ' When an extra property is chosen in ToolStripComboBox4, only rows
                            ' carrying that property take part. Column 18 lists entries split by
                            ' "^", each with fields split by "*", and the first field is the
                            ' property name. Example: "A*x^B*y" with "B" selected matches on its
                            ' second entry.
                            Dim stt() As String = DataGridView2.Item(18, i2).Value.ToString.Split("^")
                            For ww As Integer = 0 To stt.Length - 1
                                Dim zz() As String = stt(ww).Split("*")
                                If zz(0) = ToolStripComboBox4.Text Then
                                    If Not stroka1.Contains(" " + DataGridView2.Item(2, i2).Value + " ") Then
                                        For ii As Integer = i2 + 1 To DataGridView2.RowCount - 1
                                            If DataGridView2.Item(3, i2).Value = DataGridView2.Item(3, ii).Value Then
                                                stroka1 = stroka1 + " " + DataGridView2.Item(2, i2).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' The first entry with a matching name decides the row; later
                                    ' entries are not looked at.
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    If stroka1 <> "" Then
                        Dim vopros As String = ""
                        Dim buttonss As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        stroka1 = "На трассе: " + Namelinii + "-одинаковые участки №:" + stroka1
                        vopros = stroka1 + vbCr + "Продолжить???"
                        Dim m1 As String = "Сообщение"
                        ' Asks whether to go on despite repeated section numbers. Yes continues.
                        ' No or Cancel jump to 100, which skips reading the route: kolMAS1 and ps
                        ' stay 0, and the marking section below places nothing.
                        Dim otvet As MsgBoxResult = MsgBox(vopros, buttonss + MsgBoxStyle.Question + TopMostMsg, m1)
                        If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
                            GoTo 100
                        End If

                    End If
                    'проверка дополнительного свойства
                Catch ex As Exception
                End Try
                Try
                    ' Index 2: the range ends are coupling labels. Both bounds are reset first. A
                    ' box left empty counts as already found, so an empty start means 0 and an
                    ' empty end means 100000000.
                    If ToolStripComboBox6.SelectedIndex = 2 Then


                        poDiapazonu = 1
                        granicaKon = 100000000
                        granicaNach = 0
                        Dim kol11 As Double = 0
                        Dim kol22 As Double = 0
                        If ToolStripTextBox2.Text = "" Then
                            kol11 = 1
                        End If
                        If ToolStripTextBox3.Text = "" Then
                            kol22 = 1
                        End If
                        'проверка существования муфт
                        For i2 As Integer = 0 To DataGridView2.RowCount - 1
                            ' Only rows of type "Муфта" are searched. Their column 14 label is cut
                            ' so that it begins at its first run of digits, and that remainder
                            ' must equal the box text exactly. Example: "М-12" gives "12", which
                            ' matches a box holding "12" but not one holding "012".
                            If DataGridView2.Item(6, i2).Value = "Муфта" Then
                                Dim timetime As String = ""

                                Dim myStringCollection = From M As Match In Regex.Matches(DataGridView2.Item(14, i2).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value
                                ' Преобразуем полученные значения в массив строк
                                Dim zz() As String = myStringCollection.ToArray
                                If zz.Length <> 0 Then
                                    timetime = DataGridView2.Item(14, i2).Value.ToString.Remove(0, DataGridView2.Item(14, i2).Value.ToString.IndexOf(zz(0)))
                                End If
                                If timetime = ToolStripTextBox2.Text Then
                                    ' The bound takes the coupling's column 3 value, so rows are
                                    ' then filtered by the same column 3 comparison as in
                                    ' point-number mode.
                                    granicaNach = DataGridView2.Item(3, i2).Value
                                    kol11 = 1
                                End If
                                If timetime = ToolStripTextBox3.Text Then
                                    granicaKon = DataGridView2.Item(3, i2).Value
                                    kol22 = 1
                                End If
                                ' Scanning stops once both ends are found. With both boxes empty
                                ' this happens at the first coupling row.
                                If kol11 = 1 And kol22 = 1 Then
                                    Exit For
                                End If
                            End If
                        Next
                        ' If either label is missing from the route, the command stops here.
                        If kol11 = 0 Or kol22 = 0 Then
                            MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 101
                        End If
                        If granicaNach > granicaKon Then
                            MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 101
                        End If
                    End If
                Catch ex As Exception
                End Try
                '-------------------
                Dim ln(2) As Double
                ' For single-point rows, ln is the current point and Wpt the previous one.
                ' CableAng2 is the direction of the current step and CableAng3 that of the
                ' previous step, both in radians. The value 1000 in CableAng3 means there is no
                ' earlier direction yet, so the first step never sets a turn flag.
                Dim Wpt(2) As Double
                Dim CableAng2 As Double = 0.0
                Dim CableAng3 As Double = 1000.0

                If DataGridView2.RowCount <> 0 Then
                    For jj As Integer = 0 To DataGridView2.RowCount - 1

                        ' The progress bar takes one step per grid row, whether or not the row is
                        ' used.
                        Form4.ProgressBar1.PerformStep()
                        Dim strokaVybrana As Integer = 0
                        ' strokaVybrana = 1 marks a row as part of the route. In range mode a row
                        ' must also not read "-//-" in column 2 and must lie inside the bounds.
                        ' The property filter then works the same way in both branches.
                        If poDiapazonu = 1 Then
                            If DataGridView2.Item(2, jj).Value <> "-//-" Then
                                ' The range is half-open: rows from granicaNach up to, but not including,
                                ' granicaKon are used.
                                If granicaNach <= DataGridView2.Item(3, jj).Value And granicaKon > DataGridView2.Item(3, jj).Value Then
                                    ' An empty ToolStripComboBox4 list, or a selection at index 0
                                    ' or -1, disables the property filter, so every row that
                                    ' passes the range test is taken.
                                    If ToolStripComboBox4.Items.Count = 0 Then 'для несуществующей линии !!!

                                        strokaVybrana = 1
                                    Else
                                        If Not ToolStripComboBox4.SelectedIndex > 0 Then
                                            strokaVybrana = 1
                                        Else
                                            Dim stt() As String = DataGridView2.Item(18, jj).Value.ToString.Split("^")
                                            For ww As Integer = 0 To stt.Length - 1
                                                Dim zz() As String = stt(ww).Split("*")
                                                If zz(0) = ToolStripComboBox4.Text Then
                                                    strokaVybrana = 1
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If

                                End If
                            End If
                        Else
                            If ToolStripComboBox4.Items.Count = 0 Then 'для несуществующей линии !!!
                                strokaVybrana = 1
                            Else
                                If Not ToolStripComboBox4.SelectedIndex > 0 Then
                                    strokaVybrana = 1
                                Else
                                    Dim stt() As String = DataGridView2.Item(18, jj).Value.ToString.Split("^")
                                    For ww As Integer = 0 To stt.Length - 1
                                        Dim zz() As String = stt(ww).Split("*")
                                        If zz(0) = ToolStripComboBox4.Text Then
                                            strokaVybrana = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If


                        If strokaVybrana = 1 Then
                            ' Rows that are not polylines or multilines carry a single point in
                            ' column 12, read as x at index 0 and y at index 1.
                            If DataGridView2.Item(6, jj).Value <> "Кабельная полилиния" And DataGridView2.Item(6, jj).Value <> "Кабельная мультилиния" Then
                                Dim MM As Object = Nothing
                                MM = DataGridView2.Item(12, jj).Value
                                If MM(0) > coord2 Then coord2 = MM(0)
                                If MM(0) < coord1 Then coord1 = MM(0)
                                If MM(1) > coord4 Then coord4 = MM(1)
                                If MM(1) < coord3 Then coord3 = MM(1)

                                ln(0) = MM(0)
                                ln(1) = MM(1)
                                ' The first point of the route is always a stop.
                                If kolMAS1 = 0 Then
                                    MAS1(kolMAS1, 0) = MM(0)
                                    MAS1(kolMAS1, 1) = MM(1)
                                    MAS1(kolMAS1, 2) = 1

                                    kolMAS1 = kolMAS1 + 1
                                Else
                                    Dim sovpadaet As Integer = 0
                                    Try
                                        ' Points closer than 0.1 in both x and y count as the same
                                        ' place, so touching objects do not create doubled rows.
                                        ' Only the stored row's type and extra field are rewritten
                                        ' further down.
                                        If Abs(MAS1(kolMAS1 - 1, 0) - MM(0)) < 0.1 And Abs(MAS1(kolMAS1 - 1, 1) - MM(1)) < 0.1 Then
                                            sovpadaet = 1
                                        End If

                                    Catch ex As Exception
                                    End Try
                                    If sovpadaet = 0 Then
                                        ' Direction from the previous single point Wpt to this
                                        ' point ln, measured from the x axis.
                                        CableAng2 = Кабель_основная.Activdoc.Utility.AngleFromXAxis(Wpt, ln)

                                        ' Turns are judged only at "Кабельная линия" rows. For
                                        ' other single-point types the previous row keeps the flag
                                        ' 1 it was stored with, so the point before them stays a
                                        ' stop.
                                        If DataGridView2.Item(6, jj).Value = "Кабельная линия" Then
                                            If CableAng3 <> 1000 Then
                                                ' This test and the two after it split the previous
                                                ' and current directions into quadrant cases. When
                                                ' this first test holds, the turn is the plain
                                                ' difference: previous 30° and current 80° pass
                                                ' through the CableAng3 <= 180 and CableAng2 <= 90
                                                ' case and give 50°. The flag goes on the previous
                                                ' row, the vertex where the turn happens. It is 1
                                                ' when the turn reaches marcerU degrees, otherwise
                                                ' 0, so that vertex is passed through when markers
                                                ' are spaced.
                                                If (CableAng3 / PI * 180 >= 90 And CableAng2 / PI * 180 > 180) And CableAng2 / PI * 180 <= 270 Or CableAng3 / PI * 180 <= 270 And CableAng2 / PI * 180 <= 180 And CableAng2 / PI * 180 >= 90 _
                                                    Or CableAng3 / PI * 180 <= 180 And CableAng2 / PI * 180 <= 90 Or (CableAng3 / PI * 180 >= 180 And CableAng2 / PI * 180 >= 180) Or (CableAng3 / PI * 180 <= 90 And CableAng2 / PI * 180 <= 270) And CableAng2 / PI * 180 > 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 Or (CableAng3 / PI * 180 > 270 And CableAng2 / PI * 180 >= 90) And CableAng2 / PI * 180 < 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 _
                                                    Or (CableAng3 / PI * 180 > 180 And CableAng2 / PI * 180 < 90) And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 Or (CableAng3 / PI * 180 < 180 And CableAng2 / PI * 180 > 270) And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 _
                                                    Then
                                                    If Abs(CableAng2 - CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(kolMAS1 - 1, 2) = 1
                                                    Else
                                                        MAS1(kolMAS1 - 1, 2) = 0
                                                    End If
                                                End If
                                                'ПЕРЕХОД С 360 А РАНЬШЕ ЧЕРЕЗ 0
                                                If (CableAng3 / PI * 180 > 180 And CableAng2 / PI * 180 < 90 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                Or (CableAng3 / PI * 180 > 270 And CableAng2 / PI * 180 >= 90 And CableAng2 / PI * 180 < 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                    Then
                                                    ' Handles a turn that wraps across 0° with the
                                                    ' current direction just past zero. Previous 350°
                                                    ' and current 10° give |360 + 10 − 350| = 20°, so
                                                    ' the vertex stays a stop when marcerU is 20 or
                                                    ' less.
                                                    If Abs(2 * PI + CableAng2 - CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(kolMAS1 - 1, 2) = 1
                                                    Else
                                                        MAS1(kolMAS1 - 1, 2) = 0
                                                    End If
                                                End If
                                                'ПЕРЕХОД С 2я ПРЕ ЧЕРЕЗ 0
                                                If (CableAng3 / PI * 180 < 180 And CableAng2 / PI * 180 > 270 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                Or (CableAng3 / PI * 180 <= 90 And CableAng2 / PI * 180 <= 270 And CableAng2 / PI * 180 > 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                    Then
                                                    ' Handles the wrap the other way. Previous 10° and
                                                    ' current 350° give |360 − 350 + 10| = 20°.
                                                    If Abs(2 * PI - CableAng2 + CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(kolMAS1 - 1, 2) = 1
                                                    Else
                                                        MAS1(kolMAS1 - 1, 2) = 0
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' The current direction becomes the previous one for the
                                        ' next step.
                                        CableAng3 = CableAng2

                                        MAS1(kolMAS1, 0) = MM(0)
                                        MAS1(kolMAS1, 1) = MM(1)

                                        ' A newly stored point starts as a stop, and only a later
                                        ' turn test can clear it, so a point with no later test
                                        ' stays a stop.
                                        MAS1(kolMAS1, 2) = 1
                                        kolMAS1 = kolMAS1 + 1
                                    Else
                                        If MAS1(kolMAS1 - 1, 3) = "Кабельная полилиния" Or MAS1(kolMAS1 - 1, 3) = "Кабельная мультилиния" Then
                                            MAS1(kolMAS1 - 1, 3) = DataGridView2.Item(6, jj).Value
                                        End If

                                    End If
                                End If
                                ' Type and column 27 tooltip text are written whether the point
                                ' was new or merged, so a merged point takes the type and extra
                                ' field of the later object.
                                MAS1(kolMAS1 - 1, 3) = DataGridView2.Item(6, jj).Value
                                MAS1(kolMAS1 - 1, 4) = DataGridView2.Item(27, jj).ToolTipText
                                ' The current point becomes the start of the next direction.
                                Wpt(0) = ln(0)
                                Wpt(1) = ln(1)
                                ' kolLin = 1 records that the route produced at least one used
                                ' row. It stays 0 only when no row was selected.
                                kolLin = 1
                            Else
                                ' Polyline and multiline rows give their start and end points in
                                ' columns 12 and 13. Only these two points widen the zoom box; the
                                ' inner vertices do not.
                                Dim ln11(2) As Double
                                Dim Wpt11(2) As Double
                                ln11 = DataGridView2.Item(12, jj).Value
                                Wpt11 = DataGridView2.Item(13, jj).Value
                                If ln11(0) > coord2 Then coord2 = ln11(0)
                                If ln11(0) < coord1 Then coord1 = ln11(0)
                                If ln11(1) > coord4 Then coord4 = ln11(1)
                                If ln11(1) < coord3 Then coord3 = ln11(1)
                                If Wpt11(0) > coord2 Then coord2 = Wpt11(0)
                                If Wpt11(0) < coord1 Then coord1 = Wpt11(0)
                                If Wpt11(1) > coord4 Then coord4 = Wpt11(1)
                                If Wpt11(1) < coord3 Then coord3 = Wpt11(1)
                                If DataGridView2.Item(6, jj).Value = "Кабельная мультилиния" Then
                                    ' Column 11 holds the flat vertex array, and its Tag holds the
                                    ' number of doubles in it.
                                    Dim vershiny() As Double = DataGridView2.Item(11, jj).Value
                                    Dim kolKoordinat As Double = DataGridView2.Item(11, jj).Tag
                                    ' Column 27's tooltip lists pipe entries split by ";", each
                                    ' written as "offset^length^segment". For each segment, the
                                    ' entries naming it are joined again as "offset^length" pairs
                                    ' and stored with the segment's start vertex for the pipe step
                                    ' further down.
                                    Dim dywer() As String = DataGridView2.Item(27, jj).ToolTipText.Split(";")
                                    Try

                                    Catch ex As Exception
                                    End Try
                                    ' kolKoordinat is the count of doubles, three per vertex. Segments run
                                    ' 0 to vertices minus 2. Example: kolKoordinat = 12 is 4 vertices and
                                    ' segments 0..2.
                                    For jjj As Double = 0 To kolKoordinat / 3 - 2
                                        Dim Wp21(2) As Double, Wpt22(2) As Double
                                        ' Vertex jjj starts at index jjj * 3. With kolKoordinat
                                        ' 12, the last segment (jjj = 2) reads indexes 6 to 11.
                                        Wp21(0) = vershiny(jjj * 3)
                                        Wp21(1) = vershiny(jjj * 3 + 1)
                                        Wp21(2) = vershiny(jjj * 3 + 2)
                                        Wpt22(0) = vershiny(jjj * 3 + 3)
                                        Wpt22(1) = vershiny(jjj * 3 + 4)
                                        Wpt22(2) = vershiny(jjj * 3 + 5)
                                        CableAng2 = Кабель_основная.Activdoc.Utility.AngleFromXAxis(Wp21, Wpt22)
                                        Dim timetimetime As String = ""
                                        Try
                                            For jjjj As Integer = 0 To dywer.Length - 1
                                                If dywer(jjjj) <> "" Then
                                                    Dim ftrt() As String = dywer(jjjj).Split("^")
                                                    ' CStr of the Double counter gives "0", "1", "2", so
                                                    ' the third field must hold the plain segment
                                                    ' number. Example: "15^4^1" attaches "15^4" to the
                                                    ' second segment.
                                                    If ftrt(2) = CStr(jjj) Then
                                                        If timetimetime = "" Then
                                                            timetimetime = ftrt(0) + "^" + ftrt(1)
                                                        Else
                                                            timetimetime = timetimetime + ";" + ftrt(0) + "^" + ftrt(1)
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try

                                        Dim sovpadaet As Integer = 0
                                        Try
                                            ' When kolMAS1 is 0, index -1 throws. The empty Catch
                                            ' keeps sovpadaet at 0, and the vertex is stored as
                                            ' the first row.
                                            If Abs(MAS1(kolMAS1 - 1, 0) - Wp21(0)) < 0.1 And Abs(MAS1(kolMAS1 - 1, 1) - Wp21(1)) < 0.1 Then
                                                sovpadaet = 1
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        ' The first segment's start is always handled, even when
                                        ' it coincides with the last stored point, because it then
                                        ' takes over that row instead of adding one.
                                        If sovpadaet = 0 Or jjj = 0 Then
                                            'ПРОВЕРКА УГЛОВ И УДАЛЕНИЕ !!!
                                            If CableAng3 <> 1000 Then
                                                ' strokaPovorota is the row of the vertex being turned at. For
                                                ' jjj = 0 that is the slot just overwritten.
                                                ' Otherwise it is the row about to be appended at
                                                ' kolMAS1.
                                                Dim strokaPovorota As Double = kolMAS1
                                                If jjj = 0 Then
                                                    strokaPovorota = kolMAS1 - 1
                                                End If

                                                ' Same three-case turn test as for single points.
                                                ' The turn between the previous direction and this
                                                ' segment's direction belongs to the segment's start
                                                ' vertex.
                                                If (CableAng3 / PI * 180 >= 90 And CableAng2 / PI * 180 > 180) And CableAng2 / PI * 180 <= 270 Or CableAng3 / PI * 180 <= 270 And CableAng2 / PI * 180 <= 180 And CableAng2 / PI * 180 >= 90 _
                                                    Or CableAng3 / PI * 180 <= 180 And CableAng2 / PI * 180 <= 90 Or (CableAng3 / PI * 180 >= 180 And CableAng2 / PI * 180 >= 180) Or (CableAng3 / PI * 180 <= 90 And CableAng2 / PI * 180 <= 270) And CableAng2 / PI * 180 > 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 Or (CableAng3 / PI * 180 > 270 And CableAng2 / PI * 180 >= 90) And CableAng2 / PI * 180 < 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 _
                                                    Or (CableAng3 / PI * 180 > 180 And CableAng2 / PI * 180 < 90) And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 Or (CableAng3 / PI * 180 < 180 And CableAng2 / PI * 180 > 270) And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 _
                                                    Then
                                                    If Abs(CableAng2 - CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(strokaPovorota, 2) = 1
                                                    Else
                                                        MAS1(strokaPovorota, 2) = 0
                                                    End If
                                                End If
                                                'ПЕРЕХОД С 360 А РАНЬШЕ ЧЕРЕЗ 0
                                                If (CableAng3 / PI * 180 > 180 And CableAng2 / PI * 180 < 90 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                Or (CableAng3 / PI * 180 > 270 And CableAng2 / PI * 180 >= 90 And CableAng2 / PI * 180 < 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                    Then
                                                    If Abs(2 * PI + CableAng2 - CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(strokaPovorota, 2) = 1
                                                    Else
                                                        MAS1(strokaPovorota, 2) = 0
                                                    End If
                                                End If
                                                'ПЕРЕХОД С 2я ПРЕ ЧЕРЕЗ 0
                                                If (CableAng3 / PI * 180 < 180 And CableAng2 / PI * 180 > 270 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                Or (CableAng3 / PI * 180 <= 90 And CableAng2 / PI * 180 <= 270 And CableAng2 / PI * 180 > 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                    Then
                                                    If Abs(2 * PI - CableAng2 + CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(strokaPovorota, 2) = 1
                                                    Else
                                                        MAS1(strokaPovorota, 2) = 0
                                                    End If
                                                End If

                                            End If

                                            CableAng3 = CableAng2
                                            ' For the first segment, the start vertex overwrites
                                            ' the last stored row instead of adding one, whether
                                            ' or not the two were within 0.1. Its flag is the one
                                            ' just set by the turn test, or it is left unchanged
                                            ' when there was no earlier direction.
                                            If jjj = 0 And kolMAS1 > 0 Then
                                                MAS1(kolMAS1 - 1, 0) = Wp21(0)
                                                MAS1(kolMAS1 - 1, 1) = Wp21(1)
                                                MAS1(kolMAS1 - 1, 3) = DataGridView2.Item(6, jj).Value
                                                MAS1(kolMAS1 - 1, 4) = timetimetime
                                            Else
                                                MAS1(kolMAS1, 0) = Wp21(0)
                                                MAS1(kolMAS1, 1) = Wp21(1)
                                                MAS1(kolMAS1, 3) = DataGridView2.Item(6, jj).Value
                                                MAS1(kolMAS1, 4) = timetimetime
                                                kolMAS1 = kolMAS1 + 1
                                            End If
                                        End If
                                        ' On the last segment, the end vertex is added as a stop
                                        ' with no pipe entries, unless it lies within 0.1 of the
                                        ' row just stored. With kolKoordinat 12 this happens at
                                        ' jjj = 2.
                                        If jjj = kolKoordinat / 3 - 2 Then
                                            sovpadaet = 0
                                            Try
                                                If Abs(MAS1(kolMAS1 - 1, 0) - Wpt22(0)) < 0.1 And Abs(MAS1(kolMAS1 - 1, 1) - Wpt22(1)) < 0.1 Then
                                                    sovpadaet = 1
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            If sovpadaet = 0 Then
                                                MAS1(kolMAS1, 0) = Wpt22(0)
                                                MAS1(kolMAS1, 1) = Wpt22(1)
                                                MAS1(kolMAS1, 2) = 1
                                                MAS1(kolMAS1, 3) = DataGridView2.Item(6, jj).Value
                                                MAS1(kolMAS1, 4) = ""
                                                kolMAS1 = kolMAS1 + 1

                                            End If
                                        End If
                                        kolLin = 1
                                    Next
                                End If
                                If DataGridView2.Item(6, jj).Value = "Кабельная полилиния" Then
                                    ' A polyline follows the same steps as the multiline above,
                                    ' with two doubles per vertex and z taken as 0.
                                    Dim vershiny() As Double = DataGridView2.Item(11, jj).Value
                                    Dim kolKoordinat As Double = DataGridView2.Item(11, jj).Tag
                                    Dim dywer() As String = DataGridView2.Item(27, jj).ToolTipText.Split(";")
                                    Try

                                    Catch ex As Exception
                                    End Try
                                    ' Two doubles per vertex here. Example: kolKoordinat = 8 is 4 vertices
                                    ' and segments 0..2.
                                    For jjj As Double = 0 To kolKoordinat / 2 - 2
                                        Dim Wp21(2) As Double, Wpt22(2) As Double
                                        ' Vertex jjj starts at index jjj * 2. With kolKoordinat 8,
                                        ' the last segment (jjj = 2) reads indexes 4 to 7.
                                        Wp21(0) = vershiny(jjj * 2)
                                        Wp21(1) = vershiny(jjj * 2 + 1)
                                        Wp21(2) = 0
                                        Wpt22(0) = vershiny(jjj * 2 + 2)
                                        Wpt22(1) = vershiny(jjj * 2 + 3)
                                        Wpt22(2) = 0
                                        CableAng2 = Кабель_основная.Activdoc.Utility.AngleFromXAxis(Wp21, Wpt22)

                                        Dim timetimetime As String = ""
                                        Try
                                            For jjjj As Integer = 0 To dywer.Length - 1
                                                If dywer(jjjj) <> "" Then
                                                    Dim ftrt() As String = dywer(jjjj).Split("^")
                                                    If ftrt(2) = CStr(jjj) Then
                                                        If timetimetime = "" Then
                                                            timetimetime = ftrt(0) + "^" + ftrt(1)
                                                        Else
                                                            timetimetime = timetimetime + ";" + ftrt(0) + "^" + ftrt(1)
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try

                                        Dim sovpadaet As Integer = 0
                                        Try
                                            If Abs(MAS1(kolMAS1 - 1, 0) - Wp21(0)) < 0.1 And Abs(MAS1(kolMAS1 - 1, 1) - Wp21(1)) < 0.1 Then
                                                sovpadaet = 1
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        ' Same rule as for multilines: either a new vertex or the
                                        ' first segment's start, which then replaces the last
                                        ' stored row.
                                        If sovpadaet = 0 Or jjj = 0 Then
                                            'ПРОВЕРКА УГЛОВ И УДАЛЕНИЕ !!!
                                            If CableAng3 <> 1000 Then
                                                Dim strokaPovorota As Double = kolMAS1
                                                If jjj = 0 Then
                                                    strokaPovorota = kolMAS1 - 1
                                                End If

                                                ' Same turn test; the flag is written to
                                                ' strokaPovorota, the row of this segment's start
                                                ' vertex.
                                                If (CableAng3 / PI * 180 >= 90 And CableAng2 / PI * 180 > 180) And CableAng2 / PI * 180 <= 270 Or CableAng3 / PI * 180 <= 270 And CableAng2 / PI * 180 <= 180 And CableAng2 / PI * 180 >= 90 _
                                                    Or CableAng3 / PI * 180 <= 180 And CableAng2 / PI * 180 <= 90 Or (CableAng3 / PI * 180 >= 180 And CableAng2 / PI * 180 >= 180) Or (CableAng3 / PI * 180 <= 90 And CableAng2 / PI * 180 <= 270) And CableAng2 / PI * 180 > 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 Or (CableAng3 / PI * 180 > 270 And CableAng2 / PI * 180 >= 90) And CableAng2 / PI * 180 < 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 _
                                                    Or (CableAng3 / PI * 180 > 180 And CableAng2 / PI * 180 < 90) And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 Or (CableAng3 / PI * 180 < 180 And CableAng2 / PI * 180 > 270) And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) < 180 _
                                                    Then
                                                    If Abs(CableAng2 - CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(strokaPovorota, 2) = 1
                                                    Else
                                                        MAS1(strokaPovorota, 2) = 0
                                                    End If
                                                End If
                                                'ПЕРЕХОД С 360 А РАНЬШЕ ЧЕРЕЗ 0
                                                If (CableAng3 / PI * 180 > 180 And CableAng2 / PI * 180 < 90 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                Or (CableAng3 / PI * 180 > 270 And CableAng2 / PI * 180 >= 90 And CableAng2 / PI * 180 < 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                    Then
                                                    If Abs(2 * PI + CableAng2 - CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(strokaPovorota, 2) = 1
                                                    Else
                                                        MAS1(strokaPovorota, 2) = 0
                                                    End If
                                                End If
                                                'ПЕРЕХОД С 2я ПРЕ ЧЕРЕЗ 0
                                                If (CableAng3 / PI * 180 < 180 And CableAng2 / PI * 180 > 270 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                Or (CableAng3 / PI * 180 <= 90 And CableAng2 / PI * 180 <= 270 And CableAng2 / PI * 180 > 180 And Abs(CableAng3 / PI * 180 - CableAng2 / PI * 180) > 180) _
                                                    Then
                                                    If Abs(2 * PI - CableAng2 + CableAng3) / PI * 180 >= marcerU Then
                                                        MAS1(strokaPovorota, 2) = 1
                                                    Else
                                                        MAS1(strokaPovorota, 2) = 0
                                                    End If
                                                End If

                                            End If

                                            CableAng3 = CableAng2

                                            If jjj = 0 And kolMAS1 > 0 Then
                                                MAS1(kolMAS1 - 1, 0) = Wp21(0)
                                                MAS1(kolMAS1 - 1, 1) = Wp21(1)
                                                MAS1(kolMAS1 - 1, 3) = DataGridView2.Item(6, jj).Value
                                                MAS1(kolMAS1 - 1, 4) = timetimetime
                                            Else
                                                MAS1(kolMAS1, 0) = Wp21(0)
                                                MAS1(kolMAS1, 1) = Wp21(1)
                                                MAS1(kolMAS1, 3) = DataGridView2.Item(6, jj).Value
                                                MAS1(kolMAS1, 4) = timetimetime
                                                kolMAS1 = kolMAS1 + 1
                                            End If
                                        End If

                                        ' The polyline's last vertex is closed off exactly as the
                                        ' multiline's, as a stop with empty pipe entries.
                                        If jjj = kolKoordinat / 2 - 2 Then
                                            sovpadaet = 0
                                            Try
                                                If Abs(MAS1(kolMAS1 - 1, 0) - Wpt22(0)) < 0.1 And Abs(MAS1(kolMAS1 - 1, 1) - Wpt22(1)) < 0.1 Then
                                                    sovpadaet = 1
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            If sovpadaet = 0 Then


                                                MAS1(kolMAS1, 0) = Wpt22(0)
                                                MAS1(kolMAS1, 1) = Wpt22(1)
                                                MAS1(kolMAS1, 2) = 1
                                                MAS1(kolMAS1, 3) = DataGridView2.Item(6, jj).Value
                                                MAS1(kolMAS1, 4) = ""
                                                kolMAS1 = kolMAS1 + 1

                                            End If
                                        End If
                                        kolLin = 1

                                    Next
                                End If


                                ' kolLin is set even when the polyline had fewer than two vertices
                                ' and added no rows.
                                kolLin = 1
                            End If
                        End If

                    Next
                End If

                ' No route row was used. Form4 is closed here and the line-not-found message
                ' shown; ps stays 0, so no zoom or toast follows.
                If kolLin = 0 Then 'линий нет
                    Try
                        Form4.Close()
                    Catch ex As Exception
                    End Try
                    MsgBox("НЕ обнаружена линия: " + Namelinii, MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    ps = 1
                    ' When all points share one x and one y, a 60 by 60 window is built around
                    ' them: a point at (100, 200) gives min (70, 170) and max (130, 230). If
                    ' either extent is non-zero, the real box is used.
                    If coord2 <> coord1 Or coord4 <> coord3 Then
                        min(0) = coord1
                        min(1) = coord3
                        max(0) = coord2
                        max(1) = coord4
                    Else
                        min(0) = coord1 - 30
                        min(1) = coord3 - 30
                        max(0) = min(0) + 60
                        max(1) = min(1) + 60
                    End If
                End If


100:
            Catch ex As Exception
            End Try

            '*****************************
            'ОТМЕТКИ
            Try
                'НОВЫЙ МАССИВ с учетом ГНБ!
                Dim MAS2(5000, 3) As Object
                ' MAS2 is MAS1 with forced stops applied and pipe points inserted, and z1 counts
                ' its rows. Columns 0 to 3 mean the same as in MAS1.
                Dim posledStroka As Integer
                Dim pt1(2), pt2(2) As Double
                Dim z1 As Integer = 0
                posledStroka = kolMAS1 - 1
                ' When no points were collected posledStroka is -1, so nothing is merged or placed.
                For sss As Integer = 0 To posledStroka
                    'если !!! ГНБ или Муфта, то присваиваем угол №1
                    If marcerG = 1 Then
                        If MAS1(sss, 3) = "ГНБ" Then
                            MAS1(sss, 2) = 1
                        End If
                        If sss <> 0 Then
                            If MAS1(sss - 1, 3) = "ГНБ" Then
                                MAS1(sss, 2) = 1
                            End If
                        End If
                    End If
                    ' With marcerM1 = 1, every "Муфта" point is a stop.
                    If marcerM1 = 1 Then
                        If MAS1(sss, 3) = "Муфта" Then
                            MAS1(sss, 2) = 1
                        End If
                    End If
                    'объединяем все точки в один массив, проверяя углы
                    MAS2(z1, 0) = MAS1(sss, 0)
                    MAS2(z1, 1) = MAS1(sss, 1)
                    MAS2(z1, 2) = MAS1(sss, 2)
                    MAS2(z1, 3) = MAS1(sss, 3)
                    z1 = z1 + 1
                    'объединение траншей
                    If marcerT = 1 Then
                        Try
                            'если нет доп. полей, то проверяем следующую 
                            If MAS1(sss, 4) <> "" Then
                                Dim MASREF As String = ""
                                'Выбираем минимальное (ближайшее) значение от 0 и создаём новый массив 
                                Try
                                    ' Several entries are sorted in ascending order of their first
                                    ' field: each pass takes the smallest remaining entry and
                                    ' blanks it. Example: "30^5;10^4" becomes "10^4;30^5".
                                    If MAS1(sss, 4).Contains(";") = True Then
                                        Dim zapisi() As String = MAS1(sss, 4).Split(";")
                                        For cv As Integer = 0 To zapisi.Length - 1
                                            Dim minSmeshenie As Double = 10000
                                            Dim dsko As Integer = 0
                                            For cv1 As Integer = 0 To zapisi.Length - 1
                                                If zapisi(cv1) <> "" Then
                                                    Dim polyaZapisi() As String = zapisi(cv1).Split("^")
                                                    If CDbl(polyaZapisi(0)) < minSmeshenie Then
                                                        minSmeshenie = polyaZapisi(0)
                                                        dsko = cv1
                                                    End If
                                                End If
                                            Next
                                            If MASREF = "" Then
                                                MASREF = zapisi(dsko)
                                            Else
                                                MASREF = MASREF + ";" + zapisi(dsko)
                                            End If
                                            zapisi(dsko) = ""
                                        Next
                                    Else
                                        MASREF = MAS1(sss, 4)
                                    End If
                                Catch ex As Exception
                                End Try

                                Dim dds() As String = MASREF.Split(";")
                                Dim ds1(2), ds(2) As Double
                                pt1(0) = MAS1(sss, 0)
                                pt1(1) = MAS1(sss, 1)
                                ' The pipe lies on the straight segment from this row to the next
                                ' MAS1 row, and l is that segment's length.
                                pt2(0) = MAS1(sss + 1, 0)
                                pt2(1) = MAS1(sss + 1, 1)
                                Dim l As Double = Math.Sqrt((pt1(0) - pt2(0)) * (pt1(0) - pt2(0)) + (pt1(1) - pt2(1)) * (pt1(1) - pt2(1)))
                                For ss1 As Integer = 0 To dds.Length - 1
                                    Dim buf() As String = dds(ss1).Split("^")
                                    ' Points are placed by linear interpolation along the segment.
                                    ' Example: with pt1 (0, 0), pt2 (100, 0) and entry "10^4", the
                                    ' pipe starts at (10, 0) and ends at (14, 0).
                                    ds(0) = ((pt2(0) - pt1(0)) * CDbl(buf(0))) / l + pt1(0)
                                    ds(1) = ((pt2(1) - pt1(1)) * CDbl(buf(0))) / l + pt1(1)
                                    ds(2) = 0
                                    ds1(0) = ((pt2(0) - pt1(0)) * (CDbl(buf(0)) + CDbl(buf(1)))) / l + pt1(0)
                                    ds1(1) = ((pt2(1) - pt1(1)) * (CDbl(buf(0)) + CDbl(buf(1)))) / l + pt1(1)
                                    ds1(2) = 0
                                    MAS2(z1, 0) = ds(0)
                                    MAS2(z1, 1) = ds(1)
                                    MAS2(z1, 2) = 1
                                    ' The pipe start is typed "Труба" and its end "Кабельная
                                    ' линия". The spacing step below places no markers between a
                                    ' "Труба" point and the point after it.
                                    MAS2(z1, 3) = "Труба"
                                    z1 = z1 + 1
                                    MAS2(z1, 0) = ds1(0)
                                    MAS2(z1, 1) = ds1(1)
                                    MAS2(z1, 2) = 1
                                    MAS2(z1, 3) = "Кабельная линия"
                                    z1 = z1 + 1
                                Next

                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next


                'то добавляем новые точки по max расстоянию
                'нумеруем автоматически
                'если расстояние < max, то добавляем след. точку
                'удаляем не нужные точки, согласно углу
                Dim MAS3(5000, 3)
                ' MAS3 is the final list of block positions, and z2 counts them. Each pass of the
                ' loop below covers one stretch, from MAS2 row minp up to the next stop jjp.
                Dim konecObhoda As Integer
                Dim pt11(2), pt33(2) As Double
                Dim z2 As Integer = 0
                ' The last MAS2 row never starts a stretch, because a stretch needs a following
                ' point.
                konecObhoda = z1 - 2
                Dim jjp0 As Integer = 0
                Dim jjp As Integer = 0
                For minp As Integer = 0 To konecObhoda ' минус конечная точка - 1
                    Dim dist As Double = 0
                    pt11(0) = MAS2(minp, 0)
                    pt11(1) = MAS2(minp, 1)
                    jjp0 = minp
                    ' The route's first point is always a block position.
                    If minp = 0 Then
                        MAS3(z2, 0) = MAS2(minp, 0)
                        MAS3(z2, 1) = MAS2(minp, 1)
                        MAS3(z2, 2) = MAS2(minp, 2)
                        MAS3(z2, 3) = MAS2(minp, 3)
                        z2 = z2 + 1
                    End If
                    ' A stretch that starts at a "ГНБ" or "Труба" point is not measured. dist
                    ' stays 0, so only the next point is copied and no markers are spaced inside
                    ' the stretch.
                    If MAS2(minp, 3) = "ГНБ" Or MAS2(minp, 3) = "Труба" Then
                        jjp = minp + 1
                    Else
                        ' Walks forward, adding straight-line distances, until a stop is reached.
                        ' Setting minp to one before that stop lets the For's own increment resume
                        ' the outer loop at the stop, so points already passed through are not
                        ' revisited.
                        For minp_1 As Integer = minp + 1 To z1 - 1

                            pt33(0) = MAS2(minp_1, 0)
                            pt33(1) = MAS2(minp_1, 1)
                            'расстояние
                            dist = dist + Math.Sqrt((pt11(0) - pt33(0)) * (pt11(0) - pt33(0)) + (pt11(1) - pt33(1)) * (pt11(1) - pt33(1)))
                            pt11(0) = pt33(0)
                            pt11(1) = pt33(1)


                            ' A flag of 1 ends the stretch; points with flag 0 only add their
                            ' distance.
                            If MAS2(minp_1, 2) = 1 Then
                                minp = minp_1 - 1
                                jjp = minp_1
                                Exit For
                            End If
                        Next
                    End If


                    ' A stretch longer than marcerL is split into cnt1 equal parts, each shorter
                    ' than marcerL. Example: dist 250 with marcerL 100 gives cnt1 = 3 and a
                    ' spacing of 83.33, placing blocks at 83.33, 166.67 and 250. An exact multiple
                    ' adds a part: dist 200 gives cnt1 = 3 and a spacing of 66.67.
                    If dist > marcerL Then
                        Try
                            Dim tochkaMarkera(2) As Double
                            Dim cnt1 As Integer = 1
                            cnt1 = Truncate(dist / marcerL) + 1
                            Dim marcerL1 As Double = dist / cnt1

                            Dim distMarkera As Double = marcerL1
                            Dim distProidena As Double = 0, dd3 As Double = 0
                            ' Walks the stretch again vertex by vertex. pt33 holds the previous
                            ' vertex and distProidena the distance covered so far.
                            For minp_1 As Integer = jjp0 To jjp
                                pt11(0) = MAS2(minp_1, 0)
                                pt11(1) = MAS2(minp_1, 1)

                                If minp_1 <> jjp0 Then
                                    dd3 = Math.Sqrt((pt11(0) - pt33(0)) * (pt11(0) - pt33(0)) + (pt11(1) - pt33(1)) * (pt11(1) - pt33(1)))
                                    distProidena = distProidena + dd3
                                End If
                                ' The 0.000001 tolerance lets the summed distances still reach the
                                ' stretch end despite rounding, so the last block lands on the
                                ' stop itself and no separate copy of it is needed.
                                If distProidena >= distMarkera - 0.000001 Then
                                    ' A long segment can hold several blocks, so placing continues
                                    ' until the next target lies beyond the current vertex.
                                    Do While distProidena >= (distMarkera - 0.000001)
                                        Dim perelet As Double = 0
                                        perelet = distProidena - distMarkera
                                        ' Back off perelet from the current vertex pt11 toward the
                                        ' previous one pt33 to reach the exact cumulative distance
                                        ' distMarkera.
                                        tochkaMarkera(0) = ((pt11(0) - pt33(0)) * (dd3 - (perelet))) / dd3 + pt33(0)
                                        tochkaMarkera(1) = ((pt11(1) - pt33(1)) * (dd3 - (perelet))) / dd3 + pt33(1)
                                        tochkaMarkera(2) = 0
                                        MAS3(z2, 0) = tochkaMarkera(0)
                                        MAS3(z2, 1) = tochkaMarkera(1)
                                        MAS3(z2, 2) = 1
                                        ' Each placed point copies the type of the MAS3 row placed
                                        ' before it.
                                        MAS3(z2, 3) = MAS3(z2 - 1, 3)
                                        z2 = z2 + 1
                                        distMarkera = distMarkera + marcerL1
                                    Loop
                                End If
                                pt33(0) = pt11(0)
                                pt33(1) = pt11(1)

                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        ' A stretch no longer than marcerL gets no inner blocks, only its end
                        ' point jjp with its own flag and type.
                        MAS3(z2, 0) = MAS2(jjp, 0)
                        MAS3(z2, 1) = MAS2(jjp, 1)
                        MAS3(z2, 2) = MAS2(jjp, 2)
                        MAS3(z2, 3) = MAS2(jjp, 3)
                        z2 = z2 + 1
                    End If
                Next

                '-------------------------------------------
                'проверка на ДНО и БНО
                Try
                    Dim bloknameITOG2 As Object
                    ' Both layers used below are added before any insert, and errors from Add are
                    ' ignored.
                    bloknameITOG2 = Кабель_основная.Activdoc.Layers.Add("Кабель_Маркер")
                Catch ex As Exception
                End Try
                Try
                    Dim bloknameITOG3 As Object
                    bloknameITOG3 = Кабель_основная.Activdoc.Layers.Add("Кабель_Репер")
                Catch ex As Exception
                End Try

                Dim Pxyz(2) As Double
                Dim ent As Object
                Dim atts As Object
                Dim dts As Object
                ent = Nothing
                Dim j11 As Integer = z2 - 1

                For ii As Integer = 0 To j11

                    Pxyz(0) = MAS3(ii, 0)
                    Pxyz(1) = MAS3(ii, 1)
                    Pxyz(2) = 0
                    ' When marcerV is 0, "Маркер" blocks go on layer Кабель_Маркер; any other
                    ' value inserts "Репер" blocks on Кабель_Репер. Blocks are inserted at scale 1
                    ' and rotation 0.
                    If marcerV = 0 Then
                        Try
                            ent = Кабель_основная.Activdoc.ModelSpace.InsertBlock(Pxyz, "Маркер", 1, 1, 1, 0)
                        Catch ex As Exception
                            ' If the block cannot be inserted, InsertBlock1 is called and the
                            ' insert retried, then tried once more. If that also fails, the
                            ' command jumps to 101, keeping the blocks already placed and skipping
                            ' the zoom.
                            Try
                                Кабель_основная.InsertBlock1()
                                ent = Кабель_основная.Activdoc.ModelSpace.InsertBlock(Pxyz, "Маркер", 1, 1, 1, 0)
                            Catch
                                Try
                                    ent = Кабель_основная.Activdoc.ModelSpace.InsertBlock(Pxyz, "Маркер", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставьте блок в файл вручную!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo 101
                                End Try
                            End Try
                        End Try
                        atts = ent.GetAttributes
                        dts = ent.GetDynamicBlockProperties
                        ' The label joins marcerN1, the counter and marcerN2: with "M-", 5 and an
                        ' empty suffix the text is "M-5", then "M-6" for the next block. marcerN
                        ' is not local, so a later run continues the numbering.
                        atts(0).TextString = marcerN1 + CStr(marcerN) + marcerN2
                        ent.Layer = "Кабель_Маркер"
                        ' With marcerM2 = 1, a point typed "Муфта" gets the coupling variant in
                        ' the block's third dynamic property.
                        If marcerM2 = 1 And MAS3(ii, 3) = "Муфта" Then
                            dts(2).value = "2. Маркер у муфты"
                        End If
                    Else
                        Try
                            ent = Кабель_основная.Activdoc.ModelSpace.InsertBlock(Pxyz, "Репер", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Кабель_основная.InsertBlock1()
                                ent = Кабель_основная.Activdoc.ModelSpace.InsertBlock(Pxyz, "Репер", 1, 1, 1, 0)
                            Catch
                                Try
                                    ent = Кабель_основная.Activdoc.ModelSpace.InsertBlock(Pxyz, "Репер", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставьте блок в файл вручную!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo 101
                                End Try
                            End Try
                        End Try
                        atts = ent.GetAttributes
                        dts = ent.GetDynamicBlockProperties
                        atts(0).TextString = marcerN1 + CStr(marcerN) + marcerN2
                        ent.Layer = "Кабель_Репер"
                    End If
                    marcerN = marcerN + 1

                Next

            Catch ex As Exception
            End Try

            'ВЫДЕЛЯЕМ ТРАССУ И масштабируем
            If ps = 1 Then
                ' The application Update call is made only when the progID string names AutoCAD.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        Кабель_основная.AcadApp.Update() 'хранит объекты в памяти
                    Catch ex As Exception
                    End Try
                End If
                'обновляем экран !!!
                Try
                    Кабель_основная.Activdoc.Application.ZoomWindow(min, max)
                Catch ex As Exception
                End Try

                Dim i8 As Integer
                ' Steps the progress bar 201 more times before Form4 is closed.
                For i8 = 0 To 200
                    Form4.ProgressBar1.PerformStep()

                Next
                Try
                    Form4.Close()
                Catch ex As Exception
                End Try
                Try
                    ' The success toast is shown only on this path, which needs ps = 1.
                    Dim Form5 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    Form5.Height = rng.Next(100, 100)
                    Form5.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try


101:
        ' Reached by every jump to 101 and by normal completion, so Form4 is closed even when the
        ' command stopped early.
        Try
            ' БЕЗ ЭТОГО ТОРМОЗЯТ ЭКСЕЛЬ и ВОРД
            Form4.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
