''' <summary>
''' Re-spaces the point blocks between two grid rows of the Кабельное_освещение form along a CAD
''' polyline at a fixed distance, replacing the old blocks and rows with new ones. Button1_Click
''' reads the polyline as a table of lines and arcs and picks one direction of travel. It then trims
''' that table to the chosen start and end points, steps new points along it, inserts blocks and
''' rows, renumbers the whole grid and rebuilds the span labels. The work runs in passes: each pass
''' ends at the first row whose column-0 Tag is 1, and the next pass starts from the row just
''' inserted in its place, until the original end row, tracked in b, is reached. The form shares its
''' grid, polyline, document and toolbar boxes with Кабельное_освещение, takes its starting distance
''' and mode from that form on load, and WndProc snaps the window to the screen edges.
''' </summary>
Public Class Кабельное_освещение_Выровнять
    ''' <summary>
    ''' Added to the style of the confirmation box in Button1_Click, together with YesNoCancel and
    ''' Question.
    ''' </summary>
    Const TopMostMsg = &H1000

    ''' <summary>
    ''' Intercepts window messages before the base handling so that a proposed window position can
    ''' be rewritten in place; the base call at the end then works with the adjusted values.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Acts only on message 70 and only while Первоначальная.OKNO is 1; every other message,
        ' and this one when OKNO differs, passes through unchanged.
        If m.Msg = 70 And Первоначальная.OKNO = 1 Then
            Dim RC As System.Drawing.Rectangle
            ' Reads the proposed position and size from the structure at LParam, skipping two
            ' pointer-sized fields, so the offset is 16 bytes in a 64-bit process and 8 in a
            ' 32-bit one; the Rectangle layout maps the next four integers to X, Y, Width and
            ' Height.
            Dim pos As System.Drawing.Rectangle = CType( _
            System.Runtime.InteropServices.Marshal.PtrToStructure( _
            New IntPtr(m.LParam.ToInt64() + IntPtr.Size * 2), _
            GetType(System.Drawing.Rectangle)),  _
            System.Drawing.Rectangle)
            ' The snap edges come from the working area of the screen that holds the proposed
            ' rectangle, so with several monitors the window snaps to the screen it is moving
            ' onto.
            RC = Screen.FromRectangle(pos).WorkingArea
            ' Every test uses pos as it was read, before any write. Example: working-area left 0
            ' and proposed X 7 give 7 <= 10, so X is written as 0 and the window sits flush with
            ' the edge.
            If pos.X <= RC.Left + DISTANCE  Then _
              System.Runtime.InteropServices.Marshal.WriteInt32( _
              m.LParam, IntPtr.Size * 2, RC.Left)
            ' Writes X so that the right side meets the edge. Example: right 1920, width 400,
            ' proposed X 1515: 1915 >= 1910, so X becomes 1520. When a window is close to both
            ' side edges, this later write wins over the left snap.
            If pos.X + pos.Width >= RC.Right - DISTANCE Then _
              System.Runtime.InteropServices.Marshal.WriteInt32( _
              m.LParam, IntPtr.Size * 2, RC.Right - pos.Width)
            ' Y sits four bytes after X, hence the +4 offset; the top edge follows the same rule
            ' as the left.
            If pos.Y <= RC.Top + DISTANCE Then _
              System.Runtime.InteropServices.Marshal.WriteInt32( _
              m.LParam, IntPtr.Size * 2 + 4, RC.Top)
            ' When both vertical tests fire, this bottom snap is written last and wins.
            If pos.Y + pos.Height >= RC.Bottom - DISTANCE Then _
              System.Runtime.InteropServices.Marshal.WriteInt32( _
              m.LParam, IntPtr.Size * 2 + 4, RC.Bottom - pos.Height)
        End If

        ' Called on every path, so the base handler applies whatever position is now in the
        ' structure.
        MyBase.WndProc(m)
    End Sub


    ''' <summary>
    ''' Feeds only the toast duration and height; Next with equal bounds returns that bound, so the
    ''' toasts get 2000 and 100 each time.
    ''' </summary>
    Private rng As New Random()
    ''' <summary>
    ''' Snap threshold in pixels, used by WndProc for all four edges.
    ''' </summary>
    Const DISTANCE = 10

    ''' <summary>
    ''' Sets the back colour from Первоначальная.STILLEPRPO: 1 gives dark grey, 2 gives maroon, and
    ''' 0 or any other value keeps the designer colour. It then copies the distance and the
    ''' ComboBox3 choice from the toolbar of Кабельное_освещение. Any error is swallowed, so the
    ''' form still opens, possibly with empty fields.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Первоначальная.STILLEPRPO = 0 Then
            End If

            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
            End If

            Me.TextBox1.Text = Кабельное_освещение.ToolStripTextBox1.Text
            Me.ComboBox3.Text = Кабельное_освещение.ToolStripComboBox1.Text
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filters typed keys: digits, comma, period and Backspace pass, and any other character is
    ''' marked handled so it never reaches the box. Both separators are accepted; how CDbl reads
    ''' them later follows the current culture.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the box to Кабель_основная.CSIFRA on every change; any exception from that call is
    ''' ignored.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            Кабель_основная.CSIFRA(Me.TextBox1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole re-spacing: input checks, confirmation, CAD connection, polyline read, one
    ''' pass per sub-interval, and finally span labels, zoom and a success toast. Each early exit
    ''' jumps to KONEC, and the outer Try sends any unhandled error there silently.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            '=================================================
            If Me.ComboBox1.SelectedIndex >= Me.ComboBox2.SelectedIndex Then
                ' The start row must lie strictly above the end row; equal indices are rejected as
                ' well, since an interval needs two distinct rows.
                MsgBox("Установите корректно номера точек!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                GoTo KONEC
            End If


            Dim TEXTBOOKS As String
            Dim queryResult As MsgBoxResult
            Dim title As String
            Dim style As MsgBoxStyle
            TEXTBOOKS = "Вы уверены, что хотите ВЫРОВНЯТЬ пролёты???"
            style = MsgBoxStyle.YesNoCancel
            title = "Сообщение"
            queryResult = MsgBox(TEXTBOOKS, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' Only Yes continues; Cancel, No and closing the box all stop the command before
            ' anything in the drawing changes.
            If queryResult = MsgBoxResult.Cancel OrElse queryResult = MsgBoxResult.Abort OrElse queryResult = MsgBoxResult.Ignore Or queryResult = MsgBoxResult.No Then
                GoTo KONEC
            End If

            ' VP is filled by Кабель_основная.FunCADminus, and a value of 1 stops the command
            ' here.
            Dim VP As Integer = 0
            Кабель_основная.FunCADminus(VP, Кабельное_освещение.AcadApp)
            If VP = 1 Then GoTo KONEC
            ' Activating the stored document also checks that the drawing is still open; on
            ' failure the file name is shown and the command stops.
            Try
                Кабельное_освещение.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Кабельное_освещение.ActName & " - ЗАКРЫТ!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                GoTo KONEC
            End Try

            ' An empty box and any text that reads as zero are rejected here.
            If Me.TextBox1.Text = "" OrElse CDbl(Me.TextBox1.Text) = 0 Then
                MsgBox("Установите корректно расстояние между точками!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                GoTo KONEC
            End If

            ' Set from the start row's column-0 Tag and handed to the first row inserted in that
            ' row's place.
            Dim lastLampTag As Integer = 0
            ' Set to 1 when the current pass ends on a row tagged as last. The final row inserted
            ' by that pass then inherits the tag, and ww is reset.
            Dim ww As Integer = 0
            ' a and b are the start and end row indices. b is kept in step with the grid: each
            ' deleted row lowers it and each inserted row raises it, so it keeps pointing at the
            ' original end row.
            Dim a, b As Integer
            a = Me.ComboBox1.SelectedIndex
            b = Me.ComboBox2.SelectedIndex

            ' lastLampTag carries the last-lamp tag of the start row onto the first row inserted in place
            ' of it.
            If Кабельное_освещение.DataGridView2.Item(0, a).Tag = 1 Then lastLampTag = 1
            '================================================================================================
            '+++ ВСТАВКА
            '================================================================================================

            'Запись информации о полилинии в масив
            ' НАЧАЛО - ПОИСК ПОДХОДЯЩИХ ЛИНИЙ И ДУГ
            Dim masPOLY(1000, 8) As Object 'масив с данными максимум 1000 элментов
            ' Copy of SchetK, used as the piece count when scanning masPOLY.
            Dim SchetJ As Integer = 0
            ' Layout of each row, shared by masIZNACH (drawing order) and masPOLY (travel order):
            ' column 0 is the type (0 line, 1 arc), 1-2 the start X,Y, 3-4 the end X,Y, 5 the
            ' length of a line or the radius of an arc, 6 the arc centre array, and 7-8 the centre
            ' X,Y. Both arrays have 1001 rows.
            Dim masIZNACH(1000, 8) As Object 'масив с данными максимум 1000 элментов
            ' Number of rows filled in masIZNACH; it is reset on each explode attempt, so a retry
            ' starts again at row 0.
            Dim SchetK As Integer = 0


            Dim CoordinatePostIZnach(2) As Double 'Точка основания лампы изначально полилинии
            Dim CoordinatePostKON(2) As Double 'Точка основания лампы после смещения
            ' Direction of travel: 2 means not yet decided, 0 keeps drawing order, 1 reverses it.
            ' It is set to 2 only before the passes start, so the direction is worked out once per
            ' click.
            Dim STOYKA As Integer 'направление обхода полилинии
            ' Repeats until the stored polyline can be exploded. When the explode fails, the user
            ' picks a new polyline and the loop tries again; a failed pick or a pick of the wrong
            ' type ends the command.
            Do
                STOYKA = 2
                SchetK = 0
                Dim explode As Object = Nothing
                Try

                    ' Explode yields separate line and arc copies in segment order; the arc branch
                    ' relies on index i matching vertex i of the polyline.
                    explode = Кабельное_освещение.POLY.Explode  'разъединяем полилинию на линии и дуги и ЗАПИСЫВАЕМ В МАССИВ, вносим в масив
                    For i = 0 To explode.length - 1
                        If explode(i).ObjectName = "AcDbLine" Then 'линия
                            'получим координаты линии
                            Dim CoordinateStart(2) As Double
                            CoordinateStart = explode(i).StartPoint
                            Dim CoordinateEnd(2) As Double
                            CoordinateEnd = explode(i).EndPoint
                            masIZNACH(SchetK, 0) = 0 'тип участка
                            masIZNACH(SchetK, 1) = CoordinateStart(0) 'координаты точки НАЧАЛА
                            masIZNACH(SchetK, 2) = CoordinateStart(1) 'координаты точки НАЧАЛА
                            masIZNACH(SchetK, 3) = CoordinateEnd(0) 'координаты точки КОНЦА
                            masIZNACH(SchetK, 4) = CoordinateEnd(1) 'координаты точки КОНЦА
                            masIZNACH(SchetK, 5) = explode(i).Length 'длина
                            SchetK = SchetK + 1
                        End If
                        If explode(i).ObjectName = "AcDbArc" Then 'дуга
                            masIZNACH(SchetK, 0) = 1
                            'получим координаты дуги
                            Dim CoordinateStartCoordinate(2) As Double
                            ' Arc ends are taken from the polyline vertices, so they follow the
                            ' polyline's vertex order.
                            CoordinateStartCoordinate = Кабельное_освещение.POLY.Coordinate(i)
                            Dim CoordinateEndCoordinate(2) As Double
                            ' The next vertex index wraps with Mod. Coordinates holds two values
                            ' per vertex, so (UBound + 1) \ 2 is the vertex count. Example: 4
                            ' vertices give 8 values, UBound 7 and a count of 4, so segment 3 ends
                            ' at vertex 0; this covers a closing arc.
                            CoordinateEndCoordinate = Кабельное_освещение.POLY.Coordinate((i + 1) Mod ((UBound(Кабельное_освещение.POLY.Coordinates) + 1) \ 2))
                            masIZNACH(SchetK, 1) = CoordinateStartCoordinate(0) 'координаты точки НАЧАЛА
                            masIZNACH(SchetK, 2) = CoordinateStartCoordinate(1) 'координаты точки НАЧАЛА
                            masIZNACH(SchetK, 3) = CoordinateEndCoordinate(0) 'координаты точки КОНЦА
                            masIZNACH(SchetK, 4) = CoordinateEndCoordinate(1) 'координаты точки КОНЦА
                            masIZNACH(SchetK, 5) = explode(i).Radius 'Радиус
                            ' The whole centre array is kept for the stepping stage, and X and Y
                            ' are split out below for the on-arc tests.
                            masIZNACH(SchetK, 6) = explode(i).Center 'Центр
                            Dim CoordinateStartCentr(2) As Double
                            CoordinateStartCentr = explode(i).Center
                            masIZNACH(SchetK, 7) = CoordinateStartCentr(0) 'координаты центра
                            masIZNACH(SchetK, 8) = CoordinateStartCentr(1) 'координаты центра
                            SchetK = SchetK + 1
                        End If
                    Next

                    'удаляем полученные линии и дуги
                    For i = explode.length - 1 To 0 Step -1
                        ' The exploded copies are needed only for their data, so all of them are
                        ' removed from the drawing.
                        explode(i).Delete()
                    Next

                    ' At this point masIZNACH holds SchetK pieces of a polyline that was read
                    ' successfully.
                    Exit Do
                Catch ex As Exception
                    ' Reached when POLY is missing or cannot be exploded; any pieces already
                    ' created are passed to DeletePieces before the user is asked to pick a
                    ' polyline.
                    If explode IsNot Nothing Then DeletePieces(explode)
                    Кабель_основная.FunActiv()
                    Dim objPolyline As New Object 'получаемый объект
                    Try
                        ' GetEntity is called differently for each CAD program named in progIDstr.
                        ' For AutoCAD and BricsCAD the picked point arrives in a separate variable
                        ' and is copied to CoordinatePostIZnach; for NanoCAD the selection is
                        ' cleared first and the point goes straight into CoordinatePostIZnach.
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Dim objPoint As Object = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(objPolyline, objPoint, "Выберите полилинию!")
                            CoordinatePostIZnach = objPoint
                        End If
                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                            Try
                                Кабельное_освещение.Activdoc.SendCommand("UnSelectAll" & vbCr)
                            Catch ex1 As Exception
                            End Try

                            Dim objPolyline1 As Object = Nothing 'полилиния для самого первого выбора
                            CoordinatePostIZnach = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(objPolyline1, CoordinatePostIZnach, "Выберите полилинию!")
                            objPolyline = objPolyline1
                        End If
                        If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                            Dim objPolyline1 As Object = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(objPolyline, objPolyline1, "Выберите полилинию!")
                            CoordinatePostIZnach = objPolyline1
                        End If
                    Catch ex7 As Exception
                        ' A failed or cancelled pick shows a short toast and ends the command.
                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!") With {
                                .Height = rng.Next(100, 100)
                            }
 
                            toast.Show()
                        Catch ex1 As Exception
                        End Try
                        GoTo KONEC
                    End Try
                    ' Only an AcDbPolyline pick is stored back into POLY, and the Loop then
                    ' retries the explode with it.
                    If objPolyline.ObjectName = "AcDbPolyline" Then
                        Кабельное_освещение.POLY = objPolyline
                    Else
                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!") With {
                                .Height = rng.Next(100, 100)
                            }

                            toast.Show()
                        Catch ex1 As Exception
                        End Try
                        GoTo KONEC
                    End If
                End Try
            Loop
            '================================================================================================
            '+++ ВСТАВКА
            'ВЫРОВНИТЬ ПРОЛЕТЫ
            'ТЕКУЩЕЕ ПОЛОЖЕНИЕ RowIndex ДАННЫЕ
            Dim WNOM1, WNOM2 As Integer
            Dim nomStroki As Integer
            Dim POINT1() As Double 'первая точка для вставки
            Dim POINT2() As Double 'последняя точка для вставки
            ' One pass per sub-interval. A pass runs from ComboBox1's row either to the first
            ' last-tagged row between that row and b, or to ComboBox2's row when there is none,
            ' and it replaces every row in that range.
            Do
                '===Поиск номера второй точки==========================
                'Начальная, Конечная, Текущая
                WNOM1 = Me.ComboBox1.SelectedIndex + 1 'WNOM1 - Номер строки следующей точки
                ' Only rows strictly between the two ends are scanned.
                WNOM2 = b - 1 'WNOM2 - Номер строки перед точкой 2
                'Ищем последнюю лампу внутри отрезка
                For nomStroki = WNOM1 To WNOM2
                    If Кабельное_освещение.DataGridView2.Item(0, nomStroki).Tag = 1 Then  'Узнаем, лампы последняя или нет
                        ' Narrowing ComboBox2 shortens this pass so that it ends on the tagged
                        ' row; ww records that the pass ends on a last-tagged row.
                        Me.ComboBox2.SelectedIndex = nomStroki
                        ww = 1
                        Exit For
                    End If
                Next
                'Узнаем, лампы последняя или нет и выбрана ли в ComboBox2 сама последняя точка
                If Кабельное_освещение.DataGridView2.Item(0, b).Tag = 1 And Me.ComboBox2.SelectedIndex = b Then
                    ww = 1
                End If
                '=======================================================
                Dim R_ras As Double 'расстояние между точками
                ' Read again on every pass, so a spacing shortened by the move-last-point retry
                ' applies only to the pass that shortened it.
                R_ras = CDbl(Me.TextBox1.Text) 'расстояние между точками

                ' New points for this pass, stored as X,Y rows, up to 5001 of them.
                Dim elem(5000, 1) As Double 'масив точек
                Dim elemSchet As Integer = 0 'счетчик элементов масива

                ' Point blocks are found through the handle stored in the column-1 Tag of each
                ' grid row.
                Dim cell_tag1 As Object = Nothing, cell_tag2 As Object = Nothing

                'ТОЧКА 1  
                '======Начальная точка=======
                Try
                    'НАЙТИ ТОЧКУ
                    cell_tag1 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, Me.ComboBox1.SelectedIndex).Tag)
                Catch ex As Exception
                    MsgBox("Точка №" & Me.ComboBox1.Text & " удалена!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                End Try
                'ТОЧКА 2
                '======Конечная точка======
                Try
                    'НАЙТИ ТОЧКУ
                    cell_tag2 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, Me.ComboBox2.SelectedIndex).Tag)
                Catch ex As Exception
                    MsgBox("Точка №" & Me.ComboBox2.Text & " удалена!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                End Try

                ' If either lookup failed, the object is Nothing and reading Insertionpoint
                ' throws; the outer handler then ends the command without a further message.
                CoordinatePostIZnach = cell_tag1.Insertionpoint
                CoordinatePostKON = cell_tag2.Insertionpoint

                Dim PERVLAMP As Integer = 0
                Dim nachUchastok As Integer = 0 'номер участка полилинии с начальной точкой
                Dim konUchastok As Integer = 0 'номер участка полилинии с конечной точкой
                'Определяем направление обхода полилинии по первой и последней точкам на грид
                Try
                    ' Runs on the first pass only, and the direction found here is kept for the
                    ' later passes.
                    If STOYKA = 2 Then
                        Dim cell_tag1V1 As Object = Nothing, cell_tag2V1 As Object = Nothing
                        'НАЙТИ ТОЧКУ Первую!!
                        Try
                            cell_tag1V1 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, 0).Tag)
                        Catch ex11 As Exception
                            MsgBox("Первая точка удалена!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                        End Try

                        'НАЙТИ ТОЧКУ Последнюю!!
                        Try
                            ' The direction is judged from the last grid row, not from b.
                            cell_tag2V1 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, Кабельное_освещение.DataGridView2.RowCount - 1).Tag)
                        Catch ex12 As Exception
                            MsgBox("Последняя точка удалена!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                        End Try
                        Dim CoordinatePostIZnach2(2) As Double
                        Dim CoordinatePostKON2(2) As Double
                        CoordinatePostIZnach2 = cell_tag1V1.Insertionpoint
                        CoordinatePostKON2 = cell_tag2V1.Insertionpoint
                        'Находим расстояние от точек до начала полилинии для определения направления
                        Dim L1 As Double = Math.Sqrt((CoordinatePostIZnach2(0) - masIZNACH(0, 1)) * (CoordinatePostIZnach2(0) - masIZNACH(0, 1)) + (CoordinatePostIZnach2(1) - masIZNACH(0, 2)) * (CoordinatePostIZnach2(1) - masIZNACH(0, 2)))
                        Dim L2 As Double = Math.Sqrt((CoordinatePostKON2(0) - masIZNACH(0, 1)) * (CoordinatePostKON2(0) - masIZNACH(0, 1)) + (CoordinatePostKON2(1) - masIZNACH(0, 2)) * (CoordinatePostKON2(1) - masIZNACH(0, 2)))
                        If L1 > L2 Then '1 - обход в обратном порядке, 0 - в прямом
                            STOYKA = 1
                        Else 'если 0
                            STOYKA = 0
                        End If
                    End If
                Catch ex As Exception
                End Try

                CoordinatePostIZnach = cell_tag1.Insertionpoint
                CoordinatePostKON = cell_tag2.Insertionpoint   'Координаты конечной точки
                SchetJ = SchetK
                'ЗАПОЛНЯЕМ МАСИВ УЧАСТКОВ В НАПРАВЛЕНИИ ОБХОДА
                Try
                    ' masPOLY is rebuilt from masIZNACH on every pass, so the trimming done in one
                    ' pass does not carry into the next.
                    If STOYKA = 0 Then
                        For i = 0 To SchetK - 1 'максимум 1000 элментов
                            masPOLY(i, 0) = masIZNACH(i, 0) 'тип участка
                            masPOLY(i, 1) = masIZNACH(i, 1) 'координаты точки НАЧАЛА
                            masPOLY(i, 2) = masIZNACH(i, 2) 'координаты точки НАЧАЛА
                            masPOLY(i, 3) = masIZNACH(i, 3) 'координаты точки КОНЦА
                            masPOLY(i, 4) = masIZNACH(i, 4) 'координаты точки КОНЦА
                            masPOLY(i, 5) = masIZNACH(i, 5) 'длина
                            masPOLY(i, 6) = masIZNACH(i, 6) 'Центр
                            masPOLY(i, 7) = masIZNACH(i, 7) 'Центр
                            masPOLY(i, 8) = masIZNACH(i, 8) 'Центр
                        Next
                    Else
                        Dim PLUS As Integer = 0
                        ' Reverse order also swaps each piece's start and end, so travel always
                        ' runs from columns 1-2 towards 3-4; the arc centre and radius need no
                        ' change.
                        For i = SchetK - 1 To 0 Step -1 'масив полилиний и дуг
                            masPOLY(PLUS, 0) = masIZNACH(i, 0) 'тип участка
                            masPOLY(PLUS, 1) = masIZNACH(i, 3) 'координаты точки НАЧАЛА
                            masPOLY(PLUS, 2) = masIZNACH(i, 4) 'координаты точки НАЧАЛА
                            masPOLY(PLUS, 3) = masIZNACH(i, 1) 'координаты точки КОНЦА
                            masPOLY(PLUS, 4) = masIZNACH(i, 2) 'координаты точки КОНЦА
                            masPOLY(PLUS, 5) = masIZNACH(i, 5) 'длина
                            masPOLY(PLUS, 6) = masIZNACH(i, 6) 'Центр
                            masPOLY(PLUS, 7) = masIZNACH(i, 7) 'Центр
                            masPOLY(PLUS, 8) = masIZNACH(i, 8) 'Центр
                            PLUS = PLUS + 1
                        Next
                    End If
                Catch ex As Exception
                End Try

                '1 Определяем участки полилинии, на которых лежат начальная и конечная точки
                Dim NOM1Ok, NOM2Ok As Integer
                NOM1Ok = 0
                NOM2Ok = 0
                Try
                    ' Tests every piece against both ends. A later match overwrites an earlier
                    ' one, so a point on the vertex shared by pieces i and i+1 is assigned to
                    ' piece i+1.
                    For i = 0 To SchetJ - 1
                        Dim Coordinate1(2), Coordinate2(2) As Double

                        Coordinate1(0) = masPOLY(i, 1)
                        Coordinate1(1) = masPOLY(i, 2)
                        Coordinate2(0) = masPOLY(i, 3)
                        Coordinate2(1) = masPOLY(i, 4)
                        '===== НАЧАЛЬНАЯ ТОЧКА =====
                        If masPOLY(i, 0) = 0 Then 'линия
                            Dim LUCH As Double = Math.Sqrt((Coordinate1(0) - Coordinate2(0)) * (Coordinate1(0) - Coordinate2(0)) + (Coordinate1(1) - Coordinate2(1)) * (Coordinate1(1) - Coordinate2(1)))
                            Dim L1 As Double = Math.Sqrt((CoordinatePostIZnach(0) - Coordinate1(0)) * (CoordinatePostIZnach(0) - Coordinate1(0)) + (CoordinatePostIZnach(1) - Coordinate1(1)) * (CoordinatePostIZnach(1) - Coordinate1(1)))
                            Dim L2 As Double = Math.Sqrt((Coordinate2(0) - CoordinatePostIZnach(0)) * (Coordinate2(0) - CoordinatePostIZnach(0)) + (Coordinate2(1) - CoordinatePostIZnach(1)) * (Coordinate2(1) - CoordinatePostIZnach(1)))
                            ' A point counts as on a line when its distances to the two ends add
                            ' up to the line length within 0.1. Example: line (0,0)-(100,0) and
                            ' point (20,0.05): 20.00006 + 80.00002 - 100 is about 0.00008, so it
                            ' counts.
                            If Math.Abs(LUCH - L1 - L2) < 0.1 Then
                                nachUchastok = i 'номер участка стартовой точки
                                ' The start piece is cut to begin at the start point, and its
                                ' length becomes the part left to the piece end. Example: line
                                ' (0,0)-(100,0) with start (20,0) gives start (20,0) and length
                                ' 80.
                                masPOLY(i, 1) = CoordinatePostIZnach(0)
                                masPOLY(i, 2) = CoordinatePostIZnach(1)
                                masPOLY(i, 5) = L2
                                NOM1Ok = 1
                            End If
                        Else 'дуга
                            Dim Centr(2) As Double
                            Centr(0) = masPOLY(i, 7)
                            Centr(1) = masPOLY(i, 8)
                            Dim Radius As Double = masPOLY(i, 5) 'Радиус
                            ' For an arc, the point must first lie within 0.01 of the radius from
                            ' the centre, and then inside the arc's angular span.
                            Dim RT As Double = Math.Sqrt((Centr(0) - CoordinatePostIZnach(0)) ^ 2 + (Centr(1) - CoordinatePostIZnach(1)) ^ 2)
                            If Math.Abs(Radius - RT) < 0.01 Then
                                Dim uUGOL, uUGOL1, uUGOL2 As Double
                                'Угол на точку
                                uUGOL = Кабельное_освещение.Activdoc.Utility.AngleFromXAxis(Centr, CoordinatePostIZnach)
                                'Угол на начало дуги
                                uUGOL1 = Кабельное_освещение.Activdoc.Utility.AngleFromXAxis(Centr, Coordinate1)
                                'Угол на конец дуги
                                uUGOL2 = Кабельное_освещение.Activdoc.Utility.AngleFromXAxis(Centr, Coordinate2)
                                'в NanoCAD углы определяем через временные линии
                                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                    Try
                                        ' Under NanoCAD the three angles are replaced by the Angle
                                        ' of temporary lines drawn from the centre and deleted at
                                        ' once; if one of these steps fails, the AngleFromXAxis
                                        ' value for that angle stays.
                                        Dim LineUGOL As Object = Кабельное_освещение.Activdoc.ModelSpace.AddLine(Centr, CoordinatePostIZnach)
                                        uUGOL = LineUGOL.Angle
                                        LineUGOL.delete()
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Dim LineUGOL1 As Object = Кабельное_освещение.Activdoc.ModelSpace.AddLine(Centr, Coordinate1)
                                        uUGOL1 = LineUGOL1.Angle
                                        LineUGOL1.delete()
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Dim LineUGOL2 As Object = Кабельное_освещение.Activdoc.ModelSpace.AddLine(Centr, Coordinate2)
                                        uUGOL2 = LineUGOL2.Angle
                                        LineUGOL2.delete()
                                    Catch ex As Exception
                                    End Try
                                End If
                                'переводим в градусы
                                uUGOL = uUGOL * 180 / Math.PI
                                uUGOL1 = uUGOL1 * 180 / Math.PI
                                uUGOL2 = uUGOL2 * 180 / Math.PI

                                'Проверяем, лежит ли точка в секторе дуги
                                Dim STRELKA As Integer = 0
                                ' Sector test in degrees. When the end angle is larger, the point
                                ' must lie between the two angles. Otherwise the span crosses 0:
                                ' with the start at or above 180 and the end at or below 180, the
                                ' point must be at or past the start, or at or before the end; in
                                ' any other case the test is start >= point >= end.
                                If uUGOL2 > uUGOL1 Then
                                    If uUGOL2 >= uUGOL And uUGOL >= uUGOL1 Then
                                        'точка в секторе
                                        STRELKA = 1
                                    End If
                                Else
                                    ' Example: start 300, end 30, point 10: 10 is below 180 and at
                                    ' most 30, so the point is in the sector.
                                    If uUGOL1 >= 180 And uUGOL2 <= 180 Then
                                        If uUGOL >= 180 Then
                                            If uUGOL >= uUGOL1 Then
                                                STRELKA = 1
                                            End If
                                        Else
                                            If uUGOL <= uUGOL2 Then
                                                STRELKA = 1
                                            End If
                                        End If
                                    Else
                                        If uUGOL1 >= uUGOL And uUGOL >= uUGOL2 Then
                                            'точка в секторе
                                            STRELKA = 1
                                        End If
                                    End If
                                End If

                                ' An arc start point moves only the start coordinates; column 5
                                ' stays the radius.
                                If STRELKA = 1 Then
                                    nachUchastok = i
                                    masPOLY(i, 1) = CoordinatePostIZnach(0)
                                    masPOLY(i, 2) = CoordinatePostIZnach(1)
                                    NOM1Ok = 1
                                End If
                            End If
                        End If
                        '===== КОНЕЧНАЯ ТОЧКА =====
                        If masPOLY(i, 0) = 0 Then 'линия
                            Dim LUCH As Double = Math.Sqrt((Coordinate1(0) - Coordinate2(0)) * (Coordinate1(0) - Coordinate2(0)) + (Coordinate1(1) - Coordinate2(1)) * (Coordinate1(1) - Coordinate2(1)))
                            Dim L1 As Double = Math.Sqrt((CoordinatePostKON(0) - Coordinate1(0)) * (CoordinatePostKON(0) - Coordinate1(0)) + (CoordinatePostKON(1) - Coordinate1(1)) * (CoordinatePostKON(1) - Coordinate1(1)))
                            Dim L2 As Double = Math.Sqrt((Coordinate2(0) - CoordinatePostKON(0)) * (Coordinate2(0) - CoordinatePostKON(0)) + (Coordinate2(1) - CoordinatePostKON(1)) * (Coordinate2(1) - CoordinatePostKON(1)))
                            If Math.Abs(LUCH - L1 - L2) < 0.1 Then
                                konUchastok = i 'номер участка последней точки
                                ' The end piece is cut to stop at the end point. Coordinate1 and
                                ' Coordinate2 were copied before the start check, so this test
                                ' uses the uncut piece even when both ends lie on it. Example:
                                ' line (0,0)-(100,0) with start (20,0) and end (70,0) ends up
                                ' running from (20,0) to (70,0) with length 50.
                                masPOLY(i, 3) = CoordinatePostKON(0)
                                masPOLY(i, 4) = CoordinatePostKON(1)
                                ' The end segment is cut to stop at the end point, with its length
                                ' measured from the segment's current start. When L2 is 0 the point
                                ' sits on the segment end and the stored length is kept.
                                If L2 <> 0 Then masPOLY(i, 5) = Math.Sqrt((CoordinatePostKON(0) - masPOLY(i, 1)) ^ 2 + (CoordinatePostKON(1) - masPOLY(i, 2)) ^ 2)
                                NOM2Ok = 1
                            End If
                        Else 'дуга
                            Dim Centr(2) As Double
                            Centr(0) = masPOLY(i, 7)
                            Centr(1) = masPOLY(i, 8)
                            Dim Radius As Double = masPOLY(i, 5) 'Радиус
                            Dim RT As Double = Math.Sqrt((Centr(0) - CoordinatePostKON(0)) ^ 2 + (Centr(1) - CoordinatePostKON(1)) ^ 2)
                            ' The end point gets the same radius and sector tests as the start
                            ' point.
                            If Math.Abs(Radius - RT) < 0.01 Then
                                'Угол на точку
                                Dim uUGOL As Double = Кабельное_освещение.Activdoc.Utility.AngleFromXAxis(Centr, CoordinatePostKON)
                                'Угол на начало дуги
                                Dim uUGOL1 As Double = Кабельное_освещение.Activdoc.Utility.AngleFromXAxis(Centr, Coordinate1)
                                'Угол на конец дуги
                                Dim uUGOL2 As Double = Кабельное_освещение.Activdoc.Utility.AngleFromXAxis(Centr, Coordinate2)
                                Dim STRELKA As Integer
                                'в NanoCAD углы определяем через временные линии
                                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                    Try
                                        Dim LineUGOL As Object = Кабельное_освещение.Activdoc.ModelSpace.AddLine(Centr, CoordinatePostKON)
                                        uUGOL = LineUGOL.Angle
                                        LineUGOL.delete()
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Dim LineUGOL1 As Object = Кабельное_освещение.Activdoc.ModelSpace.AddLine(Centr, Coordinate1)
                                        uUGOL1 = LineUGOL1.Angle
                                        LineUGOL1.delete()
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Dim LineUGOL2 As Object = Кабельное_освещение.Activdoc.ModelSpace.AddLine(Centr, Coordinate2)
                                        uUGOL2 = LineUGOL2.Angle
                                        LineUGOL2.delete()
                                    Catch ex As Exception
                                    End Try
                                End If
                                'переводим в градусы
                                uUGOL = uUGOL * 180 / Math.PI
                                uUGOL1 = uUGOL1 * 180 / Math.PI
                                uUGOL2 = uUGOL2 * 180 / Math.PI

                                'Проверяем, лежит ли точка в секторе дуги
                                STRELKA = 0
                                If uUGOL2 > uUGOL1 Then
                                    If uUGOL2 >= uUGOL And uUGOL >= uUGOL1 Then
                                        'точка в секторе
                                        STRELKA = 1
                                    End If
                                Else
                                    If uUGOL1 >= 180 And uUGOL2 <= 180 Then
                                        If uUGOL >= 180 Then
                                            If uUGOL >= uUGOL1 Then
                                                STRELKA = 1
                                            End If
                                        Else
                                            If uUGOL <= uUGOL2 Then
                                                STRELKA = 1
                                            End If
                                        End If
                                    Else
                                        If uUGOL1 >= uUGOL And uUGOL >= uUGOL2 Then
                                            'точка в секторе
                                            STRELKA = 1
                                        End If
                                    End If
                                End If

                                ' An arc end point moves only the end coordinates.
                                If STRELKA = 1 Then
                                    konUchastok = i
                                    masPOLY(i, 3) = CoordinatePostKON(0)
                                    masPOLY(i, 4) = CoordinatePostKON(1)
                                    NOM2Ok = 1
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' If either end is not found on any piece, the command stops before anything
                    ' is deleted.
                    If NOM1Ok = 0 Then
                        MsgBox("Точка №" & Me.ComboBox1.Text & " находится не на полилинии!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                        GoTo KONEC
                    End If
                    If NOM2Ok = 0 Then
                        MsgBox("Точка №" & Me.ComboBox2.Text & " находится не на полилинии!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                        GoTo KONEC
                    End If
                Catch ex As Exception
                End Try
                '2 внесение точек---------В ЭТОМ БЛОКЕ ВЫЧИСЛЯЮТСЯ КООРДИНАТЫ НОВЫХ ТОЧЕК-----------------------
Povtor1:
                ' Povtor1 is the restart point for the move-last-point retry, so the point list is
                ' rebuilt from scratch.
                elemSchet = 0
                Try
                    ' remainder links the pieces: after each piece it holds the distance from the
                    ' last placed point to that piece's end, or 0 when the last step landed on the
                    ' end.
                    Dim remainder As Double = 0 'Остаток последнего участка - лишние
                    Dim Coordinate1(2) As Double
                    ' Declared outside the loop so that after it Coordinate2 still holds the end
                    ' of segment konUchastok, which is the end point appended below.
                    Dim Coordinate2(2) As Double
                    ' Only the pieces from the start piece to the end piece are walked, in travel
                    ' order.
                    For i = nachUchastok To konUchastok 'nachUchastok - Начало konUchastok - Конец СТАРТОВАЯ И ПОСЛЕДНЯЯ ТОЧКА (номера в масиве полилиний)
                        Coordinate1(0) = masPOLY(i, 1) 'координаты точки НАЧАЛА
                        Coordinate1(1) = masPOLY(i, 2) 'координаты точки НАЧАЛА
                        Coordinate2(0) = masPOLY(i, 3) 'координаты точки КОНЦА
                        Coordinate2(1) = masPOLY(i, 4) 'координаты точки КОНЦА
                        ' The start point is the first entry, so elem(0) is the point of the start
                        ' row.
                        If i = nachUchastok Then
                            elem(elemSchet, 0) = Coordinate1(0)
                            elem(elemSchet, 1) = Coordinate1(1)
                            elemSchet = elemSchet + 1
                        End If
                        If masPOLY(i, 0) = 0 Then 'линия
                            ' L is the length in column 5, possibly trimmed, measured from the
                            ' piece's current start.
                            Dim L As Double = masPOLY(i, 5) 'длинна отрезка
                            Dim CoordinateEND(2) As Double 'координаты конца предыдущего элемента
                            CoordinateEND(0) = elem(elemSchet - 1, 0) 'координаты точки КОНЦА (начальной)
                            CoordinateEND(1) = elem(elemSchet - 1, 1) 'координаты точки КОНЦА (начальной)
                            ' remainder holds the distance still owed from the last placed point. A
                            ' non-zero value means the next point must be found as the circle of
                            ' radius R_ras around that point crossing this segment, not by
                            ' stepping from the segment start.
                            If remainder <> 0 Then
                                ' Records whether a crossing was found on this piece.
                                Dim FlazNomYchastok As Integer = 0
                                Try
                                    Dim x1, y1, x2, y2, x3, y3 As Double
                                    x1 = Coordinate1(0)
                                    y1 = Coordinate1(1)
                                    x2 = Coordinate2(0)
                                    y2 = Coordinate2(1)
                                    x3 = CoordinateEND(0)
                                    y3 = CoordinateEND(1)
                                    ' k1 and k2 are the two roots of |P1 + k(P2 - P1) - P3| =
                                    ' R_ras, the places along the piece where the distance from
                                    ' the last placed point P3 equals the spacing. Example: P1
                                    ' (0,0), P2 (100,0), P3 (0,-6), R_ras 10 give k = ±0.08, so
                                    ' the point (8,0) is kept. If the circle misses the line, the
                                    ' square root is NaN and both range tests fail.
                                    Dim k1 As Double = ((x3 - x1) * (x2 - x1) + (y3 - y1) * (y2 - y1) + Math.Sqrt(CDbl(R_ras) * CDbl(R_ras) * ((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)) - ((x2 - x1) * (y3 - y1) - (x3 - x1) * (y2 - y1)) ^ 2)) / ((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
                                    Dim k2 As Double = ((x3 - x1) * (x2 - x1) + (y3 - y1) * (y2 - y1) - Math.Sqrt(CDbl(R_ras) * CDbl(R_ras) * ((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1)) - ((x2 - x1) * (y3 - y1) - (x3 - x1) * (y2 - y1)) ^ 2)) / ((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
                                    If k1 >= 0 And k1 <= 1 Then
                                        elem(elemSchet, 0) = x1 + k1 * (x2 - x1)
                                        elem(elemSchet, 1) = y1 + k1 * (y2 - y1)
                                        elemSchet = elemSchet + 1
                                        FlazNomYchastok = 1
                                    End If
                                    If k2 >= 0 And k2 <= 1 Then
                                        elem(elemSchet, 0) = x1 + k2 * (x2 - x1)
                                        elem(elemSchet, 1) = y1 + k2 * (y2 - y1)
                                        elemSchet = elemSchet + 1
                                        FlazNomYchastok = 1
                                    End If

                                Catch ex As Exception
                                End Try
                                'Если найдена точка пересечения окружности радиуса R_ras с отрезком, то она становится началом отсчёта
                                If FlazNomYchastok = 1 Then
                                    ' The crossing becomes the new base, and stepping continues
                                    ' along the rest of the piece.
                                    Coordinate1(0) = elem(elemSchet - 1, 0)
                                    Coordinate1(1) = elem(elemSchet - 1, 1)
                                    remainder = 0
                                    L = Math.Sqrt((Coordinate2(0) - Coordinate1(0)) * (Coordinate2(0) - Coordinate1(0)) + (Coordinate2(1) - Coordinate1(1)) * (Coordinate2(1) - Coordinate1(1)))
                                    remainder = L
                                    ' Same stepping as in the first-line branch, but measured from
                                    ' the crossing.
                                    Do While remainder > CDbl(R_ras) - 0.001

                                        remainder = remainder - R_ras
                                        elem(elemSchet, 0) = Coordinate1(0) + (Coordinate2(0) - Coordinate1(0)) * (L - remainder) / L
                                        elem(elemSchet, 1) = Coordinate1(1) + (Coordinate2(1) - Coordinate1(1)) * (L - remainder) / L
                                        elemSchet = elemSchet + 1

                                    Loop
                                Else
                                    ' No crossing on this piece, so only the distance from the
                                    ' last point to the piece's end is carried on to the next
                                    ' piece.
                                    remainder = Math.Sqrt((Coordinate2(0) - CoordinateEND(0)) * (Coordinate2(0) - CoordinateEND(0)) + (Coordinate2(1) - CoordinateEND(1)) * (Coordinate2(1) - CoordinateEND(1)))
                                End If
                            Else
                                ' Если это первая линия или если на предыдущей линии вообще нет лампочки
                                remainder = Math.Sqrt((Coordinate2(0) - CoordinateEND(0)) * (Coordinate2(0) - CoordinateEND(0)) + (Coordinate2(1) - CoordinateEND(1)) * (Coordinate2(1) - CoordinateEND(1)))
                                ' Steps of R_ras from the segment start until less than one step
                                ' remains. The 0.001 slack lets a remainder equal to R_ras still
                                ' produce a point at the segment end. Example: L 25, R_ras 10: remainder
                                ' goes 25, 15, 5, giving points at 10 and 20 with 5 carried over.
                                Do While remainder > CDbl(R_ras) - 0.001
                                    remainder = remainder - R_ras
                                    elem(elemSchet, 0) = Coordinate1(0) + (Coordinate2(0) - Coordinate1(0)) * (L - remainder) / L
                                    elem(elemSchet, 1) = Coordinate1(1) + (Coordinate2(1) - Coordinate1(1)) * (L - remainder) / L
                                    elemSchet = elemSchet + 1

                                Loop

                            End If
                        End If
                        If masPOLY(i, 0) = 1 Then
                            'дуга
Povtor:
                            ' Povtor is re-entered after each point placed on an arc, with
                            ' Coordinate1 moved to that point, until less than one spacing of
                            ' chord is left.
                            Dim L As Double = Math.Sqrt(Math.Abs(Coordinate1(0) - Coordinate2(0)) * Math.Abs(Coordinate1(0) - Coordinate2(0)) + Math.Abs(Coordinate1(1) - Coordinate2(1)) * Math.Abs(Coordinate1(1) - Coordinate2(1)))
                            Dim Radius As Double = masPOLY(i, 5) 'Радиус
                            Dim Centr(2) As Double
                            ' Centr is the centre array stored in column 6.
                            Centr = masPOLY(i, 6) 'Центр
                            Dim CoordinateEND(2) As Double 'координаты конца предыдущего элемента
                            CoordinateEND(0) = elem(elemSchet - 1, 0) 'координаты точки КОНЦА (начальной)
                            CoordinateEND(1) = elem(elemSchet - 1, 1) 'координаты точки КОНЦА (начальной)
                            Try
                                'Проверяем, попадает ли окружность радиуса R_ras на дугу
                                Dim L11 As Double = Math.Sqrt((Coordinate1(0) - CoordinateEND(0)) * (Coordinate1(0) - CoordinateEND(0)) + (Coordinate1(1) - CoordinateEND(1)) * (Coordinate1(1) - CoordinateEND(1)))
                                Dim L22 As Double = Math.Sqrt((Coordinate2(0) - CoordinateEND(0)) * (Coordinate2(0) - CoordinateEND(0)) + (Coordinate2(1) - CoordinateEND(1)) * (Coordinate2(1) - CoordinateEND(1)))

                                ' The circle of radius R_ras around the last point is taken to
                                ' cross the arc when R_ras lies between its distances to the arc's
                                ' two ends.
                                If (CDbl(R_ras) >= L11 And CDbl(R_ras) <= L22) Or (CDbl(R_ras) >= L22 And CDbl(R_ras) <= L11) Then
                                    '3 - Находим пересечение окружности с дугой
                                    Dim FlazNomYchastok As Integer = 0
                                    Try
                                        'находим расстояние от предыдущей точки до центра дуги
                                        Dim D As Double = Math.Sqrt((Centr(0) - CoordinateEND(0)) * (Centr(0) - CoordinateEND(0)) + (Centr(1) - CoordinateEND(1)) * (Centr(1) - CoordinateEND(1)))

                                        ' Circle-circle intersection: D is the distance from the
                                        ' last point to the arc centre, H the distance from the
                                        ' last point to the foot of the common chord, and LH half
                                        ' the chord. Example: last point (0,0), centre (10,0),
                                        ' radius 10, R_ras 10: H = (100 - 100 + 100) / 20 = 5, LH
                                        ' = sqrt(75), about 8.66, giving (5,-8.66) and (5,8.66).
                                        Dim H As Double = (CDbl(R_ras) * CDbl(R_ras) - Radius * Radius + D * D) / (2 * D)
                                        'находим коэффициенты
                                        If H < CDbl(R_ras) Then
                                            ' When H >= R_ras there is no real chord, so no point
                                            ' is placed and remainder keeps its earlier value.
                                            Dim LH As Double = Math.Sqrt(CDbl(R_ras) * CDbl(R_ras) - H * H)
                                            Dim X_nah As Double = CoordinateEND(0) + H * (Centr(0) - CoordinateEND(0)) / D
                                            Dim Y_nah As Double = CoordinateEND(1) + H * (Centr(1) - CoordinateEND(1)) / D
                                            Dim X1_kon As Double = X_nah + LH * (Centr(1) - CoordinateEND(1)) / D
                                            Dim Y1_kon As Double = Y_nah - LH * (Centr(0) - CoordinateEND(0)) / D
                                            Dim X2_kon As Double = X_nah - LH * (Centr(1) - CoordinateEND(1)) / D
                                            Dim Y2_kon As Double = Y_nah + LH * (Centr(0) - CoordinateEND(0)) / D

                                            '4 - Проверяем какая точка ближе
                                            Dim L111 As Double = Math.Sqrt((X1_kon - Coordinate1(0)) * (X1_kon - Coordinate1(0)) + (Y1_kon - Coordinate1(1)) * (Y1_kon - Coordinate1(1)))
                                            Dim L112 As Double = Math.Sqrt((X2_kon - Coordinate1(0)) * (X2_kon - Coordinate1(0)) + (Y2_kon - Coordinate1(1)) * (Y2_kon - Coordinate1(1)))
                                            Dim L21 As Double = Math.Sqrt((X1_kon - Coordinate2(0)) * (X1_kon - Coordinate2(0)) + (Y1_kon - Coordinate2(1)) * (Y1_kon - Coordinate2(1)))
                                            Dim L122 As Double = Math.Sqrt((X2_kon - Coordinate2(0)) * (X2_kon - Coordinate2(0)) + (Y2_kon - Coordinate2(1)) * (Y2_kon - Coordinate2(1)))
                                            'Оставим точку, лежащую на дуге
                                            If L111 + L21 < L112 + L122 Then
                                                'записываем координаты точки
                                                elem(elemSchet, 0) = X1_kon
                                                elem(elemSchet, 1) = Y1_kon
                                                elemSchet = elemSchet + 1
                                                FlazNomYchastok = 1 '0 - если точка не была найдена 1 - если найдена
                                            Else
                                                'записываем координаты точки
                                                elem(elemSchet, 0) = X2_kon
                                                elem(elemSchet, 1) = Y2_kon
                                                elemSchet = elemSchet + 1
                                                FlazNomYchastok = 1 '0 - если точка не была найдена 1 - если найдена
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    'Если точка найдена, то она становится началом отсчёта на дуге
                                    If FlazNomYchastok = 1 Then
                                        ' remainder is now the chord from the new point to the arc
                                        ' end; below 0.01 the end counts as reached and the arc is
                                        ' left.
                                        remainder = Math.Sqrt((elem(elemSchet - 1, 0) - Coordinate2(0)) * (elem(elemSchet - 1, 0) - Coordinate2(0)) + (elem(elemSchet - 1, 1) - Coordinate2(1)) * (elem(elemSchet - 1, 1) - Coordinate2(1)))
                                        If remainder < 0.01 Then GoTo ESL
                                        Coordinate1(0) = elem(elemSchet - 1, 0)
                                        Coordinate1(1) = elem(elemSchet - 1, 1)
                                        ' At least one more spacing of chord is left, so the
                                        ' search repeats from the new point.
                                        If remainder >= R_ras Then GoTo Povtor
                                    End If
                                Else
                                    '2- Если не пересекает тогда измеряем расстояние от предыдущей точки до конца дуги
                                    remainder = Math.Sqrt((CoordinateEND(0) - Coordinate2(0)) * (CoordinateEND(0) - Coordinate2(0)) + (CoordinateEND(1) - Coordinate2(1)) * (CoordinateEND(1) - Coordinate2(1)))
                                End If
                            Catch ex As Exception
                            End Try
' Common exit of an arc piece, also reached when the arc end is hit.
ESL:
                        End If
                    Next
                    'ДОСТАВЛЯЕМ ПОСЛЕДНЮЮ
                    If remainder > 0 Then
                        ' The end point is appended unless the last step landed exactly on it.
                        elem(elemSchet, 0) = Coordinate2(0)
                        elem(elemSchet, 1) = Coordinate2(1)
                        elemSchet = elemSchet + 1
                    End If
                Catch ex As Exception
                    MsgBox("Ошибка расчёта координат точек!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                    GoTo KONEC
                End Try

                'перемещаем последнюю точку
                '=============================================================
                Try
                    ' ComboBox3 index 1 asks for the spacing to be adjusted until the last stepped
                    ' point meets the appended end point. When the last two points already
                    ' coincide within 0.01, the last one is set to the end of the end piece;
                    ' otherwise the spacing drops by 0.001 and all points of this pass are
                    ' recomputed from Povtor1.
                    If Me.ComboBox3.SelectedIndex = 1 Then
                        ' At this stage elemSchet is still a count, so elemSchet - 1 and elemSchet
                        ' - 2 are the last two entries.
                        Dim DPOST As Double = Math.Sqrt((elem(elemSchet - 1, 0) - elem(elemSchet - 2, 0)) * (elem(elemSchet - 1, 0) - elem(elemSchet - 2, 0)) + (elem(elemSchet - 1, 1) - elem(elemSchet - 2, 1)) * (elem(elemSchet - 1, 1) - elem(elemSchet - 2, 1)))
                        If DPOST < 0.01 Then
                            'если последняя совпадает с предпоследней, то перемещаем на конечную
                            elem(elemSchet - 1, 0) = masPOLY(konUchastok, 3)
                            elem(elemSchet - 1, 1) = masPOLY(konUchastok, 4)
                        Else
                            'иначе перезапускаем цикл
                            R_ras = R_ras - 0.001
                            GoTo Povtor1
                        End If
                    End If
                Catch ex As Exception
                End Try
                '==============================================================
                elemSchet = elemSchet - 1
                'Проверяем совпадение последней точки с предпоследней
                Try
                    ' From here elemSchet is the index of the last point, not the count, and the
                    ' loops below run up to it inclusive.
                    Dim Coordinate11(2) As Double
                    Coordinate11(0) = elem(elemSchet - 1, 0)
                    Coordinate11(1) = elem(elemSchet - 1, 1)

                    Dim Coordinate22(2) As Double
                    Coordinate22(0) = elem(elemSchet, 0)
                    Coordinate22(1) = elem(elemSchet, 1)

                    Dim DEL As Double = Math.Sqrt((Coordinate11(0) - Coordinate22(0)) ^ 2 + (Coordinate11(1) - Coordinate22(1)) ^ 2)
                    ' When the last two points are within 0.05, the pair collapses into one at the
                    ' end position, so no stub span under 0.05 is left at the end.
                    If DEL < 0.05 Then
                        elem(elemSchet - 1, 0) = elem(elemSchet, 0)
                        elem(elemSchet - 1, 1) = elem(elemSchet, 1)
                        elemSchet = elemSchet - 1
                    End If
                Catch ex As Exception
                End Try


                ' Hold the first and last point of the pass for the zoom at the end.
                ReDim POINT1(2) 'первая точка для вставки
                ReDim POINT2(2) 'последняя точка для вставки
                '-------------------------------------------------------------------------
                'ВСТАВКА БЛОКА
                '-------------------------------------------------------------------------
                Кабельное_освещение.ProgressBar1.Visible = True
                Кабельное_освещение.ProgressBar1.Minimum = 0
                Кабельное_освещение.ProgressBar1.Maximum = elemSchet
                Кабельное_освещение.ProgressBar1.Value = 0
                Кабельное_освещение.ProgressBar1.Step = 1
                Try
                    'Удаляем старые точки интервала
                    Dim NP, KP As Integer
                    NP = Me.ComboBox1.SelectedIndex
                    KP = Me.ComboBox2.SelectedIndex

                    Try
                        ' Deletes the blocks and rows of the whole range from the start row
                        ' through ComboBox2's row. Each removal shifts the rows up, so reading the
                        ' same start index each time walks through all KP - NP + 1 rows. A block
                        ' that cannot be found is skipped and its row is still removed.
                        For i = NP To KP
                            Dim cell_tag As Object
                            Try
                                cell_tag = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, Me.ComboBox1.SelectedIndex).Tag)
                                cell_tag.delete()
                            Catch ex As Exception
                            End Try
                            'ПРЯМОЕ УДАЛЕНИЕ
                            Кабельное_освещение.DataGridView2.Rows.RemoveAt(Me.ComboBox1.SelectedIndex)
                            b = b - 1
                        Next
                    Catch ex As Exception
                    End Try

                    '=============================================================
                    'ВЕРХ ВСТАВКА
                    '=============================================================

                    Dim BlockNameStr = "Блок_промежуточная точка"
                    ' New rows are inserted from the old start index downward, so they take the
                    ' place of the removed range in the same order as elem.
                    Dim NomTabl As Integer = Me.ComboBox1.SelectedIndex
                    ' mn runs over every point from 0 to elemSchet inclusive, giving one block,
                    ' one row and one progress step each.
                    For mn = 0 To elemSchet 'elemSchet - максимальный номер текущего элемента записи точек
                        Кабельное_освещение.ProgressBar1.PerformStep()
                        Dim CheckPointX(2) As Double 'координаты точки вставки 
                        Dim Attrib6 As Object
                        Dim AcadBlock6 As Object = Nothing 'блок в AutoCAD 
                        CheckPointX(0) = elem(mn, 0)
                        CheckPointX(1) = elem(mn, 1)
                        CheckPointX(2) = 0

                        Try
                            ' Tries the existing block definition first, then again after
                            ' InsertBlock1, then once more, then after loading the template
                            ' drawing from the Файлы folder; only when all of these fail does the
                            ' command stop.
                            AcadBlock6 = Кабельное_освещение.Activdoc.ModelSpace.InsertBlock(CheckPointX, "Промежуточная точка", 1, 1, 1, 0)
                        Catch uu1 As Exception
                            Try
                                Кабельное_освещение.InsertBlock1()
                                AcadBlock6 = Кабельное_освещение.Activdoc.ModelSpace.InsertBlock(CheckPointX, "Промежуточная точка", 1, 1, 1, 0)
                            Catch uu2 As Exception
                                Try
                                    AcadBlock6 = Кабельное_освещение.Activdoc.ModelSpace.InsertBlock(CheckPointX, "Промежуточная точка", 1, 1, 1, 0)
                                Catch uu3 As Exception
                                    Try
                                        Кабельное_освещение.InsertBlock(Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 0)
                                        AcadBlock6 = Кабельное_освещение.Activdoc.ModelSpace.InsertBlock(CheckPointX, "Промежуточная точка", 1, 1, 1, 0)
                                    Catch uu11 As Exception
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                                        GoTo KONEC
                                    End Try
                                End Try
                            End Try
                        End Try

                        'САМА ВСТАВКА БЛОКА 
                        AcadBlock6.layer = BlockNameStr
                        ' Attribute 1 receives the lamp type text here, and attribute 0 receives
                        ' the point number during renumbering.
                        Attrib6 = AcadBlock6.GetAttributes
                        Кабельное_освещение.IZM = 1
                        'вставка узла в таблицу
                        Try
                            ' An empty grid gets Add; a non-empty grid gets Insert at NomTabl.
                            If Кабельное_освещение.DataGridView2.Rows.Count = 0 Then
                                Кабельное_освещение.DataGridView2.Rows.Add()
                            Else
                                Кабельное_освещение.DataGridView2.Rows.Insert(NomTabl)
                            End If
                            ' Example: a pass from row 2 to row 5 with b at 10 removes 4 rows (b
                            ' becomes 6) and inserts 7 (b becomes 13), which is where the old row
                            ' 10 now sits.
                            b = b + 1
                            'Если лампа перед выравниванием была последней
                            If lastLampTag = 1 Then
                                Кабельное_освещение.DataGridView2.Item(0, NomTabl).Tag = 1 'задали последнюю 
                                'подкрашиваем тусклым
                                For j = 0 To Кабельное_освещение.DataGridView2.ColumnCount - 1
                                    Кабельное_освещение.DataGridView2.Item(j, NomTabl).Style.BackColor = Color.FromArgb(224, 224, 224)
                                Next
                                ' Reset after the first inserted row, so only that row inherits
                                ' the tag carried from the start row.
                                lastLampTag = 0
                            Else
                                ' Middle rows are cleared of any last mark; the final row is
                                ' decided further down.
                                If mn <> elemSchet Then
                                    Кабельное_освещение.DataGridView2.Item(0, NomTabl).Value = DBNull.Value
                                    Кабельное_освещение.DataGridView2.Item(0, NomTabl).Tag = 0
                                End If
                            End If
                            'присваиваем номер и ссылку на блок
                            Кабельное_освещение.DataGridView2.Item(1, NomTabl).Value = CStr(mn + 1)
                            Кабельное_освещение.DataGridView2.Item(1, NomTabl).Tag = AcadBlock6.Handle 'присвоение TAG

                            ' RowCount is used as a condition, so the lamp type is copied from row
                            ' NOMtab of DataGridView1 only when that grid has rows. Column 2's
                            ' value goes into the cell, column 3's value into the tooltip, and
                            ' column 2's tooltip into attribute 1 and the cell Tag.
                            If Кабельное_освещение.DataGridView1.RowCount Then
                                'присвоение типа фонаря из шаблона
                                Кабельное_освещение.DataGridView2.Item(2, NomTabl).Value = Кабельное_освещение.DataGridView1.Item(2, Кабельное_освещение.NOMtab).Value
                                Кабельное_освещение.DataGridView2.Item(2, NomTabl).ToolTipText = Кабельное_освещение.DataGridView1.Item(3, Кабельное_освещение.NOMtab).Value
                                'меняем тип фонаря в блоке 
                                Try
                                    Attrib6(1).Textstring = Кабельное_освещение.DataGridView1.Item(2, Кабельное_освещение.NOMtab).ToolTipText
                                    Кабельное_освещение.DataGridView2.Item(2, NomTabl).Tag = Кабельное_освещение.DataGridView1.Item(2, Кабельное_освещение.NOMtab).ToolTipText
                                Catch ex As Exception
                                End Try
                            End If
                            'Если после выравнивания лампа последняя
                            If mn = elemSchet Then
                                'Если лампа в условии выравнивания тоже последняя
                                If ww = 1 Then
                                    Кабельное_освещение.DataGridView2.Item(0, NomTabl).Tag = 1 'задали последнюю 

                                    'подкрашиваем тусклым
                                    For j = 0 To Кабельное_освещение.DataGridView2.ColumnCount - 1
                                        Кабельное_освещение.DataGridView2.Item(j, NomTabl).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    Next
                                    ww = 0
                                    ' The end row is tagged last and lastLampTag is set, so the next pass,
                                    ' which deletes and reinserts this same row as its first
                                    ' point, keeps the tag.
                                    lastLampTag = 1
                                Else 'Иначе просто не последняя
                                    Кабельное_освещение.DataGridView2.Item(0, NomTabl).Value = DBNull.Value
                                    Кабельное_освещение.DataGridView2.Item(0, NomTabl).Tag = 0
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        Кабельное_освещение.IZM = 0
                        NomTabl = NomTabl + 1

                    Next
                    '================================================================
                    'Массив координат угловых точек
                    POINT1(0) = elem(0, 0)
                    POINT1(1) = elem(0, 1)
                    POINT1(2) = 0

                    ' These are overwritten on each pass, so the zoom at the end shows only the
                    ' last pass.
                    POINT2(0) = elem(elemSchet, 0)
                    POINT2(1) = elem(elemSchet, 1)
                    POINT2(2) = 0
                Catch ex As Exception
                End Try
                'Перенумеровываем точки после вставки
                Try
                    ' Each number is prefix & counter & suffix. The counter grows by the step in
                    ' ToolStripTextBox5 and is restored to its start value afterwards. Example: prefix "Т", start
                    ' 1, step 2 gives Т1, Т3, Т5. Attribute 0 of each block gets the same text,
                    ' and an error on any row stops numbering the rows after it.
                    Dim startNom As String = Кабельное_освещение.ToolStripTextBox3.Text
                    ' The whole grid is renumbered, not only the new rows, because the inserted
                    ' rows shift every later number.
                    For i As Integer = 0 To Кабельное_освещение.DataGridView2.RowCount - 1
                        Кабельное_освещение.DataGridView2.Item(1, i).Value = CStr(Кабельное_освещение.ToolStripTextBox2.Text & Кабельное_освещение.ToolStripTextBox3.Text & Кабельное_освещение.ToolStripTextBox4.Text)

                        ' The column-1 Tag holds the block handle, which is used to find the block
                        ' and write the number into its attribute 0.
                        Dim cell_tagSTOLB As Object = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, i).Tag)
                        Dim AttribSTOLB As Object = cell_tagSTOLB.GetAttributes
                        AttribSTOLB(0).Textstring = Кабельное_освещение.DataGridView2.Item(1, i).Value 'номер точки
                        cell_tagSTOLB.Update()

                        'значение новое для точки на грид
                        Кабельное_освещение.ToolStripTextBox3.Text = CInt(Кабельное_освещение.ToolStripTextBox3.Text) + CInt(Кабельное_освещение.ToolStripTextBox5.Text)
                    Next
                    Кабельное_освещение.ToolStripTextBox3.Text = startNom
                Catch ex As Exception
                End Try
                'Обновляем выбор точек после вставки
                Try
                    ' Both combo boxes are refilled from the new numbers in column 1.
                    Dim stCB1, stCB2 As String
                    stCB1 = Me.ComboBox1.Text
                    stCB2 = Me.ComboBox2.Text
                    Me.ComboBox1.Items.Clear()
                    Me.ComboBox2.Items.Clear()
                    For i As Integer = 0 To Кабельное_освещение.DataGridView2.RowCount - 1
                        Me.ComboBox1.Items.Add(Кабельное_освещение.DataGridView2.Item(1, i).Value)
                        Me.ComboBox2.Items.Add(Кабельное_освещение.DataGridView2.Item(1, i).Value)
                    Next
                    ' The start is reselected by its old text when that number still exists;
                    ' otherwise row 0 is chosen.
                    If Me.ComboBox1.Items.Contains(stCB1) Then
                        Me.ComboBox1.Text = stCB1
                    Else
                        Me.ComboBox1.SelectedIndex = 0
                    End If
                    ' ComboBox2 moves to the last row inserted in this pass, elemSchet rows after
                    ' the start.
                    Me.ComboBox2.SelectedIndex = Me.ComboBox1.SelectedIndex + elemSchet
                Catch ex As Exception
                End Try


                'Циклический повтор
                If Me.ComboBox2.SelectedIndex = b Then Exit Do
                ' The next pass starts at the row just inserted for this pass's end, so that row
                ' is deleted and inserted again as the next pass's first point, and the pass runs
                ' to b; the loop stops once a pass reaches b itself.
                Me.ComboBox1.SelectedIndex = Me.ComboBox2.SelectedIndex
                Me.ComboBox2.SelectedIndex = b
            Loop
            'ОБНОВЛЕНИЕ ПОКАЗАТЕЛЕЙ
            '=============================================================
            Try
                ' Span labels are rebuilt only when some already exist. Every stored label is
                ' deleted first, then one label per pair of neighbouring rows is placed at their
                ' midpoint, showing the distance formatted with ToolStripComboBox4's text.
                If Кабельное_освещение.masRAZMkol <> 0 Then
                    For ZAZ1 As Integer = 0 To Кабельное_освещение.masRAZMkol - 1
                        Dim RAZMER1 As Object
                        Try
                            RAZMER1 = Кабельное_освещение.masRAZM(ZAZ1)
                            RAZMER1.Delete()
                        Catch ex11 As Exception
                        End Try
                    Next
                    Кабельное_освещение.masRAZMkol = 0

                    ' Stops at RowCount - 2 because each label spans row PER_RAZM and the row
                    ' after it.
                    For PER_RAZM = 0 To Кабельное_освещение.DataGridView2.RowCount - 2
                        Try
                            Dim cell_tag1RAZM, cell_tag2RAZM As Object
                            cell_tag1RAZM = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, PER_RAZM).Tag)
                            cell_tag2RAZM = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, PER_RAZM + 1).Tag)
                            'Выбираем координаты
                            CoordinatePostIZnach = cell_tag1RAZM.InsertionPoint 'координаты точки основания
                            CoordinatePostKON = cell_tag2RAZM.InsertionPoint 'координаты точки основания

                            'Средняя точка для показателей
                            Dim CheckPointX(2) As Double 'координаты точки вставки 
                            ' Midpoint of the two insertion points. Example: (0,0) and (30,40)
                            ' give (15,20) and a label of 50.
                            CheckPointX(0) = (CoordinatePostKON(0) - CoordinatePostIZnach(0)) / 2 + CoordinatePostIZnach(0)
                            CheckPointX(1) = (CoordinatePostKON(1) - CoordinatePostIZnach(1)) / 2 + CoordinatePostIZnach(1)
                            CheckPointX(2) = 0


                            Dim LRAZ As Double = Math.Sqrt(((Math.Abs(CoordinatePostIZnach(0) - CoordinatePostKON(0)))) * (Math.Abs(CoordinatePostIZnach(0) - CoordinatePostKON(0))) + ((Math.Abs(CoordinatePostIZnach(1) - CoordinatePostKON(1)))) * ((Math.Abs(CoordinatePostIZnach(1) - CoordinatePostKON(1)))))
                            Try
                                ' Each new label is stored in masRAZM, with masRAZMkol counting
                                ' them, and these are the labels the next rebuild deletes.
                                Dim AcadMTextSLV6 As Object = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(LRAZ, Кабельное_освещение.ToolStripComboBox4.Text), CheckPointX, 4)
                                AcadMTextSLV6.HorizontalAlignment = 1
                                AcadMTextSLV6.VerticalAlignment = 2
                                Dim CheckPointYY(2) As Double
                                ' Move takes a from-point and a to-point, so the text is shifted
                                ' by the vector from the origin to CheckPointX.
                                AcadMTextSLV6.Move(CheckPointYY, CheckPointX)
                                AcadMTextSLV6.color = 6
                                AcadMTextSLV6.Update()
                                'запись параметров
                                Кабельное_освещение.masRAZM(Кабельное_освещение.masRAZMkol) = AcadMTextSLV6
                                Кабельное_освещение.masRAZMkol += 1
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Catch ex As Exception
            End Try

            'Обновляем чертёж и показываем интервал
            Try
                Кабельное_освещение.AcadApp.Update()
                Кабельное_освещение.Activdoc.Application.ZoomWindow(POINT1, POINT2)
            Catch ex As Exception
            End Try
            'НЕВЫДЕЛЕНИЕ СТРОКИ ПРИ ВЫПОЛНЕНИИ КОМАНДЫ !!!
            Кабельное_освещение.DataGridView2.CurrentCell = Nothing

            'Сообщение об успешном выполнении
            Try
                ' Reached only when the passes finished without jumping to KONEC.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                    .Height = rng.Next(100, 100)
                }

                toast.Show()
            Catch ex1 As Exception
            End Try

        Catch ex As Exception
        End Try
' Every exit path ends here, including cancel and swallowed errors, so the progress bar is hidden
' and reset.
KONEC:
        Кабельное_освещение.ProgressBar1.Visible = False
        Кабельное_освещение.ProgressBar1.Value = 0
    End Sub

End Class
