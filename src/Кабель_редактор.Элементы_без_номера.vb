' Handles clicks on the action columns of DataGridView4, whose rows point by handle at blocks in
' the CAD document held in Activdoc. Column 21 reads the clicked block's attributes and dynamic
' properties and inserts a matching row into DataGridView1: numbered elements go to their numbered
' place among the rows of their layer, and a tube block goes right after the cable row it lies on
' or beside. Column 20 deletes the block from the drawing, and column 22 zooms to the block and
' selects it. Each action first checks the CAD application with Кабель_основная.FunCADminus and
' Activdoc.Activate. Early exits jump to the stopissue label, which normal completion also
' reaches, and it resets ToolStripProgressBar1 and sets koff back to 0. Rows built here store
' coordinates in columns 12 and 13 and a '^'-joined parameter string in column 17, and the
' tube-block search parses those back.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every cell click. The three action blocks test e.ColumnIndex against 21, 20 and 22
    ''' in turn, each inside its own Try with an empty Catch, so an exception inside one action is
    ''' dropped and the handler goes on to the next test and then to stopissue. A click on any other
    ''' column, or on a header (index -1), only sets koff and then resets it with the progress bar
    ''' at stopissue.
    ''' </summary>
    Private Sub DataGridView4_Click(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        ' koff stays 1 from here until stopissue sets it back to 0. The tube-block branch lowers
        ' it to 0 only while it sets CheckBox5, then raises it again.
        koff = 1
        Try
            ' Update: builds a DataGridView1 row from the drawing block whose handle sits in
            ' column 0 of the clicked DataGridView4 row. The DataGridView4 row is dropped only
            ' once the DataGridView1 row is in place.
            If e.ColumnIndex = 21 Then 'Обновление
                'Проверка состояния автокада
                Dim CadStop As Integer = 0
                Кабель_основная.FunCADminus(CadStop, AcadApp)
                ' When CadStop comes back as 1 from FunCADminus, the action is skipped and control
                ' goes straight to stopissue.
                If CadStop = 1 Then GoTo stopissue

                Try
                    ' An exception from Activate is taken to mean that the drawing this editor
                    ' belongs to is closed. The message names the drawing by stripping the caption
                    ' prefix from the form's Text, so a caption 'Редактор трассы для файла: A.dwg'
                    ' yields 'A.dwg'.
                    Activdoc.Activate()
                Catch ex As Exception
                    MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + 0, "Ошибка")
                    GoTo stopissue
                End Try

                Dim otvet As MsgBoxResult
                Dim msgtext1 As String = "Вы уверены, что хотите ОБНОВИТЬ элемент?"   'Текст сообщения
                Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel    'Кнопки сообщения
                Dim title As String = "Сообщение"     'Заголовок окна сообщения
                Dim myRefParAc As Object
                otvet = MsgBox(msgtext1, buttons + MsgBoxStyle.Question + TopMostMsg, title)    'Вывод сообщений
                ' Only Yes goes on. No, Cancel and the other listed results land in the empty
                ' branch, so nothing in the drawing or the grids changes.
                If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then

                Else
                    Try
                        'Замена старого блока на новый 
                        Try
                            ' Column 0 of DataGridView4 holds the block handle. If HandleToObject
                            ' throws, the block no longer exists in the drawing, so the stale row
                            ' is removed, a toast reports it and the action stops.
                            myRefParAc = Activdoc.HandleToObject(DataGridView4(0, DataGridView4.CurrentCell.RowIndex).Value)
                        Catch ex As Exception
                            DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                            Try
                                Dim t = New ToastForm(rng.Next(2000, 2000), "Элемент уже удалён!!!")
                                t.Height = rng.Next(100, 100)
                                t.Show()
                            Catch
                            End Try
                            GoTo stopissue
                        End Try

                        ' The bar is sized from DataGridView1 because both scans below step it
                        ' once per DataGridView1 row. The numbered scan runs one step past
                        ' RowCount - 1, and PerformStep on a progress bar stops at Maximum.
                        ToolStripProgressBar1.Visible = True
                        ToolStripProgressBar1.Minimum = 0
                        ToolStripProgressBar1.Maximum = DataGridView1.RowCount - 1
                        ToolStripProgressBar1.Value = 0
                        ToolStripProgressBar1.Step = 1

                        'Новый блок
                        Dim myAttributesAc As Object
                        ' The attribute and dynamic-property arrays are read by position
                        ' throughout: attribute 0 is the number text, and each block name uses its
                        ' own fixed indexes for the other columns. A block with a shorter array
                        ' throws while its row is being filled.
                        myAttributesAc = myRefParAc.GetAttributes
                        Dim myDynaProAr As Object
                        myDynaProAr = myRefParAc.GetDynamicBlockProperties
                        Dim myInsertPointAr As Object
                        ' X and Y of this insertion point are what the tube-block branch measures
                        ' its distances from.
                        myInsertPointAr = myRefParAc.Insertionpoint

                        ' Column 6 of DataGridView4 holds the element type. Cable lines, closed
                        ' crossings and couplings are placed by their number. Any other type is
                        ' handled as a tube block and is placed by geometry next to an existing
                        ' cable or coupling row.
                        If DataGridView4(6, DataGridView4.CurrentCell.RowIndex).Value = "Кабельная линия" Or DataGridView4(6, DataGridView4.CurrentCell.RowIndex).Value = "Закрытый переход" Or DataGridView4(6, DataGridView4.CurrentCell.RowIndex).Value = "Муфта" Then
                            Dim i As Integer = 0
                            Dim strlayerTrassa As String = ""
                            Dim Kolco As String()
                            Dim DelKolco As Double
                            Dim a As Integer
                            ' Attribute 0 holds the element's number text, for example a prefix
                            ' followed by '5.2'. It supplies the sort key and, once split, the
                            ' texts for columns 2 and 3.
                            strlayerTrassa = myAttributesAc(0).TextString
                            Dim searchText As String = strlayerTrassa
                            Dim chislo2 As Double
                            Dim strlayer As String()
                            ' Kolco receives the digit runs of the number text in order, so
                            ' 'КЛ5.2' gives {'5', '2'}.
                            Kolco = Regex.Matches(searchText, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                            ' A number text with no digits can't be placed, so the update stops
                            ' with an error before DataGridView1 is touched.
                            If Kolco.Length = 0 Then
                                MsgBox("В номере д.б. ЧИСЛО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + 0, "Ошибка")
                                GoTo stopissue
                            End If
                            ' The key puts the first number in the ten-thousands and adds the
                            ' second, so '5' gives 50000 and '5.2' gives 50002. Digit runs after
                            ' the second don't change the key. The order is right only while the
                            ' second number stays below 10000.
                            If Kolco.Length = 1 Then
                                DelKolco = CDbl(Kolco(0)) * 10000
                            Else
                                DelKolco = CDbl(Kolco(0)) * 10000 + CDbl(Kolco(1))
                            End If

                            ' Rows of DataGridView1 on the block's layer are assumed to be in
                            ' ascending number order, one run of rows a layer. The new row is
                            ' inserted before the first row with a larger key or, when no row is
                            ' larger, after the layer's last row; a layer with no rows gets it at
                            ' the end of the grid (the step a = RowCount). The loop stops there.
                            ' If nothing is inserted, i stays 0, the "Нет такого участка" toast
                            ' is shown and the DataGridView4 row is kept.
                            For a = 0 To DataGridView1.RowCount Step +1
                                ToolStripProgressBar1.PerformStep()
                                ' Only rows on the same layer as the block compete for the
                                ' position; the step after the last row takes the element's own
                                ' number.
                                If a = DataGridView1.RowCount OrElse DataGridView1.Item(4, a).Value = myRefParAc.Layer Then
                                    Try
                                        ' Past the last row the element's own text is used, so
                                        ' chislo2 equals DelKolco. The test below then passes
                                        ' through a >= RowCount - 1 with a = RowCount, leaves a
                                        ' unchanged and appends the row at the end of the grid.
                                        searchText = If(a < DataGridView1.RowCount, DataGridView1.Item(3, a).Value, strlayerTrassa)
                                        ' When a row's number text has no digits, strlayer is
                                        ' empty and strlayer(0) throws. The empty Catch at the end
                                        ' of this block then skips that row without inserting
                                        ' anything.
                                        strlayer = Regex.Matches(searchText, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()

                                        ' The row's key is built from its own numbers, as DelKolco
                                        ' is for the new element. Example: a new "5.2" against a
                                        ' row "5.1" gives 50002 < 50001, which is false, so the
                                        ' scan goes on. Against "5.3" it gives 50002 < 50003, and
                                        ' the new row lands before "5.3".
                                        If strlayer.Length = 1 Then
                                            chislo2 = CDbl(strlayer(0)) * 10000
                                        Else
                                            chislo2 = CDbl(strlayer(0)) * 10000 + CDbl(strlayer(1))
                                        End If

                                        ' Example at the end of a run: rows '5.1' and '5.3' of the
                                        ' layer sit at 2 and 3, row 4 is on another layer, and the
                                        ' new element is '5.4'. At a = 2, 50004 < 50001 fails and
                                        ' row 3 shares the layer, so the scan goes on. At a = 3
                                        ' the next row's layer differs, so the test passes, 50004
                                        ' >= 50003 raises a to 4, and the new row goes after
                                        ' '5.3'.
                                        If DelKolco < chislo2 OrElse a >= DataGridView1.RowCount - 1 OrElse DataGridView1.Item(4, a + 1).Value <> myRefParAc.Layer Then
                                            ' Not below the layer's last row: the new row goes after it.
                                            If DelKolco >= chislo2 AndAlso a < DataGridView1.RowCount Then a += 1
                                            Try
                                                ' Rows.Insert(a) pushes the row there (if any) to a + 1,
                                                ' so every write below targets the new row at a.
                                                DataGridView1.Rows.Insert(a)
                                                ' Column 0 keeps the drawing handle, which links the
                                                ' row back to its block. Column 1 starts True with
                                                ' an empty Tag, and the header cell gets
                                                ' ContextMenuStrip7.
                                                DataGridView1.Item(0, a).Value = myRefParAc.Handle
                                                DataGridView1.Item(1, a).Value = True
                                                DataGridView1.Item(1, a).Tag = ""
                                                DataGridView1.Rows.Item(a).HeaderCell.ContextMenuStrip = ContextMenuStrip7

                                                Try
                                                    ' Column 2 gets the text before the first occurrence
                                                    ' of the first digit run, and column 3 gets the
                                                    ' rest, so 'КЛ5.2' gives 'КЛ' and '5.2'. If the
                                                    ' number text starts with a digit, column 2 is empty
                                                    ' and column 3 holds the whole text. If this step
                                                    ' fails, both columns stay as they are and the row
                                                    ' is still filled.
                                                    DataGridView1.Item(2, a).Value = strlayerTrassa.Substring(0, strlayerTrassa.IndexOf(Kolco(0)))
                                                    If DataGridView1.Item(2, a).Value <> "" Then DataGridView1.Item(3, a).Value = strlayerTrassa.Substring(CStr(DataGridView1.Item(2, a).Value).Length) Else DataGridView1.Item(3, a).Value = strlayerTrassa
                                                    ' Each filled cell gets the tooltip 'На трассе: '
                                                    ' followed by the value read from the drawing. The
                                                    ' code here never updates these tooltips after the
                                                    ' cell changes.
                                                    DataGridView1.Item(2, a).ToolTipText = "На трассе: " + DataGridView1.Item(2, a).Value
                                                    DataGridView1.Item(3, a).ToolTipText = "На трассе: " + DataGridView1.Item(3, a).Value
                                                Catch ex As Exception
                                                End Try

                                                ' Column 4 holds the block's layer. Both placement
                                                ' scans compare it with Layer to find the run of
                                                ' rows a block belongs to.
                                                DataGridView1.Item(4, a).Value = myRefParAc.Layer
                                                DataGridView1.Item(4, a).ToolTipText = "На трассе: " + DataGridView1.Item(4, a).Value
                                                ' Columns 5 and 7 get only the tooltip
                                                ' 'Соответствует!!!'. Their values stay as the new
                                                ' row has them.
                                                DataGridView1.Item(5, a).ToolTipText = "Соответствует!!!"
                                                DataGridView1.Item(7, a).ToolTipText = "Соответствует!!!"
                                                ' The type copied into column 6 sets the row colour:
                                                ' blue with white text for a closed crossing, red
                                                ' with white text for a coupling, and light pink for
                                                ' a cable line.
                                                DataGridView1.Item(6, a).Value = DataGridView4(6, DataGridView4.CurrentCell.RowIndex).Value
                                                If DataGridView1.Item(6, a).Value = "Закрытый переход" Then
                                                    For Each cell As DataGridViewCell In DataGridView1.Rows(a).Cells
                                                        cell.Style.BackColor = Color.Blue
                                                        cell.Style.ForeColor = Color.White
                                                    Next
                                                End If

                                                If DataGridView1.Item(6, a).Value = "Муфта" Then
                                                    For Each cell As DataGridViewCell In DataGridView1.Rows(a).Cells
                                                        cell.Style.BackColor = Color.Red
                                                        cell.Style.ForeColor = Color.White
                                                    Next
                                                End If

                                                If DataGridView1.Item(6, a).Value = "Кабельная линия" Then
                                                    For Each cell As DataGridViewCell In DataGridView1.Rows(a).Cells
                                                        cell.Style.BackColor = Color.FromArgb(255, 192, 192)
                                                    Next
                                                End If

                                                ' Fill for a cable-line block. Column 8 gets
                                                ' property 3 to two decimals with ',' as the decimal
                                                ' mark, so 12.5 shows as '12,50'. Columns 9 to 11
                                                ' come from attributes 1, 3 and 4.
                                                If myRefParAc.EffectiveName = "Кабельная линия" Then
                                                    DataGridView1.Item(8, a).Value = Format(myDynaProAr(3).value, "0.00").Replace(".", ",")
                                                    DataGridView1.Item(9, a).Value = myAttributesAc(1).TextString
                                                    DataGridView1.Item(9, a).ToolTipText = "На трассе: " + DataGridView1.Item(9, a).Value
                                                    ' An attribute text of 'Z' is shown as an empty
                                                    ' cell. Any other text is copied as it is.
                                                    If myAttributesAc(3).TextString = "Z" Then DataGridView1.Item(10, a).Value = "" Else DataGridView1.Item(10, a).Value = myAttributesAc(3).TextString
                                                    DataGridView1.Item(10, a).ToolTipText = "На трассе: " + DataGridView1.Item(10, a).Value
                                                    If myAttributesAc(4).TextString = "Z" Then DataGridView1.Item(11, a).Value = "" Else DataGridView1.Item(11, a).Value = myAttributesAc(4).TextString
                                                    DataGridView1.Item(11, a).ToolTipText = "На трассе: " + DataGridView1.Item(11, a).Value
                                                    Dim newPos3 As Double() = New Double(2) {}
                                                    Dim newPos4 As Double() = New Double(2) {}

                                                    ' The start is the insertion point with Z cleared.
                                                    ' The end adds property 3 as a length along property
                                                    ' 4 as an angle in radians. Example: start (10, 20),
                                                    ' length 5 and angle 0 give end (15, 20), stored as
                                                    ' '10.0000; 20.0000' and '15.0000; 20.0000'. The
                                                    ' tube-block search splits these texts on ';' to get
                                                    ' the ends back.
                                                    newPos3 = myRefParAc.Insertionpoint
                                                    newPos3(2) = 0
                                                    newPos4(0) = newPos3(0) + myDynaProAr(3).value * Math.Cos(myDynaProAr(4).value)
                                                    newPos4(1) = newPos3(1) + myDynaProAr(3).value * Math.Sin(myDynaProAr(4).value)
                                                    newPos4(2) = 0

                                                    DataGridView1.Item(12, a).Value = Format(newPos3(0), "0.0000") & "; " & Format(newPos3(1), "0.0000")
                                                    DataGridView1.Item(13, a).Value = Format(newPos4(0), "0.0000") & "; " & Format(newPos4(1), "0.0000")
                                                    ' A cable-line row gets no value in column 14, so
                                                    ' that tooltip shows only its prefix. Column 23 is
                                                    ' cleared, and columns 14 and 15 are made read-only.
                                                    DataGridView1.Item(14, a).ReadOnly = True
                                                    DataGridView1.Item(23, a).Value = ""
                                                    DataGridView1.Item(15, a).ReadOnly = True
                                                    DataGridView1.Item(14, a).ToolTipText = "На трассе: " + DataGridView1.Item(14, a).Value
                                                    DataGridView1.Item(23, a).ToolTipText = "На трассе: " + DataGridView1.Item(23, a).Value

                                                    Try
                                                        Dim Stroka As String = ""
                                                        ' Column 17 packs fields in a fixed order joined by
                                                        ' '^'. The order is property 8, then properties 24,
                                                        ' 26, 32, 13 and 38 with ',' as the decimal mark,
                                                        ' then three flags. The tube-block search compares
                                                        ' field 0 with the single-line layout names and
                                                        ' reads field 1 as a distance, so this order must
                                                        ' stay. If any property read fails, column 17 stays
                                                        ' empty.
                                                        Stroka = CStr(myDynaProAr(8).value) & "^" & CStr(myDynaProAr(24).value).Replace(".", ",") & "^" & CStr(myDynaProAr(26).value).Replace(".", ",")
                                                        Stroka = Stroka & "^" & CStr(myDynaProAr(32).value).Replace(".", ",") & "^" & CStr(myDynaProAr(13).value).Replace(".", ",") & "^" & CStr(myDynaProAr(38).value).Replace(".", ",")

                                                        ' Flags 40, 15 and 41 are written as '1' when the
                                                        ' property equals 1 and as '0' otherwise, in that
                                                        ' order.
                                                        If myDynaProAr(40).value = 1 Then Stroka = Stroka & "^" & "1" Else Stroka = Stroka & "^" & "0"
                                                        If myDynaProAr(15).value = 1 Then Stroka = Stroka & "^" & "1" Else Stroka = Stroka & "^" & "0"

                                                        If myDynaProAr(41).value = 1 Then Stroka = Stroka & "^" & "1" Else Stroka = Stroka & "^" & "0"

                                                        DataGridView1.Item(17, a).Value = Stroka
                                                    Catch ex As Exception
                                                    End Try
                                                    DataGridView1.Item(17, a).ToolTipText = "На трассе: " + DataGridView1.Item(17, a).Value

                                                    ' A row whose parameter string contains '15) Точка'
                                                    ' gets length 0 in column 8, which overrides the
                                                    ' value taken from property 3.
                                                    If Convert.ToString(DataGridView1.Item(17, a).Value).Contains("15) Точка") Then
                                                        DataGridView1.Item(8, a).Value = "0"
                                                    End If

                                                    Dim textosnov As String = ""
                                                    Dim textPS As String = ""
                                                    ' Attribute 5 is split at its first '#'. The part
                                                    ' after it goes to column 18 and the part before it
                                                    ' to column 24, so 'A#B^C' gives 'B^C' and 'A'.
                                                    ' Without a '#', IndexOf gives -1, Remove(0, 0)
                                                    ' keeps the whole text for column 18, and column 24
                                                    ' is empty.
                                                    textosnov = myAttributesAc(5).TextString
                                                    textosnov = textosnov.Remove(0, textosnov.IndexOf("#") + 1)
                                                    If myAttributesAc(5).TextString.ToString.Contains("#") = True Then
                                                        textPS = myAttributesAc(5).TextString.Substring(0, myAttributesAc(5).TextString.IndexOf("#"))
                                                    Else
                                                        textPS = ""
                                                    End If
                                                    DataGridView1.Item(18, a).Value = textosnov
                                                    DataGridView1.Item(18, a).ToolTipText = "На трассе: " + DataGridView1.Item(18, a).Value
                                                    DataGridView1.Item(24, a).Value = textPS
                                                    DataGridView1.Item(24, a).ToolTipText = "На трассе: " + DataGridView1.Item(24, a).Value

                                                End If

                                                ' Fill for a coupling block. Length, columns 9 to 11
                                                ' and the end point are worked out as for a cable
                                                ' line. Column 14 takes attribute 5 instead of being
                                                ' left empty and read-only.
                                                If myRefParAc.EffectiveName = "Муфта" Then
                                                    DataGridView1.Item(8, a).Value = Format(myDynaProAr(3).value, "0.00").Replace(".", ",")
                                                    DataGridView1.Item(9, a).Value = myAttributesAc(1).TextString
                                                    DataGridView1.Item(9, a).ToolTipText = "На трассе: " + DataGridView1.Item(9, a).Value
                                                    If myAttributesAc(3).TextString = "Z" Then DataGridView1.Item(10, a).Value = "" Else DataGridView1.Item(10, a).Value = myAttributesAc(3).TextString
                                                    DataGridView1.Item(10, a).ToolTipText = "На трассе: " + DataGridView1.Item(10, a).Value
                                                    If myAttributesAc(4).TextString = "Z" Then DataGridView1.Item(11, a).Value = "" Else DataGridView1.Item(11, a).Value = myAttributesAc(4).TextString
                                                    DataGridView1.Item(11, a).ToolTipText = "На трассе: " + DataGridView1.Item(11, a).Value
                                                    Dim newPos3 As Double() = New Double(2) {}
                                                    Dim newPos4 As Double() = New Double(2) {}

                                                    newPos3 = myRefParAc.Insertionpoint
                                                    newPos3(2) = 0
                                                    newPos4(0) = newPos3(0) + myDynaProAr(3).value * Math.Cos(myDynaProAr(4).value)
                                                    newPos4(1) = newPos3(1) + myDynaProAr(3).value * Math.Sin(myDynaProAr(4).value)
                                                    newPos4(2) = 0

                                                    DataGridView1.Item(12, a).Value = Format(newPos3(0), "0.0000") & "; " & Format(newPos3(1), "0.0000")
                                                    DataGridView1.Item(13, a).Value = Format(newPos4(0), "0.0000") & "; " & Format(newPos4(1), "0.0000")
                                                    DataGridView1.Item(14, a).Value = myAttributesAc(5).TextString
                                                    DataGridView1.Item(14, a).ToolTipText = "На трассе: " + DataGridView1.Item(14, a).Value

                                                    Try
                                                        Dim Stroka As String = ""
                                                        ' The field order in column 17 matches the
                                                        ' cable-line case, so the tube-block search reads
                                                        ' coupling rows the same way.
                                                        Stroka = CStr(myDynaProAr(8).value) & "^" & CStr(myDynaProAr(24).value).Replace(".", ",") & "^" & CStr(myDynaProAr(26).value).Replace(".", ",")
                                                        Stroka = Stroka & "^" & CStr(myDynaProAr(32).value).Replace(".", ",") & "^" & CStr(myDynaProAr(13).value).Replace(".", ",") & "^" & CStr(myDynaProAr(38).value).Replace(".", ",")

                                                        If myDynaProAr(40).value = 1 Then Stroka = Stroka & "^" & "1" Else Stroka = Stroka & "^" & "0"
                                                        If myDynaProAr(15).value = 1 Then Stroka = Stroka & "^" & "1" Else Stroka = Stroka & "^" & "0"
                                                        If myDynaProAr(41).value = 1 Then Stroka = Stroka & "^" & "1" Else Stroka = Stroka & "^" & "0"
                                                        DataGridView1.Item(17, a).Value = Stroka
                                                    Catch ex As Exception
                                                    End Try

                                                    DataGridView1.Item(17, a).ToolTipText = "На трассе: " + DataGridView1.Item(17, a).Value

                                                    Dim textosnov As String = ""
                                                    Dim textPS As String = ""
                                                    Dim textPS2 As String = ""
                                                    ' For a coupling the '#' split uses attribute 20,
                                                    ' not attribute 5.
                                                    textosnov = myAttributesAc(20).TextString
                                                    textosnov = textosnov.Remove(0, textosnov.IndexOf("#") + 1)
                                                    If myAttributesAc(20).TextString.ToString.Contains("#") = True Then
                                                        textPS = myAttributesAc(20).TextString.Substring(0, myAttributesAc(20).TextString.IndexOf("#"))
                                                    Else
                                                        textPS = ""
                                                    End If
                                                    ' For a Муфта the part before "#" must contain "^",
                                                    ' because it is split into columns 24 and 25.
                                                    ' Without a "^", PSmas(1) throws. The inserted row is
                                                    ' then removed again and the error is shown.
                                                    Dim PSmas As String() = textPS.Split("^")
                                                    ' Example: 'P1^P2#X' gives column 18 'X', column 24
                                                    ' 'P1' and column 25 'P2'. Text after a second '^'
                                                    ' before the '#' is dropped.
                                                    textPS = PSmas(0)
                                                    textPS2 = PSmas(1)
                                                    DataGridView1.Item(18, a).Value = textosnov
                                                    DataGridView1.Item(18, a).ToolTipText = "На трассе: " + DataGridView1.Item(18, a).Value
                                                    DataGridView1.Item(24, a).Value = textPS
                                                    DataGridView1.Item(24, a).ToolTipText = "На трассе: " + DataGridView1.Item(24, a).Value
                                                    DataGridView1.Item(25, a).Value = textPS2
                                                    DataGridView1.Item(25, a).ToolTipText = "На трассе: " + DataGridView1.Item(25, a).Value
                                                    ' Column 23 joins attributes 6 to 17, twelve values
                                                    ' in all, with '^'. A block with fewer attributes
                                                    ' throws here, and the outer Catch removes the
                                                    ' inserted row.
                                                    DataGridView1.Item(23, a).Value = myAttributesAc(6).TextString + "^" + myAttributesAc(7).TextString + "^" + myAttributesAc(8).TextString + "^" + myAttributesAc(9).TextString + "^" + myAttributesAc(10).TextString + "^" + myAttributesAc(11).TextString + "^" + myAttributesAc(12).TextString + "^" + myAttributesAc(13).TextString + "^" + myAttributesAc(14).TextString + "^" + myAttributesAc(15).TextString + "^" + myAttributesAc(16).TextString + "^" + myAttributesAc(17).TextString
                                                    DataGridView1.Item(23, a).ToolTipText = "На трассе: " + DataGridView1.Item(23, a).Value
                                                    ' Column 15 is ticked only when property 58 reads 'С
                                                    ' колодцем'. Otherwise it keeps the value the new
                                                    ' row started with, and the tooltip follows
                                                    ' whichever value it ends up with.
                                                    If myDynaProAr(58).value = "С колодцем" Then DataGridView1.Item(15, a).Value = True
                                                    If DataGridView1.Item(15, a).Value = True Then DataGridView1.Item(15, a).ToolTipText = "На трассе: C колодцем" Else DataGridView1.Item(15, a).ToolTipText = "На трассе: Без колодца"
                                                End If


                                                ' Fill for a block named ГНБ. Length and angle come
                                                ' from properties 4 and 5 instead of 3 and 4, and
                                                ' the end point below uses those two.
                                                If myRefParAc.EffectiveName = "ГНБ" Then
                                                    DataGridView1.Item(8, a).Value = Format(myDynaProAr(4).value, "0.00").Replace(".", ",")
                                                    DataGridView1.Item(9, a).Value = myAttributesAc(1).TextString
                                                    DataGridView1.Item(9, a).ToolTipText = "На трассе: " + DataGridView1.Item(9, a).Value
                                                    If myAttributesAc(3).TextString = "Z" Then DataGridView1.Item(10, a).Value = "" Else DataGridView1.Item(10, a).Value = myAttributesAc(3).TextString
                                                    DataGridView1.Item(10, a).ToolTipText = "На трассе: " + DataGridView1.Item(10, a).Value
                                                    If myAttributesAc(4).TextString = "Z" Then DataGridView1.Item(11, a).Value = "" Else DataGridView1.Item(11, a).Value = myAttributesAc(4).TextString
                                                    DataGridView1.Item(11, a).ToolTipText = "На трассе: " + DataGridView1.Item(11, a).Value
                                                    Dim newPos3 As Double() = New Double(2) {}
                                                    Dim newPos4 As Double() = New Double(2) {}

                                                    newPos3 = myRefParAc.Insertionpoint
                                                    newPos3(2) = 0
                                                    newPos4(0) = newPos3(0) + myDynaProAr(4).value * Math.Cos(myDynaProAr(5).value)
                                                    newPos4(1) = newPos3(1) + myDynaProAr(4).value * Math.Sin(myDynaProAr(5).value)
                                                    newPos4(2) = 0

                                                    DataGridView1.Item(12, a).Value = Format(newPos3(0), "0.0000") & "; " & Format(newPos3(1), "0.0000")
                                                    DataGridView1.Item(13, a).Value = Format(newPos4(0), "0.0000") & "; " & Format(newPos4(1), "0.0000")
                                                    ' For the curved variant, column 14 takes attribute
                                                    ' 5 with the MText width code '\W0.8000;' removed
                                                    ' and each '\P' paragraph break turned into a line
                                                    ' break. Other variants use attribute 6 as it is.
                                                    If myDynaProAr(13).value = "7) Кривое ГНБ" Then
                                                        DataGridView1.Item(14, a).Value = myAttributesAc(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbNewLine)
                                                    Else
                                                        DataGridView1.Item(14, a).Value = myAttributesAc(6).TextString
                                                    End If
                                                    DataGridView1.Item(14, a).ToolTipText = "На трассе: " + DataGridView1.Item(14, a).Value

                                                    Try
                                                        Dim Stroka As String = ""
                                                        ' Here column 17 holds properties 13, 32 and 34,
                                                        ' followed by properties 26, 28 and 30 in
                                                        ' thousandths, rounded, so 1.25 becomes 1250.
                                                        Stroka = CStr(myDynaProAr(13).value) & "^" & CStr(myDynaProAr(32).value) & "^" & CStr(myDynaProAr(34).value)

                                                        Stroka = Stroka & "^" & CStr(Math.Round(myDynaProAr(26).value * 1000)) & "^" & CStr(Math.Round(myDynaProAr(28).value * 1000)) & "^" & CStr(Math.Round(myDynaProAr(30).value * 1000))
                                                        DataGridView1.Item(17, a).Value = Stroka
                                                    Catch ex As Exception
                                                    End Try
                                                    DataGridView1.Item(17, a).ToolTipText = "На трассе: " + DataGridView1.Item(17, a).Value

                                                    Dim textosnov As String = ""
                                                    Dim textPS As String = ""
                                                    ' The '#' split uses attribute 7 for this block.
                                                    ' Column 23 is then cleared and column 15 made
                                                    ' read-only.
                                                    textosnov = myAttributesAc(7).TextString
                                                    textosnov = textosnov.Remove(0, textosnov.IndexOf("#") + 1)
                                                    If myAttributesAc(7).TextString.ToString.Contains("#") = True Then
                                                        textPS = myAttributesAc(7).TextString.Substring(0, myAttributesAc(7).TextString.IndexOf("#"))
                                                    Else
                                                        textPS = ""
                                                    End If
                                                    DataGridView1.Item(18, a).Value = textosnov
                                                    DataGridView1.Item(18, a).ToolTipText = "На трассе: " + DataGridView1.Item(18, a).Value
                                                    DataGridView1.Item(24, a).Value = textPS
                                                    DataGridView1.Item(24, a).ToolTipText = "На трассе: " + DataGridView1.Item(24, a).Value

                                                    DataGridView1.Item(23, a).Value = ""
                                                    DataGridView1.Item(15, a).ReadOnly = True
                                                    DataGridView1.Item(23, a).ToolTipText = "На трассе: " + DataGridView1.Item(23, a).Value
                                                End If

                                                Try
                                                    ' Column 18 holds entries separated by '^'. The part
                                                    ' of each entry before '*' is added to ComboBox2
                                                    ' unless it is already listed, so 'P1*x^P2*y^P1*z'
                                                    ' adds 'P1' and 'P2' once each. An empty column 18
                                                    ' adds nothing, and a failure here is ignored
                                                    ' without undoing the row.
                                                    If DataGridView1.Item(18, a).Value <> "" And DataGridView1.Item(18, a).Value <> Nothing Then
                                                        Dim Oporanew As String = DataGridView1.Item(18, a).Value.ToString
                                                        Dim Uzli As String() = Oporanew.Split("^")
                                                        For b = 0 To Uzli.Length - 1 Step +1
                                                            Dim Uzli2 As String() = Uzli(b).Split("*")
                                                            If Not ComboBox2.Items.Contains(Uzli2(0)) Then ComboBox2.Items.Add(Uzli2(0))
                                                        Next
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                            Catch ex As Exception
                                                ' Any failure while filling removes the half-filled
                                                ' row at a, shows the message and leaves through
                                                ' stopissue. DataGridView4 keeps its row, so the
                                                ' update can be tried again.
                                                DataGridView1.Rows.RemoveAt(a)
                                                MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + 0, "Ошибка")
                                                GoTo stopissue
                                            End Try

                                            ' This runs only once the new row has been filled; if
                                            ' filling it throws, the row is removed and the error
                                            ' shown. The clicked DataGridView4 row is removed only
                                            ' once a row has been inserted.
                                            DataGridView1.ClearSelection()
                                            ' Selecting row a shows where the element landed. Exit
                                            ' For below then ends the scan at this first
                                            ' insertion.
                                            DataGridView1.Rows(a).Selected = True

                                            'удаляем выбранную строку на схеме
                                            DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                                            ' Only now, with the DataGridView1 row filled, is the
                                            ' DataGridView4 entry gone for good.
                                            DataGridView4.ClearSelection()


                                            ' i = 1 records that a row was inserted, which
                                            ' suppresses the 'Нет такого участка' toast after the
                                            ' loop.
                                            i = 1
                                            Try
                                                Dim t = New ToastForm(rng.Next(2000, 2000), "Участок КЛ успешно обновлён!!!")
                                                t.Height = rng.Next(100, 100)
                                                t.Show()
                                            Catch
                                            End Try

                                            Exit For
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            Next

                            ' i is still 0 when no row was inserted. That happens when every row
                            ' on the layer failed to parse and the end-of-grid step failed too.
                            If i = 0 Then
                                Try
                                    Dim t = New ToastForm(rng.Next(2000, 2000), "Нет такого участка в файле!!!")
                                    t.Height = rng.Next(100, 100)
                                    t.Show()
                                Catch
                                End Try
                            End If
                        Else 'Трубный блок
                            Try
                                ' koff is 0 only while CheckBox5 is being ticked and returns to 1
                                ' right after, so code that reads koff during that change sees 0.
                                ' If ticking throws, koff may stay 0 until stopissue.
                                koff = 0
                                If CheckBox5.Checked = False Then CheckBox5.Checked = True
                                koff = 1
                            Catch ex As Exception
                            End Try

                            ' v stays 0 until a tube row is inserted. It also serves as the
                            ' counter of the inner reorder loop, which runs only after an
                            ' insertion, so v = 0 after the scan still means no match.
                            Dim v As Integer = 0

                            ' The candidate hosts are the visible cable-line and coupling rows on
                            ' the block's layer, and hidden rows are skipped. The first host that
                            ' passes its geometric test gets the tube row right after it, and the
                            ' scan stops.
                            For a = 0 To DataGridView1.RowCount - 1 Step +1
                                ToolStripProgressBar1.PerformStep()
                                If DataGridView1.Rows(a).Visible = True Then
                                    If DataGridView1.Item(4, a).Value = myRefParAc.Layer And (DataGridView1.Item(6, a).Value = "Кабельная линия" Or DataGridView1.Item(6, a).Value = "Муфта") Then
                                        Try
                                            Dim StartTB As String()
                                            Dim EndTB As String()
                                            Dim PointsTB As String()
                                            Dim SelectedTB As String

                                            ' Columns 12 and 13 are split back into the host's
                                            ' start and end X and Y, and column 17 into its
                                            ' parameter fields. Column 3 is kept so the tube row
                                            ' shows the host's number. A host row whose texts
                                            ' don't split or convert throws into the empty Catch
                                            ' and is skipped.
                                            StartTB = DataGridView1.Item(12, a).Value.ToString.Split(";")
                                            EndTB = DataGridView1.Item(13, a).Value.ToString.Split(";")
                                            PointsTB = DataGridView1.Item(17, a).Value.ToString.Split("^")
                                            SelectedTB = DataGridView1.Item(3, a).Value

                                            ' Single-line hosts: the block must lie on the segment
                                            ' itself. A1 is the segment length, B1 the distance
                                            ' from the block to the end, and C1 from the start to
                                            ' the block. B1 + C1 must equal A1 to three decimals.
                                            ' Example: start (0, 0) and end (10, 0) with the block
                                            ' at (4, 0) give 4 + 6 = 10.000, which matches. At (4,
                                            ' 0.1) the sum is 10.002 and the host is rejected.
                                            If PointsTB(0) = "1) 1 Линия" Or PointsTB(0) = "2) 1 Линия с ВОЛС" Then
                                                Dim A1 As Double = Math.Sqrt((CDbl(StartTB(0)) - CDbl(EndTB(0))) * (CDbl(StartTB(0)) - CDbl(EndTB(0))) + (CDbl(StartTB(1)) - CDbl(EndTB(1))) * (CDbl(StartTB(1)) - CDbl(EndTB(1))))
                                                Dim B1 As Double = Math.Sqrt((myInsertPointAr(0) - CDbl(EndTB(0))) * (myInsertPointAr(0) - CDbl(EndTB(0))) + (myInsertPointAr(1) - CDbl(EndTB(1))) * (myInsertPointAr(1) - CDbl(EndTB(1))))
                                                Dim C1 As Double = Math.Sqrt((CDbl(StartTB(0)) - myInsertPointAr(0)) * (CDbl(StartTB(0)) - myInsertPointAr(0)) + (CDbl(StartTB(1)) - myInsertPointAr(1)) * (CDbl(StartTB(1)) - myInsertPointAr(1)))
                                                If Format(B1 + C1, "0.000") = Format(A1, "0.000") Then
                                                    ' Rows.Insert(a + 1) puts the new row directly under
                                                    ' the host, and every write below targets a + 1.
                                                    DataGridView1.Rows.Insert(a + 1)

                                                    ' If CheckBox5 was cleared since the branch began,
                                                    ' it is ticked again, with koff at 0 around the
                                                    ' change as before.
                                                    If CheckBox5.Checked = False Then
                                                        koff = 0
                                                        CheckBox5.Checked = True
                                                        koff = 1
                                                    End If

                                                    DataGridView1.Item(0, a + 1).Value = myRefParAc.Handle
                                                    DataGridView1.Item(1, a + 1).Value = True
                                                    DataGridView1.Item(1, a + 1).Tag = ""
                                                    DataGridView1.Rows.Item(a + 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7

                                                    DataGridView1.Item(2, a + 1).Value = ""
                                                    DataGridView1.Item(2, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, a + 1).Value
                                                    DataGridView1.Item(2, a + 1).ReadOnly = True

                                                    ' The tube row reuses the host's number text, shown
                                                    ' in white, and the host's layer. Columns 2, 3, 10
                                                    ' and 11 are read-only on a tube row.
                                                    DataGridView1.Item(3, a + 1).Value = SelectedTB
                                                    DataGridView1.Item(3, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, a + 1).Value
                                                    DataGridView1.Item(3, a + 1).Style.ForeColor = Color.White
                                                    DataGridView1.Item(3, a + 1).ReadOnly = True

                                                    DataGridView1.Item(4, a + 1).Value = DataGridView1.Item(4, a).Value
                                                    DataGridView1.Item(4, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, a + 1).Value
                                                    DataGridView1.Item(5, a + 1).ToolTipText = "Соответствует!!!"
                                                    DataGridView1.Item(7, a + 1).ToolTipText = "Соответствует!!!"

                                                    ' Property 5 names the tube variant and sets the
                                                    ' type in column 6. Variants 1 to 3 give 'Трубный
                                                    ' блок', 6 to 8 give 'Труба под дорогой', and 4
                                                    ' gives 'Труба с футляром'. Any other value leaves
                                                    ' column 6 empty.
                                                    If myDynaProAr(5).value = "1) На 1 ЛИНИЮ" Or myDynaProAr(5).value = "2) На 2 ЛИНИИ" Or myDynaProAr(5).value = "3) На 3 ЛИНИИ" Then DataGridView1.Item(6, a + 1).Value = "Трубный блок"
                                                    If myDynaProAr(5).value = "6) Под дорогой 1 Линия" Or myDynaProAr(5).value = "7) Под дорогой 2 Линии" Or myDynaProAr(5).value = "8) Под дорогой 3 Линии" Then DataGridView1.Item(6, a + 1).Value = "Труба под дорогой"
                                                    If myDynaProAr(5).value = "4) С футляром d710" Then DataGridView1.Item(6, a + 1).Value = "Труба с футляром"

                                                    ' For a tube block the length is property 0 and the
                                                    ' angle is property 1. Column 9 takes attribute 0,
                                                    ' which for numbered blocks held the number text.
                                                    DataGridView1.Item(8, a + 1).Value = Format(myDynaProAr(0).value, "0.00").Replace(".", ",")
                                                    DataGridView1.Item(9, a + 1).Value = myAttributesAc(0).TextString
                                                    DataGridView1.Item(9, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, a + 1).Value
                                                    DataGridView1.Item(10, a + 1).Value = ""
                                                    DataGridView1.Item(10, a + 1).ReadOnly = True
                                                    DataGridView1.Item(11, a + 1).Value = ""
                                                    DataGridView1.Item(11, a + 1).ReadOnly = True
                                                    Dim newPos3(2) As Double
                                                    Dim newPos4(2) As Double
                                                    ' The start comes from the insertion point read
                                                    ' before the scan, so the tube row's columns 12 and
                                                    ' 13 are in the same 'X; Y' form as the host's.
                                                    newPos3(0) = myInsertPointAr(0)
                                                    newPos3(1) = myInsertPointAr(1)
                                                    newPos3(2) = 0
                                                    newPos4(0) = newPos3(0) + myDynaProAr(0).value * Math.Cos(myDynaProAr(1).value)
                                                    newPos4(1) = newPos3(1) + myDynaProAr(0).value * Math.Sin(myDynaProAr(1).value)
                                                    newPos4(2) = 0
                                                    DataGridView1.Item(12, a + 1).Value = Format(newPos3(0), "0.0000") & "; " & Format(newPos3(1), "0.0000")
                                                    DataGridView1.Item(13, a + 1).Value = Format(newPos4(0), "0.0000") & "; " & Format(newPos4(1), "0.0000")
                                                    ' '%%C' is the AutoCAD text code for the diameter
                                                    ' sign and is shown here as 'Ø'.
                                                    DataGridView1.Item(14, a + 1).Value = myAttributesAc(3).TextString.ToString.Replace("%%C", "Ø")
                                                    DataGridView1.Item(14, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, a + 1).Value

                                                    Try
                                                        Dim Stroka As String = ""
                                                        ' Column 17 for a tube row holds, joined by '^':
                                                        ' property 5; properties 15, 19 and 21 in
                                                        ' thousandths; property 29; attribute 4; property 6;
                                                        ' attribute 1; and the sum of properties 23 and 25
                                                        ' in thousandths. For example, 0.11 and 0.05 give
                                                        ' 160 for that sum.
                                                        Stroka = CStr(myDynaProAr(5).value) & "^" & CStr(Math.Round(myDynaProAr(15).value * 1000)) & "^" & CStr(Math.Round(myDynaProAr(19).value * 1000)) & "^" & CStr(Math.Round(myDynaProAr(21).value * 1000))
                                                        Stroka = Stroka + "^" + Format(myDynaProAr(29).value, "0.00").Replace(".", ",") + "^" + myAttributesAc(4).TextString
                                                        Stroka = Stroka + "^" + Format(myDynaProAr(6).value, "0.00").Replace(".", ",") + "^" + myAttributesAc(1).TextString + "^" + CStr(Math.Round((myDynaProAr(23).value + myDynaProAr(25).value) * 1000))
                                                        DataGridView1.Item(17, a + 1).Value = Stroka
                                                    Catch ex As Exception
                                                    End Try
                                                    DataGridView1.Item(17, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, a + 1).Value

                                                    DataGridView1.Item(15, a + 1).ReadOnly = True

                                                    Dim textosnov As String = ""
                                                    Dim textPS As String = ""
                                                    ' The '#' split for a tube row uses attribute 6,
                                                    ' where the cable-line fill uses attribute 5.
                                                    textosnov = myAttributesAc(6).TextString
                                                    textosnov = textosnov.Remove(0, textosnov.IndexOf("#") + 1)
                                                    If myAttributesAc(6).TextString.Contains("#") = True Then
                                                        textPS = myAttributesAc(6).TextString.Substring(0, myAttributesAc(6).TextString.IndexOf("#"))
                                                    Else
                                                        textPS = ""
                                                    End If
                                                    DataGridView1.Item(18, a + 1).Value = textosnov
                                                    DataGridView1.Item(18, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, a + 1).Value
                                                    DataGridView1.Item(24, a + 1).Value = textPS
                                                    DataGridView1.Item(24, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, a + 1).Value

                                                    Try
                                                        If DataGridView1.Item(18, a + 1).Value <> "" And DataGridView1.Item(18, a + 1).Value <> Nothing Then
                                                            Dim Oporanew As String = DataGridView1.Item(18, a + 1).Value.ToString
                                                            Dim Uzli As String() = Oporanew.Split("^")
                                                            For b = 0 To Uzli.Length - 1 Step +1
                                                                Dim Uzli2 As String() = Uzli(b).Split("*")
                                                                If Not ComboBox2.Items.Contains(Uzli2(0)) Then ComboBox2.Items.Add(Uzli2(0))
                                                            Next
                                                        End If
                                                    Catch ex As Exception
                                                    End Try

                                                    ' Columns 19 and 23 are cleared on the tube row, and
                                                    ' the light cyan back colour below marks it as a
                                                    ' tube row.
                                                    DataGridView1.Item(19, a + 1).Value = ""
                                                    DataGridView1.Item(23, a + 1).Value = ""
                                                    DataGridView1.Item(23, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, a + 1).Value

                                                    For Each cell As DataGridViewCell In DataGridView1.Rows(a + 1).Cells
                                                        cell.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                    Next

                                                    ' Kol_vo counts how many places the tube row is
                                                    ' moved down past rows that already follow the host.
                                                    Dim Kol_vo As Integer = 0

                                                    Try
                                                        ' The move below acts on the row that holds
                                                        ' SelectedCells(0). Making the tube row current
                                                        ' selects it, and each move keeps it selected, so
                                                        ' every pass moves the same row again. The walk
                                                        ' covers the rows after the tube row up to the next
                                                        ' cable line, closed crossing or coupling. The tube
                                                        ' row moves below each one whose start is nearer the
                                                        ' host start than the block is (C1 > A11).
                                                        DataGridView1.CurrentCell = DataGridView1.Item(3, a + 1)
                                                        ' Example: host at a, tube row at a + 1, then X
                                                        ' starting 2 from the host start and Y starting 6,
                                                        ' with the block at C1 = 4. At v = a + 2, 4 > 2
                                                        ' moves the tube row below X, to a + 2, and Y stays
                                                        ' at a + 3. At v = a + 3, 4 > 6 fails, so Kol_vo
                                                        ' ends at 1. With only one row after the tube row,
                                                        ' this test fails and no move is tried.
                                                        If a + 2 < DataGridView1.RowCount - 1 Then
                                                            For v = a + 2 To DataGridView1.RowCount - 1 Step +1
                                                                If DataGridView1.Item(6, v).Value = "Кабельная линия" Or DataGridView1.Item(6, v).Value = "Закрытый переход" Or DataGridView1.Item(6, v).Value = "Муфта" Then Exit For
                                                                Dim StartOpora(2) As Double
                                                                Dim StartH As String()
                                                                StartH = DataGridView1.Item(12, v).Value.ToString.Split(";")
                                                                StartOpora(0) = CDbl(StartH(0))
                                                                StartOpora(1) = CDbl(StartH(1))
                                                                ' A11 is the distance from the host start to the
                                                                ' start of the row being checked, read from its
                                                                ' column 12 in the same 'X; Y' form.
                                                                Dim A11 As Double = Math.Sqrt((CDbl(StartTB(0)) - StartOpora(0)) * (CDbl(StartTB(0)) - StartOpora(0)) + (CDbl(StartTB(1)) - StartOpora(1)) * (CDbl(StartTB(1)) - StartOpora(1)))
                                                                If C1 > A11 Then
                                                                    With DataGridView1
                                                                        Try
                                                                            Dim numberOfRows = .Rows.Count 'количество строк
                                                                            Dim selectedRowCount As Integer 'индекс выделенной строки
                                                                            selectedRowCount = .SelectedCells(0).OwningRow.Index
                                                                            Dim numberOfCellsToMoveUp As Integer = 1
                                                                            ' This Return leaves the whole handler, not just the
                                                                            ' loop, so stopissue, the DataGridView4 row removal
                                                                            ' and the toast are all skipped for that click.
                                                                            If selectedRowCount = numberOfRows - 1 Then
                                                                                Return
                                                                            End If

                                                                            Dim selectedCol As Integer = .SelectedCells(0).OwningColumn.Index
                                                                            Dim selectedRow As DataGridViewRow = .Rows(selectedRowCount)
                                                                            ' Removing the same DataGridViewRow object and
                                                                            ' inserting it one index lower moves it with its
                                                                            ' cells and styles. Selection and the current cell
                                                                            ' are then put back on it for the next pass.
                                                                            .Rows.Remove(selectedRow)
                                                                            .Rows.Insert(selectedRowCount + numberOfCellsToMoveUp, selectedRow)
                                                                            .ClearSelection()
                                                                            .Rows(selectedRowCount + numberOfCellsToMoveUp).Cells(selectedCol).Selected = True
                                                                            .CurrentCell = .Rows(selectedRowCount + numberOfCellsToMoveUp).Cells(selectedCol)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    End With
                                                                    Kol_vo = Kol_vo + 1
                                                                End If
                                                            Next
                                                        End If
                                                    Catch ex As Exception
                                                    End Try

                                                    DataGridView1.ClearSelection()
                                                    ' a + 1 + Kol_vo is where the tube row ended up
                                                    ' after the moves.
                                                    DataGridView1.Rows(a + 1 + Kol_vo).Selected = True

                                                    'удаляем выбранную строку на схеме
                                                    DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                                                    DataGridView4.ClearSelection()
                                                    ' v = 1 marks success for the check after the scan.
                                                    v = 1
                                                    Try
                                                        Dim t = New ToastForm(rng.Next(2000, 2000), "Трубный блок успешно обновлён!!!")
                                                        t.Height = rng.Next(100, 100)
                                                        t.Show()
                                                    Catch
                                                    End Try

                                                    Exit For
                                                End If
                                            Else
                                                ' Multi-line hosts: the block lies beside the
                                                ' segment, not on it. A1, B1 and C1 are measured as
                                                ' in the single-line case.
                                                Dim A1 As Double = Math.Sqrt((CDbl(StartTB(0)) - CDbl(EndTB(0))) * (CDbl(StartTB(0)) - CDbl(EndTB(0))) + (CDbl(StartTB(1)) - CDbl(EndTB(1))) * (CDbl(StartTB(1)) - CDbl(EndTB(1))))
                                                Dim B1 As Double = Math.Sqrt((myInsertPointAr(0) - CDbl(EndTB(0))) * (myInsertPointAr(0) - CDbl(EndTB(0))) + (myInsertPointAr(1) - CDbl(EndTB(1))) * (myInsertPointAr(1) - CDbl(EndTB(1))))
                                                Dim C1 As Double = Math.Sqrt((CDbl(StartTB(0)) - myInsertPointAr(0)) * (CDbl(StartTB(0)) - myInsertPointAr(0)) + (CDbl(StartTB(1)) - myInsertPointAr(1)) * (CDbl(StartTB(1)) - myInsertPointAr(1)))
                                                Dim p As Double = (A1 + B1 + C1) / 2
                                                ' P1 is the block's distance from the line through
                                                ' the host's ends: the triangle's height over side
                                                ' A1, with the area from Heron's formula. Example:
                                                ' start (0, 0), end (10, 0) and the block at (4, 3)
                                                ' give A1 = 10, C1 = 5, B1 ≈ 6.708, area 15 and P1 =
                                                ' 3.
                                                Dim P1 As Double = 2 * Math.Sqrt(p * (p - A1) * (p - B1) * (p - C1)) / A1

                                                ' P1 must equal field 1 of the host's column 17
                                                ' within 0.01, so the example matches a host whose
                                                ' field 1 is 3. A1 > B1 and A1 > C1 reject points
                                                ' farther from either end than the segment is long,
                                                ' and they also reject a zero-length segment.
                                                If Math.Abs((CDbl(PointsTB(1)) - P1)) < 0.01 And A1 > B1 And A1 > C1 Then
                                                    ' From here the tube row is filled, coloured, moved
                                                    ' and selected exactly as in the single-line case.
                                                    DataGridView1.Rows.Insert(a + 1)

                                                    If CheckBox5.Checked = False Then
                                                        koff = 0
                                                        CheckBox5.Checked = True
                                                        koff = 1
                                                    End If

                                                    DataGridView1.Item(0, a + 1).Value = myRefParAc.Handle
                                                    DataGridView1.Item(1, a + 1).Value = True
                                                    DataGridView1.Item(1, a + 1).Tag = ""
                                                    DataGridView1.Rows.Item(a + 1).HeaderCell.ContextMenuStrip = ContextMenuStrip7

                                                    DataGridView1.Item(2, a + 1).Value = ""
                                                    DataGridView1.Item(2, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(2, a + 1).Value
                                                    DataGridView1.Item(2, a + 1).ReadOnly = True

                                                    DataGridView1.Item(3, a + 1).Value = SelectedTB
                                                    DataGridView1.Item(3, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(3, a + 1).Value
                                                    DataGridView1.Item(3, a + 1).Style.ForeColor = Color.White
                                                    DataGridView1.Item(3, a + 1).ReadOnly = True

                                                    DataGridView1.Item(4, a + 1).Value = DataGridView1.Item(4, a).Value
                                                    DataGridView1.Item(4, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(4, a + 1).Value
                                                    DataGridView1.Item(5, a + 1).ToolTipText = "Соответствует!!!"
                                                    DataGridView1.Item(7, a + 1).ToolTipText = "Соответствует!!!"

                                                    If myDynaProAr(5).value = "1) На 1 ЛИНИЮ" Or myDynaProAr(5).value = "2) На 2 ЛИНИИ" Or myDynaProAr(5).value = "3) На 3 ЛИНИИ" Then DataGridView1.Item(6, a + 1).Value = "Трубный блок"
                                                    If myDynaProAr(5).value = "6) Под дорогой 1 Линия" Or myDynaProAr(5).value = "7) Под дорогой 2 Линии" Or myDynaProAr(5).value = "8) Под дорогой 3 Линии" Then DataGridView1.Item(6, a + 1).Value = "Труба под дорогой"
                                                    If myDynaProAr(5).value = "4) С футляром d710" Then DataGridView1.Item(6, a + 1).Value = "Труба с футляром"

                                                    DataGridView1.Item(8, a + 1).Value = Format(myDynaProAr(0).value, "0.00").Replace(".", ",")
                                                    DataGridView1.Item(9, a + 1).Value = myAttributesAc(0).TextString
                                                    DataGridView1.Item(9, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(9, a + 1).Value
                                                    DataGridView1.Item(10, a + 1).Value = ""
                                                    DataGridView1.Item(10, a + 1).ReadOnly = True
                                                    DataGridView1.Item(11, a + 1).Value = ""
                                                    DataGridView1.Item(11, a + 1).ReadOnly = True
                                                    Dim newPos3(2) As Double
                                                    Dim newPos4(2) As Double
                                                    newPos3(0) = myInsertPointAr(0)
                                                    newPos3(1) = myInsertPointAr(1)
                                                    newPos3(2) = 0
                                                    newPos4(0) = newPos3(0) + myDynaProAr(0).value * Math.Cos(myDynaProAr(1).value)
                                                    newPos4(1) = newPos3(1) + myDynaProAr(0).value * Math.Sin(myDynaProAr(1).value)
                                                    newPos4(2) = 0
                                                    DataGridView1.Item(12, a + 1).Value = Format(newPos3(0), "0.0000") & "; " & Format(newPos3(1), "0.0000")
                                                    DataGridView1.Item(13, a + 1).Value = Format(newPos4(0), "0.0000") & "; " & Format(newPos4(1), "0.0000")
                                                    DataGridView1.Item(14, a + 1).Value = myAttributesAc(3).TextString.ToString.Replace("%%C", "Ø")
                                                    DataGridView1.Item(14, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(14, a + 1).Value

                                                    Try
                                                        Dim Stroka As String = ""
                                                        Stroka = CStr(myDynaProAr(5).value) & "^" & CStr(Math.Round(myDynaProAr(15).value * 1000)) & "^" & CStr(Math.Round(myDynaProAr(19).value * 1000)) & "^" & CStr(Math.Round(myDynaProAr(21).value * 1000))
                                                        Stroka = Stroka + "^" + Format(myDynaProAr(29).value, "0.00").Replace(".", ",") + "^" + myAttributesAc(4).TextString
                                                        Stroka = Stroka + "^" + Format(myDynaProAr(6).value, "0.00").Replace(".", ",") + "^" + myAttributesAc(1).TextString + "^" + CStr(Math.Round((myDynaProAr(23).value + myDynaProAr(25).value) * 1000))
                                                        DataGridView1.Item(17, a + 1).Value = Stroka
                                                    Catch ex As Exception
                                                    End Try
                                                    DataGridView1.Item(17, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(17, a + 1).Value

                                                    DataGridView1.Item(15, a + 1).ReadOnly = True

                                                    Dim textosnov As String = ""
                                                    Dim textPS As String = ""
                                                    textosnov = myAttributesAc(6).TextString
                                                    textosnov = textosnov.Remove(0, textosnov.IndexOf("#") + 1)
                                                    If myAttributesAc(6).TextString.Contains("#") = True Then
                                                        textPS = myAttributesAc(6).TextString.Substring(0, myAttributesAc(6).TextString.IndexOf("#"))
                                                    Else
                                                        textPS = ""
                                                    End If
                                                    DataGridView1.Item(18, a + 1).Value = textosnov
                                                    DataGridView1.Item(18, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(18, a + 1).Value
                                                    DataGridView1.Item(24, a + 1).Value = textPS
                                                    DataGridView1.Item(24, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(24, a + 1).Value
                                                    Try
                                                        If DataGridView1.Item(18, a + 1).Value <> "" And DataGridView1.Item(18, a + 1).Value <> Nothing Then
                                                            Dim Oporanew As String = DataGridView1.Item(18, a + 1).Value.ToString
                                                            Dim Uzli As String() = Oporanew.Split("^")
                                                            For b = 0 To Uzli.Length - 1 Step +1
                                                                Dim Uzli2 As String() = Uzli(b).Split("*")
                                                                If Not ComboBox2.Items.Contains(Uzli2(0)) Then ComboBox2.Items.Add(Uzli2(0))
                                                            Next
                                                        End If
                                                    Catch ex As Exception
                                                    End Try


                                                    DataGridView1.Item(19, a + 1).Value = ""
                                                    DataGridView1.Item(23, a + 1).Value = ""
                                                    DataGridView1.Item(23, a + 1).ToolTipText = "На трассе: " + DataGridView1.Item(23, a + 1).Value

                                                    For Each cell As DataGridViewCell In DataGridView1.Rows(a + 1).Cells
                                                        cell.Style.BackColor = Color.FromArgb(192, 255, 255)
                                                    Next

                                                    Dim Kol_vo As Integer = 0

                                                    Try
                                                        DataGridView1.CurrentCell = DataGridView1.Item(3, a + 1)

                                                        ' This is the same reorder walk as in the
                                                        ' single-line case, and a Return inside it also
                                                        ' leaves the whole handler.
                                                        If a + 2 < DataGridView1.RowCount - 1 Then
                                                            For v = a + 2 To DataGridView1.RowCount - 1 Step +1
                                                                If DataGridView1.Item(6, v).Value = "Кабельная линия" Or DataGridView1.Item(6, v).Value = "Закрытый переход" Or DataGridView1.Item(6, v).Value = "Муфта" Then Exit For
                                                                Dim StartOpora(2) As Double
                                                                Dim StartH As String()
                                                                StartH = DataGridView1.Item(12, v).Value.ToString.Split(";")
                                                                StartOpora(0) = CDbl(StartH(0))
                                                                StartOpora(1) = CDbl(StartH(1))
                                                                Dim A11 As Double = Math.Sqrt((CDbl(StartTB(0)) - StartOpora(0)) * (CDbl(StartTB(0)) - StartOpora(0)) + (CDbl(StartTB(1)) - StartOpora(1)) * (CDbl(StartTB(1)) - StartOpora(1)))
                                                                If C1 > A11 Then
                                                                    With DataGridView1
                                                                        Try
                                                                            Dim numberOfRows = .Rows.Count 'количество строк
                                                                            Dim selectedRowCount As Integer 'индекс выделенной строки
                                                                            selectedRowCount = .SelectedCells(0).OwningRow.Index
                                                                            Dim numberOfCellsToMoveUp As Integer = 1
                                                                            If selectedRowCount = numberOfRows - 1 Then
                                                                                Return
                                                                            End If

                                                                            Dim selectedCol As Integer = .SelectedCells(0).OwningColumn.Index
                                                                            Dim selectedRow As DataGridViewRow = .Rows(selectedRowCount)
                                                                            .Rows.Remove(selectedRow)
                                                                            .Rows.Insert(selectedRowCount + numberOfCellsToMoveUp, selectedRow)
                                                                            .ClearSelection()
                                                                            .Rows(selectedRowCount + numberOfCellsToMoveUp).Cells(selectedCol).Selected = True
                                                                            .CurrentCell = .Rows(selectedRowCount + numberOfCellsToMoveUp).Cells(selectedCol)
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    End With
                                                                    Kol_vo = Kol_vo + 1
                                                                End If
                                                            Next
                                                        End If

                                                    Catch ex As Exception
                                                    End Try

                                                    DataGridView1.ClearSelection()
                                                    DataGridView1.Rows(a + 1 + Kol_vo).Selected = True

                                                    'удаляем выбранную строку на схеме
                                                    DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                                                    DataGridView4.ClearSelection()
                                                    v = 1
                                                    Try
                                                        Dim t = New ToastForm(rng.Next(2000, 2000), "Трубный блок успешно обновлён!!!")
                                                        t.Height = rng.Next(100, 100)
                                                        t.Show()
                                                    Catch
                                                    End Try

                                                    Exit For
                                                End If

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                End If
                            Next

                            ' v is still 0 when no visible cable-line or coupling row on the
                            ' block's layer passed either geometric test. In that case
                            ' DataGridView4 keeps its row.
                            If v = 0 Then
                                Try
                                    Dim t = New ToastForm(rng.Next(2000, 2000), "Трубный блок не принадлежит трассе!!!")
                                    t.Height = rng.Next(100, 100)
                                    t.Show()
                                Catch
                                End Try
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' This is reached when the update finishes without a GoTo. The bar is set full
                    ' and hidden, and stopissue then zeroes it.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                    ToolStripProgressBar1.Visible = False
                End If

            End If
        Catch ex As Exception
        End Try

        Try
            ' Delete: erases the block from the drawing and drops its DataGridView4 row.
            ' DataGridView1 is not touched.
            If e.ColumnIndex = 20 Then 'Удаление
                'Проверка состояния автокада
                Dim CadStop As Integer = 0
                Кабель_основная.FunCADminus(CadStop, AcadApp)
                If CadStop = 1 Then GoTo stopissue

                Try
                    Activdoc.Activate()
                Catch ex As Exception
                    MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + 0, "Ошибка")
                    GoTo stopissue
                End Try

                Dim otvet As MsgBoxResult
                Dim msgtext1 As String = "Вы уверены, что хотите удалить элемент?"   'Текст сообщения
                Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel    'Кнопки сообщения
                Dim title As String = "Сообщение"     'Заголовок окна сообщения
                Dim myRefParAc As Object
                otvet = MsgBox(msgtext1, buttons + MsgBoxStyle.Question + TopMostMsg, title)    'Вывод сообщений
                If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then

                Else
                    Try
                        Try
                            ' The busy check runs only when the connected application is AutoCAD.
                            ' A busy AutoCAD stops the delete, and a failure of the check itself
                            ' is ignored.
                            If ZENTATIX.Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                Try
                                    If AcadApp.GetAcadState.IsQuiescent = False Then
                                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + 0, "Ошибка")
                                        GoTo stopissue
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            'Удаление текущего участка кабеля
                            myRefParAc = Activdoc.HandleToObject(DataGridView4(0, DataGridView4.CurrentCell.RowIndex).Value)
                        Catch ex As Exception
                            ' A handle that no longer resolves means the block is already gone, so
                            ' only the grid row is removed.
                            DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))
                            Try
                                Dim t = New ToastForm(rng.Next(2000, 2000), "Элемент уже удален!!!")
                                t.Height = rng.Next(100, 100)
                                t.Show()
                            Catch
                            End Try
                            GoTo stopissue
                        End Try

                        ' The grid row is removed only after Delete succeeds. If Delete throws,
                        ' the message is shown and the row stays.
                        myRefParAc.Delete()
                        DataGridView4.Rows.Remove(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex))

                        Try
                            Dim t = New ToastForm(rng.Next(2000, 2000), "Элемент удален!!!")
                            t.Height = rng.Next(100, 100)
                            t.Show()
                        Catch
                        End Try
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + 0, "Ошибка")
                    End Try
                    ' Update refreshes the application after Delete or its error message. The exit
                    ' for a block that is already gone skips this.
                    AcadApp.Update()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' Find: zooms the CAD view onto the block, selects it and brings the CAD window
            ' forward.
            If e.ColumnIndex = 22 Then 'Поиск на схеме
                'Проверка состояния автокада
                Dim CadStop As Integer = 0
                Кабель_основная.FunCADminus(CadStop, AcadApp)
                If CadStop = 1 Then GoTo stopissue

                Try
                    Activdoc.Activate()
                Catch ex As Exception
                    MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical + 0, "Ошибка")
                    GoTo stopissue
                End Try

                Try
                    ' If CurrentCell is Nothing, this line throws and lands in the Catch, which
                    ' shows the same prompt.
                    If DataGridView4.CurrentCell.RowIndex < 0 Then
                        MsgBox("Выдели строку с нужной опорой (фокус)!!!", +MsgBoxStyle.Information + MsgBoxStyle.SystemModal + 0, "Сообщение")
                    Else
                        'Поиск на схеме
                        Dim myRefParAc, myAttributesAc, myDynaProAr, myInsertPointAr As Object

                        Dim newPos3 As Double() = New Double(2) {}
                        Dim newPos4 As Double() = New Double(2) {}

                        ' If the handle no longer resolves, the exception also lands in that Catch
                        ' and shows the same prompt.
                        myRefParAc = Activdoc.HandleToObject(DataGridView4(0, DataGridView4.CurrentCell.RowIndex).Value)
                        myAttributesAc = myRefParAc.GetAttributes
                        myDynaProAr = myRefParAc.GetDynamicBlockProperties
                        myInsertPointAr = myRefParAc.Insertionpoint()

                        ' The zoom window is a 60 by 60 square centred on the insertion point, so
                        ' a point at (100, 200) gives corners (70, 170) and (130, 230).
                        newPos3(0) = myInsertPointAr(0) - 30
                        newPos3(1) = myInsertPointAr(1) - 30
                        newPos4(0) = newPos3(0) + (30 + 30)
                        newPos4(1) = newPos3(1) + (30 + 30)

                        Activdoc.Application.ZoomWindow(newPos3, newPos4)
                        Try
                            AcadApp.Update()
                        Catch
                        End Try

                        Try
                            ' _SELECT is sent to the command line, then an AutoLISP handent
                            ' expression that turns the quoted handle into the entity, then Enter
                            ' to end the selection. Chr(34) is the quote mark and Chr(13) stands
                            ' for Enter.
                            Dim sendcom As String = "(handent " & Chr(34) & myRefParAc.Handle & Chr(34) & ")" & Chr(13)
                            Activdoc.SendCommand("_SELECT" & Chr(13) & sendcom & Chr(13))
                        Catch
                        End Try

                        Try
                            Dim p As New Process

                            ' The CAD process is found by a name that depends on progIDstr, and
                            ' the first process with that name is used. If none is running,
                            ' indexing throws and the window is not brought forward.
                            If ZENTATIX.Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                p = Process.GetProcessesByName("acad")(0)
                            End If

                            If ZENTATIX.Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                p = Process.GetProcessesByName("nano")(0)
                            End If
                            SetForegroundWindow(p.MainWindowHandle)
                        Catch ex As Exception
                        End Try

                        Try
                            Dim t = New ToastForm(rng.Next(2000, 2000), "Смотри в центре экрана!!!")
                            t.Height = rng.Next(100, 100)
                            t.Show()
                        Catch
                        End Try
                    End If
                Catch ex As Exception
                    MsgBox("Выдели строку с нужной опорой (фокус)!!!", +MsgBoxStyle.Information + MsgBoxStyle.SystemModal + 0, "Сообщение")
                End Try
            End If
        Catch ex As Exception
        End Try
' Every GoTo jumps here, and the handler also falls through to it. The bar is hidden and zeroed,
' and koff goes back to 0, which ends the state set at the top.
stopissue:
        'Информационное табло 
        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0
    End Sub

End Class
