' Collects CAD object handles for the cable lines named in Namelinii and the support lines named
' in NameliniiV, then selects those objects in the active drawing and zooms to them. For each
' "^"-separated name the rows are read from DataGridView2 (lines) or DataGridView10 (supports),
' which are then checked for duplicate positions, filtered by an optional range and sub-line
' choice, and turned into (handent "…") expressions. The same pass widens one running bounding
' box. The range bounds, the box corners, the expression text and flagmas are shared by both
' passes, so the final selection and zoom cover lines and supports together. Every early exit
' except the FunCAD one goes through Konec, which closes Form4.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form


#Region "Линия-трассу"

    ''' <summary>
    ''' Menu handler. Its result is a side effect in the CAD host: a selection set built from the
    ''' handles, plus a zoom window around them.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        Dim msg As String, style As MsgBoxStyle, title As String, response As MsgBoxResult
        'проверка на наличие линии 
        If Namelinii = "" And NameliniiV = "" Then
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            GoTo Konec
        End If

        ' Both grids are emptied before any line is loaded, so rows from an earlier run cannot add
        ' handles or widen the bounding box.
        DataGridView2.RowCount = 0
        DataGridView10.RowCount = 0

        'проверка на наличие активного докумена
        Dim nameDoc As String = Кабель_основная.Activdoc.Name

        ' nameDoc is read before FunCAD runs so that a switch of the active document can be
        ' detected below. A proverkaCAD value of 1 ends the handler at once, skipping Konec.
        Dim proverkaCAD As Integer = 0
        Кабель_основная.FunCAD(proverkaCAD, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
        If proverkaCAD = 1 Then Exit Sub

        ' A different active document means the chosen lines belong to another drawing, so the
        ' selection state is reset. "Выберите линию!" has 15 characters, which is not above 21, so
        ' the form gets the 700-pixel width.
        If Кабель_основная.Activdoc.Name <> nameDoc Then
            ToolStripSplitButton2.Text = "Выберите линию!"
            Try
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
            MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            GoTo Konec
        End If

        ' otmetka = 1 switches the range filter on. otmetkanachala and otmetkakonca are inclusive
        ' bounds, compared with column 3 for cable rows and column 38 for support rows.
        Dim otmetka As Integer = 0
        Dim otmetkanachala As Double = 0
        Dim otmetkakonca As Double = 0

        Dim dublity As String = ""
        Dim dublity1 As String = ""

        Try
            Dim tekstGranicy = ""
            ' Index 1 is the range by typed numbers. Digit runs are packed as first × 10000 +
            ' second, so "12-5" yields matches "12" and "5", giving 120005. With three or more
            ' runs neither branch fires and the bound keeps its initial 0.
            If ToolStripComboBox6.SelectedIndex = 1 Then
                otmetka = 1
                tekstGranicy = ""
                If ToolStripTextBox2.Text = "" Then
                    otmetkanachala = 0
                Else
                    tekstGranicy = ToolStripTextBox2.Text

                    Dim matches As MatchCollection = Regex.Matches(tekstGranicy, "[0-9]+(\[0-9]+)?")
                    Dim results As String() = matches.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray()

                    If results.Length = 1 Then
                        ' The result is stored in a Double, so a large first number still gives
                        ' a usable bound for the range check below.
                        otmetkanachala = CDbl(results(0)) * 10000
                    End If

                    If results.Length = 2 Then
                        otmetkanachala = CDbl(results(0)) * 10000 + CDbl(results(1))
                    End If

                End If

                If ToolStripTextBox3.Text = "" Then
                    ' An empty end box sets 100000000 as an effectively open upper bound, and an
                    ' empty start box leaves 0. Any exception in this block is swallowed, and the
                    ' bounds stay as set so far.
                    otmetkakonca = 100000000
                Else
                    tekstGranicy = ToolStripTextBox3.Text

                    Dim matches As MatchCollection = Regex.Matches(tekstGranicy, "[0-9]+(\[0-9]+)?")
                    Dim results As String() = matches.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray()

                    If results.Length = 1 Then
                        otmetkakonca = CDbl(results(0)) * 10000
                    End If

                    If results.Length = 2 Then
                        otmetkakonca = CDbl(results(0)) * 10000 + CDbl(results(1))
                    End If

                End If
                ' Inverted bounds would match no row, so the handler stops here before asking for
                ' confirmation.
                If otmetkanachala > otmetkakonca Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If

            End If
        Catch ex As Exception

        End Try

        msg = "Вы уверены, что хотите ВЫДЕЛИТЬ участок???"
        style = MsgBoxStyle.YesNoCancel
        title = "Сообщение"

        ' Only Yes continues. No and Cancel end at Konec, and Abort and Ignore are listed too,
        ' although a YesNoCancel box does not offer them.
        response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
            GoTo Konec
        End If

        Кабель_основная.FunActiv()

        ' flagmas becomes 1 once any line or support has contributed rows, and it gates the
        ' selection and zoom at the end.
        Dim flagmas As Integer = 0 'Массив 1-ую строку пропускает. Нужно для передачи масштабируемых координат, формулы очерчивания прямоугольника.Только для вырезания
        Dim rez As String = ""

        Dim rezMas(2) As Double
        Dim rezMas1(2) As Double
        ' The corners start at extreme values so that the first point replaces them. Xn and Yn are
        ' the minima, and YX and YY the maxima of X and Y. They are never reset per name, so the
        ' box grows across all lines and supports.
        Dim Xn As Double = 1000000000
        Dim YX As Double = -100000000
        Dim Yn As Double = 1000000000
        Dim YY As Double = -100000000

        Dim mText As String()
        Dim mPam As String()

        Dim x As Integer

        Dim vivod As Integer
        Dim vivod1 As Integer

        Try

            If Namelinii <> "" Then

                ' Several line names arrive joined by "^", so "A^B" gives two passes of the loop
                ' below.
                mText = Namelinii.Split("^")

                x = mText.Length - 1

                For ig = 0 To x


                    dublity = ""
                    dublity1 = ""
                    vivod1 = 0

                    Try
                        ' A failure inside MASSIVtab is swallowed. The pass then works on whatever
                        ' rows DataGridView2 holds at that moment.
                        MASSIVtab(mText(ig), 1)
                    Catch ex As Exception
                    End Try

                    Try
                        ' The duplicate check runs only when the setting ПроверкаТочек is 0. Two
                        ' rows count as duplicates when their column 3 values are equal, and the
                        ' column 2 number of the earlier row is reported. The outer loop stops at
                        ' RowCount-2 because each row is compared only with the rows after it. A
                        ' number already in dublity is skipped, so each number is listed once.
                        If My.Settings.ПроверкаТочек = 0 Then
                            For i = 0 To (DataGridView2.RowCount - 2)
                                If ToolStripComboBox4.SelectedIndex <= 0 Then

                                    If dublity.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                        For j = i + 1 To (DataGridView2.RowCount - 1)
                                            If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, j).Value Then
                                                dublity = dublity + " " + DataGridView2.Item(2, i).Value + " "
                                                Exit For
                                            End If
                                        Next
                                    End If

                                Else

                                    ' With a specific entry chosen in ToolStripComboBox4 (index
                                    ' above 0), only rows whose column 18 names that entry are
                                    ' checked. Column 18 is a list of "^"-separated records with
                                    ' "*"-separated fields, so "X*1^Y*2" matches the combo text
                                    ' "Y" in its second record.
                                    Dim zapisiLinii() As String = DataGridView2.Item(18, i).Value.ToString.Split("^")
                                    For t = 0 To zapisiLinii.Length - 1
                                        Dim polyaZapisi() As String = zapisiLinii(t).Split("*")

                                        If polyaZapisi(0) = ToolStripComboBox4.Text Then
                                            If dublity.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                                                For j = i + 1 To (DataGridView2.RowCount - 1)
                                                    If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, j).Value Then
                                                        dublity = dublity + " " + DataGridView2.Item(2, i).Value + " "
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            Exit For
                                        End If

                                    Next

                                End If
                            Next

                            ' Declining skips only this line's rows through Continue For. The next
                            ' name is still processed, and the running bounds are untouched. style
                            ' still holds YesNoCancel from the first prompt.
                            If dublity <> "" Then
                                dublity = "На трассе: " + mText(ig) + "-одинаковые участки №:" + dublity
                                msg = dublity + Chr(13) + "Продолжить???"
                                title = "Сообщение"
                                response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                    Continue For
                                End If
                            End If

                        End If
                    Catch ex As Exception

                    End Try


                    Try

                        ' Index 2 is the range by coupling names. The bounds are reset for every
                        ' line, because the couplings are looked up among this line's own rows. An
                        ' empty text box presets its found-flag to 1, so that end stays open at 0
                        ' or 100000000.
                        If ToolStripComboBox6.SelectedIndex = 2 Then
                            otmetka = 1
                            otmetkakonca = 100000000
                            otmetkanachala = 0

                            Dim chekmuf As Double = 0
                            Dim chekmuf1 As Double = 0

                            If ToolStripTextBox2.Text = "" Then
                                chekmuf = 1
                            End If
                            If ToolStripTextBox3.Text = "" Then
                                chekmuf1 = 1
                            End If

                            For k = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, k).Value = "Муфта" Then
                                    Dim extension As String = ""

                                    ' extension is the column 14 text from its first digit run
                                    ' onward, so "М-12а" becomes "12а", which must equal the box
                                    ' text exactly. A name without digits leaves extension empty,
                                    ' and that matches an empty box.
                                    Dim matches As MatchCollection = Regex.Matches(DataGridView2.Item(14, k).Value, "[0-9]+(\[0-9]+)?")
                                    Dim results As String() = matches.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray()

                                    If results.Length <> 0 Then
                                        extension = DataGridView2.Item(14, k).Value.ToString.Remove(0, DataGridView2.Item(14, k).Value.ToString.IndexOf(results(0)))
                                    End If

                                    If extension = ToolStripTextBox2.Text Then
                                        otmetkanachala = CDbl(DataGridView2.Item(3, k).Value)
                                        chekmuf = 1
                                    End If
                                    If extension = ToolStripTextBox3.Text Then
                                        otmetkakonca = CDbl(DataGridView2.Item(3, k).Value)
                                        chekmuf1 = 1
                                    End If

                                    ' The scan stops once both couplings are found. If one name
                                    ' matches both boxes, both bounds come from that single row.
                                    If chekmuf = 1 And chekmuf1 = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next
                            ' A missing coupling jumps to Konec. That abandons all remaining lines
                            ' and supports and skips the selection and zoom, even if earlier lines
                            ' had already collected handles.
                            If chekmuf = 0 Or chekmuf1 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Konec
                            End If
                            If otmetkanachala > otmetkakonca Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Konec
                            End If

                        End If

                    Catch ex As Exception

                    End Try

                    ' vivod decides inclusion for one row. vivod1 records whether the current line
                    ' contributed any row at all.
                    If DataGridView2.RowCount <> 0 Then
                        For i = 0 To DataGridView2.RowCount - 1

                            Form4.ProgressBar1.PerformStep()

                            vivod = 0

                            If otmetka = 1 Then
                                ' Rows marked "-//-" in column 2 are dropped only while a range is
                                ' active. Without a range the else branch below includes them.
                                If DataGridView2.Item(2, i).Value <> "-//-" Then
                                    ' The comparison is inclusive on column 3. With bounds 120005
                                    ' and 130000, a row at 125000 is kept, and so are rows exactly
                                    ' at either bound.
                                    If otmetkanachala <= DataGridView2.Item(3, i).Value And otmetkakonca >= DataGridView2.Item(3, i).Value Then
                                        ' An empty ToolStripComboBox4, or its first entry, means
                                        ' no sub-line filtering. Otherwise the same column 18
                                        ' record match used in the duplicate check decides.
                                        If ToolStripComboBox4.Items.Count = 0 Then
                                            vivod = 1
                                        Else
                                            If ToolStripComboBox4.SelectedIndex <= 0 Then
                                                vivod = 1
                                            Else
                                                Dim zapisiLinii() As String = DataGridView2.Item(18, i).Value.ToString.Split("^")
                                                For t = 0 To zapisiLinii.Length - 1
                                                    Dim polyaZapisi() As String = zapisiLinii(t).Split("*")

                                                    If polyaZapisi(0) = ToolStripComboBox4.Text Then
                                                        vivod = 1
                                                        Exit For
                                                    End If

                                                Next
                                            End If
                                        End If

                                    End If

                                End If
                            Else
                                If ToolStripComboBox4.Items.Count = 0 Then
                                    vivod = 1
                                Else
                                    If ToolStripComboBox4.SelectedIndex <= 0 Then
                                        vivod = 1
                                    Else
                                        Dim zapisiLinii() As String = DataGridView2.Item(18, i).Value.ToString.Split("^")
                                        For t = 0 To zapisiLinii.Length - 1
                                            Dim polyaZapisi() As String = zapisiLinii(t).Split("*")

                                            If polyaZapisi(0) = ToolStripComboBox4.Text Then
                                                vivod = 1
                                                Exit For
                                            End If

                                        Next
                                    End If
                                End If
                            End If

                            If vivod = 1 Then
                                ' Ordinary objects contribute one point from column 12. Cable
                                ' polylines and multilines contribute two, from columns 12 and 13.
                                ' Index 0 of each point is X and index 1 is Y.
                                If DataGridView2.Item(6, i).Value <> "Кабельная полилиния" And DataGridView2.Item(6, i).Value <> "Кабельная мультилиния" Then


                                    Dim Value1 = Nothing
                                    Value1 = DataGridView2.Item(12, i).Value
                                    If Value1(0) > YX Then YX = Value1(0)
                                    If Value1(0) < Xn Then Xn = Value1(0)
                                    If Value1(1) > YY Then YY = Value1(1)
                                    If Value1(1) < Yn Then Yn = Value1(1)

                                    Try
                                        ' Each handle becomes a (handent "h") expression followed
                                        ' by vbCr. Chr(34) supplies the quotes, and the lines
                                        ' later answer the object prompt of _SELECT.
                                        rez = rez & "(handent " & Chr(34) & DataGridView2.Item(0, i).Value & Chr(34) & ")" & vbCr
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' Column 27 carries extra handles separated by ";", so
                                        ' "1A;1B" appends two more expressions after the row's own
                                        ' handle.
                                        If DataGridView2.Item(27, i).Value <> "" And DataGridView2.Item(27, i).Value <> Nothing Then
                                            Dim arrMufts As String() = DataGridView2.Item(27, i).Value.ToString.Split(";")
                                            For um = 0 To arrMufts.Length - 1
                                                rez = rez & "(handent " & Chr(34) & arrMufts(um) & Chr(34) & ")" & vbCr
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        ' Only under NanoCAD are objects highlighted immediately
                                        ' through HandleToObject. Other hosts depend on the
                                        ' _SELECT command sent at the end.
                                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                            Dim Obj = Nothing
                                            Obj = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, i).Value)
                                            Obj.Highlight(True)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    vivod1 = 1
                                Else

                                    Dim rezMas10(2) As Double
                                    Dim rezMas11(2) As Double

                                    rezMas10 = DataGridView2.Item(12, i).Value
                                    rezMas11 = DataGridView2.Item(13, i).Value

                                    If rezMas10(0) > YX Then YX = rezMas10(0)
                                    If rezMas10(0) < Xn Then Xn = rezMas10(0)
                                    If rezMas10(1) > YY Then YY = rezMas10(1)
                                    If rezMas10(1) < Yn Then Yn = rezMas10(1)

                                    If rezMas11(0) > YX Then YX = rezMas11(0)
                                    If rezMas11(0) < Xn Then Xn = rezMas11(0)
                                    If rezMas11(1) > YY Then YY = rezMas11(1)
                                    If rezMas11(1) < Yn Then Yn = rezMas11(1)

                                    Try
                                        rez = rez & "(handent " & Chr(34) & DataGridView2.Item(0, i).Value & Chr(34) & ")" & vbCr
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        If DataGridView2.Item(27, i).Value <> "" And DataGridView2.Item(27, i).Value <> Nothing Then
                                            Dim arrMufts As String() = DataGridView2.Item(27, i).Value.ToString.Split(";")
                                            For um = 0 To arrMufts.Length - 1
                                                rez = rez & "(handent " & Chr(34) & arrMufts(um) & Chr(34) & ")" & vbCr
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                            Dim Obj As Object = Nothing
                                            Obj = Кабель_основная.Activdoc.HandleToObject(DataGridView2.Item(0, i).Value)
                                            Obj.Highlight(True)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    vivod1 = 1


                                End If
                            End If
                        Next
                    End If

                    ' A line with no kept rows closes Form4 and is reported, but the loop still
                    ' moves on to the next name.
                    If vivod1 = 0 Then
                        Try
                            Form4.Close()
                        Catch ex As Exception
                        End Try

                        MsgBox("НЕ обнаружена линия: " & mText(ig), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' The 101 extra steps push the progress bar forward after each line that
                        ' produced rows.
                        For xx = 0 To 100
                            Form4.ProgressBar1.PerformStep()
                        Next
                        'Строки сделаны, для вырезания
                        flagmas = 1

                        ' The corners are recomputed from the cumulative extremes after every
                        ' line. A single point gives a zero-size box, so it is widened to a 60 ×
                        ' 60 square: the point (100,200) becomes (70,170) to (130,230).
                        If Xn <> YX Or Yn <> YY Then
                            rezMas(0) = Xn
                            rezMas(1) = Yn
                            rezMas1(0) = YX
                            rezMas1(1) = YY
                        Else
                            rezMas(0) = Xn - 30
                            rezMas(1) = Yn - 30
                            rezMas1(0) = rezMas(0) + 60
                            rezMas1(1) = rezMas(1) + 60
                        End If

                    End If


                Next
            End If

        Catch ex As Exception

        End Try




        '------------------------------------------------------------------------------------
        '------------------------------------------ОПОРЫ-----------------------------------
        '------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------
        Try

            If NameliniiV <> "" Then

                ' Support names are split on "^" in the same way. Their rows are read from
                ' DataGridView10.
                mPam = NameliniiV.Split("^")

                Dim xV As Integer = mPam.Length - 1

                For igV = 0 To xV

                    Dim vivodV As Integer = 0
                    Dim vivodV1 As Integer = 0
                    Dim dublityV As String = ""
                    Dim dublityV1 As String = ""

                    ' This call is not wrapped in its own Try. An exception here reaches the outer
                    ' Catch and ends the whole support pass.
                    MASSIVPAM(mPam(igV))

                    Try
                        ' Duplicate supports are found by equal column 3 values, and that same
                        ' column is reported. No setting gates this check. Declining jumps to
                        ' SledOpora, so this support line contributes no rows.
                        For iV As Integer = 0 To (DataGridView10.RowCount - 2)

                            If dublityV.Contains(" " + DataGridView10.Item(3, iV).Value + " ") = False Then

                                For jV As Integer = iV + 1 To (DataGridView10.RowCount - 1)
                                    If DataGridView10.Item(3, iV).Value = DataGridView10.Item(3, jV).Value Then

                                        dublityV = dublityV + " " + DataGridView10.Item(3, iV).Value + " "

                                        Exit For

                                    End If
                                Next

                            End If

                        Next



                        If dublityV <> "" Then

                            dublityV = "На трассе: " + mPam(igV) + "-одинаковые опоры №:" + dublityV


                            msg = dublityV + Chr(13) + "Продолжить???"
                            title = "Сообщение"
                            response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                                GoTo SledOpora
                            End If

                        End If

                    Catch ex As Exception

                    End Try

                    If DataGridView10.RowCount <> 0 Then
                        For xV = 0 To DataGridView10.RowCount - 1

                            Form4.ProgressBar1.PerformStep()

                            Dim vivodVOP As Integer = 0

                            If otmetka = 1 Then
                                If DataGridView10.Item(3, xV).Value <> "-//-" Then
                                    ' Column 38 is tested against the same bounds. In coupling
                                    ' mode these hold the values found for the last cable line
                                    ' processed.
                                    If otmetkanachala <= DataGridView10.Item(38, xV).Value And otmetkakonca >= DataGridView10.Item(38, xV).Value Then
                                        vivodVOP = 1

                                    End If

                                End If
                            Else
                                vivodVOP = 1
                            End If

                            If vivodVOP = 1 Then


                                ' Each support contributes a single point from column 11 to the
                                ' shared bounding box.
                                Dim ValueP = Nothing
                                ValueP = DataGridView10.Item(11, xV).Value
                                If ValueP(0) > YX Then YX = ValueP(0)
                                If ValueP(0) < Xn Then Xn = ValueP(0)
                                If ValueP(1) > YY Then YY = ValueP(1)
                                If ValueP(1) < Yn Then Yn = ValueP(1)

                                rez = rez & "(handent " & Chr(34) & DataGridView10.Item(0, xV).Value & Chr(34) & ")" & vbCr

                                ' Unlike the cable pass, this highlight has no local Try, so a
                                ' failure ends the remaining support processing.
                                If Кабель_основная.progIDstr = "NanoCAD.Application" Then

                                    Dim ObjP = Nothing
                                    ObjP = Кабель_основная.Activdoc.HandleToObject(DataGridView10.Item(0, xV).Value)
                                    ObjP.Highlight(True)

                                End If

                                vivodV1 = 1

                            End If

                        Next
                    End If

                    If vivodV1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " & mPam(igV), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else

                        'Строки сделаны, для вырезания
                        flagmas = 1

                        ' This widens a single-point box exactly as in the cable pass, using the
                        ' cumulative extremes.
                        If Xn <> YX Or Yn <> YY Then
                            rezMas(0) = Xn
                            rezMas(1) = Yn
                            rezMas1(0) = YX
                            rezMas1(1) = YY
                        Else
                            rezMas(0) = Xn - 30
                            rezMas(1) = Yn - 30
                            rezMas1(0) = rezMas(0) + 60
                            rezMas1(1) = rezMas(1) + 60
                        End If

                    End If

' SledOpora is reached both after normal processing and after a declined duplicate prompt. It
' empties DataGridView10 before the next support name.
SledOpora:
                    DataGridView10.RowCount = 0

                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum

                    For xx = 0 To 100
                        Form4.ProgressBar1.PerformStep()
                    Next


                Next

            End If

        Catch ex As Exception

        End Try
        '------------------------------------------------------------------------------------
        'Проверка на наличие линий и опор для применения строки выше

        If flagmas = 1 Then
            'Zoom на трассу, передача координат
            If Кабель_основная.progIDstr = "AutoCAD.Application" Then

                Кабель_основная.AcadApp.Update()

                ' PICKADD set to 2 makes picked objects add to the current set and stay selected
                ' after the SELECT command ends. The variable is changed only when it differs.
                Try
                    Dim pickadd = Кабель_основная.Activdoc.GetVariable("PICKADD")
                    If pickadd <> 2S Then
                        Кабель_основная.Activdoc.SetVariable("PICKADD", 2S)
                    End If
                Catch ex As Exception
                End Try

                ' The handent lines answer the object prompt of _SELECT, and the final vbCr ends
                ' the selection.
                Try
                    Кабель_основная.Activdoc.SendCommand("_SELECT" & vbCr & rez & vbCr)
                Catch ex As Exception
                End Try
            End If

            ' For BricsCAD, two Escape characters first cancel any running command, and an extra
            ' vbCr closes the prompt.
            If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                Кабель_основная.Activdoc.SendCommand(Chr(27) & Chr(27))
                Кабель_основная.Activdoc.SendCommand("_SELECT" & vbCr & rez & vbCr & vbCr)

            End If

            ' rezMas is the lower-left corner and rezMas1 the upper-right one. Their third element
            ' stays 0.
            Try
                Кабель_основная.Activdoc.Application.ZoomWindow(rezMas, rezMas1)
            Catch ex As Exception
            End Try

            Try
                Form4.Close()
            Catch ex As Exception
            End Try

            Try
                ' Random.Next with equal minimum and maximum returns that value, so the toast gets
                ' 2000 and a height of 100.
                Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}

                t.Show()
            Catch ex As Exception
            End Try

        End If

        '-------------------------------------

Konec:
        ' Every GoTo Konec lands here, as does the normal path. Closing an already closed Form4 is
        ' covered by the empty Catch.
        Try
            Form4.Close()
        Catch ex As Exception
        End Try

    End Sub

#End Region


End Class
