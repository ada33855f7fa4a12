' Splits a chosen cable line into sections and fills DataGridView10 with each section's length
' breakdown, all from one button handler. The handler checks the form inputs and asks for
' confirmation. It can let the user pick the line's blocks in the active document, then loads the
' line's rows and walks DataGridView2 in grid order. Rows can be limited to a range of point or
' coupling numbers and to one entry of the ComboBox30 list. Their lengths go into running totals,
' which are written into the current result row and reset at each coupling that meets the break
' criteria. Every GoTo, and normal completion, ends at the Konec label, which restores the
' controls hidden during the run.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Кабель_Расчет
    Inherits Form


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' These checks run before anything is hidden. RadioButton2 needs both point numbers,
        ' RadioButton3 needs at least one coupling number, and each failure jumps to Konec, which
        ' only re-shows controls.
        If ComboBox6.Text = "" Or ComboBox6.Text = Nothing Then MsgBox("НЕ выбрано имя линии!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Konec
        If RadioButton2.Checked = True And (TextBox49.Text = "" Or TextBox50.Text = "") Then MsgBox("Введите НОМЕРА точек!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Konec
        If RadioButton3.Checked = True And (TextBox49.Text = "" And TextBox50.Text = "") Then MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Konec

        ' When FunCADminus leaves Act at 1 the handler returns at once, and this is the only exit
        ' that bypasses Konec.
        Dim Act As Integer = 0
        Кабель_основная.FunCADminus(Act, Кабель_основная.AcadApp)
        If Act = 1 Then
            Exit Sub
        End If

        ' tP = 1 turns range filtering on, and rows are then kept only when tR <= column 3 < tK.
        ' tK is an exclusive upper bound, and 100000000 serves as the open bound when no end is
        ' given.
        Dim tP, tR, tK As Integer
        Dim Msg As String
        Dim Style As MsgBoxStyle
        Dim Title As String
        Dim Response As MsgBoxResult

        ' An empty ToolStripLabel2 means no document was chosen. If Activate throws, the document
        ' is treated as closed.
        Try
            If ToolStripLabel2.Text = "" Then MsgBox("Активируйте файл!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Konec
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Вы закрыли файл " + ToolStripLabel2.Text, vbCritical + vbSystemModal, "Ошибка") : GoTo Konec
        End Try

        tP = 0
        tR = 0
        tK = 0

        Try
            If RadioButton2.Checked = True Then
                tP = 1
                Dim txt As String = ""
                If TextBox49.Text = "" Then
                    tR = 0
                Else
                    txt = TextBox49.Text
                    ' Each run of digits becomes one element. "12.5" gives 12 and 5, encoded as 12
                    ' * 10000 + 5 = 120005, and "12" alone gives 120000. Text with no digit run,
                    ' or with three or more, leaves tR at 0.
                    Dim o() = (From M In Regex.Matches(txt, "[0-9]+(\[0-9]+)?").Cast(Of Match)() Select M.Groups(0).Value).ToArray()
                    If o.Length = 1 Then
                        tR = CDbl(o(0)) * 10000
                    End If

                    If o.Length = 2 Then
                        tR = (CDbl(o(0)) * 10000) + CDbl(o(1))
                    End If
                End If

                If TextBox50.Text = "" Then
                    ' With no end number, every point from tR onward qualifies.
                    tK = 100000000
                Else
                    txt = TextBox50.Text
                    Dim o() = (From M In Regex.Matches(txt, "[0-9]+(\[0-9]+)?").Cast(Of Match)() Select M.Groups(0).Value).ToArray()
                    If o.Length = 1 Then
                        tK = CDbl(o(0)) * 10000
                    End If

                    If o.Length = 2 Then
                        tK = (CDbl(o(0)) * 10000) + CDbl(o(1))
                    End If
                End If

                ' Reversed bounds abort the run. A digit run large enough to overflow Integer
                ' throws instead, and the empty Catch goes on with whatever tR and tK already
                ' hold.
                If tR > tK Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Konec
                End If
            End If
        Catch ex As Exception

        End Try

        Msg = "Вы уверены, что хотите ЗАПОЛНИТЬ длины транспозиции???"
        Style = vbYesNoCancel
        Title = "Сообщение"
        Response = MsgBox(Msg, Style + vbQuestion + TopMostMsg, Title)
        ' Only Yes continues; every other answer jumps to Konec.
        If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
            GoTo Konec
        End If

        ' The result grid is hidden and emptied while it is rebuilt, and Konec shows it again.
        ToolStrip3.Visible = False
        DataGridView10.Visible = False
        DataGridView10.RowCount = 0

        Dim Dat1 As Object = Nothing

        ' Selection mode: the user picks the line's objects on screen, and the resulting set is
        ' handed to MASSIVVIBtab further down.
        If RadioButton4.Checked = True Then

            Кабель_основная.FunActiv()

            Try
                MsgBox("Выберите кабельную линию в файле!", vbInformation + vbSystemModal, "Сообщение")
            Catch ex As Exception

            End Try

            Dim dat As Object = Nothing
            Try
                ' A selection set whose name already exists cannot be added again, so any earlier
                ' "Dorlalin" set is deleted first.
                Dim Dokum = Activdoc.SelectionSets
                For Each s As Object In Dokum
                    Dat1 = s
                    If Dat1.Name = "Dorlalin" Then
                        Dat1.Delete()
                        Exit For
                    End If
                Next
                ' Filter type 0 with the value "insert" is the AutoCAD entity-type filter, so the
                ' on-screen pick is limited to block references.
                Dim PtPt = New Short(0) {0}
                Dim Dat2 = New Object(0) {"insert"}
                Dat1 = Activdoc.SelectionSets.Add("Dorlalin")
                Dat1.SelectOnScreen(PtPt, Dat2)
                ' Dat1 keeps the selection set for the loader below. An empty pick, or any error
                ' while building the set, ends the run.
                If Dat1.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", vbInformation + vbSystemModal, "Сообщение")
                    GoTo Konec
                End If
            Catch ex As Exception

                GoTo Konec
            End Try

        End If

        Dim tStart = ""
        Dim counttStart = 0
        Dim tEnd = ""

        Dim Dlina1 = New Double(2) {}
        Dim Dlina2 = New Double(2) {}
        ' The azimuth pairs start at large opposite values, so the first taken row sets both the
        ' minimum and the maximum.
        Dim azim1Min = 1000000000.0
        Dim azim1Max = -100000000.0
        Dim azim2Min = 1000000000.0
        Dim azim2Max = -100000000.0

        Dim Message1$ = ""
        Dim Message2$ = ""

        ' tArrStart makes tStart take the column-2 label of the first row that passes the filters,
        ' and only that row.
        Dim tArrStart = 0
        Dim countArrStart = 0

        Try

            Dim mess = ""
            Dim mess1 = ""
            Dim count3 = 0
            Dim sch1 = 0

            Dim sOp1 As Double = 0
            Dim sOp1G As Double = 0
            Dim sOp1M As Double = 0
            Dim sVV1 As Double = 0
            Dim sVV2 As Double = 0
            Dim sVV3 As Double = 0
            Dim sOp1Con As Double = 0
            Dim sOp1Tr As Double = 0

            Dim Massiv1(10000, 20)
            ' ssV = 0 means the next taken row must open a new DataGridView10 row. It is cleared
            ' again at every section break.
            Dim ssV = 0

            Dim Message$

            Try
                ' Both loaders get the line name, and the selection variant also gets the
                ' selection set. Their exceptions are swallowed, so the rest of the handler works
                ' on whatever DataGridView2 then holds.
                If RadioButton4.Checked = True Then

                    Try

                        MASSIVVIBtab(ComboBox6.Text, Dat1)

                    Catch ex As Exception

                    End Try

                Else
                    Try
                        MASSIVtab(ComboBox6.Text)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try

            Try

                ' Column 3 is the key used for range filtering. When two rows share it, the
                ' earlier row's column-2 label is collected once into mess. Wrapping the label in
                ' spaces keeps Contains from matching part of a longer label, such as "1" inside
                ' "11".
                For i = 0 To DataGridView2.RowCount - 2
                    If mess.Contains(" " + DataGridView2.Item(2, i).Value + " ") = False Then
                        For j = i + 1 To DataGridView2.RowCount - 1
                            If DataGridView2.Item(3, i).Value = DataGridView2.Item(3, j).Value Then
                                mess = mess + " " + DataGridView2.Item(2, i).Value + " "
                                Exit For
                            End If
                        Next
                    End If
                Next
                If mess <> "" Then
                    mess = "На трассе: " + ComboBox6.Text + "-одинаковые опоры №:" + mess
                    Msg = mess + vbCr + "Продолжить???"
                    Title = "Сообщение"
                    ' Style still holds vbYesNoCancel from the first prompt, so again only Yes
                    ' continues.
                    Response = MsgBox(Msg, Style + vbQuestion + TopMostMsg, Title)
                    If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
                        GoTo Konec
                    End If
                End If
            Catch ex As Exception

            End Try

            Dim Message11 As String = ""

            Try
                ' Coupling mode rebuilds the bounds from the grid instead of from typed numbers.
                ' An empty box counts as already found and keeps its default of 0 or 100000000.
                If RadioButton3.Checked = True Then
                    tP = 1
                    tK = 100000000
                    tR = 0

                    Dim sob1 = 0.0
                    Dim sob2 = 0.0

                    If TextBox49.Text = "" Then sob1 = 1
                    If TextBox50.Text = "" Then sob2 = 1

                    For i = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(6, i).Value = "Муфта" Then
                            Dim otr = ""
                            ' otr is column 14 from its first digit onward, so "М-12" yields "12",
                            ' which must equal the typed text exactly. With no digits otr stays
                            ' empty and cannot match a non-empty box.
                            Dim o() = (From M In Regex.Matches(DataGridView2(14, i).Value, "[0-9]+(\[0-9]+)?").Cast(Of Match)() Select M.Groups(0).Value).ToArray()
                            If o.Length <> 0 Then
                                otr = DataGridView2(14, i).Value.ToString.Remove(0, DataGridView2(14, i).Value.ToString.IndexOf(o(0)))
                            End If
                            If TextBox49.Text <> "" And otr = TextBox49.Text Then
                                tR = CInt(DataGridView2.Item(3, i).Value)
                                sob1 = 1
                            End If
                            If TextBox50.Text <> "" And otr = TextBox50.Text Then
                                tK = CInt(DataGridView2.Item(3, i).Value)
                                ' Message11 keeps the end coupling's label, which titles the last
                                ' result row after the loop.
                                Message11 = CStr(DataGridView2.Item(2, i).Value)
                                sob2 = 1
                            End If
                            ' The scan stops once both numbers are found. Until then, a later
                            ' coupling with the same number overwrites the earlier one's value.
                            If sob1 = 1 And sob2 = 1 Then Exit For
                        End If
                    Next

                    If sob1 = 0 Or sob2 = 0 Then
                        MsgBox("Такие муфты не найдены!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Konec
                    End If

                    If tR > tK Then
                        MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Konec
                    End If
                End If
            Catch ex As Exception

            End Try

            If DataGridView2.RowCount <> 0 Then
                ' Rows are handled in grid order, and the progress bar steps once per row whether
                ' or not the row is taken.
                For i = 0 To DataGridView2.RowCount - 1
                    ProgressBar1.PerformStep()
                    Dim strokaVzyata = 0
                    ' In range modes a row is taken only if its column-2 label is not "-//-" and
                    ' its column 3 lies in [tR, tK). With tP = 0 only the ComboBox30 filter
                    ' applies, so "-//-" rows are taken as well.
                    If tP = 1 Then
                        If DataGridView2.Item(2, i).Value <> "-//-" Then
                            If tR <= DataGridView2.Item(3, i).Value And tK > DataGridView2.Item(3, i).Value Then
                                If ComboBox30.Items.Count = 0 Then
                                    strokaVzyata = 1
                                Else
                                    ' An empty list, or selection index 0 or -1, means no name
                                    ' filter. Otherwise column 18 holds "^"-separated entries with
                                    ' "*"-separated fields, and the row is taken if any entry's
                                    ' first field equals the chosen text. For example,
                                    ' "A*120*Соед.^B**" is taken for A or for B.
                                    If ComboBox30.SelectedIndex <= 0 Then
                                        strokaVzyata = 1
                                    Else
                                        Dim obj1 = DataGridView2.Item(18, i).Value.ToString.Split(CChar("^"))
                                        For j8 = 0 To obj1.Length - 1
                                            Dim obj = obj1(j8).Split(CChar("*"))
                                            If obj(0) = ComboBox30.Text Then
                                                strokaVzyata = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If ComboBox30.Items.Count = 0 Then
                            strokaVzyata = 1
                        Else
                            If ComboBox30.SelectedIndex <= 0 Then
                                strokaVzyata = 1
                            Else
                                Dim obj1 = DataGridView2.Item(18, i).Value.ToString.Split(CChar("^"))
                                For j8 = 0 To obj1.Length - 1
                                    Dim obj = obj1(j8).Split(CChar("*"))
                                    If obj(0) = ComboBox30.Text Then
                                        strokaVzyata = 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                    If strokaVzyata = 1 Then
                        ' The row is opened before it is filled, so the label and totals written
                        ' below always go to the last DataGridView10 row.
                        If ssV = 0 Then
                            DataGridView10.Rows.Add()
                            ssV = 1
                        End If
                        If tArrStart = 0 Then
                            tStart = CStr(DataGridView2.Item(2, i).Value)
                            tArrStart = 1
                        End If
                        Dim OdinKoor As Object = Nothing


                        ' Column 12 is indexed as a coordinate, and its components 0 and 1 widen
                        ' the running min/max extents.
                        OdinKoor = DataGridView2.Item(12, i).Value
                        If OdinKoor(0) > azim1Max Then
                            azim1Max = OdinKoor(0)
                        End If
                        If OdinKoor(0) < azim1Min Then
                            azim1Min = OdinKoor(0)
                        End If
                        If OdinKoor(1) > azim2Max Then
                            azim2Max = OdinKoor(1)
                        End If
                        If OdinKoor(1) < azim2Min Then
                            azim2Min = OdinKoor(1)
                        End If
                        ' sOp1 sums column 8 and sOp1G counts "ГНБ" rows over all taken rows,
                        ' ignoring section breaks.
                        sOp1 = sOp1 + DataGridView2.Item(8, i).Value
                        If DataGridView2.Item(6, i).Value = "ГНБ" Then sOp1G = sOp1G + 1
                        ' The three branches differ only in the ComboBox30 state. In each, the
                        ' grid line is written from the totals before this row's lengths are
                        ' added. A section closed at a coupling therefore holds everything up to
                        ' that coupling, and the coupling's own length opens the next section.
                        If ComboBox30.Items.Count = 0 Then

                            tEnd = CStr(DataGridView2.Item(2, i).Value)

                            DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = tStart + " - " + tEnd
                            ' Column 1 is what remains after the separately listed amounts. With
                            ' sVV1 = 500, sVV2 = 120 and sVV3 = 30, it shows 350.0, column 7 shows
                            ' 120.0 and column 3 shows 30.0.
                            DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = Format(sVV1 - (sVV3 + sVV2), "0.0")
                            DataGridView10.Item(2, DataGridView10.RowCount - 1).Value = "0"
                            DataGridView10.Item(3, DataGridView10.RowCount - 1).Value = Format(sVV3, "0.0")
                            DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = "0"
                            DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = "0"
                            DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = "0"
                            DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = Format(sVV2, "0.0")
                            DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = "0"
                            ' A coupling ends the section when column 14 contains the TextBox3 or
                            ' TextBox9 text, or when CheckBox1 is on and column 15 is True.
                            ' Resetting ssV makes the next taken row open a new grid line, titled
                            ' from this coupling's label.
                            If DataGridView2.Item(6, i).Value = "Муфта" Then
                                Dim gg = 0
                                If TextBox3.Text <> "" Then
                                    If DataGridView2.Item(14, i).Value.ToString.Contains(TextBox3.Text) = True Then
                                        gg = 1
                                    End If
                                End If
                                If TextBox9.Text <> "" Then
                                    If DataGridView2.Item(14, i).Value.ToString.Contains(TextBox9.Text) = True Then
                                        gg = 1
                                    End If
                                End If
                                Try
                                    If CheckBox1.Checked = True Then
                                        If DataGridView2.Item(15, i).Value = True Then
                                            gg = 1
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                If gg = 1 Then
                                    sVV1 = 0
                                    sVV3 = 0
                                    sVV2 = 0
                                    ssV = 0
                                    tStart = tEnd
                                End If
                            End If
                            If DataGridView2.Item(6, i).Value = "Муфта" Then sOp1M = sOp1M + 1
                            ' A filled column 9 replaces column 8 as the row length. Its dot is
                            ' turned into a comma before CDbl, so "12.5" converts under a
                            ' comma-decimal culture. A value that still fails to convert adds
                            ' nothing and does not fall back to column 8.
                            If DataGridView2.Item(9, i).Value <> "" And DataGridView2.Item(9, i).Value <> Nothing Then
                                Try
                                    sVV1 = sVV1 + CDbl(DataGridView2.Item(9, i).Value.ToString.Replace(".", ","))
                                    If DataGridView2.Item(6, i).Value = "ГНБ" Then sVV2 = sVV2 + CDbl(DataGridView2.Item(9, i).Value.ToString.Replace(".", ","))
                                Catch ex As Exception

                                End Try
                            Else
                                sVV1 = sVV1 + CDbl(DataGridView2.Item(8, i).Value)
                                If DataGridView2.Item(6, i).Value = "ГНБ" Then sVV2 = sVV2 + CDbl(DataGridView2.Item(8, i).Value)
                            End If

                            Try
                                ' Columns 24 and 25 are parallel ";"-separated lists, and at each
                                ' position a non-empty column-25 value wins. For example, "10;20"
                                ' with ";5" adds 10 + 5 = 15 to sVV3. A piece that will not
                                ' convert stops the sum for this row, and pieces already added are
                                ' kept.
                                Dim str3 = DataGridView2.Item(24, i).Value.ToString.Split(";")
                                Dim str4 = DataGridView2.Item(25, i).Value.ToString.Split(";")
                                For j = 0 To str3.Length - 1
                                    If j < str4.Length AndAlso str4(j) <> "" Then
                                        sVV3 = sVV3 + str4(j)
                                    Else
                                        sVV3 = sVV3 + str3(j)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        Else
                            ' Same steps as the unfiltered branch, except that couplings are not
                            ' counted into sOp1M.
                            If ComboBox30.SelectedIndex <= 0 Then

                                tEnd = CStr(DataGridView2.Item(2, i).Value)

                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = tStart + " - " + tEnd
                                DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = Format(sVV1 - (sVV3 + sVV2), "0.0")
                                DataGridView10.Item(2, DataGridView10.RowCount - 1).Value = "0"
                                DataGridView10.Item(3, DataGridView10.RowCount - 1).Value = Format(sVV3, "0.0")
                                DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = "0"
                                DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = "0"
                                DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = "0"
                                DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = Format(sVV2, "0.0")
                                DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = "0"
                                If DataGridView2.Item(6, i).Value = "Муфта" Then
                                    Dim gg = 0
                                    If TextBox3.Text <> "" Then
                                        If DataGridView2.Item(14, i).Value.ToString.Contains(TextBox3.Text) = True Then
                                            gg = 1
                                        End If
                                    End If
                                    If TextBox9.Text <> "" Then
                                        If DataGridView2.Item(14, i).Value.ToString.Contains(TextBox9.Text) = True Then
                                            gg = 1
                                        End If
                                    End If
                                    Try
                                        If CheckBox1.Checked = True Then
                                            If DataGridView2.Item(15, i).Value = True Then
                                                gg = 1
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    If gg = 1 Then
                                        sVV1 = 0
                                        sVV3 = 0
                                        sVV2 = 0
                                        ssV = 0
                                        tStart = tEnd
                                    End If
                                End If

                                If DataGridView2.Item(9, i).Value <> "" And DataGridView2.Item(9, i).Value <> Nothing Then
                                    Try
                                        sVV1 = sVV1 + CDbl(DataGridView2.Item(9, i).Value.ToString.Replace(".", ","))
                                        If DataGridView2.Item(6, i).Value = "ГНБ" Then sVV2 = sVV2 + CDbl(DataGridView2.Item(9, i).Value.ToString.Replace(".", ","))
                                    Catch ex As Exception

                                    End Try
                                Else
                                    sVV1 = sVV1 + CDbl(DataGridView2.Item(8, i).Value)
                                    If DataGridView2.Item(6, i).Value = "ГНБ" Then sVV2 = sVV2 + CDbl(DataGridView2.Item(8, i).Value)
                                End If

                                Try
                                    Dim str3 = DataGridView2.Item(24, i).Value.ToString.Split(";")
                                    Dim str4 = DataGridView2.Item(25, i).Value.ToString.Split(";")
                                    For j = 0 To str3.Length - 1
                                        If j < str4.Length AndAlso str4(j) <> "" Then
                                            sVV3 = sVV3 + str4(j)
                                        Else
                                            sVV3 = sVV3 + str3(j)
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Else
                                Dim ss = 0
                                Dim obj2 = DataGridView2.Item(18, i).Value.ToString.Split(CChar("^"))
                                For j = 0 To obj2.Length - 1
                                    Dim obj = obj2(j).Split(CChar("*"))
                                    ' Only the first column-18 entry whose first field matches the
                                    ' chosen name is used for this row.
                                    If obj(0) = ComboBox30.Text Then

                                        tEnd = CStr(DataGridView2.Item(2, i).Value)

                                        DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = tStart + " - " + tEnd
                                        DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = Format(sVV1 - (sVV3 + sVV2), "0.0")
                                        DataGridView10.Item(2, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(3, DataGridView10.RowCount - 1).Value = Format(sVV3, "0.0")
                                        DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = Format(sVV2, "0.0")
                                        DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = "0"
                                        If DataGridView2.Item(6, i).Value = "Муфта" Then
                                            Dim gg = 0
                                            If TextBox3.Text <> "" Then
                                                If DataGridView2.Item(14, i).Value.ToString.Contains(TextBox3.Text) = True Then
                                                    gg = 1
                                                End If
                                            End If
                                            If TextBox9.Text <> "" Then
                                                If DataGridView2.Item(14, i).Value.ToString.Contains(TextBox9.Text) = True Then
                                                    gg = 1
                                                End If
                                            End If
                                            Try
                                                If CheckBox1.Checked = True Then
                                                    If DataGridView2.Item(15, i).Value = True Then
                                                        gg = 1
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            If gg = 1 Then
                                                sVV1 = 0
                                                sVV3 = 0
                                                sVV2 = 0
                                                ssV = 0
                                                tStart = tEnd
                                            End If
                                        End If

                                        ' A non-empty second field of the matching entry replaces
                                        ' the length from columns 9 and 8. An entry without a "*"
                                        ' field throws here, and the outer Catch reports it.
                                        If obj(1) = "" Then
                                            If DataGridView2.Item(9, i).Value <> "" And DataGridView2.Item(9, i).Value <> Nothing Then
                                                Try
                                                    sVV1 = sVV1 + CDbl(DataGridView2.Item(9, i).Value.ToString.Replace(".", ","))
                                                    If DataGridView2.Item(6, i).Value = "ГНБ" Then sVV2 = sVV2 + CDbl(DataGridView2.Item(9, i).Value.ToString.Replace(".", ","))
                                                Catch ex As Exception

                                                End Try
                                            Else
                                                sVV1 = sVV1 + CDbl(DataGridView2.Item(8, i).Value)
                                                If DataGridView2.Item(6, i).Value = "ГНБ" Then sVV2 = sVV2 + CDbl(DataGridView2.Item(8, i).Value)
                                            End If
                                        Else
                                            sVV1 = sVV1 + CDbl(obj(1))
                                            If DataGridView2.Item(6, i).Value = "ГНБ" Then sVV2 = sVV2 + CDbl(obj(1))
                                        End If

                                        If DataGridView2.Item(6, i).Value = "Муфта" Then
                                            ' When a third field is present, "Соед." and "Тран."
                                            ' couplings are counted separately, and both also add
                                            ' to sOp1M.
                                            If obj.Length = 3 Then
                                                If obj(2) = "Соед." Then
                                                    sOp1Con = sOp1Con + 1
                                                    sOp1M = sOp1M + 1
                                                End If
                                                If obj(2) = "Тран." Then
                                                    sOp1Tr = sOp1Tr + 1
                                                    sOp1M = sOp1M + 1
                                                End If
                                            End If
                                        End If

                                        Try
                                            ' Column 26 is a ";"-list aligned with columns 24 and
                                            ' 25, and each position holds "^"-entries of
                                            ' name*value. For the entry that matches the chosen
                                            ' name, a non-empty value is used; otherwise the
                                            ' column-25 or column-24 value at that position is
                                            ' used. Positions with no matching entry add nothing.
                                            Dim str3 = DataGridView2.Item(24, i).Value.ToString.Split(";")
                                            Dim str4 = DataGridView2.Item(25, i).Value.ToString.Split(";")
                                            Dim str5 = DataGridView2.Item(26, i).Value.ToString.Split(";")
                                            For j2 = 0 To str5.Length - 1
                                                Dim str6 = str5(j2).ToString.Split(CChar("^"))
                                                For k = 0 To str6.Length - 1
                                                    Dim obj88 = str6(k).ToString.Split("*")
                                                    If obj88(0) = ComboBox30.Text Then
                                                        If obj88(1) <> "" Then
                                                            sVV3 = sVV3 + CDbl(obj88(1))
                                                        Else
                                                            If j2 < str4.Length AndAlso str4(j2) <> "" Then
                                                                sVV3 = sVV3 + CDbl(str4(j2))
                                                            Else
                                                                sVV3 = sVV3 + CDbl(str3(j2))
                                                            End If
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Catch ex As Exception

                                        End Try

                                        ' Leaving after the first match means a name repeated in
                                        ' column 18 is counted only once.
                                        Exit For
                                    End If


                                Next

                            End If
                        End If

                        ' count3 records that at least one row passed the filters. It decides
                        ' between the not-found message and the final clean-up.
                        count3 = 1
                    End If
                Next
            End If

            If count3 = 0 Then
                MsgBox("НЕ обнаружена линия: " + ComboBox6.Text, vbInformation + vbSystemModal, "Сообщение")
            Else
                Try
                    ' Rows whose eight numeric columns all read 0 are removed. Walking from the
                    ' end keeps RemoveAt from shifting rows not yet checked.
                    For i = DataGridView10.RowCount - 1 To 0 Step -1
                        If CDbl(DataGridView10.Item(1, i).Value) = 0 And CDbl(DataGridView10.Item(2, i).Value) = 0 And CDbl(DataGridView10.Item(3, i).Value) = 0 And CDbl(DataGridView10.Item(4, i).Value) = 0 And CDbl(DataGridView10.Item(5, i).Value) = 0 And CDbl(DataGridView10.Item(6, i).Value) = 0 And CDbl(DataGridView10.Item(7, i).Value) = 0 And CDbl(DataGridView10.Item(8, i).Value) = 0 Then
                            DataGridView10.Rows.RemoveAt(i)
                        End If
                    Next

                    ' In range modes the last row is rewritten after the loop, and its totals now
                    ' include the final taken row, which the in-loop write leaves out. Its title
                    ' ends at the end coupling's label, the typed end number or the last grid
                    ' row's column 2. If every row was removed, index -1 throws and the empty
                    ' Catch skips this step.
                    If tP = 1 Then
                        If Message11 = "" Then
                            If TextBox50.Text <> "" Then
                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = CStr(tStart + " - " + TextBox50.Text)
                            Else
                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = tStart + " - " + DataGridView2.Item(2, DataGridView2.RowCount - 1).Value
                            End If
                        Else
                            DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = CStr(tStart + " - " + Message11)
                        End If

                        DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = Format(sVV1 - (sVV3 + sVV2), "0.0")
                        DataGridView10.Item(2, DataGridView10.RowCount - 1).Value = "0"
                        DataGridView10.Item(3, DataGridView10.RowCount - 1).Value = Format(sVV3, "0.0")
                        DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = "0"
                        DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = "0"
                        DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = "0"
                        DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = Format(sVV2, "0.0")
                        DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = "0"
                    End If

                Catch ex As Exception

                End Try

                Try
                    ' rng.Next with equal bounds returns that bound, so the toast always gets 2000
                    ' and a height of 100.
                    Dim Toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    Toast.Show()
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ' Errors that no inner Try catches, such as the missing "*" field above, end the run
            ' with the exception text.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try
' Shared exit for every GoTo and for normal completion. It hides and resets the progress bar and
' shows the toolbar and result grid, even when a check failed before they were hidden.
Konec:
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        ToolStrip3.Visible = True
        DataGridView10.Visible = True

    End Sub


End Class
