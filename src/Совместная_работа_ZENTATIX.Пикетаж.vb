' Places picket marks (Пикет blocks) and chainage labels (Пикетаж blocks) in the active AutoCAD
' drawing along the lines checked in two list boxes. The click handler checks AutoCAD and the
' user's choices, shows the Пикет dialog, then gathers line segments into DataGridView1 from
' DataGridView2, DataGridView22 and DataGridView10. In DataGridView1, columns 11 and 12 hold the
' start and end as "x; y" and column 13 holds the length. After SORTIROVCAKOORD, it walks those
' rows in order, carrying a running chainage that starts from NACH, and inserts or reuses blocks
' along the way. It then zooms to the bounding box of the points it read, and every exit, aborts
' included, passes label 1068, which hides and resets the progress bar.
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Imports System.Data.DataTable
Imports System.Globalization.CultureInfo
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices


Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the toolbar button that starts placement. Failed validation, a declined confirmation
    ''' or an unreachable block template jump to label 1068, which skips the success message and the
    ''' final zoom. Many steps sit in empty Catch blocks, so a failing step is skipped silently and
    ''' the run continues with whatever state that step left.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' The AutoCAD availability and busy checks run only when progIDstr names AutoCAD; for any
        ' other value they are skipped.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' A failure to obtain the application object through its program id is reported as
                ' AutoCAD not running, and the run aborts.
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1068
            End Try
            Try
                ' A non-quiescent AutoCAD aborts the run, for example when a command is in
                ' progress; an exception from the state query itself is ignored and the run
                ' continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1068
                End If
            Catch es As Exception
            End Try
        End If


        ' These counts of checked items decide which of the two collection parts below run, and
        ' whether per-line tables are cleared between lines.
        Dim Skol_Linii As Integer = 0
        Dim Skol_LiniiPAM As Integer = 0
        Try


            For i = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(i) = True Then Skol_Linii = Skol_Linii + 1
            Next
            For i = 0 To CheckedListBox2.Items.Count - 1
                If CheckedListBox2.GetItemChecked(i) = True Then Skol_LiniiPAM = Skol_LiniiPAM + 1
            Next

            ' The run aborts only when both counts are zero; one list may be empty as long as the
            ' other has a checked item.
            If Skol_Linii = 0 And Skol_LiniiPAM = 0 Then
                MsgBox("Не выбраны линии!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1068
            End If
        Catch es As Exception
        End Try


        Try
            ' Activdoc must still be open, because the ModelSpace, Utility and selection-set calls
            ' below all go through it.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & ActName & " - ЗАКРЫТ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 1068
        End Try


        ' When a point-range mode is chosen (RadioButton2 for the first list, RadioButton20 for
        ' the second), both number boxes of that mode must be filled.
        If RadioButton2.Checked = True And (TextBox49.Text = "" Or TextBox50.Text = "") Then MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1068

        If RadioButton20.Checked = True And (TextBox7.Text = "" Or TextBox8.Text = "") Then MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1068


        Dim sObj, vr As String
        vr = "Вы уверены, что хотите расставить пикетаж по оси ZENTATIX???"
        Dim Style As MsgBoxStyle, Response As MsgBoxResult
        Style = vbYesNoCancel
        sObj = "Сообщение"
        ' Only Yes continues, and every other answer exits.
        Response = MsgBox(vr, Style + MsgBoxStyle.Question + TopMostMsg, sObj)
        If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then GoTo 1068


        Dim NapPad As String = ""
        Dim y(2), z(2) As Double
        ' This bounding box of the points read below is seeded far outside normal coordinates, so
        ' the first point replaces each bound; it drives the final zoom.
        Dim xmax As Double = -100000000
        Dim xmin As Double = 1000000000
        Dim ymax As Double = -100000000
        Dim ymin As Double = 1000000000
        Dim Dlina(50000) As Double
        Dim massLines = Nothing
        Dim pCur As Integer = 0

        '----------------------------------

        DataGridView1.RowCount = 0

        Try
            ' The dialog's return value is not examined. Instead, MOZHNO, PICKET, PICKETAZH and
            ' PICKETL are checked after the dialog closes, and any exception here is swallowed, so
            ' the run goes on with the current values.
            Dim form_Piket As New Пикет
            If form_Piket.ShowDialog() = Windows.Forms.DialogResult.OK Then


            End If

            ' When MOZHNO is "0", the run aborts without a message.
            If MOZHNO = "0" Then GoTo 1068
            ' When both PICKET and PICKETAZH are "0", nothing would be placed, so the run stops.
            If PICKET = "0" And PICKETAZH = "0" Then MsgBox("Выберите расстановку пикета или пикетажа!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1068
            ' PICKETL is used as a divisor and as the step between pickets below, so an empty or
            ' zero value is rejected.
            If PICKETL = "" Or PICKETL = "0" Then MsgBox("Выберите расстояние между пикетами!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1068

        Catch ex As Exception
        End Try


        ' NACHH is the running chainage: it starts at NACH and grows by each row's length as
        ' DataGridView1 is walked.
        Dim NACHH As Double = NACH
        ' TEKST1 is the number of the last whole picket at or before the start, and NAPPERV is the
        ' chainage of the next picket to place. For example, NACH = 250 with PICKETL = 100 gives
        ' TEKST1 = 2 and NAPPERV = 300. NACH = 300 gives TEKST1 = 3 and NAPPERV = 400, because the
        ' picket at 300 is handled as the start picket.
        Dim TEKST1 As Integer = Int(NACHH / PICKETL)

        Dim NAPPERV As Double = PICKETL + (TEKST1 * PICKETL)

        '-------------------------
        '     1 часть - ЛИНИИ

        If Skol_Linii >= 1 Then
            ' When s1 = 1, rows are filtered by point number. s2 and s3 are the encoded lower and
            ' upper bounds, and s3 defaults to 100000000 when its box is empty.
            Dim s1, s2 As Integer
            s1 = 0
            s2 = 0
            Dim s3 As Integer = 0

            Try
                If RadioButton2.Checked = True Then
                    s1 = 1
                    Dim inputstring As String = ""
                    If TextBox49.Text = "" Then
                        s2 = 0
                    Else
                        inputstring = TextBox49.Text
                        ' Each match found in the text (runs of digits) becomes one element. One
                        ' number n encodes as n * 10000, and two numbers a and b encode as a *
                        ' 10000 + b, so "12 345" gives 120345; the result is stored in an Integer.
                        Dim ResultN() As String = (From M As Match In Regex.Matches(inputstring, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                        If ResultN.Length = 1 Then s2 = CDbl(ResultN(0)) * 10000
                        If ResultN.Length = 2 Then s2 = CDbl(ResultN(0)) * 10000 + ResultN(1)
                    End If

                    If TextBox50.Text = "" Then
                        s3 = 100000000
                    Else
                        inputstring = TextBox50.Text
                        Dim ResultN() As String = (From M As Match In Regex.Matches(inputstring, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                        If ResultN.Length = 1 Then s3 = CDbl(ResultN(0)) * 10000
                        If ResultN.Length = 2 Then s3 = CDbl(ResultN(0)) * 10000 + ResultN(1)
                    End If

                    ' A lower bound above the upper bound aborts the run.
                    If s2 > s3 Then
                        MsgBox("Номер 1-ой точки д.б. больше 2-ой!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 1068
                    End If
                End If
            Catch es As Exception
            End Try


            ' ISMON becomes 1 once any checked line has yielded rows; it only controls filling the
            ' progress bar at the end.
            Dim ISMON As Integer = 0
            Try
                For i = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) = True Then
                      Try

                        Dim Slojnost As String = ""
                        Dim CAp As Integer = 0

                        Try
                            ' OKOF = 0 means MASSIVtab has not been called yet for the current
                            ' line, and after the call the flag is 1. When the flag is already 1,
                            ' the existing DataGridView2 rows are reused and only the progress bar
                            ' is reset. An exception from MASSIVtab leaves OKOF at 0.
                            If OKOF = 0 Then
                                Try
                                    MASSIVtab(CheckedListBox1.Items(i))
                                    OKOF = 1
                                Catch ex As Exception
                                End Try
                            Else
                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Value = 0
                                ToolStripProgressBar1.Step = 1
                                ToolStripProgressBar1.Visible = True
                                ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                            End If
                        Catch es As Exception
                        End Try


                        ' A nonzero row count converts to True here.
                        If DataGridView2.RowCount Then

                            For ik = 0 To DataGridView2.RowCount - 1

                                ToolStripProgressBar1.PerformStep()

                                Dim OK1 As Integer = 0
                                ' With the range filter on, rows whose column 2 is "-//-" are
                                ' skipped, and a row is kept only when its column 3 value lies in
                                ' the half-open range s2 <= value < s3. Without the filter, every
                                ' row is kept.
                                If s1 = 1 Then
                                    If DataGridView2.Item(2, ik).Value <> "-//-" Then
                                        If s2 <= DataGridView2.Item(3, ik).Value And s3 > DataGridView2.Item(3, ik).Value Then OK1 = 1
                                    End If
                                Else
                                    OK1 = 1
                                End If

                                If OK1 = 1 Then

                                    Dim Massk1
                                    Massk1 = Nothing
                                    ' Column 12 holds the start point as a coordinate array; for
                                    ' DataGridView2 rows, only this start point widens the
                                    ' bounding box.
                                    Massk1 = DataGridView2.Item(12, ik).Value
                                    If Massk1(0) > xmax Then xmax = Massk1(0)
                                    If Massk1(0) < xmin Then xmin = Massk1(0)
                                    If Massk1(1) > ymax Then ymax = Massk1(1)
                                    If Massk1(1) < ymin Then ymin = Massk1(1)

                                    ' A row whose column 8 is "0" still counts as found and widens
                                    ' the box, but adds no segment. Any other row adds a
                                    ' DataGridView1 row with both ends as "x; y" to four decimals,
                                    ' and a length taken from column 9, or from column 8 when
                                    ' column 9 is empty.
                                    If DataGridView2.Item(8, ik).Value <> "0" Then
                                        DataGridView1.Rows.Add()
                                        Dim FromM(2), ToM(2) As Double
                                        FromM = DataGridView2.Item(12, ik).Value
                                        ToM = DataGridView2.Item(13, ik).Value
                                        DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(FromM(0), "0.0000") & "; " & Format(FromM(1), "0.0000")
                                        DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = Format(ToM(0), "0.0000") & "; " & Format(ToM(1), "0.0000")

                                        If DataGridView2.Item(9, ik).Value <> "" And DataGridView2.Item(9, ik).Value <> Nothing Then
                                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DataGridView2.Item(9, ik).Value
                                        Else
                                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DataGridView2.Item(8, ik).Value
                                        End If

                                    End If

                                    ' CAp marks that at least one row of this line passed the
                                    ' filter, even if that row added no segment.
                                    CAp = 1
                                End If

                            Next

                        End If

                        ' ==============================================================
                        If DataGridView22.RowCount <> 0 And RadioButton1.Checked = True Then

                            ' DataGridView22 rows are used only when RadioButton1 is checked, and
                            ' no point-range filter applies to them. Column 0 holds an entity
                            ' handle resolved through HandleToObject, and both ends from columns
                            ' 12 and 13 widen the bounding box.
                            For ik = 0 To DataGridView22.RowCount - 1

                                ToolStripProgressBar1.PerformStep()

                                Dim OK1 As Integer = 1

                                If OK1 = 1 Then
                                    Dim objr = Activdoc.HandleToObject(DataGridView22.Item(0, ik).Value)
                                    Dim FromM(2), ToM(2) As Double
                                    FromM = DataGridView22.Item(12, ik).Value
                                    ToM = DataGridView22.Item(13, ik).Value

                                    If FromM(0) > xmax Then xmax = FromM(0)
                                    If FromM(0) < xmin Then xmin = FromM(0)
                                    If FromM(1) > ymax Then ymax = FromM(1)
                                    If FromM(1) < ymin Then ymin = FromM(1)
                                    If ToM(0) > xmax Then xmax = ToM(0)
                                    If ToM(0) < xmin Then xmin = ToM(0)
                                    If ToM(1) > ymax Then ymax = ToM(1)
                                    If ToM(1) < ymin Then ymin = ToM(1)


                                    ' A lightweight polyline stores x, y pairs, so each pair of
                                    ' consecutive vertices from Coordinate becomes one segment.
                                    ' For example, four vertices give 8 values, so ii runs from 0
                                    ' to 2 and three segments are added.
                                    If objr.ObjectName = "AcDbPolyline" Then
                                        For ii = 0 To objr.Coordinates.Length / 2 - 2
                                            DataGridView1.Rows.Add()
                                            FromM = objr.Coordinate(ii)
                                            ToM = objr.Coordinate(ii + 1)

                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(FromM(0), "0.0000") & "; " & Format(FromM(1), "0.0000")
                                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = Format(ToM(0), "0.0000") & "; " & Format(ToM(1), "0.0000")
                                            ' The length is the planar distance between the two
                                            ' vertices, stored as text in the current culture's
                                            ' format.
                                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = CStr(Math.Sqrt((FromM(0) - ToM(0)) * (FromM(0) - ToM(0)) + (FromM(1) - ToM(1)) * (FromM(1) - ToM(1))))
                                        Next
                                    Else
                                        ' Any other object is read as flat x, y, z triples, and
                                        ' each step of 3 pairs one vertex with the next. For
                                        ' example, 12 values (four vertices) give posledIndeks = 6
                                        ' and gh = 0, 3, 6, which makes three segments; Z is
                                        ' ignored in the length.
                                        Dim PLINECOORD As Double() = objr.Coordinates
                                        ReDim FromM(2), ToM(2)

                                        Dim kol_koord As Double = objr.Coordinates.Length
                                        Dim gh As Double = 0
                                        Dim posledIndeks As Double = kol_koord - 6
                                        For gh = 0 To posledIndeks Step 3
                                            DataGridView1.Rows.Add()
                                            FromM(0) = PLINECOORD(gh)
                                            FromM(1) = PLINECOORD(gh + 1)
                                            ToM(0) = PLINECOORD(gh + 3)
                                            ToM(1) = PLINECOORD(gh + 4)

                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(FromM(0), "0.0000") & "; " & Format(FromM(1), "0.0000")
                                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = Format(ToM(0), "0.0000") & "; " & Format(ToM(1), "0.0000")
                                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = CStr(Math.Sqrt((FromM(0) - ToM(0)) * (FromM(0) - ToM(0)) + (FromM(1) - ToM(1)) * (FromM(1) - ToM(1))))
                                        Next

                                    End If

                                    CAp = 1
                                End If

                            Next

                        End If


                        ' A checked line that produced no matching rows is reported, but the run
                        ' does not stop.
                        If CAp = 0 Then
                            MsgBox("НЕ обнаружена линия: " + CheckedListBox1.Items(i), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            ISMON = 1
                        End If

                      Catch ex As Exception
                        ' An error while handling one line is reported, and the loop moves on to
                        ' the next line.
                        MsgBox("Ошибка при обработке линии: " + CheckedListBox1.Items(i), MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                      End Try
                    End If

                    ' This runs for every list item, checked or not. With more than one checked
                    ' line, DataGridView2 is emptied and OKOF is reset so each line loads its own
                    ' rows; with a single checked line, the loaded table stays for the next run.
                    If Skol_Linii > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If

                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next

            Catch es As Exception
            End Try

            If ISMON = 1 Then ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
        End If


        If Skol_LiniiPAM >= 1 Then
            ' The second list follows the same pattern against DataGridView10, loaded by
            ' MASSIVPAM0 under the OKOF0 flag, but with its own point-number encoding.
            Dim s1, s2 As Integer
            s1 = 0
            s2 = 0
            Dim s3 As Integer = 0

            Try
                If RadioButton20.Checked = True Then
                    s1 = 1
                    Dim inputstring As String = ""
                    If TextBox7.Text = "" Then
                        s2 = 0
                    Else
                        inputstring = TextBox7.Text
                        ' Up to three numbers are used here. One number n gives n * 100000, two
                        ' give a * 100000 + b, and three give a * 100000 + b * 1000 + c, so "1 2
                        ' 3" encodes as 102003. Unlike the first list, the two bounds are not
                        ' compared.
                        Dim ResultN() As String = (From M As Match In Regex.Matches(inputstring, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                        If ResultN.Length = 1 Then s2 = CDbl(ResultN(0)) * 100000
                        If ResultN.Length = 2 Then s2 = CDbl(ResultN(0)) * 100000 + ResultN(1)
                        If ResultN.Length = 3 Then s2 = CDbl(ResultN(0)) * 100000 + CDbl(ResultN(1)) * 1000 + CDbl(ResultN(2))
                    End If

                    If TextBox8.Text = "" Then
                        s3 = 100000000
                    Else
                        inputstring = TextBox8.Text
                        Dim ResultN() As String = (From M As Match In Regex.Matches(inputstring, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                        If ResultN.Length = 1 Then s3 = CDbl(ResultN(0)) * 100000
                        If ResultN.Length = 2 Then s3 = CDbl(ResultN(0)) * 100000 + ResultN(1)
                        If ResultN.Length = 3 Then s3 = CDbl(ResultN(0)) * 100000 + CDbl(ResultN(1)) * 1000 + CDbl(ResultN(2))
                    End If
                End If

            Catch es As Exception
            End Try

            Dim ISMON As Integer = 0

            Try
                For i = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(i) = True Then
                        Dim NAP As Integer = 0
                        Dim Slojnost As String = ""
                        Dim cAp As Integer = 0
                        Dim NAPe As String = ""

                        Try
                            If OKOF0 = 0 Then
                                MASSIVPAM0(CheckedListBox2.Items(i))
                                OKOF0 = 1
                            Else
                                ToolStripProgressBar1.Visible = True
                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                                ' Here Value starts at 1 rather than 0.
                                ToolStripProgressBar1.Value = 1
                                ToolStripProgressBar1.Step = 1
                            End If
                        Catch es As Exception
                        End Try


                        If DataGridView10.RowCount <> 0 Then

                            For ik = 0 To DataGridView10.RowCount - 1

                                ToolStripProgressBar1.PerformStep()

                                Dim OK1 As Integer = 0
                                If s1 = 1 Then
                                    If DataGridView10.Item(3, ik).Value <> "-//-" Then
                                        ' When filtering, rows whose column 3 is "-//-" are
                                        ' skipped, and column 38 must lie between s2 and s3,
                                        ' inclusive at both ends.
                                        If s2 <= DataGridView10.Item(38, ik).Value And s3 >= DataGridView10.Item(38, ik).Value Then OK1 = 1
                                    End If
                                Else
                                    OK1 = 1
                                End If

                                If OK1 = 1 Then

                                    ' Only rows whose column 7 is "Магистральная линия" are used;
                                    ' their column 11 start point widens the bounding box, and
                                    ' they count as found.
                                    If DataGridView10.Item(7, ik).Value = "Магистральная линия" Then

                                        Dim Massk1
                                        Massk1 = Nothing
                                        Massk1 = DataGridView10.Item(11, ik).Value
                                        If Massk1(0) > xmax Then xmax = Massk1(0)
                                        If Massk1(0) < xmin Then xmin = Massk1(0)
                                        If Massk1(1) > ymax Then ymax = Massk1(1)
                                        If Massk1(1) < ymin Then ymin = Massk1(1)

                                        ' Rows of kind "2. Только опора" or "8. Дополнительно"
                                        ' count as found but produce no segment; any other row
                                        ' adds a segment with its length taken from column 16.
                                        If DataGridView10.Item(6, ik).Value <> "2. Только опора" And DataGridView10.Item(6, ik).Value <> "8. Дополнительно" Then

                                            DataGridView1.Rows.Add()
                                            Dim FromM(2), ToM(2) As Double
                                            FromM = DataGridView10.Item(11, ik).Value
                                            ToM = DataGridView10.Item(12, ik).Value
                                            DataGridView1.Item(11, DataGridView1.RowCount - 1).Value = Format(FromM(0), "0.0000") & "; " & Format(FromM(1), "0.0000")
                                            DataGridView1.Item(12, DataGridView1.RowCount - 1).Value = Format(ToM(0), "0.0000") & "; " & Format(ToM(1), "0.0000")
                                            DataGridView1.Item(13, DataGridView1.RowCount - 1).Value = DataGridView10.Item(16, ik).Value

                                        End If

                                        cAp = 1
                                    End If

                                End If

                            Next


                        End If


                        If cAp = 0 Then
                            MsgBox("НЕ обнаружена линия: " + CheckedListBox2.Items(i), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            ISMON = 1
                        End If

                        ' Unlike the first list, this reset happens only for checked items. With
                        ' several checked lines, DataGridView10 is cleared and OKOF0 is reset so
                        ' each line reloads its rows.
                        If Skol_LiniiPAM > 1 Then
                            DataGridView10.RowCount = 0
                            OKOF0 = 0
                        End If

                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                    End If
                Next

                If ISMON = 1 Then ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

            Catch es As Exception
            End Try

        End If


        Try
            ' SORTIROVCAKOORD runs on the collected rows before the walk. The walk treats
            ' DataGridView1 row order as the order along the route, so each row's chainage
            ' continues from the previous row's end.
            SORTIROVCAKOORD()
            Dim Dlin2 As Double = 0
            ' For each row, the walk places an optional chainage label at the row's start, then
            ' adds the row length to NACHH, then places the pickets that fall inside the row. For
            ' the last row, it also places a label at the row's end.
            For ik = 0 To DataGridView1.RowCount - 1
                Dim koord3(2) As Double
                ' The label at a row's start shows NACHH before this row's length is added.
                If PICKETAZH = "1" Then
                    ' Columns 11 and 12 are split on ';', and CDbl parses each part using the
                    ' current culture.
                    Dim ArrayY As String() = DataGridView1.Item(11, ik).Value.ToString.Split(New Char() {";"c})
                    y(0) = CDbl(ArrayY(0))
                    y(1) = CDbl(ArrayY(1))

                    Dim ArrayZ As String() = DataGridView1.Item(12, ik).Value.ToString.Split(New Char() {";"c})
                    koord3(0) = y(0)
                    koord3(1) = y(1)

                    Dim LEl, Ypercent As Double
                    LEl = 0
                    Ypercent = 0

                    Dim outputObj = Nothing
                    Dim LElo As Integer = 0
                    Try
                        Dim point1(2), point2(2) As Double
                        Dim Selectset = Activdoc.SelectionSets

                        ' A selection set with this fixed name is deleted if it already exists,
                        ' because adding a set under a name already in the drawing raises an
                        ' error.
                        Dim ss As Object
                        For Each ss In Selectset
                            If ss.Name = "Brirolio74" Then
                                ss.Delete()
                                Exit For
                            End If
                        Next
                        ' The filter keeps block inserts (DXF code 0) named Пикетаж, or with
                        ' anonymous names (`*U*, where the backquote escapes the asterisk),
                        ' because dynamic block references with changed properties get anonymous
                        ' names. The EffectiveName check below then picks out the real Пикетаж
                        ' references.
                        Dim FilterType(1) As Short
                        Dim FilterData(1) As Object
                        FilterType(0) = 0
                        FilterData(0) = "insert"
                        FilterType(1) = 2
                        FilterData(1) = "Пикетаж,`*U*"
                        ss = Activdoc.SelectionSets.Add("Brirolio74")

                        ' y and z are reused as the corners of a 3 by 3 box around the point. That
                        ' is why the picket part below parses them again from the row.
                        y(0) = koord3(0) - 1.5
                        y(1) = koord3(1) - 1.5
                        y(2) = 0
                        z(0) = koord3(0) + 1.5
                        z(1) = koord3(1) + 1.5
                        z(2) = 0



                        Try

                            ' The view is first zoomed to a 20 by 20 window around the point,
                            ' because crossing selection finds only objects on screen; a zoom
                            ' failure is ignored.
                            point1(0) = koord3(0) - 10
                            point1(1) = koord3(1) - 10
                            point1(2) = 0

                            point2(0) = koord3(0) + 10
                            point2(1) = koord3(1) + 10
                            point2(2) = 0

                            Activdoc.Application.ZoomWindow(point1, point2)

                        Catch es As Exception
                        End Try

                        ' Mode 1 selects by crossing between the two corners.
                        ss.Select(1, y, z, FilterType, FilterData)

                        For Each obj In ss
                            If obj.ObjectName = "AcDbBlockReference" Then
                                If obj.EffectiveName = "Пикетаж" Then

                                    Dim PP = obj.Insertionpoint

                                    ' A found reference is relabelled in place, so repeated runs
                                    ' do not stack duplicate labels.
                                    If Math.Abs(PP(0) - koord3(0)) < 1.5 And Math.Abs(PP(1) - koord3(1)) < 1.5 Then
                                        outputObj = obj
                                        LElo = 1
                                    End If

                                End If
                            End If
                        Next

                    Catch es As Exception
                    End Try

                    ' With no reusable label, a new Пикетаж block is inserted. On failure,
                    ' InsertBlock1 is called and the insert is retried, then retried once more,
                    ' and only the third failure aborts the run.
                    If LElo = 0 Then

                        Try
                            outputObj = Activdoc.ModelSpace.InsertBlock(koord3, "Пикетаж", 1, 1, 1, 0)
                        Catch es As Exception

                            Try
                                InsertBlock1()
                                outputObj = Activdoc.ModelSpace.InsertBlock(koord3, "Пикетаж", 1, 1, 1, 0)
                            Catch
                                Try
                                    outputObj = Activdoc.ModelSpace.InsertBlock(koord3, "Пикетаж", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo 1068
                                End Try
                            End Try

                        End Try

                    End If

                    Try
                        ' Layer, attributes and dynamic properties are set inside one Try. A
                        ' failure, such as a block without the expected attribute or property 4,
                        ' leaves the label partly set without stopping the run.
                        outputObj.layer = "Кабель_Пикетаж"
                        Dim objAtt = outputObj.GetAttributes
                        Dim objBP = outputObj.GetDynamicBlockProperties

                        ' The label shows whole pickets plus the remainder. For example, NACHH =
                        ' 250 with PICKETL = 100 gives LEl = 2 and Ypercent = 50, so the text is
                        ' TEKST & "2+50".
                        LEl = Int(NACHH / PICKETL)
                        Ypercent = NACHH - (LEl * PICKETL)

                        ' A remainder that rounds up to PICKETL in two-digit format rolls over.
                        ' For example, NACHH = 199.7 gives LEl = 1 and Ypercent = 99.7, which
                        ' formats as "100", so the label becomes "2+00" instead of "1+100".
                        If CDbl(Format(Ypercent, "00")) = PICKETL Then
                            LEl = LEl + 1
                            Ypercent = 0
                        End If

                        ' When dynamic property 4 is 1, it is set to 0 while the text is written
                        ' and then set back to 1; otherwise the text is written directly.
                        If objBP(4).value = CShort(1) Then
                            objBP(4).value = CShort(0)
                            objAtt(0).Textstring = TEKST & LEl & "+" & Format(Ypercent, "00")
                            objBP(4).value = CShort(1)
                        Else
                            objAtt(0).Textstring = TEKST & LEl & "+" & Format(Ypercent, "00")
                        End If

                    Catch ex As Exception
                    End Try

                End If

                Try
                    ' The length text has '.' replaced by ',' before it is added as a number,
                    ' which matches a culture that uses a comma decimal separator. Dlin2 keeps
                    ' this row's length for the interpolation below; if parsing fails, both NACHH
                    ' and Dlin2 keep their previous values.
                    NACHH = NACHH + DataGridView1.Item(13, ik).Value.ToString.Replace(".", ",")
                    Dlin2 = DataGridView1.Item(13, ik).Value.ToString.Replace(".", ",")
                Catch es As Exception
                End Try

                ' Picket marks are placed along the row, from its start point y to its end point
                ' z.
                If PICKET = "1" Then
                    Dim ArrayYY As String() = DataGridView1.Item(11, ik).Value.ToString.Split(New Char() {";"c})
                    y(0) = CDbl(ArrayYY(0))
                    y(1) = CDbl(ArrayYY(1))

                    Dim ArrayZZ As String() = DataGridView1.Item(12, ik).Value.ToString.Split(New Char() {";"c})
                    z(0) = CDbl(ArrayZZ(0))
                    z(1) = CDbl(ArrayZZ(1))

                    ' AngleFromXAxis(z, y) gives the direction from the end point back toward the
                    ' start. Each Пикет block's property 1 is set to that angle minus π/2, which
                    ' turns the mark across the line.
                    Dim rot As Double = Activdoc.Utility.AngleFromXAxis(z, y)
                    Dim koord33(2) As Double

                    Try
                        ' A picket at the very start is inserted only on the first row, and only
                        ' when NACH is an exact multiple of PICKETL. Its number is TEKST1, so NACH
                        ' = 300 with spacing 100 labels it 3.
                        If ik = 0 And NACH = Int(NACH / PICKETL) * PICKETL Then
                            Dim startPiket = Nothing
                            Try
                                startPiket = Activdoc.ModelSpace.InsertBlock(y, "Пикет", 1, 1, 1, 0)
                            Catch es As Exception

                                Try
                                    InsertBlock1()

                                    startPiket = Activdoc.ModelSpace.InsertBlock(y, "Пикет", 1, 1, 1, 0)
                                Catch

                                    Try

                                        startPiket = Activdoc.ModelSpace.InsertBlock(y, "Пикет", 1, 1, 1, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo 1068
                                    End Try

                                End Try


                            End Try

                            Try
                                startPiket.layer = "Кабель_Пикет"
                                Dim objAtt = startPiket.GetAttributes
                                Dim objBP = startPiket.GetDynamicBlockProperties

                                objAtt(0).Textstring = TEKST & TEKST1
                                objBP(1).value = rot - 1.5707963267948966
                            Catch ex As Exception
                            End Try

                        End If
                    Catch es As Exception
                    End Try

                    ' NACHH is now the chainage at the row's end. Each picket chainage NAPPERV up
                    ' to that point is placed in turn; the 0.000001 tolerance keeps a picket that
                    ' falls exactly at the end from being lost to rounding.
                    If NACHH >= NAPPERV - 0.000001 Then

                        Do While NACHH >= NAPPERV - 0.000001

                            Dim Piketa5mm As Double = 0
                            ' Piketa5mm is how far the row's end lies beyond the picket, so the
                            ' picket sits at Dlin2 - Piketa5mm from the start. For example, a row
                            ' starting at chainage 250 with length 120 ends at 370; for NAPPERV =
                            ' 300 the overshoot is 70, so the point lies 50/120 of the way from y
                            ' to z.
                            Piketa5mm = NACHH - NAPPERV

                            koord33(0) = ((z(0) - y(0)) * (Dlin2 - Piketa5mm)) / Dlin2 + y(0)
                            koord33(1) = ((z(1) - y(1)) * (Dlin2 - Piketa5mm)) / Dlin2 + y(1)
                            koord33(2) = 0

                            ' TEKST1 is incremented before labelling, so the picket at 300 with
                            ' spacing 100 reads 3.
                            TEKST1 = TEKST1 + 1

                            Dim Piket = Nothing
                            Try
                                ' This uses the same insert, InsertBlock1 and retry sequence as
                                ' the chainage labels, and the third failure aborts the run.
                                Piket = Activdoc.ModelSpace.InsertBlock(koord33, "Пикет", 1, 1, 1, 0)
                            Catch es As Exception

                                Try
                                    InsertBlock1()
                                    Piket = Activdoc.ModelSpace.InsertBlock(koord33, "Пикет", 1, 1, 1, 0)
                                Catch
                                    Try
                                        Piket = Activdoc.ModelSpace.InsertBlock(koord33, "Пикет", 1, 1, 1, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo 1068
                                    End Try
                                End Try
                            End Try


                            Try
                                Piket.layer = "Кабель_Пикет"
                                Dim objAtt = Piket.GetAttributes
                                Dim objBP = Piket.GetDynamicBlockProperties

                                objAtt(0).Textstring = TEKST & TEKST1
                                objBP(1).value = rot - 1.5707963267948966

                            Catch ex As Exception
                            End Try

                            ' Advancing NAPPERV by the spacing ends the loop once the next picket
                            ' lies beyond this row, leaving it for a later row.
                            NAPPERV = NAPPERV + PICKETL

                        Loop

                    End If

                End If

                ' After the last row, a chainage label is placed at the row's end point, showing
                ' the final NACHH, which by now includes every row length.
                If ik = DataGridView1.RowCount - 1 Then
                    If PICKETAZH = "1" Then

                        ' z and koord3 take the end point, and z is then reused as a selection
                        ' corner.
                        Dim ArrayZZ As String() = DataGridView1.Item(12, ik).Value.ToString.Split(New Char() {";"c})
                        z(0) = CDbl(ArrayZZ(0))
                        z(1) = CDbl(ArrayZZ(1))
                        koord3(0) = z(0)
                        koord3(1) = z(1)

                        Dim Ypercent, Posle5mm As Double
                        Ypercent = 0
                        Posle5mm = 0

                        Dim outputObj = Nothing
                        Dim LElo As Integer = 0
                        Try
                            Dim point1(2), point2(2) As Double
                            Dim Selectset = Activdoc.SelectionSets

                            Dim ss As Object
                            For Each ss In Selectset
                                If ss.Name = "Brirolio74" Then
                                    ss.Delete()
                                    Exit For
                                End If
                            Next
                            Dim FilterType(1) As Short
                            Dim FilterData(1) As Object
                            FilterType(0) = 0
                            FilterData(0) = "insert"
                            FilterType(1) = 2
                            FilterData(1) = "Пикетаж,`*U*"
                            ss = Activdoc.SelectionSets.Add("Brirolio74")

                            y(0) = koord3(0) - 1.5
                            y(1) = koord3(1) - 1.5
                            y(2) = 0
                            z(0) = koord3(0) + 1.5
                            z(1) = koord3(1) + 1.5
                            z(2) = 0



                            Try

                                point1(0) = koord3(0) - 10
                                point1(1) = koord3(1) - 10
                                point1(2) = 0

                                point2(0) = koord3(0) + 10
                                point2(1) = koord3(1) + 10
                                point2(2) = 0

                                Activdoc.Application.ZoomWindow(point1, point2)

                            Catch es As Exception
                            End Try

                            ss.Select(1, y, z, FilterType, FilterData)

                            ' As at the start label, a Пикетаж reference is reused only within 1.5
                            ' units on both axes, and the last one enumerated is used.
                            For Each obj In ss
                                If obj.ObjectName = "AcDbBlockReference" Then
                                    If obj.EffectiveName = "Пикетаж" Then

                                        Dim PP = obj.Insertionpoint
                                        If Math.Abs(PP(0) - koord3(0)) < 1.5 And Math.Abs(PP(1) - koord3(1)) < 1.5 Then
                                            outputObj = obj
                                            LElo = 1
                                        End If

                                    End If
                                End If
                            Next

                        Catch es As Exception
                        End Try

                        If LElo = 0 Then

                            Try
                                outputObj = Activdoc.ModelSpace.InsertBlock(koord3, "Пикетаж", 1, 1, 1, 0)
                            Catch es As Exception

                                Try
                                    InsertBlock1()
                                    outputObj = Activdoc.ModelSpace.InsertBlock(koord3, "Пикетаж", 1, 1, 1, 0)
                                Catch
                                    Try
                                        outputObj = Activdoc.ModelSpace.InsertBlock(koord3, "Пикетаж", 1, 1, 1, 0)
                                    Catch
                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        GoTo 1068
                                    End Try
                                End Try
                            End Try

                        End If
                        Try
                            outputObj.layer = "Кабель_Пикетаж"
                            Dim objAtt = outputObj.GetAttributes
                            Dim objBP = outputObj.GetDynamicBlockProperties
                            ' This uses the same whole-and-remainder split and roll-over as the
                            ' start labels, applied to the final chainage.
                            Ypercent = Int(NACHH / PICKETL)
                            Posle5mm = NACHH - (Ypercent * PICKETL)


                            If CDbl(Format(Posle5mm, "00")) = PICKETL Then
                                Ypercent = Ypercent + 1
                                Posle5mm = 0
                            End If


                            If objBP(4).value = CShort(1) Then
                                objBP(4).value = CShort(0)
                                objAtt(0).Textstring = TEKST & Ypercent & "+" & Format(Posle5mm, "00")
                                objBP(4).value = CShort(1)
                            Else
                                objAtt(0).Textstring = TEKST & Ypercent & "+" & Format(Posle5mm, "00")
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If

            Next


        Catch es As Exception
        End Try

        Try
            ' When the collected points span any extent, the zoom window is their bounding box;
            ' when they all coincide, a 60 by 60 window centred on that point is used.
            If xmax <> xmin Or ymax <> ymin Then
                y(0) = xmin
                y(1) = ymin
                z(0) = xmax
                z(1) = ymax
            Else
                y(0) = xmin - 30
                y(1) = ymin - 30
                z(0) = y(0) + 60
                z(1) = y(1) + 60
            End If
        Catch es As Exception
        End Try

        Try
            ' A zoom failure is ignored, and the success message still follows.
            Activdoc.Application.ZoomWindow(y, z)
        Catch es As Exception
        End Try

        MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")


1068:   ToolStripProgressBar1.Visible = False
        ' Label 1068, which every exit passes through, hides the progress bar, and its value is
        ' reset to 0 here.
        ToolStripProgressBar1.Value = 0
    End Sub


End Class
