' Builds a cable journal from the cable lines checked in two lists and writes it into a table of a
' CAD drawing. The Click handler first checks the CAD state, the selection, the active document,
' any point ranges and the user's confirmation. It then copies matching rows from DataGridView2
' and DataGridView22 (first list) and DataGridView10 (second list, overhead lines) into
' DataGridView1, one row per segment. Runs of consecutive rows with the same DISTANCE value are
' then merged into the itog array, with lengths summed per cable name. Finally it opens a template
' drawing through COM, fills the first table in model space with one row per group and saves it
' under a name the user chooses.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Threading

Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole journal build on one click. Every validation failure or cancel jumps to label
    ''' 11111, so the cleanup there runs on each exit path that reaches it.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        'AutoCAD********************************************************************************************************************************************

        Dim acosm As Boolean = progIDstr = "AutoCAD.Application"
        If acosm = True Then
            Try
                ' If the COM object cannot be obtained, CreateObject throws, the user is told
                ' AutoCAD is not running, and the handler leaves through the cleanup label.
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11111
            End Try
            Try
                ' IsQuiescent being False means AutoCAD is in the middle of a command, so the
                ' journal is refused. If reading the state itself throws, the error is ignored and
                ' processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 11111
                End If
            Catch ex As Exception
            End Try
        End If

        'Проверка выбраны ли линии*******************************************************************************************************************
        Dim K1 As Integer = 0
        Dim K2 As Integer = 0
        Try
            ' K1 and K2 count the checked entries of the two lists. These counts decide which list
            ' blocks run below and whether the loaded source grid is cleared after each line.
            For i8 As Integer = 0 To CheckedListBox1.Items.Count - 1
                Dim itemchcek As Boolean
                itemchcek = CheckedListBox1.GetItemChecked(i8)
                If itemchcek = True Then K1 = K1 + 1
            Next
            For i8 As Integer = 0 To CheckedListBox2.Items.Count - 1
                Dim itemchcek As Boolean
                itemchcek = CheckedListBox2.GetItemChecked(i8)
                If itemchcek = True Then K2 = K2 + 1
            Next

            ' With nothing checked in either list there is nothing to collect, so the handler
            ' stops here.
            If K1 = 0 And K2 = 0 Then
                MsgBox("Не выбраны линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 11111
            End If
        Catch ex As Exception

        End Try
        '********************************************************************************************************************************************    
        Try
            ' Activating the stored document throws when that document has been closed. The
            ' failure is reported using the name held in ActName.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & ActName & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 11111
        End Try

        '*****************************************************
        If RadioButton2.Checked = True And (TextBox49.Text = "" Or TextBox50.Text = "") Then
            ' Point-range mode for the first list (RadioButton2) needs both the start number in
            ' TextBox49 and the end number in TextBox50. The second list's mode (RadioButton20) is
            ' checked the same way against TextBox7 and TextBox8 just below.
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 11111
        End If
        If RadioButton20.Checked = True And (TextBox7.Text = "" Or TextBox8.Text = "") Then
            MsgBox("Введите НОМЕРА точек!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 11111
        End If

        '*****************************************************
        Dim Stil As String = "Вы уверены, что хотите сформировать кабельный журнал???"
        Dim Buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim Title As String = "Сообщение"
        ' Only a Yes answer continues. No, Cancel and the other listed results all leave through
        ' the cleanup label.
        Dim Result As MsgBoxResult = MsgBox(Stil, Buttons + vbQuestion + TopMostMsg, Title)
        If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then
            GoTo 11111
        End If


        ' KABMOZHNO is reset before the Журнал dialog opens and tested after it closes. The build
        ' therefore continues only if the flag changed to something other than "0" while the
        ' dialog was shown; the dialog's own result is not consulted.
        KABMOZHNO = "0"
        Try
            Using spod As New Журнал()
                If spod.ShowDialog() = DialogResult.OK Then

                End If
            End Using
            If KABMOZHNO = "0" Then GoTo 11111
        Catch ex As Exception
        End Try

        '******************************************
        Dim Answers(2) As Double
        Dim AnswersH(2) As Double

        Dim xlev As Double = 1000000000
        Dim xpra As Double = -100000000
        Dim yver As Double = 1000000000
        Dim ynis As Double = -100000000

        Dim i As Integer = 0
        ' DataGridView1 is the working grid. It is emptied here and then receives one row per
        ' segment from the selected lines, and the grouping step below reads it back in row order.
        DataGridView1.RowCount = 0
        Dim kkz As String = ""
        ' KL holds the length of the row being grouped. kkz holds the DISTANCE value of the
        ' current group and stays empty until the first row is read.
        Dim KL As Double = 0
        '*******************************************************************************************************************************************************************************************
        If K1 >= 1 Then
            '*******************************************************************************************************
            'ОПРЕДЕЛЕНИЕ ДИАПАЗОНА ТОЧЕК******************************************************
            Dim IT1 As Integer = 0
            ' pont1 and pont2 are the inclusive start and exclusive end of the packed point-number
            ' range that filters segments of the first list. IT1 = 1 switches this filter on.
            Dim pont1 As Integer = 0
            Dim pont2 As Integer = 0
            Dim targ As String = ""
            Try
                If RadioButton2.Checked = True Then
                    IT1 = 1

                    targ = ""
                    If TextBox49.Text = "" Then
                        pont1 = 0
                    Else
                        targ = TextBox49.Text
                        ' Each run of digits in the text becomes one element, so "12.3" yields
                        ' "12" and "3". The string elements are converted to numbers implicitly by
                        ' the arithmetic that follows.
                        Dim arrStr As String() = (From m As Match In Regex.Matches(targ, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                        ' A point number is packed as major*10000 + minor, so "12" gives 120000
                        ' and "12.3" gives 120003. Text with more than two digit runs leaves the
                        ' value at its initial 0.
                        If arrStr.Length = 1 Then pont1 = arrStr(0) * 10000
                        If arrStr.Length = 2 Then pont1 = arrStr(0) * 10000 + arrStr(1)
                    End If

                    If TextBox50.Text = "" Then
                        pont2 = 100000000
                    Else
                        targ = TextBox50.Text
                        Dim arrStr As String() = (From m As Match In Regex.Matches(targ, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                        If arrStr.Length = 1 Then pont2 = arrStr(0) * 10000
                        If arrStr.Length = 2 Then pont2 = arrStr(0) * 10000 + arrStr(1)
                    End If

                    ' A start that packs to a larger number than the end is rejected before any
                    ' rows are read.
                    If pont1 > pont2 Then MsgBox("Номер 1-ой точки д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 11111
                End If
            Catch ex As Exception
            End Try

            '*************************************************************************************
            Dim IT2 As Integer = 0

            ' An exception anywhere in this loop outside the per-line Try ends the whole
            ' first-list pass without a message. The second-list pass and the grouping still run
            ' afterwards.
            Try
                For i8 As Integer = 0 To CheckedListBox1.Items.Count - 1
                    Dim itemchcek As Boolean
                    itemchcek = CheckedListBox1.GetItemChecked(i8)
                    If itemchcek = True Then
                      ' Any exception while building rows for one checked line is reported with
                      ' that line's name, and the loop moves on to the next item.
                      Try
                        '************************************************************************************************************
                        Dim KABNAME As String = ""
                        ' ok2 becomes 1 as soon as at least one segment of this line passes the
                        ' range filter. It decides between the "line not found" message and
                        ' marking the pass as successful.
                        Dim ok2 As Integer = 0

                        Try
                            ' OKOF = 0 means DataGridView2 does not yet hold rows for this line,
                            ' so MASSIVtab is called with the line's name and whatever rows
                            ' DataGridView2 then holds are read below. The flag is set to 1 even
                            ' when that call throws.
                            If OKOF = 0 Then
                                Try
                                    MASSIVtab(CheckedListBox1.Items(i8))
                                Catch ex As Exception
                                End Try
                                OKOF = 1
                            Else
                                ' When rows are already loaded, only the progress bar is set up
                                ' here, with one step per DataGridView2 row.
                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Value = 0
                                ToolStripProgressBar1.Step = 1
                                ToolStripProgressBar1.Visible = True
                                ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                            End If

                        Catch ex As Exception
                        End Try

                        '*************************************************************************************************
                        If DataGridView2.RowCount <> 0 Then
                            ' DataGridView2 rows are walked in order. A row whose column 8 is "0"
                            ' does not produce its own segment but closes the previous one, so the
                            ' row order matters.
                            For f2 As Integer = 0 To DataGridView2.RowCount - 1
                                ToolStripProgressBar1.PerformStep()
                                Dim ok1 As Integer
                                ok1 = 0
                                '***********************************************************
                                If IT1 = 1 Then
                                    ' With a range active, rows whose point name in column 2 is
                                    ' "-//-" never pass. Other rows pass when their packed number
                                    ' n in column 3 satisfies pont1 <= n < pont2; for the range
                                    ' "4" to "5", point 4.12 (40012) passes and point 5 (50000)
                                    ' does not.
                                    If DataGridView2(2, f2).Value <> "-//-" Then
                                        If pont1 <= DataGridView2(3, f2).Value And pont2 > DataGridView2(3, f2).Value Then ok1 = 1
                                    End If
                                Else
                                    ok1 = 1
                                End If

                                If ok1 = 1 Then
                                    '********************************************************************************************************************************
                                    Dim COORDKO As Object = Nothing
                                    ' Column 12 holds the start coordinates as an array whose
                                    ' first two elements are X and Y. These widen the running
                                    ' extents, xlev/xpra for X and yver/ynis for Y, which start
                                    ' from large sentinel values.
                                    COORDKO = DataGridView2(12, f2).Value
                                    If COORDKO(0) > xpra Then xpra = COORDKO(0)
                                    If COORDKO(0) < xlev Then xlev = COORDKO(0)
                                    If COORDKO(1) > ynis Then ynis = COORDKO(1)
                                    If COORDKO(1) < yver Then yver = COORDKO(1)
                                    ' A column 8 value other than "0" starts a new segment row in
                                    ' DataGridView1. A "0" row only supplies the end-point label
                                    ' of the segment added before it.
                                    If DataGridView2(8, f2).Value <> "0" Then
                                        DataGridView1.Rows.Add()

                                        Dim MASK As Double() = New Double(2) {}
                                        Dim MASKH As Double() = New Double(2) {}
                                        ' The arrays are replaced by the cell values, so columns
                                        ' 12 and 13 must hold numeric arrays of start and end
                                        ' coordinates.
                                        MASK = DataGridView2(12, f2).Value
                                        MASKH = DataGridView2(13, f2).Value

                                        ' Coordinates are stored as text "X; Y" with four decimals
                                        ' in the current culture; for example, 12.5 and 3 become
                                        ' "12.5000; 3.0000".
                                        DataGridView1(11, DataGridView1.RowCount - 1).Value = Format(MASK(0), "0.0000") & "; " & Format(MASK(1), "0.0000")
                                        DataGridView1(12, DataGridView1.RowCount - 1).Value = Format(MASKH(0), "0.0000") & "; " & Format(MASKH(1), "0.0000")

                                        DataGridView1(5, DataGridView1.RowCount - 1).Value = DataGridView2(8, f2).Value

                                        DataGridView1(6, DataGridView1.RowCount - 1).Value = DataGridView2(9, f2).Value  'длина
                                        DataGridView1(7, DataGridView1.RowCount - 1).Value = DataGridView2(24, f2).Value  'способ прокладки
                                        DataGridView1(8, DataGridView1.RowCount - 1).Value = DataGridView2(25, f2).Value  'количество кабелей

                                        DataGridView1(9, DataGridView1.RowCount - 1).Value = DataGridView2(18, f2).Value 'марка кабеля

                                        ' The DISTANCE column takes the Tag of the source's column
                                        ' 24 cell, not its value. This is the key by which the
                                        ' grouping step merges consecutive rows.
                                        DataGridView1(DISTANCE, DataGridView1.RowCount - 1).Value = DataGridView2(24, f2).Tag
                                        ' The start label is the source point name with a "т."
                                        ' prefix. Column 22 keeps a copy of column 8, and column
                                        ' 13 keeps a copy of the cable mark.
                                        DataGridView1(21, DataGridView1.RowCount - 1).Value = "т." + DataGridView2(2, f2).Value
                                        DataGridView1(22, DataGridView1.RowCount - 1).Value = DataGridView2(8, f2).Value
                                        DataGridView1(13, DataGridView1.RowCount - 1).Value = DataGridView2(18, f2).Value
                                        DataGridView1(14, DataGridView1.RowCount - 1).Value = DataGridView2(26, f2).Value

                                        ' Columns 15 and 4 both hold the line name. Column 15 is
                                        ' matched against MASSIVPAM records, and column 4 becomes
                                        ' the group's line name.
                                        DataGridView1(15, DataGridView1.RowCount - 1).Value = CheckedListBox1.Items(i8)
                                        DataGridView1(4, DataGridView1.RowCount - 1).Value = CheckedListBox1.Items(i8)
                                        DataGridView1(3, DataGridView1.RowCount - 1).Value = ""
                                    Else
                                        ' The f2 > 0 test keeps the first source row from writing
                                        ' an end label. Any existing "т." prefix is stripped
                                        ' before one is added, so "т.7" and "7" both give "т.7".
                                        If f2 > 0 Then
                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = "т." & DataGridView2(2, f2).Value.ToString.Replace("т.", "")
                                        End If
                                    End If

                                    ok2 = 1

                                End If
                            Next f2

                        End If

                        '*************************************************************************************************

                        If DataGridView22.RowCount <> 0 And RadioButton1.Checked = True Then

                            ' DataGridView22 is read only when RadioButton1 is checked. Each of
                            ' its rows is a complete segment with both ends, so ok1 is fixed at 1,
                            ' no range filter applies, and every row adds a DataGridView1 row.
                            For f2 As Integer = 0 To DataGridView22.RowCount - 1
                                ToolStripProgressBar1.PerformStep()

                                Dim ok1 As Integer = 1
                                If ok1 = 1 Then

                                    ' If this handle lookup throws, the rest of this cable line is
                                    ' skipped and reported, and the next checked line is processed.
                                    Dim HANDLE As Object = Activdoc.HandleToObject(DataGridView22(0, f2).Value)

                                    '***********************************************
                                    Dim COORDKO As Double() = New Double(2) {}
                                    ' Here both the start (column 12) and the end (column 13)
                                    ' coordinates widen the extents.
                                    Dim COORDKON As Double() = New Double(2) {}
                                    COORDKO = DataGridView22(12, f2).Value
                                    COORDKON = DataGridView22(13, f2).Value

                                    If COORDKO(0) > xpra Then xpra = COORDKO(0)
                                    If COORDKO(0) < xlev Then xlev = COORDKO(0)
                                    If COORDKO(1) > ynis Then ynis = COORDKO(1)
                                    If COORDKO(1) < yver Then yver = COORDKO(1)

                                    If COORDKON(0) > xpra Then xpra = COORDKON(0)
                                    If COORDKON(0) < xlev Then xlev = COORDKON(0)
                                    If COORDKON(1) > ynis Then ynis = COORDKON(1)
                                    If COORDKON(1) < yver Then yver = COORDKON(1)

                                    DataGridView1.Rows.Add()
                                    DataGridView1(5, DataGridView1.RowCount - 1).Value = DataGridView22(8, f2).Value
                                    DataGridView1(6, DataGridView1.RowCount - 1).Value = DataGridView22(9, f2).Value
                                    DataGridView1(7, DataGridView1.RowCount - 1).Value = DataGridView22(24, f2).Value
                                    DataGridView1(8, DataGridView1.RowCount - 1).Value = DataGridView22(25, f2).Value
                                    DataGridView1(9, DataGridView1.RowCount - 1).Value = DataGridView22(18, f2).Value
                                    DataGridView1(DISTANCE, DataGridView1.RowCount - 1).Value = DataGridView22(24, f2).Tag

                                    ' Start and end labels come from the Tags of columns 2 and 3,
                                    ' not from their values. The coordinate text in columns 11 and
                                    ' 12 is not filled for these rows.
                                    DataGridView1(21, DataGridView1.RowCount - 1).Value = DataGridView22(2, f2).Tag
                                    DataGridView1(22, DataGridView1.RowCount - 1).Value = DataGridView22(8, f2).Value
                                    DataGridView1(13, DataGridView1.RowCount - 1).Value = DataGridView22(18, f2).Value
                                    DataGridView1(14, DataGridView1.RowCount - 1).Value = DataGridView22(26, f2).Value

                                    DataGridView1(15, DataGridView1.RowCount - 1).Value = CheckedListBox1.Items(i8)
                                    DataGridView1(4, DataGridView1.RowCount - 1).Value = CheckedListBox1.Items(i8)


                                    DataGridView1(3, DataGridView1.RowCount - 1).Value = DataGridView22(3, f2).Tag

                                    ok2 = 1

                                End If

                            Next f2
                        End If

                        ' No segment of this line passed the filter, so the user is told the line
                        ' was not found; the loop then continues with the next item.
                        If ok2 = 0 Then
                            MsgBox("НЕ обнаружена линия: " + CheckedListBox1.Items(i8), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            IT2 = 1
                        End If

                      Catch ex As Exception
                        MsgBox("Ошибка при обработке линии: " + CheckedListBox1.Items(i8), MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                      End Try
                    End If  '----> If itemchcek = True Then

                    '************************************************************************************************************
                    If K1 > 1 Then
                        ' With more than one line checked, the loaded source rows are discarded
                        ' and OKOF is reset after every list item, so the next checked line
                        ' reloads its own rows through MASSIVtab. With a single checked line the
                        ' rows are kept and OKOF stays 1.
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ' The progress bar is shown full after every list item, whether it was checked
                    ' or not.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next i8

            Catch ex As Exception

            End Try

            If IT2 = 1 Then ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

            '*******************************************************************************************************************************
            '*****************************************************************************************************************ОБЪЕКТ**********
            '*******************************************************************************************************************************


        End If


        ' The second list holds overhead lines whose rows come from DataGridView10. Its range
        ' filter packs point numbers differently from the first list.
        If K2 >= 1 Then
            '*******************************************************************************************************
            'ОПРЕДЕЛЕНИЕ ДИАПАЗОНА ТОЧЕК******************************************************
            Dim IT1 As Integer = 0
            Dim pont1 As Integer = 0
            Dim pont2 As Integer = 0
            Dim targ As String = ""

            Try
                If RadioButton20.Checked = True Then
                    IT1 = 1
                    targ = ""
                    If TextBox7.Text = "" Then
                        pont1 = 0
                    Else
                        targ = TextBox7.Text
                        Dim arrStr As String() = (From m As Match In Regex.Matches(targ, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                        ' Here a point number packs up to three digit runs: "3" gives 300000,
                        ' "3.12" gives 300012, and "3.12.4" gives 3*100000 + 12*1000 + 4 = 312004.
                        ' No start-after-end check follows, so such a range simply matches no
                        ' rows.
                        If arrStr.Length = 1 Then pont1 = arrStr(0) * 100000
                        If arrStr.Length = 2 Then pont1 = arrStr(0) * 100000 + arrStr(1)
                        If arrStr.Length = 3 Then pont1 = arrStr(0) * 100000 + arrStr(1) * 1000 + arrStr(2)
                    End If

                    If TextBox8.Text = "" Then
                        pont2 = 100000000
                    Else
                        targ = TextBox8.Text
                        Dim arrStr As String() = (From m As Match In Regex.Matches(targ, "[0-9]+(\[0-9]+)?") Select m.Value).ToArray()
                        If arrStr.Length = 1 Then pont2 = arrStr(0) * 100000
                        If arrStr.Length = 2 Then pont2 = arrStr(0) * 100000 + arrStr(1)
                        If arrStr.Length = 3 Then pont2 = arrStr(0) * 100000 + arrStr(1) * 1000 + arrStr(2)
                    End If
                End If
            Catch ex As Exception
            End Try

            '*************************************************************************************
            Dim IT2 As Integer = 0
            ' This pass has the same structure as the first-list pass, but it is driven by OKOF0
            ' and MASSIVPAM0 instead of OKOF and MASSIVtab.
            Try

                For i8 As Integer = 0 To CheckedListBox2.Items.Count - 1
                    Dim itemchcek As Boolean
                    itemchcek = CheckedListBox2.GetItemChecked(i8)
                    If itemchcek = True Then
                        '***************************************************************************************
                        Dim ScetItemTR As Integer = 0
                        Dim KABNAME As String = ""
                        Dim ok2 As Integer = 0
                        Dim Connect As String = ""

                        Try
                            ' If MASSIVPAM0 throws, the Catch skips the assignment, so OKOF0 stays
                            ' 0 for this line.
                            If OKOF0 = 0 Then
                                MASSIVPAM0(CheckedListBox2.Items(i8))
                                OKOF0 = 1
                            Else
                                ToolStripProgressBar1.Visible = True

                                ToolStripProgressBar1.Minimum = 0
                                ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                                ' The bar starts at 1 and steps once per DataGridView10 row.
                                ToolStripProgressBar1.Value = 1
                                ToolStripProgressBar1.Step = 1


                            End If
                        Catch ex As Exception
                        End Try

                        '*************************************************************

                        If DataGridView10.RowCount <> 0 Then
                            For f2 As Integer = 0 To DataGridView10.RowCount - 1
                                ToolStripProgressBar1.PerformStep()
                                Dim ok1 As Integer
                                ok1 = 0
                                '***********************************************
                                If IT1 = 1 Then
                                    If DataGridView10(3, f2).Value <> "-//-" Then
                                        ' This range is inclusive at both ends and uses the packed
                                        ' number in column 38. The "-//-" exclusion is read from
                                        ' column 3.
                                        If pont1 <= DataGridView10(38, f2).Value And pont2 >= DataGridView10(38, f2).Value Then ok1 = 1
                                    End If
                                Else
                                    ok1 = 1
                                End If
                                If ok1 = 1 Then
                                    ' Only trunk-line rows ("Магистральная линия") outside the "8.
                                    ' Дополнительно" category take part. Any other row leaves ok2
                                    ' untouched.
                                    If DataGridView10(7, f2).Value = "Магистральная линия" And DataGridView10(6, f2).Value <> "8. Дополнительно" Then

                                        '*********************************************************************************************************************************************************
                                        Dim COORDKO As Object = Nothing
                                        ' For these rows, column 11 holds the start coordinates
                                        ' and column 12 the end coordinates.
                                        COORDKO = DataGridView10(11, f2).Value
                                        If COORDKO(0) > xpra Then xpra = COORDKO(0)
                                        If COORDKO(0) < xlev Then xlev = COORDKO(0)
                                        If COORDKO(1) > ynis Then ynis = COORDKO(1)
                                        If COORDKO(1) < yver Then yver = COORDKO(1)

                                        ' A "2. Только опора" row adds no segment. It only
                                        ' supplies the end label, built from columns 2 and 3, for
                                        ' the segment added before it.
                                        If DataGridView10(6, f2).Value <> "2. Только опора" Then
                                            DataGridView1.Rows.Add()

                                            Dim MASK As Double() = New Double(2) {}
                                            Dim MASKH As Double() = New Double(2) {}
                                            MASK = DataGridView10(11, f2).Value
                                            MASKH = DataGridView10(12, f2).Value
                                            DataGridView1(11, DataGridView1.RowCount - 1).Value = Format(MASK(0), "0.0000") & "; " & Format(MASK(1), "0.0000")
                                            DataGridView1(12, DataGridView1.RowCount - 1).Value = Format(MASKH(0), "0.0000") & "; " & Format(MASKH(1), "0.0000")

                                            DataGridView1(5, DataGridView1.RowCount - 1).Value = DataGridView10(16, f2).Value
                                            If DataGridView10(6, f2).Value = "2. Только опора" Then DataGridView1(5, DataGridView1.RowCount - 1).Value = "0"

                                            ' Length, laying method and count are left empty for
                                            ' overhead segments. The grouping step therefore takes
                                            ' their length from column 5 (DataGridView10 column
                                            ' 16) and skips the column 14 pass.
                                            DataGridView1(6, DataGridView1.RowCount - 1).Value = "" 'длина
                                            DataGridView1(7, DataGridView1.RowCount - 1).Value = "" 'способ прокладки
                                            DataGridView1(8, DataGridView1.RowCount - 1).Value = "" 'количество кабелей

                                            ' The cable-mark cell's Tag is carried over as well.
                                            ' The grouping step copies it into itog column 7,
                                            ' where it sets the conductor count written to the
                                            ' drawing.
                                            DataGridView1(9, DataGridView1.RowCount - 1).Tag = DataGridView10(9, f2).Tag
                                            DataGridView1(9, DataGridView1.RowCount - 1).Value = DataGridView10(9, f2).Value 'марка кабеля
                                            ' The literal "Воздушная линия" in the DISTANCE column
                                            ' marks the row as overhead. The grouping step and the
                                            ' drawing output both branch on this exact text.
                                            DataGridView1(DISTANCE, DataGridView1.RowCount - 1).Value = "Воздушная линия"
                                            ' The start label is column 2 and column 3 joined as
                                            ' strings.
                                            DataGridView1(21, DataGridView1.RowCount - 1).Value = DataGridView10(2, f2).Value + DataGridView10(3, f2).Value
                                            DataGridView1(22, DataGridView1.RowCount - 1).Value = ""
                                            DataGridView1(13, DataGridView1.RowCount - 1).Value = ""
                                            DataGridView1(14, DataGridView1.RowCount - 1).Value = ""

                                            DataGridView1(15, DataGridView1.RowCount - 1).Value = CheckedListBox2.Items(i8)
                                            DataGridView1(4, DataGridView1.RowCount - 1).Value = CheckedListBox2.Items(i8)
                                            DataGridView1(3, DataGridView1.RowCount - 1).Value = ""

                                        Else
                                            ' The f2 > 0 test keeps the first DataGridView10 row
                                            ' from writing an end label into a row that belongs to
                                            ' an earlier line.
                                            If f2 > 0 Then
                                                DataGridView1(3, DataGridView1.RowCount - 1).Value = DataGridView10(2, f2).Value + DataGridView10(3, f2).Value
                                            End If
                                        End If
                                        ok2 = 1
                                    End If
                                End If
                            Next f2
                        End If
                        If ok2 = 0 Then
                            MsgBox("НЕ обнаружена линия: " + CheckedListBox2.Items(i8), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            IT2 = 1
                        End If
                        ' As in the first pass, the loaded DataGridView10 rows are discarded after
                        ' each checked line only when more than one line is checked. Here this
                        ' happens inside the checked branch, so unchecked items do not clear
                        ' anything.
                        If K2 > 1 Then
                            DataGridView10.RowCount = 0
                            OKOF0 = 0
                        End If
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                    End If    '---->If itemchcek = True Then
                Next i8
                If IT2 = 1 Then ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                '*******************************************************************************************************

            Catch ex As Exception
            End Try

        End If

        ' itog holds one row per group, up to 1001 rows of eight fields. The fields are: 0 the
        ' DISTANCE key, 1 the wire list or trench type, 2 the start label, 3 the end label, 4 the
        ' accumulated lengths, 5 the line name, 6 a flag, and 7 the overhead Tag. ok counts the
        ' groups filled so far.
        Dim itog(1000, 7) As Object, ok As Integer
        Dim KOLINIJ As Double
        ok = 0
        KOLINIJ = 0
        Try

            ' SORTIROVCAKOORD runs before grouping. Groups are built from runs of consecutive rows
            ' with the same DISTANCE value, so the row order it leaves decides how rows merge.
            SORTIROVCAKOORD()

            For i1 As Integer = 0 To DataGridView1.RowCount - 1
                ' A non-empty column 6 is the segment length. A dot is replaced by a comma before
                ' the implicit conversion to Double, and if that conversion throws, KL keeps the
                ' previous row's value.
                If DataGridView1(6, i1).Value <> "" And DataGridView1(6, i1).Value <> Nothing Then
                    Try
                        KL = DataGridView1(6, i1).Value.ToString.Replace(".", ",")
                    Catch ex As Exception
                    End Try

                Else
                    ' Rows with an empty column 6, such as overhead segments, take their length
                    ' from column 5.
                    KL = DataGridView1(5, i1).Value
                End If
                ' The first row always opens group 0. After that, a new group opens only when
                ' DISTANCE differs from the previous row's value, so rows A, A, B, A give three
                ' groups.
                If kkz = "" Then
                    kkz = DataGridView1(DISTANCE, i1).Value
                    ok = ok + 1
                    itog(ok - 1, 0) = kkz
                    itog(ok - 1, 2) = DataGridView1(21, i1).Value
                    itog(ok - 1, 4) = ""
                    itog(ok - 1, 7) = ""
                    ' Errors in this setup or in the type lookup are ignored, and the group keeps
                    ' whatever fields were set before the failure.
                    Try
                        ' Overhead groups take the wire list, the line name and the Tag from their
                        ' first row. Cable groups take the end label from their first row and look
                        ' up a type in MASSIVPAM.
                        If DataGridView1(DISTANCE, i1).Value = "Воздушная линия" Then
                            itog(ok - 1, 1) = DataGridView1(9, i1).Value
                            itog(ok - 1, 5) = DataGridView1(4, i1).Value
                            itog(ok - 1, 7) = DataGridView1(9, i1).Tag
                        Else
                            itog(ok - 1, 3) = DataGridView1(3, i1).Value
                            '***********************************************************************
                            If MASSIVPAM <> "" Then
                                ' MASSIVPAM records are separated by "#". Each record is "line
                                ' name^fields", and the fields are split on "*" into groups of
                                ' six.
                                Dim lines() As String = MASSIVPAM.Split(CType("#", Char))
                                For i8 As Integer = 0 To lines.Length - 1
                                    Dim warr() As String = lines(i8).Split(CType("^", Char))
                                    If warr(0) = DataGridView1(15, i1).Value Then
                                        Dim warrline() As String = warr(1).Split(CType("*", Char))
                                        ' tt is the index of the last complete six-field group.
                                        ' For example, 12 or 13 fields give groups starting at
                                        ' indices 0 and 6, while 11 fields give only the group at
                                        ' index 0.
                                        Dim tt As Double = (warrline.Length / 6) - 1
                                        For g9 As Double = 0 To tt
                                            ' The first field of a group is compared with the
                                            ' group's DISTANCE value. On the first match, the
                                            ' second field, if non-empty, becomes the group's type
                                            ' in itog column 1, which later selects the trench
                                            ' record.
                                            If warrline(g9 * 6) = kkz Then
                                                Dim TRtype As String = warrline(g9 * 6 + 1)
                                                If TRtype <> "" Then itog(ok - 1, 1) = TRtype
                                                Exit For
                                            End If
                                        Next g9
                                    End If
                                Next i8
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                Else
                    ' A later group repeats the setup above for its new DISTANCE value.
                    If kkz <> DataGridView1(DISTANCE, i1).Value Then
                        kkz = DataGridView1(DISTANCE, i1).Value
                        ok = ok + 1
                        itog(ok - 1, 0) = kkz
                        itog(ok - 1, 2) = DataGridView1(21, i1).Value
                        itog(ok - 1, 4) = ""
                        Try
                            If DataGridView1(DISTANCE, i1).Value = "Воздушная линия" Then
                                itog(ok - 1, 1) = DataGridView1(9, i1).Value
                                itog(ok - 1, 5) = DataGridView1(4, i1).Value
                                itog(ok - 1, 7) = DataGridView1(9, i1).Tag
                            Else
                                itog(ok - 1, 3) = DataGridView1(3, i1).Value
                                '***********************************************************************
                                If MASSIVPAM <> "" Then
                                    Dim lines() As String = MASSIVPAM.Split(CType("#", Char))
                                    For i8 As Integer = 0 To lines.Length - 1
                                        Dim warr() As String = lines(i8).Split(CType("^", Char))
                                        If warr(0) = DataGridView1(15, i1).Value Then
                                            Dim warrline() As String = warr(1).Split(CType("*", Char))
                                            Dim tt As Double = (warrline.Length / 6) - 1
                                            For g9 As Double = 0 To tt
                                                If warrline(g9 * 6) = kkz Then
                                                    Dim TRtype As String = warrline(g9 * 6 + 1)
                                                    If TRtype <> "" Then itog(ok - 1, 1) = TRtype
                                                    Exit For
                                                End If
                                            Next g9
                                        End If
                                    Next i8
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                    End If
                End If

                ' Every overhead row overwrites the end label, so the group ends at the last row's
                ' point.
                If DataGridView1(DISTANCE, i1).Value = "Воздушная линия" Then itog(ok - 1, 3) = DataGridView1(3, i1).Value
                ' itog column 6 is rewritten for every row, so it reflects only the group's last
                ' row: it is "1" when that row's column 5 is "0".
                If DataGridView1(5, i1).Value = "0" Then
                    itog(ok - 1, 6) = "1"
                Else
                    itog(ok - 1, 6) = "0"
                End If
                '******************************************
                If DataGridView1(DISTANCE, i1).Value <> "Воздушная линия" Then
                    ' For cable rows, the line name is rewritten per row, and itog column 4
                    ' collects per-cable lengths as "name*length*extra" entries joined by "^".
                    itog(ok - 1, 5) = DataGridView1(4, i1).Value
                    If itog(ok - 1, 4) = "" Then
                        Dim ItogItem As String = ""
                        ' The group's first row builds this list from its cable mark in column 9,
                        ' which is a "^" list of "name*length" entries. An empty length means the
                        ' segment length KL is used, and the extra field starts empty.
                        Dim prov() As String = DataGridView1(9, i1).Value.ToString.Split(CType("^", Char))

                        '*************************************************************************
                        For gtr As Integer = 0 To prov.Length - 1
                            Dim provint() As String = prov(gtr).Split(CType("*", Char))
                            ' With column 9 set to "A*^B*5" and KL = 10, this builds "A*10*^B*5*".
                            If provint(1) = "" Then
                                If ItogItem = "" Then
                                    ItogItem = provint(0) & "*" & KL & "*" & ""
                                Else
                                    ItogItem = ItogItem & "^" & provint(0) & "*" & KL & "*" & ""
                                End If
                            Else
                                If ItogItem = "" Then
                                    ItogItem = provint(0) & "*" & provint(1) & "*" & ""
                                Else
                                    ItogItem = ItogItem & "^" & provint(0) & "*" & provint(1) & "*" & ""
                                End If
                            End If
                        Next gtr
                        itog(ok - 1, 4) = ItogItem
                        '*************************************************************************

                    Else
                        Dim ItogItem As String = ""
                        ' Later rows add to the stored entries. Each stored entry is matched by
                        ' name against this row's mark list, and its length grows by KL or by the
                        ' row's own length, while the extra field is carried over unchanged.
                        Dim prov() As String = itog(ok - 1, 4).Split("^")
                        Dim prov2() As String = DataGridView1(9, i1).Value.ToString.Split(CType("^", Char))
                        '***********************************************************************
                        For gtr As Integer = 0 To prov.Length - 1
                            Dim provint() As String = prov(gtr).Split(CType("*", Char))
                            For gr0 As Integer = 0 To prov2.Length - 1
                                Dim provint2() As String = prov2(gr0).Split(CType("*", Char))
                                If provint(0) = provint2(0) Then
                                    ' Continuing "A*10*^B*5*", a row with "A*^B*5" and KL = 20
                                    ' gives "A*30*^B*10*". KL + provint(1) adds numerically
                                    ' because the string operand is converted to Double first.
                                    If provint2(1) = "" Then
                                        If ItogItem = "" Then
                                            ItogItem = provint2(0) & "*" & KL + provint(1) & "*" & provint(2)
                                        Else
                                            ItogItem = ItogItem & "^" & provint2(0) & "*" & KL + provint(1) & "*" & provint(2)
                                        End If
                                    Else
                                        If ItogItem = "" Then
                                            ItogItem = provint2(0) & "*" & CDbl(provint2(1)) + CDbl(provint(1)) & "*" & provint(2)
                                        Else
                                            ItogItem = ItogItem & "^" & provint2(0) & "*" & CDbl(provint2(1)) + CDbl(provint(1)) & "*" & provint(2)
                                        End If
                                    End If
                                    ' Only the first entry with the same name in this row is used.
                                    Exit For
                                End If
                            Next gr0
                        Next gtr
                        ' A stored entry whose name does not appear in this row's mark list is not
                        ' written back. The rebuilt list therefore holds only names present in
                        ' both.
                        itog(ok - 1, 4) = ItogItem
                    End If
                Else
                    ' Overhead groups keep a single running total as text: an empty total becomes
                    ' the first KL, and each later row adds KL to the parsed total. A parse
                    ' failure leaves the total unchanged.
                    Try
                        If itog(ok - 1, 4) = "" Then
                            itog(ok - 1, 4) = CStr(KL)
                        Else
                            itog(ok - 1, 4) = CStr(CDbl(itog(ok - 1, 4)) + KL)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                Try
                    ' Column 14 is a ";" list of parts, and each part is a "^" list of
                    ' "name*value". Columns 7 and 8 are ";" lists aligned with those parts by
                    ' position, and matching values are added into the extra field of each entry.
                    If DataGridView1(14, i1).Value <> "" Then
                        Dim ItogItem As String = ""

                        Dim prov() As String = itog(ok - 1, 4).Split("^")
                        For gtr As Integer = 0 To prov.Length - 1
                            Dim provint() As String = prov(gtr).Split(CType("*", Char))
                            Dim prov2() As String = DataGridView1(7, i1).Value.ToString.Split(CType(";", Char))
                            Dim prov3() As String = DataGridView1(8, i1).Value.ToString.Split(CType(";", Char))
                            Dim prov4() As String = DataGridView1(14, i1).Value.ToString.Split(CType(";", Char))
                            For i15 As Integer = 0 To prov4.Length - 1
                                Dim ins() As String = prov4(i15).ToString.Split(CType("^", Char))
                                For i16 As Integer = 0 To ins.Length - 1
                                    Dim ins2() As String = ins(i16).ToString.Split(CType("*", Char))
                                    ' For each cable entry, the first matching name in a part
                                    ' contributes that part's value. A blank value falls back to
                                    ' column 8 at the same position and then to column 7; for
                                    ' example, "A*30*" with column 14 "A*5;A*" and column 8 ";3"
                                    ' becomes "A*30*8".
                                    If provint(0) = ins2(0) Then
                                        If ins2(1) <> "" Then
                                            If provint(2) = "" Then
                                                provint(2) = ins2(1)
                                            Else
                                                provint(2) = CDbl(provint(2)) + CDbl(ins2(1))
                                            End If
                                        Else
                                            If prov3(i15) <> "" Then
                                                If provint(2) = "" Then
                                                    provint(2) = prov3(i15)
                                                Else
                                                    provint(2) = CDbl(provint(2)) + CDbl(prov3(i15))
                                                End If
                                            Else
                                                If provint(2) = "" Then
                                                    provint(2) = prov2(i15)
                                                Else
                                                    provint(2) = CDbl(provint(2)) + CDbl(prov2(i15))
                                                End If
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next i16
                            Next i15
                            ' Entries are rebuilt in their original order, and gtr = 0 starts the
                            ' string so that no leading "^" appears.
                            If gtr = 0 Then
                                ItogItem = provint(0) & "*" & provint(1) & "*" & provint(2)
                            Else
                                ItogItem = ItogItem & "^" & provint(0) & "*" & provint(1) & "*" & provint(2)
                            End If
                        Next gtr
                        itog(ok - 1, 4) = ItogItem
                    End If
                Catch ex As Exception
                End Try

                ''***********************************************************************
            Next i1
        Catch ex As Exception
        End Try
        ''************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************************
        Try
            ' Output runs only when at least one group exists.
            If ok > 0 Then
                Dim Block As Object = Nothing
                Dim ITEM As Object = Nothing
                SaveFileDialog1.FileName = "Кабельный журнал"
                SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"

                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

                    ' An existing file is never overwritten; the user must pick a new name.
                    If File.Exists(SaveFileDialog1.FileName) Then
                        MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 11111
                    End If

                    Try
                        ' thread1 runs startForm1 while the drawing is produced. It is aborted
                        ' after saving and again at the cleanup label, where a failed abort is
                        ' ignored.
                        thread1 = New Thread(AddressOf startForm1)
                        thread1.Start()
                    Catch ex As Exception
                    End Try

                    ' The CAD application object is obtained according to progIDstr, and AutoCAD,
                    ' NanoCAD and BricsCAD each have their own fallback chain. If progIDstr
                    ' matches none of them, Block stays Nothing and opening the template fails
                    ' into the "cannot open template" message.
                    Dim acosm0 As Boolean = progIDstr = "AutoCAD.Application"

                    If acosm0 = True Then
                        Try
                            Block = CreateObject(progIDstr)
                        Catch ex As Exception
                            Try
                                ' The second attempt uses a version-specific ProgID. The last
                                ' attempt creates a further instance from the type of a newly
                                ' created object, reads its ActiveDocument and then waits five
                                ' seconds.
                                Block = CreateObject("AutoCAD.Application.18.1")
                            Catch
                                Try
                                    Dim typ As Type = CreateObject("AutoCAD.Application").GetType
                                    Block = Activator.CreateInstance(typ, True)
                                    ITEM = Block.ActiveDocument
                                    System.Threading.Thread.Sleep(5000)
                                Catch
                                    MsgBox("Не получется запустить AutoCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo 11111
                                End Try
                            End Try
                        End Try
                    End If

                    Dim nancm12 As Boolean = progIDstr = "NanoCAD.Application"

                    If nancm12 = True Then
                        Try
                            Block = CreateObject(progIDstr)
                        Catch ex As Exception
                            Try
                                ' The NanoCAD fallback also creates a second instance from the
                                ' type of a new object, but without reading ActiveDocument or
                                ' pausing.
                                Dim typ As Type = CreateObject("NanoCAD.Application").GetType
                                Block = Activator.CreateInstance(typ, True)
                            Catch
                                MsgBox("Не получется запустить NanoCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 11111
                            End Try
                        End Try
                    End If


                    Dim etoBricscad As Boolean = progIDstr = "BricscadApp.AcadApplication"

                    If etoBricscad = True Then
                        Try
                            Block = CreateObject(progIDstr)
                        Catch ex As Exception
                            Try
                                ' The BricsCAD fallback reads ActiveDocument, waits five seconds
                                ' and makes the new instance visible before the template is
                                ' opened.
                                Dim typ As Type = CreateObject("BricscadApp.AcadApplication").GetType
                                Block = Activator.CreateInstance(typ, True)
                                ITEM = Block.ActiveDocument
                                System.Threading.Thread.Sleep(5000)
                                Block.Visible = True
                            Catch
                                MsgBox("Не получется запустить BricsCAD!!!!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 11111
                            End Try
                        End Try
                    End If

                    '**************************************************************************************************************************************
                    Dim estShablon As Boolean
                    Try
                        ' The template is looked up first under put1 and then in the Файлы folder
                        ' next to the executable. If it is missing from both places, the build
                        ' stops.
                        estShablon = File.Exists(put1 & "Кабельный журнал №1.dwg")
                        If estShablon = True Then
                            ' The second argument opens the template read-only, so the result
                            ' reaches the new file only through SaveAs and the template file
                            ' itself is not written.
                            ITEM = Block.Documents.Open(put1 & "Кабельный журнал №1.dwg", True)
                            Block.Visible = True
                        Else
                            Dim estShablonVFailah As Boolean
                            estShablonVFailah = File.Exists(Application.StartupPath & "\Файлы\Кабельный журнал №1.dwg")
                            If estShablonVFailah = True Then
                                ITEM = Block.Documents.Open(Application.StartupPath & "\Файлы\Кабельный журнал №1.dwg", True)
                                Block.Visible = True
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 11111
                            End If

                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 11111
                    End Try
                    Dim ms
                    Dim table
                    Try
                        ms = Nothing
                        table = Nothing

                        ' Model space is scanned for the first AcDbTable. Only that table is
                        ' filled, and the loop exits after it.
                        ms = ITEM.ModelSpace
                        For eo As Object = 0 To ms.Count - 1
                            If ms.Item(eo).ObjectName = "AcDbTable" Then
                                table = ms.Item(eo)
                                Try
                                    ' Regeneration is suppressed while cells are written and
                                    ' turned back on afterwards, so the table is recomputed once
                                    ' at the end. A failure to set the property is ignored.
                                    table.RegenerateTableSuppressed = True
                                Catch ex As Exception
                                End Try

                                For iy As Integer = 0 To ok - 1
                                    ' Data starts at table row 3. Whenever row iy+3 does not exist
                                    ' yet, one row of height 9 is inserted before the current last
                                    ' row, so a 5-row template with three groups gets one extra
                                    ' row and rows 3 to 5 are available.
                                    If (iy + 3) >= table.Rows Then table.InsertRows(table.Rows - 1, 9, 1)
                                Next iy

                                For iy As Integer = 0 To ok - 1
                                    ' Columns 1 and 2 receive the group's start and end labels.
                                    table.SetText(iy + 3, 1, itog(iy, 2))
                                    table.SetText(iy + 3, 2, itog(iy, 3))

                                    ' Each "^" entry of itog column 4 is one cable in the form
                                    ' "name*length*extra"; for overhead groups the column holds a
                                    ' single total instead.
                                    Dim masbr() As String = itog(iy, 4).ToString.Split(CType("^", Char))
                                    ' KABZAP and KABZAPTR act as percentages. A length L is
                                    ' written as L*(1 + KABZAP/100), and the part of a cable
                                    ' length held in the extra field uses KABZAPTR instead.
                                    Dim KABZAP0 As Double = KABZAP
                                    Dim KABZAPTR0 As Double = KABZAPTR
                                    Dim imenaKabeley As String = ""
                                    Dim ITOGDLIN As String = ""
                                    ' Overhead groups show the line name in column 0 and the
                                    ' matched wire parts in columns 3 and 4. Column 5 shows the
                                    ' conductor count followed by the padded total length.
                                    If itog(iy, 0) = "Воздушная линия" Then
                                        table.SetText(iy + 3, 0, itog(iy, 5))
                                        Dim ITOGPROV() As String = itog(iy, 1).ToString.Split(CType(";", Char))

                                        ' itog column 7 is the ";"-separated Tag text. Entries
                                        ' containing "х(" add their leading number before "х" to
                                        ' the count obhc, other entries count as one, and an entry
                                        ' whose prefix is not a number adds nothing; so "3х(...);
                                        ' 1" gives 4.
                                        Dim ITOGADDlength() As String = itog(iy, 7).ToString().Split(CType(";", Char))
                                        Dim ITOGADDlengthProvName As String = ""
                                        Dim ITOGADDlengthValue As String = ""

                                        Dim obhc As Integer = 0

                                        For grg0 As Integer = 0 To ITOGADDlength.Length - 1
                                            ' Leading spaces left by "; " separators are removed
                                            ' before counting and matching.
                                            If ITOGADDlength(grg0).StartsWith(" ") Then _
                                        ITOGADDlength(grg0) = ITOGADDlength(grg0).Remove(0, 1)
                                            Try
                                                If ITOGADDlength(grg0).Contains("х(") = True Then
                                                    Dim chastiDliny() As String = ITOGADDlength(grg0).Split(CType("х", Char))
                                                    obhc = obhc + chastiDliny(0)
                                                Else
                                                    obhc = obhc + 1
                                                End If
                                            Catch ex As Exception
                                            End Try


                                        Next grg0

                                        For gr0 As Integer = 0 To ITOGPROV.Length - 1
                                            If ITOGPROV(gr0).StartsWith(" ") Then _
                                        ITOGPROV(gr0) = ITOGPROV(gr0).Remove(0, 1)
                                            ' Each wire in itog column 1 is matched against
                                            ' Провода_Ункомтех rows as column 1 + " " + column 2.
                                            ' The first match adds its two parts, one per line, to
                                            ' table columns 3 and 4, and wires with no match are
                                            ' left out.
                                            For gtr As Integer = 0 To Me.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1

                                                If ITOGPROV(gr0) _
                        = Me.Database1DataSet1.Провода_Ункомтех(gtr)(1).ToString + " " _
                         + Me.Database1DataSet1.Провода_Ункомтех(gtr)(2).ToString Then
                                                    If ITOGADDlengthProvName = "" Then
                                                        ITOGADDlengthProvName = Me.Database1DataSet1.Провода_Ункомтех(gtr)(1).ToString
                                                    Else
                                                        ITOGADDlengthProvName = ITOGADDlengthProvName & vbCrLf & Me.Database1DataSet1.Провода_Ункомтех(gtr)(1).ToString

                                                    End If

                                                    If ITOGADDlengthValue = "" Then
                                                        ITOGADDlengthValue = Me.Database1DataSet1.Провода_Ункомтех(gtr)(2).ToString
                                                    Else
                                                        ITOGADDlengthValue = ITOGADDlengthValue & vbCrLf & Me.Database1DataSet1.Провода_Ункомтех(gtr)(2).ToString

                                                    End If
                                                    Exit For

                                                End If
                                            Next gtr
                                        Next gr0
                                        table.SetText(iy + 3, 3, ITOGADDlengthProvName)
                                        table.SetText(iy + 3, 4, ITOGADDlengthValue)
                                        ' For example, obhc 4, a total of 120 and KABZAP 5 give
                                        ' "4x126.00".
                                        ITOGDLIN = obhc & "x" & Format(CDbl(itog(iy, 4)) * (1 + KABZAP0 / 100), "0.00")
                                        table.SetText(iy + 3, 5, ITOGDLIN)

                                    Else  'если не воздушная
                                        ' For cable groups, column 0 lists the cable names from
                                        ' itog column 4, one per line.
                                        For j As Integer = 0 To masbr.Length - 1
                                            Dim massint() As String = masbr(j).Split(CType("*", Char))
                                            If j = 0 Then
                                                imenaKabeley = massint(0)
                                            Else
                                                imenaKabeley = imenaKabeley & vbCrLf & massint(0)
                                            End If
                                        Next j
                                        table.SetText(iy + 3, 0, imenaKabeley)

                                        Dim kolKabeley As Integer = 0
                                        Dim kabz As String = ""
                                        Try
                                            ' The cable count and mark come from the first Траншея
                                            ' row whose column 2 is "Открытая траншея" and whose
                                            ' column 1 equals the group's type. If no such row
                                            ' exists, kolKabeley stays 0 and kabz stays empty.
                                            For y As Integer = 0 To Me.Database1DataSet1.Траншея.Rows.Count - 1
                                                If Me.Database1DataSet1.Траншея(y)(2) = "Открытая траншея" And Me.Database1DataSet1.Траншея(y)(1) = itog(iy, 1) Then
                                                    Try
                                                        Dim prtrans As String = ""
                                                        ' Column 3 of that row holds "#"-separated records.
                                                        ' The first six "^"-delimited fields of each record
                                                        ' are cut off, and the remainders are rejoined with
                                                        ' "^" before being split into "*" fields.
                                                        Dim itrans() As String = Me.Database1DataSet1.Траншея(y)(3).ToString.Split(CType("#", Char))
                                                        For itr As Integer = 0 To itrans.Length - 1
                                                            For gt As Integer = 1 To 6
                                                                ' IndexOf returns -1 when no "^" is left, so
                                                                ' Remove(0, 0) leaves the text unchanged rather than
                                                                ' throwing.
                                                                itrans(itr) = itrans(itr).Remove(0, itrans(itr).IndexOf("^") + 1)
                                                            Next gt

                                                            If itr = 0 Then
                                                                prtrans = itrans(itr)
                                                            Else
                                                                prtrans = prtrans & "^" & itrans(itr)
                                                            End If
                                                        Next itr

                                                        If prtrans <> "" Then
                                                            Dim zapisiTrans() As String = prtrans.Split(CType("^", Char))
                                                            For y9 As Integer = 0 To zapisiTrans.Length - 1
                                                                Dim polyaTrans() As String = zapisiTrans(y9).Split(CType("*", Char))
                                                                ' A record with "Кабель" in field 8 and "1" in field
                                                                ' 1 supplies the mark (field 0) and the count (field
                                                                ' 3). When several records match, the last one wins.
                                                                If polyaTrans(8) = "Кабель" And polyaTrans(1) = "1" Then
                                                                    kabz = polyaTrans(0)
                                                                    kolKabeley = polyaTrans(3)
                                                                End If
                                                            Next y9
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    Exit For
                                                End If
                                            Next y
                                        Catch ex As Exception
                                        End Try

                                        ' The mark is split at spaces: the first word goes to
                                        ' column 3 and the second, if present, to column 4.
                                        Dim ikabb1() As String = kabz.Split(CType(" ", Char))
                                        table.SetText(iy + 3, 3, ikabb1(0))

                                        If ikabb1.Length > 1 Then
                                            table.SetText(iy + 3, 4, ikabb1(1))
                                        End If

                                        ' Lengths are written only when the count divides evenly
                                        ' among the cable entries. For example, 4 cables over 2
                                        ' entries gives "2x..." on each line, while 3 over 2
                                        ' leaves column 5 as it was.
                                        If CInt(kolKabeley / masbr.Length) = kolKabeley / masbr.Length Then
                                            For j As Integer = 0 To masbr.Length - 1
                                                Dim massint() As String = masbr(j).Split(CType("*", Char))

                                                ' An entry whose extra field is empty or "0" pads
                                                ' its whole length with KABZAP.
                                                If massint(2) = "" Or massint(2) = "0" Then
                                                    If j = 0 Then
                                                        ITOGDLIN = kolKabeley / masbr.Length & "x" & _
                                            Format(massint(1) * (1 + KABZAP0 / 100), "0.00")
                                                    Else
                                                        ITOGDLIN = ITOGDLIN & vbCrLf & kolKabeley / masbr.Length &
                                                        "x" & Format(massint(1) * (1 + KABZAP0 / 100), "0.00")
                                                    End If
                                                Else
                                                    If j = 0 Then
                                                        ' Otherwise the extra part is padded with KABZAPTR
                                                        ' and the rest with KABZAP. For example, length 100,
                                                        ' extra 20, KABZAP 5 and KABZAPTR 10 give 80*1.05 +
                                                        ' 20*1.1 = 106.00.
                                                        ITOGDLIN = kolKabeley / masbr.Length & "x" & _
                                                Format((massint(1) - massint(2)) * (1 + KABZAP0 / 100) + massint(2) * (1 + KABZAPTR0 / 100), "0.00")
                                                    Else
                                                        ITOGDLIN = ITOGDLIN & vbCrLf & kolKabeley / masbr.Length &
                                           "x" & Format((massint(1) - massint(2)) * (1 + KABZAP0 / 100) + massint(2) * (1 + KABZAPTR0 / 100), "0.00")
                                                    End If
                                                End If
                                            Next j
                                            table.SetText(iy + 3, 5, ITOGDLIN)
                                        End If
                                    End If    '****************************если не воздушная
                                Next iy
                                Try
                                    ' Regeneration is turned back on, and the table is recomputed
                                    ' once after all rows are written.
                                    table.RegenerateTableSuppressed = False
                                    table.RecomputeTableBlock(True)
                                Catch ex As Exception
                                End Try

                                Exit For
                            End If
                        Next eo
                    Catch ex As Exception
                    End Try
                    ' SaveAs writes the filled template under the chosen name. If it throws, the
                    ' outer Catch skips the success message.
                    ITEM.SaveAs(SaveFileDialog1.FileName)
                    Try
                        thread1.Abort()
                    Catch ex As Exception
                    End Try

                    MsgBox("Кабельный журнал СФОРМИРОВАН и открыт!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                End If
            End If
        Catch ex As Exception
        End Try
11111:
        'КОНЕЦ
        Try
            ' This cleanup runs on every path that reaches the label, including early exits before
            ' thread1 was started; in that case the failing Abort is ignored.
            thread1.Abort()
        Catch ex As Exception

        End Try

        ' The progress bar is hidden and reset so the next run starts from zero.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
End Class
