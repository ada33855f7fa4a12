' Builds the route tables for one drawing layer of the AutoCAD document Activdoc. A filtered
' selection set gathers block references on that layer, and in ComboBox12 modes 1 and 2 it also
' gathers lightweight polylines and multilines. A first pass stores every visible "Труба" block in
' the in-memory array TXTMassiv. A second pass fills DataGridView2 with one row per visible cable
' line, coupling or ГНБ block, and DataGridView22 with one row per polyline or multiline that
' carries KVL_proekt extended data. During that pass, each unclaimed pipe lying on a line's path
' is attached to that line and flagged so no later line takes it; both grids are then sorted and
' SORTIROVCA is called.
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions


Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Imaliniy is the layer name used as the group-code 8 filter, and it is also written into
    ''' column 4 of each DataGridView2 row. The outermost Try swallows every error, so a failure
    ''' part way through leaves the grids holding whatever rows were already added.
    ''' </summary>
    Sub MASSIVtab(ByVal Imaliniy As String) 'Выбранный пользователем слой
        Try
            Dim Checked_stroki As Integer = 0
            Dim I As Object = Nothing
            Dim myTXT As String = ""

            Dim itt As Object
            Dim acSSet As Object
            ' A selection set named "Sokol7" left over from an earlier call is deleted first,
            ' because SelectionSets.Add raises an error when a set with that name already exists
            ' in the document.
            For Each itt In Activdoc.SelectionSets
                If itt.Name = "Sokol7" Then
                    itt.Delete()
                    Exit For
                End If
            Next

            ' acFilterType holds DXF group codes and acFilterData holds the value for each code at
            ' the same index. Select pairs the two arrays position by position, so they must keep
            ' the same length and stay in step.
            Dim acFilterType() As Short
            Dim acFilterData() As Object 'параметры фильтра выбора и номер используемого фильтра
            ' With ComboBox12 at index 1 or 2, the set also takes lightweight polylines and
            ' multilines, which the second pass turns into DataGridView22 rows. At any other index
            ' only block references are taken, and DataGridView22 stays empty.
            If (ComboBox12.SelectedIndex = 1) Or (ComboBox12.SelectedIndex = 2) Then
                ReDim acFilterType(5)
                ReDim acFilterData(5)
                ' Group code -4 marks the "<OR" and "OR>" brackets, so entries 1 to 3 form an OR
                ' over entity types (code 0). Entry 5, the layer (code 8), is ANDed with that
                ' group, which gives inserts, LWPOLYLINEs or MLINEs on the chosen layer.
                acFilterType(0) = -4
                acFilterData(0) = "<OR"
                acFilterType(1) = 0
                acFilterData(1) = "insert"
                acFilterType(2) = 0
                acFilterData(2) = "LWPOLYLINE"
                acFilterType(3) = 0
                acFilterData(3) = "MLINE"
                acFilterType(4) = -4
                acFilterData(4) = "OR>"
                acFilterType(5) = 8 '("Номер слоя"), (USE_LAYER)
                acFilterData(5) = Imaliniy

                'ЕСЛИ ВЫБРАНЫ  ZENTATIX то просто ФИЛЬТР ПО ВЫДЕЛЕНИЮ ЛИБО ALL
                acSSet = Activdoc.SelectionSets.Add("Sokol7")
                ' Mode 5 selects from the whole drawing without any picking by the user; the point
                ' arguments are left out because this mode takes none.
                acSSet.Select(5, , , acFilterType, acFilterData)
            Else
                ' Here the layer condition and the entity type "insert" are ANDed with an OR over
                ' block names (group code 2), so only block references on the layer that pass one
                ' of the name patterns are selected.
                ReDim acFilterType(7)
                ReDim acFilterData(7)
                acFilterType(0) = 0
                acFilterData(0) = "insert"
                acFilterType(1) = 8 '("Номер слоя"), (USE_LAYER)
                acFilterData(1) = Imaliniy
                acFilterType(2) = -4
                acFilterData(2) = "<OR"
                acFilterType(3) = 2
                ' In AutoCAD wildcards a comma separates alternatives and the backquote makes the
                ' next asterisk literal. Each pattern therefore matches the named block or any
                ' name beginning with "*U", the anonymous form that dynamic block references take.
                ' Since every alternative admits "*U" names, the real block kind is checked later
                ' through EffectiveName.
                acFilterData(3) = "Кабельная линия,`*U*"
                acFilterType(4) = 2
                acFilterData(4) = "Муфта,`*U*"
                acFilterType(5) = 2
                acFilterData(5) = "ГНБ,`*U*"
                acFilterType(6) = 2
                acFilterData(6) = "Труба,`*U*"
                acFilterType(7) = -4
                acFilterData(7) = "OR>"

                'ЕСЛИ ВЫБРАНЫ  ZENTATIX то просто ФИЛЬТР ПО ВЫДЕЛЕНИЮ ЛИБО ALL
                acSSet = Activdoc.SelectionSets.Add("Sokol7")
                acSSet.Select(5, , , acFilterType, acFilterData)
            End If 'ВЫБОР ПО ФИЛЬТРЫ

            ' The bar restarts from zero on every call and advances one unit per PerformStep.
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ' Every item of ToolStrip1 is hidden and only the progress bar is then made visible,
            ' so the bar is the only feedback while both passes run.
            For idx As Integer = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(idx).Visible = False
            Next
            ToolStripProgressBar1.Visible = True
            ' Each of the two passes below calls PerformStep once per entity in the set. For a set
            ' of 50 entities, the bar advances 100 steps toward a Maximum of 150.
            ToolStripProgressBar1.Maximum = acSSet.Count * 3

            ' Setting RowCount to 0 removes all existing rows, so each call rebuilds both grids
            ' from scratch instead of appending to them.
            DataGridView2.RowCount = 0 'очищаем строки DataGridView
            DataGridView22.RowCount = 0 'очищаем строки DataGridView

            '***************************************ПЕРЕМЕННЫЕ ЗАПИСИ В МАССИВ ТРУБ ***************************************
            Dim TXTMassiv(10000, 20) 'МАССИВ ТЕКСТ БЛОКОВ , НОМЕР В МАССИВЕ XP,YP;№ТЕКСТ 2 (Диаметры труб)
            ' R counts the pipe rows stored in TXTMassiv, which is declared just above with bounds
            ' 10000 by 20 (rows 0 to 10000). Columns used: 0 handle, 1 and 2 insertion X and Y, 3
            ' pipe kind text, 5 length text, 6 first attribute text, 8 and 9 start and end points
            ' as text, DISTANCE the distance text, 19 half-width for multi-line pipes, and 20 the
            ' claim flag.
            Dim R As Integer = 0
            '---------------------------------ЗАПИСЫВАЕМ ТОЛЬКО БЛОКИ ТРУБ 
            Try
                '---------------------------------ЗАПИСЫВАЕМ ТОЛЬКО БЛОКИ ТРУБ 
                Dim myPoint(2) As Double, myPoint2(2) As Double

                ' First pass: only visible blocks whose EffectiveName is "Труба" are stored. The
                ' pipe list must be complete before any cable line or section is matched against
                ' it in the second pass; matching in a single pass would miss pipes that come
                ' after a line in selection order.
                For Each objEntity1 In acSSet
                    ToolStripProgressBar1.PerformStep()
                    If objEntity1.ObjectName = "AcDbBlockReference" Then
                        If objEntity1.EffectiveName = "Труба" Then
                            ' GoTo DALSHE skips an invisible pipe without storing it, so hidden
                            ' pipes are never matched to any line.
                            If objEntity1.Visible = False Then GoTo DALSHE   '-----------------------------------------------------g
                            Dim atrT
                            Dim T_BLOK
                            ' Any failure while reading this pipe jumps to the Catch before R is
                            ' incremented. Causes include a missing attribute or dynamic property,
                            ' or R going past the upper bound of 10000. The pipe is then dropped
                            ' and its row index is reused by the next pipe.
                            Try
                                atrT = objEntity1.GetAttributes 'C ATRIBOTOM 
                                T_BLOK = objEntity1.GetDynamicBlockProperties
                                myPoint = objEntity1.Insertionpoint
                                ' The handle in column 0 is what ends up in a line's handle list
                                ' when this pipe is claimed.
                                TXTMassiv(R, 0) = objEntity1.Handle

                                TXTMassiv(R, 1) = myPoint(0) 'x
                                TXTMassiv(R, 2) = myPoint(1) 'y
                                ' H33 is the text value of the sixth dynamic property. Only the
                                ' listed strings set column 3; any other value leaves column 3
                                ' unset.
                                Dim H33 As String = T_BLOK(5).value
                                If ((H33 = "1) На 1 ЛИНИЮ") Or (H33 = "2) На 2 ЛИНИИ") Or (H33 = "3) На 3 ЛИНИИ")) Then TXTMassiv(R, 3) = "Трубный блок"
                                If ((H33 = "6) Под дорогой 1 Линия") Or (H33 = "7) Под дорогой 2 Линии") Or (H33 = "8) Под дорогой 3 Линии")) Then TXTMassiv(R, 3) = "Труба под дорогой"
                                If (H33 = "4) С футляром d710") Then TXTMassiv(R, 3) = "Труба с футляром"
                                ' Column 5 is the first dynamic property, used below as the pipe's
                                ' length, formatted to two decimals with a comma separator
                                ' whatever the current culture. For example, 12.5 becomes "12,50".
                                TXTMassiv(R, 5) = Format(T_BLOK(0).value, "0.00").Replace(".", ",")
                                TXTMassiv(R, 6) = atrT(0).TextString
                                myPoint(2) = 0
                                ' The end point is the insertion point plus the length along the
                                ' angle in the second property, in radians as Math.Cos expects.
                                ' Example: insertion (100, 50), length 10 and angle 0 give (110,
                                ' 50). The end point is only written out as text in column 9;
                                ' matching uses the insertion point alone.
                                myPoint2(0) = myPoint(0) + (T_BLOK(0).value * Math.Cos(T_BLOK(1).value))
                                myPoint2(1) = myPoint(1) + (T_BLOK(0).value * Math.Sin(T_BLOK(1).value))
                                myPoint2(2) = 0
                                ' Columns 8 and 9 hold "x; y" text with four decimals in the
                                ' current culture, for example "100.0000; 50.0000" in a
                                ' dot-decimal culture.
                                TXTMassiv(R, 8) = Format(myPoint(0), "0.0000") & "; " & Format(myPoint(1), "0.0000")
                                TXTMassiv(R, 9) = Format(myPoint2(0), "0.0000") & "; " & Format(myPoint2(1), "0.0000")
                                Try
                                    Dim sSTexDISTANCE As String = ""
                                    ' Only the part after the first "#" of the seventh attribute
                                    ' is kept. IndexOf returns -1 when there is no "#", so
                                    ' Remove(0, 0) keeps the whole text. Example: "3#1,5" gives
                                    ' "1,5". If the seventh attribute is missing, the inner Try
                                    ' just leaves the DISTANCE column empty.
                                    sSTexDISTANCE = atrT(6).TextString
                                    sSTexDISTANCE = sSTexDISTANCE.Remove(0, sSTexDISTANCE.IndexOf("#") + 1)
                                    TXTMassiv(R, DISTANCE) = sSTexDISTANCE
                                Catch ex As Exception

                                End Try

                                ' Column 19 defaults to 0, which the multiline matcher reads as
                                ' "match by lying on the segment". A non-zero value switches that
                                ' matcher to a distance tolerance.
                                TXTMassiv(R, 19) = 0 'ОЧИЩАЕМ ПАРАМЕТР ВСТАВКИ ТРУБ МЕЖДУ ЛИНИЯМИ
                                Try
                                    ' For two-line and three-line pipes, the tolerance is half of
                                    ' dynamic property 19 or 21 respectively. For example, a
                                    ' property value of 0.6 gives 0.3, so a multiline segment
                                    ' passing within 0.3 of the pipe's insertion point can claim
                                    ' it. A failure here leaves the value at 0.
                                    If (H33 = "2) На 2 ЛИНИИ") Or (H33 = "7) Под дорогой 2 Линии") Then TXTMassiv(R, 19) = T_BLOK(19).value / 2
                                    If (H33 = "3) На 3 ЛИНИИ") Or (H33 = "8) Под дорогой 3 Линии") Then TXTMassiv(R, 19) = T_BLOK(21).value / 2
                                Catch ex As Exception
                                End Try
                                ' Column 20 set to "1" marks the pipe as unclaimed. Every matcher
                                ' in the second pass tests for "1" and sets "0" when it attaches
                                ' the pipe, so each pipe is listed under at most one line.
                                TXTMassiv(R, 20) = "1"
                                ' R advances only after every column has been written, so R equals
                                ' the number of pipes stored and bounds all later loops over
                                ' TXTMassiv.
                                R = R + 1
                                '**************************************СОХРАНИЛИ ЦИКЛ****************************
                            Catch ex As Exception

                            End Try
DALSHE:
                        End If 'TEKST CIKL 2
                    End If ' ТРУБЫ
                Next ' 
            Catch ex As Exception
            End Try
            '*****************************************************
            '---------------------------------ЗАПИСЫВАЕМ ТОЛЬКО БЛОКИ КАБЕЛЬНЫХ ЛИНИЙ И ГИБОК
            Try
                ' Second pass over the same set, in the same order. Block references become
                ' DataGridView2 rows, and in ComboBox12 modes 1 and 2 polylines and multilines
                ' become DataGridView22 rows. Pipes are claimed greedily in selection-set order,
                ' so when two lines could take the same pipe, whichever comes first in the set
                ' keeps it.
                For Each objEntity In acSSet 'ЗДЕСЬ ЗАПУСКАЕМ ТАБЛИЦУ
                    ToolStripProgressBar1.PerformStep()
                    If objEntity.ObjectName = "AcDbBlockReference" Then
                        I = objEntity
                        ' Because myPoint2 is declared inside the loop body, each iteration gets a
                        ' new array. This matters because the arrays themselves are stored in
                        ' columns 12 and 13; sharing one array would make every row show the same
                        ' end point.
                        Dim myPoint(2) As Double, myPoint2(2) As Double
                        Dim H55 As String = objEntity.EffectiveName
                        If (H55 = "Кабельная линия") Or (H55 = "Муфта") Or (H55 = "ГНБ") Then
                            ' Invisible cable lines, couplings and ГНБ blocks are skipped entirely
                            ' and get no row.
                            If objEntity.Visible = False Then GoTo DALSHE2   '-----------------------------------------------------g
                            Dim atr
                            Dim T_BLOK
                            Dim insPoint
                            ' These three calls sit outside the per-row Try. If one of them
                            ' throws, the Catch around the whole pass ends the loop, and no later
                            ' entity is processed.
                            atr = I.GetAttributes 'C ATRIBOTOM 
                            T_BLOK = I.GetDynamicBlockProperties
                            insPoint = I.Insertionpoint
                            ' From here on, an exception abandons only the current entity. If it
                            ' happens before Rows.Add, no row is created; after Rows.Add, the row
                            ' stays with only the cells filled so far.
                            Try
                                myTXT = atr(0).TextString

                                Dim str As String = myTXT
                                ' matches holds every run of digits found in the name text, in
                                ' order. For example, "ПК12+34" gives "12" and "34".
                                Dim matches = Regex.Matches(str, "[0-9]+(\[0-9]+)?").Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray()

                                ' All writes for this entity address the row at RowCount - 1, so
                                ' nothing else may add rows to DataGridView2 until this entity is
                                ' finished.
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = I.Handle 'ХЕНДЕЛ
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = myTXT 'имя
                                ' The numeric sort key in column 3 is built from the digits. One
                                ' number n gives n × 10000; two numbers give first × 10000 +
                                ' second. Example: "12" gives 120000 and "12+34" gives 120034, so
                                ' rows sort by the first number and then by the second, as long as
                                ' the second stays below 10000.
                                If matches.Length = 1 Then 'ДЛИННА ИЗ ТЕКСТА
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = matches(0) * 10000
                                End If
                                If matches.Length = 2 Then 'ДЛИННА ИЗ ТЕКСТА
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = (matches(0) * 10000) + matches(1)
                                End If

                                ' With no digits, or with three or more numbers, the name is
                                ' replaced by "-//-" and the key is set to 900000000. Such a row
                                ' sorts after every row whose first number is below 90000.
                                If (matches.Length <> 1) And (matches.Length <> 2) Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-" 'имя
                                    DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                End If
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy
                                If H55 = "Кабельная линия" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = objEntity.EffectiveName
                                    ' For a cable line whose type property (index 8) reads "15)
                                    ' Точка", column 8 shows "0" instead of the length from
                                    ' property 3.
                                    If T_BLOK(8).value = "15) Точка" Then
                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(T_BLOK(3).value)
                                    End If
                                    ' Columns 9, DISTANCE and 11 copy the second, fourth and fifth
                                    ' attribute texts.
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = atr(1).TextString
                                    DataGridView2.Item(DISTANCE, DataGridView2.RowCount - 1).Value = atr(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = atr(4).TextString
                                    myPoint = I.Insertionpoint
                                    myPoint(2) = 0
                                    ' The end point is derived as for pipes, from length property
                                    ' 3 and angle property 4. Together with the insertion point it
                                    ' bounds the segment used for pipe matching further down.
                                    myPoint2(0) = myPoint(0) + (T_BLOK(3).value * Math.Cos(T_BLOK(4).value))
                                    myPoint2(1) = myPoint(1) + (T_BLOK(3).value * Math.Sin(T_BLOK(4).value))
                                    myPoint2(2) = 0
                                    ' Columns 12 and 13 hold the Double arrays themselves rather
                                    ' than text, so a reader of these cells gets three-element
                                    ' points with Z set to 0.
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = myPoint
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = myPoint2

                                    Try
                                        Dim sSTex As String = ""
                                        ' Column 17 packs nine fields joined by "^": the type
                                        ' (property 8), properties 24, 26, 32, 13 and 38 with dots
                                        ' turned into commas, then three 1/0 flags from properties
                                        ' 40, 15 and 41. Example: flags 1, 0, 1 end the string
                                        ' with "^1^0^1". If any property is missing, the Try
                                        ' leaves column 17 empty, because sSTex is written only at
                                        ' the end.
                                        sSTex = CStr(T_BLOK(8).value) & "^" & CStr(T_BLOK(24).value).Replace(".", ",") & "^" & CStr(T_BLOK(26).value).Replace(".", ",")
                                        sSTex = sSTex & "^" & CStr(T_BLOK(32).value).Replace(".", ",") & "^" & CStr(T_BLOK(13).value).Replace(".", ",") & "^" & CStr(T_BLOK(38).value).Replace(".", ",")
                                        If T_BLOK(40).value = 1 Then
                                            sSTex = sSTex & "^1" 'если кабельная линия номер точки заносим в кладовую
                                        Else
                                            sSTex = sSTex & "^0"
                                        End If
                                        If T_BLOK(15).value = 1 Then
                                            sSTex = sSTex & "^1" 'если кабельная линия находится в кладовой из ближайших точек вставляем кладовую
                                        Else
                                            sSTex = sSTex & "^0"
                                        End If
                                        If T_BLOK(41).value = 1 Then
                                            sSTex = sSTex & "^1" 'если кабельная линия находится в кладовой из ближайших точек вставляем кладовую
                                        Else
                                            sSTex = sSTex & "^0"
                                        End If
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = sSTex
                                    Catch ex As Exception

                                    End Try
                                    Dim sSTexLinii As String = ""
                                    Dim sSTexP As String = ""
                                    ' The sixth attribute is split at its first "#": the text
                                    ' after it goes to column 18's value and the text before it to
                                    ' column 24's Tag. Example: "5#Участок" gives "Участок" and
                                    ' "5". Without a "#", the whole text goes to column 18 and the
                                    ' Tag is empty.
                                    sSTexLinii = atr(5).TextString
                                    sSTexLinii = sSTexLinii.Remove(0, sSTexLinii.IndexOf("#") + 1)
                                    If atr(5).TextString.ToString.Contains("#") Then
                                        sSTexP = atr(5).TextString.Substring(0, atr(5).TextString.IndexOf("#"))
                                    Else
                                        sSTexP = ""
                                    End If
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = sSTexLinii
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = sSTexP
                                End If
                                If H55 = "Муфта" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = objEntity.EffectiveName 'Имя
                                    ' For a coupling, property 3 fills column 8 and also serves as
                                    ' the length for the end point, with property 4 as the angle;
                                    ' these are the same indices a cable line uses.
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(T_BLOK(3).value) 'ГРУППА ПОЛЮСНОСТИ
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = atr(1).TextString
                                    DataGridView2.Item(DISTANCE, DataGridView2.RowCount - 1).Value = atr(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = atr(4).TextString
                                    myPoint = I.Insertionpoint
                                    myPoint(2) = 0
                                    myPoint2(0) = myPoint(0) + (T_BLOK(3).value * Math.Cos(T_BLOK(4).value))
                                    myPoint2(1) = myPoint(1) + (T_BLOK(3).value * Math.Sin(T_BLOK(4).value))
                                    myPoint2(2) = 0
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = myPoint
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = myPoint2
                                    ' Only couplings copy the sixth attribute into column 14
                                    ' directly; cable lines use that attribute for the "#" split
                                    ' instead.
                                    DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = atr(5).TextString

                                    Try
                                        Dim sSTex As String = ""
                                        ' Column 17 uses the same nine-field layout and the same
                                        ' property indices as for a cable line.
                                        sSTex = CStr(T_BLOK(8).value) & "^" & CStr(T_BLOK(24).value).Replace(".", ",") & "^" & CStr(T_BLOK(26).value).Replace(".", ",")
                                        sSTex = sSTex & "^" & CStr(T_BLOK(32).value).Replace(".", ",") & "^" & CStr(T_BLOK(13).value).Replace(".", ",") & "^" & CStr(T_BLOK(38).value).Replace(".", ",")
                                        If T_BLOK(40).value = 1 Then
                                            sSTex = sSTex & "^1" 'если муфта номер точки заносим в кладовую
                                        Else
                                            sSTex = sSTex & "^0"
                                        End If
                                        If T_BLOK(15).value = 1 Then
                                            sSTex = sSTex & "^1" 'если муфта находится в кладовой из ближайших точек вставляем кладовую
                                        Else
                                            sSTex = sSTex & "^0"
                                        End If
                                        If T_BLOK(41).value = 1 Then
                                            sSTex = sSTex & "^1" 'если муфта находится в кладовой из ближайших точек вставляем кладовую
                                        Else
                                            sSTex = sSTex & "^0"
                                        End If
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = sSTex
                                    Catch ex As Exception
                                    End Try
                                    Dim sSTexLinii As String = ""
                                    Dim sSTexP As String = ""
                                    Dim sSTexP2 As String = ""
                                    Dim strArr As String()
                                    ' For a coupling, the "#" split uses the twenty-first
                                    ' attribute, and the part before "#" must itself hold two
                                    ' "^"-separated values. Example: "a^b#rest" puts "rest" in
                                    ' column 18, "a" in column 24's Tag and "b" in column 25's
                                    ' Tag.
                                    sSTexLinii = atr(20).TextString
                                    sSTexLinii = sSTexLinii.Remove(0, sSTexLinii.IndexOf("#") + 1)
                                    If atr(20).TextString.ToString.Contains("#") Then
                                        sSTexP = atr(20).TextString.Substring(0, atr(20).TextString.IndexOf("#"))
                                    Else
                                        sSTexP = ""
                                    End If
                                    ' If that part has no "^", including when there is no "#" at
                                    ' all, strArr has one element and strArr(1) throws. The row's
                                    ' remaining cells (18, 23, 15 and 24 to 29) are then left
                                    ' unfilled.
                                    strArr = sSTexP.Split(New Char() {"^"c})
                                    sSTexP = strArr(0)
                                    sSTexP2 = strArr(1)
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = sSTexLinii
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = sSTexP
                                    DataGridView2.Item(25, DataGridView2.RowCount - 1).Tag = sSTexP2
                                    ' Column 23 joins twelve attribute texts with "^", in the
                                    ' order 6, 7, 8, 9, DISTANCE, and then 11 through 17.
                                    DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = atr(6).TextString + "^" + atr(7).TextString + "^" + atr(8).TextString + "^" + atr(9).TextString + "^" + atr(DISTANCE).TextString + "^" + atr(11).TextString + "^" + atr(12).TextString + "^" + atr(13).TextString + "^" + atr(14).TextString + "^" + atr(15).TextString + "^" + atr(16).TextString + "^" + atr(17).TextString
                                    ' Column 15 becomes True only when property 58 reads "С
                                    ' колодцем"; otherwise it stays unset for couplings.
                                    If T_BLOK(58).value = "С колодцем" Then DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = True
                                End If
                                If H55 = "ГНБ" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = objEntity.EffectiveName 'Имя
                                    ' ГНБ blocks use shifted indices: property 4 fills column 8
                                    ' and serves as the length, and property 5 serves as the
                                    ' angle.
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(T_BLOK(4).value) 'ГРУППА ПОЛЮСНОСТИ
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = atr(1).TextString
                                    DataGridView2.Item(DISTANCE, DataGridView2.RowCount - 1).Value = atr(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = atr(4).TextString
                                    myPoint = I.Insertionpoint
                                    myPoint(2) = 0
                                    myPoint2(0) = myPoint(0) + (T_BLOK(4).value * Math.Cos(T_BLOK(5).value))
                                    myPoint2(1) = myPoint(1) + (T_BLOK(4).value * Math.Sin(T_BLOK(5).value))
                                    myPoint2(2) = 0
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = myPoint
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = myPoint2
                                    ' Column 15 is set to an empty string for every ГНБ row.
                                    DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = "" 'НАХОДИТСЯ В КОЛОДЦЕ
                                    Try
                                        Dim sSTex As String = ""
                                        ' Column 17 for ГНБ has six "^"-separated fields:
                                        ' properties 13, 32 and 34 as text, then properties 26, 28
                                        ' and 30 multiplied by 1000 and rounded to whole numbers.
                                        ' For example, 1.234 becomes "1234"; Math.Round's default
                                        ' rounds exact halves to the even neighbour.
                                        sSTex = CStr(T_BLOK(13).value) & "^" & CStr(T_BLOK(32).value) & "^" & CStr(T_BLOK(34).value)
                                        sSTex = sSTex & "^" & CStr(Math.Round(T_BLOK(26).value * 1000)) & "^" & CStr(Math.Round(T_BLOK(28).value * 1000)) & "^" & CStr(Math.Round(T_BLOK(30).value * 1000))
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = sSTex
                                    Catch ex As Exception
                                    End Try

                                    Dim sSTexLinii As String = ""
                                    Dim sSTexP As String = ""

                                    ' For ГНБ, the "#" split is taken from the eighth attribute
                                    ' and feeds column 18 and column 24's Tag, as it does for
                                    ' cable lines.
                                    sSTexLinii = atr(7).TextString
                                    sSTexLinii = sSTexLinii.Remove(0, sSTexLinii.IndexOf("#") + 1)
                                    If atr(7).TextString.ToString.Contains("#") Then
                                        sSTexP = atr(7).TextString.Substring(0, atr(7).TextString.IndexOf("#"))
                                    Else
                                        sSTexP = ""
                                    End If
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = sSTexLinii
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = sSTexP

                                    ' For the "7) Кривое ГНБ" variant, column 14 takes the sixth
                                    ' attribute with the MText width code "\W0.8000;" removed and
                                    ' each "\P" paragraph break turned into a line break. Other
                                    ' variants copy the seventh attribute as is.
                                    If T_BLOK(13).value = "7) Кривое ГНБ" Then
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = atr(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbCrLf)
                                    Else
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = atr(6).TextString
                                    End If
                                End If
                                ' These four strings collect the claimed pipes' length, first
                                ' attribute, distance text and handle, each joined with ";". They
                                ' stay empty for ГНБ rows and for lines that claim nothing.
                                Dim myTXT1 As String = ""
                                Dim myTXT2 As String = ""
                                Dim myTXT3 As String = ""
                                Dim myTXT4 As String = ""
                                Try
                                    ' Only cable lines and couplings claim pipes. The rule depends
                                    ' on the type property (index 8): the two single-line types
                                    ' use a collinearity test, and every other type uses a
                                    ' distance-from-axis test.
                                    If (H55 = "Кабельная линия") Or (H55 = "Муфта") Then
                                        'ЕСЛИ ЭТО КАБЕЛЬНАЯ ЛИНИЯ ИЛИ МУФТА ДОБАВЛЯЕМ ВСТАКИ ТРУБ И КЛАДОВЫЕ
                                        Dim Izmerenie As Double
                                        Dim Areaa As Double
                                        Dim Perem_izmer_nadpisey As Integer = 0
                                        If (T_BLOK(8).value = "1) 1 Линия") Or (T_BLOK(8).value = "2) 1 Линия с ВОЛС") Then
                                            ' Izmerenie is the straight length from the insertion
                                            ' point to the computed end point.
                                            Izmerenie = Math.Sqrt((myPoint(0) - myPoint2(0)) * (myPoint(0) - myPoint2(0)) + (myPoint(1) - myPoint2(1)) * (myPoint(1) - myPoint2(1)))
                                            For vv = 0 To R - 1 'РАСЧЕТ ДЛИНЫ 1 линии ЦИКЛ по существующим блокам трубы
                                                If TXTMassiv(vv, 20) = "1" Then
                                                    Dim D1 As Double
                                                    Dim D2 As Double
                                                    D1 = Math.Sqrt(((TXTMassiv(vv, 1) - myPoint2(0)) * (TXTMassiv(vv, 1) - myPoint2(0))) + ((TXTMassiv(vv, 2) - myPoint2(1)) * (TXTMassiv(vv, 2) - myPoint2(1))))
                                                    D2 = Math.Sqrt(((myPoint(0) - TXTMassiv(vv, 1)) * (myPoint(0) - TXTMassiv(vv, 1))) + ((myPoint(1) - TXTMassiv(vv, 2)) * (myPoint(1) - TXTMassiv(vv, 2))))
                                                    ' A pipe lies on the segment when its distances to
                                                    ' the two ends add up to the segment length,
                                                    ' compared after formatting both to three decimals.
                                                    ' Example: for segment (0,0)–(10,0), a pipe at (4,0)
                                                    ' gives 6 + 4 = 10 and matches. A pipe at (4,0.1)
                                                    ' gives 6.0008 + 4.0012 = 10.0021, and "10.002" ≠
                                                    ' "10.000", so only points very close to the segment
                                                    ' pass.
                                                    If Format(D1 + D2, "0.000") = Format(Izmerenie, "0.000") Then ' Я ПОЛЬЗУЮСЬ MyPoint(0)
                                                        ' Perem_izmer_nadpisey switches from 0 to 1 after
                                                        ' the first claimed pipe, so the first value is
                                                        ' written bare and every later one is prefixed with
                                                        ' ";". For example, two pipes of 12,50 and 8,00 give
                                                        ' "12,50;8,00".
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myTXT1 = TXTMassiv(vv, 5)
                                                        Else
                                                            myTXT1 = myTXT1 + ";" + TXTMassiv(vv, 5)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then 'ДИАМЕТР
                                                            myTXT2 = TXTMassiv(vv, 6)
                                                        Else
                                                            myTXT2 = myTXT2 + ";" + TXTMassiv(vv, 6)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then 'Расстояние
                                                            myTXT3 = TXTMassiv(vv, DISTANCE)
                                                        Else
                                                            myTXT3 = myTXT3 + ";" + TXTMassiv(vv, DISTANCE)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then 'Расстояние
                                                            myTXT4 = TXTMassiv(vv, 0)
                                                        Else
                                                            myTXT4 = myTXT4 + ";" + TXTMassiv(vv, 0)
                                                        End If
                                                        Perem_izmer_nadpisey = 1
                                                        ' Marking the pipe "0" removes it from every later
                                                        ' search in this call, including searches by other
                                                        ' lines and sections.
                                                        TXTMassiv(vv, 20) = "0"
                                                    End If
                                                End If 'СОХРАНИЛИ ИЗМЕРЕНИЕ
                                            Next vv
                                        Else
                                            ' Multi-line types claim pipes that lie within a band
                                            ' around the line's axis rather than exactly on it.
                                            Izmerenie = Math.Sqrt((myPoint(0) - myPoint2(0)) * (myPoint(0) - myPoint2(0)) + (myPoint(1) - myPoint2(1)) * (myPoint(1) - myPoint2(1)))
                                            For vv = 0 To R - 1 'РАСЧЕТ ДЛИНЫ 1 линии ЦИКЛ по существующим блокам трубы
                                                If TXTMassiv(vv, 20) = "1" Then
                                                    Dim D1 As Double
                                                    Dim D2 As Double
                                                    Dim D3 As Double
                                                    D1 = Math.Sqrt(((TXTMassiv(vv, 1) - myPoint2(0)) * (TXTMassiv(vv, 1) - myPoint2(0))) + ((TXTMassiv(vv, 2) - myPoint2(1)) * (TXTMassiv(vv, 2) - myPoint2(1))))
                                                    D2 = Math.Sqrt(((myPoint(0) - TXTMassiv(vv, 1)) * (myPoint(0) - TXTMassiv(vv, 1))) + ((myPoint(1) - TXTMassiv(vv, 2)) * (myPoint(1) - TXTMassiv(vv, 2))))
                                                    ' D3 is the semi-perimeter of the triangle formed by
                                                    ' the segment ends and the pipe point. Heron's
                                                    ' formula gives the triangle's area, and twice the
                                                    ' area over the base (Izmerenie) is the pipe's
                                                    ' perpendicular distance from the line. Math.Max(0,
                                                    ' …) stops rounding from putting a negative value
                                                    ' under the root for nearly collinear points.
                                                    ' Example: segment (0,0)–(10,0) and pipe (4,0.3)
                                                    ' give D1 ≈ 6.0075, D2 ≈ 4.0112 and a distance of
                                                    ' 0.3.
                                                    D3 = (Izmerenie + D1 + D2) / 2 'For the semi-perimeter
                                                    Areaa = 2 * Math.Sqrt(Math.Max(0, D3 * (D3 - Izmerenie) * (D3 - D1) * (D3 - D2))) / Izmerenie
                                                    ' The pipe is claimed when that distance minus
                                                    ' 0.001, rounded to three places, is at most
                                                    ' property 24 rounded the same way. The pipe must
                                                    ' also be closer to each end than the segment is
                                                    ' long, which rejects any point that projects beyond
                                                    ' either end. With property 24 at 0.5, the pipe at
                                                    ' distance 0.3 above passes; a pipe at distance 0.6
                                                    ' fails.
                                                    If (Math.Round(Areaa - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(T_BLOK(24).value), 3, MidpointRounding.AwayFromZero)) And (Izmerenie > D1) And (Izmerenie > D2) Then
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myTXT1 = TXTMassiv(vv, 5)
                                                        Else
                                                            myTXT1 = myTXT1 + ";" + TXTMassiv(vv, 5)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then 'ДИАМЕТР
                                                            myTXT2 = TXTMassiv(vv, 6)
                                                        Else
                                                            myTXT2 = myTXT2 + ";" + TXTMassiv(vv, 6)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then 'Расстояние
                                                            myTXT3 = TXTMassiv(vv, DISTANCE)
                                                        Else
                                                            myTXT3 = myTXT3 + ";" + TXTMassiv(vv, DISTANCE)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then 'Расстояние
                                                            myTXT4 = TXTMassiv(vv, 0)
                                                        Else
                                                            myTXT4 = myTXT4 + ";" + TXTMassiv(vv, 0)
                                                        End If
                                                        Perem_izmer_nadpisey = 1
                                                        TXTMassiv(vv, 20) = "0"
                                                    End If
                                                End If 'СОХРАНИЛИ ИЗМЕРЕНИЕ МНОГОУГОЛЬНИК
                                            Next ' 2 линия

                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Columns 24 to 27 receive the joined pipe lists. Column 24's Tag,
                                ' set earlier from the "#" split, is kept alongside this value.
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = myTXT1 '0 КЛАДОВАЯ
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = myTXT2 '0 КЛАДОВАЯ
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Value = myTXT3 '0 КЛАДОВАЯ
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Value = myTXT4 '0 КЛАДОВАЯ
                                ' Columns 28 and 29 store the attribute and dynamic-property
                                ' arrays themselves, so every attribute and property of the block
                                ' stays available from the row.
                                DataGridView2.Item(28, DataGridView2.RowCount - 1).Value = atr
                                DataGridView2.Item(29, DataGridView2.RowCount - 1).Value = T_BLOK
                            Catch ex As Exception
                            End Try
                        End If
DALSHE2:
                    End If


                    ' Polylines and multilines are handled only in ComboBox12 modes 1 and 2, the
                    ' same modes whose filter admits them.
                    If ComboBox12.SelectedIndex = 1 Or ComboBox12.SelectedIndex = 2 Then
                        ' A lightweight polyline becomes one DataGridView22 row. Its data comes
                        ' from the "KVL_proekt" extended data rather than from attributes.
                        If objEntity.ObjectName = "AcDbPolyline" Then
                            '****************************************ОСИ   10*****************************************************
                            '#################################################################
                            '#################################################################УЧАСТКИ ГНБ
                            '#################################################################
                            Try
                                I = objEntity
                                Dim mysh As Object = Nothing
                                Dim myAdd As Object = Nothing
                                ' GetXData fills myAdd with group codes and mysh with the values
                                ' registered under "KVL_proekt". The values are read by position,
                                ' with index 0 holding the application name entry. If the polyline
                                ' lacks this data, reading mysh(4) fails, and the Catch skips the
                                ' polyline before any row is added.
                                I.GetXData("KVL_proekt", myAdd, mysh)
                                Dim Stroka As String = mysh(4)
                                ' Stroka keeps the text after the first "#" of the fifth value, or
                                ' the whole text when there is no "#".
                                Stroka = Stroka.Remove(0, Stroka.IndexOf("#") + 1)

                                DataGridView22.Rows.Add()
                                DataGridView22.Item(0, DataGridView22.RowCount - 1).Value = I.Handle
                                ' Column 2 is the second value as a number; DataGridView22 is
                                ' sorted on this column at the end.
                                DataGridView22.Item(2, DataGridView22.RowCount - 1).Value = CDbl(mysh(1))
                                ' The third value has the form "factor*addition". Column 8 is
                                ' factor × polyline length + addition, with two decimals and a
                                ' comma. Example: "2*5" on a length of 100 gives "205,00". The
                                ' length is the polyline's own Length property, so arc segments
                                ' count along their curve.
                                Dim myArr() As String = mysh(2).ToString.Split(New Char() {"*"c})
                                DataGridView22.Item(8, DataGridView22.RowCount - 1).Value = Format(((CDbl(myArr(0)) * I.Length) + CDbl(myArr(1))), "0.00").Replace(".", ",")
                                ' Column 9 takes the fourth value when it is neither empty nor
                                ' "0"; otherwise it repeats the computed length from column 8.
                                If (mysh(3) <> "") And (mysh(3) <> "0") Then
                                    DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = mysh(3)
                                Else
                                    DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = Format(((CDbl(myArr(0)) * I.Length) + CDbl(myArr(1))), "0.00").Replace(".", ",")
                                End If
                                Dim RRaasstt As String = ""
                                ' RRaasstt is the text before the first "#" of the fifth value,
                                ' and it is stored in column 24's Tag.
                                If mysh(4).Contains("#") = True Then
                                    RRaasstt = mysh(4).Substring(0, mysh(4).IndexOf("#"))
                                Else
                                    RRaasstt = ""
                                End If

                                Try
                                    ' A sixth value of the form "a^b" fills the Tags of columns 2
                                    ' and 3, and "" or "0" clears both Tags. Any other number of
                                    ' "^" parts leaves the Tags unset, and a missing sixth value
                                    ' is swallowed by this inner Try.
                                    If (mysh(5) <> "") And (mysh(5) <> "0") Then
                                        Dim mysh2() As String = mysh(5).ToString.Split(New Char() {"^"c})
                                        If mysh2.Length = 2 Then
                                            DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = mysh2(0) 'КАБЕЛЬ ЕДИНИЦА ИЗМ
                                            DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = mysh2(1) 'КАБЕЛЬ ЕДИНИЦА ИЗМ
                                        End If
                                    Else
                                        DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = ""
                                        DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = ""
                                    End If
                                Catch ex As Exception

                                End Try
                                DataGridView22.Item(18, DataGridView22.RowCount - 1).Value = Stroka
                                DataGridView22.Item(24, DataGridView22.RowCount - 1).Tag = RRaasstt
                                '*************************************************
                                Dim myVar6 As String = ""
                                Dim myVar7 As String = ""
                                Dim myVar8 As String = ""
                                Dim myVar9 As String = ""
                                Dim Perem_izmer_nadpisey As Integer = 0
                                Try
                                    ' For a lightweight polyline, Coordinates is a flat array x0,
                                    ' y0, x1, y1, and so on. The first and last pairs give the
                                    ' start and end points stored in columns 12 and 13, with Z
                                    ' forced to 0.
                                    Dim Coor As Double() = I.Coordinates 'уже одномерный
                                    Dim NOMER As Double = I.Coordinates.Length
                                    Dim myPoin(2) As Double, myPoin2(2) As Double
                                    myPoin(0) = Coor(0)
                                    myPoin(1) = Coor(1)
                                    myPoin(2) = 0
                                    myPoin2(0) = Coor(NOMER - 2)
                                    myPoin2(1) = Coor(NOMER - 1)
                                    myPoin2(2) = 0
                                    DataGridView22.Item(12, DataGridView22.RowCount - 1).Value = myPoin
                                    DataGridView22.Item(13, DataGridView22.RowCount - 1).Value = myPoin2

                                    'СЛЕДУЩЕЕ----------ДЕЛЕНИЕ ПОЛИЛИНИИ НА ОТРЕЗКИ
                                    Dim Kol_otrezkov As Double = (NOMER / 2) - 2
                                    ' Kol_otrezkov equals vertices − 2, so myC covers vertices − 1
                                    ' segments, each running from pair myC to pair myC + 1.
                                    ' Example: 4 vertices give 8 coordinates, Kol_otrezkov = 2,
                                    ' and segments 0, 1 and 2.
                                    For myC = 0 To Kol_otrezkov
                                        'РАЗДЕЛИЛИ МАССИВ ПОЕЛИНИЙ НА ОТРЕЗКИ И ПОИСК И ПОКАЗ ТРУБ НА ОДНОМ ОТРЕЗКЕ
                                        Dim myPoin1(2) As Double, myPoin3(2) As Double
                                        myPoin1(0) = Coor(myC * 2)
                                        myPoin1(1) = Coor(myC * 2 + 1)
                                        myPoin3(0) = Coor(myC * 2 + 2)
                                        myPoin3(1) = Coor(myC * 2 + 3)
                                        Dim myVVVIZM As Double
                                        ' Each segment is measured as a straight chord between
                                        ' consecutive vertices and tested with the same
                                        ' distance-sum rule used for single-line cables. A pipe
                                        ' therefore counts when it lies on any one segment.
                                        myVVVIZM = Math.Sqrt(((myPoin1(0) - myPoin3(0)) * (myPoin1(0) - myPoin3(0))) + ((myPoin1(1) - myPoin3(1)) * (myPoin1(1) - myPoin3(1))))
                                        For vv = 0 To R - 1 'РАСЧЕТ ДЛИНЫ 1 линии ЦИКЛ по существующим блокам трубы
                                            If TXTMassiv(vv, 20) = "1" Then
                                                Dim D1 As Double
                                                Dim D2 As Double
                                                D1 = Math.Sqrt(((TXTMassiv(vv, 1) - myPoin3(0)) * (TXTMassiv(vv, 1) - myPoin3(0))) + ((TXTMassiv(vv, 2) - myPoin3(1)) * (TXTMassiv(vv, 2) - myPoin3(1))))
                                                D2 = Math.Sqrt(((myPoin1(0) - TXTMassiv(vv, 1)) * (myPoin1(0) - TXTMassiv(vv, 1))) + ((myPoin1(1) - TXTMassiv(vv, 2)) * (myPoin1(1) - TXTMassiv(vv, 2))))
                                                If Format(D1 + D2, "0.000") = Format(myVVVIZM, "0.000") Then
                                                    If Perem_izmer_nadpisey = 0 Then
                                                        myVar6 = TXTMassiv(vv, 5)
                                                    Else
                                                        myVar6 = myVar6 + ";" + TXTMassiv(vv, 5)
                                                    End If
                                                    If Perem_izmer_nadpisey = 0 Then
                                                        myVar7 = TXTMassiv(vv, 6)
                                                    Else
                                                        myVar7 = myVar7 + ";" + TXTMassiv(vv, 6)
                                                    End If
                                                    If Perem_izmer_nadpisey = 0 Then
                                                        myVar8 = TXTMassiv(vv, DISTANCE)
                                                    Else
                                                        myVar8 = myVar8 + ";" + TXTMassiv(vv, DISTANCE)
                                                    End If
                                                    If Perem_izmer_nadpisey = 0 Then
                                                        myVar9 = TXTMassiv(vv, 0)
                                                    Else
                                                        myVar9 = myVar9 + ";" + TXTMassiv(vv, 0)
                                                    End If
                                                    Perem_izmer_nadpisey = 1
                                                    ' Once a segment claims the pipe, it is flagged, so
                                                    ' neither a later segment of the same polyline nor
                                                    ' any later line can list it again.
                                                    TXTMassiv(vv, 20) = "0"
                                                End If
                                            End If 'СОХРАНИЛИ ИЗМЕРЕНИЕ МНОГОУГОЛЬНИК
                                        Next vv
                                    Next myC
                                    ' The pipe lists fill columns 24 to 27 with the same meaning
                                    ' as for blocks, while column 24's Tag keeps RRaasstt.
                                    DataGridView22.Item(24, DataGridView22.RowCount - 1).Value = myVar6 '0 КЛАДОВАЯ
                                    DataGridView22.Item(25, DataGridView22.RowCount - 1).Value = myVar7 '0 КЛАДОВАЯ
                                    DataGridView22.Item(26, DataGridView22.RowCount - 1).Value = myVar8 '0 КЛАДОВАЯ
                                    DataGridView22.Item(27, DataGridView22.RowCount - 1).Value = myVar9 '0 КЛАДОВАЯ

                                Catch ex As Exception
                                End Try
                            Catch ex As Exception
                            End Try

                        End If
                        ' A multiline also becomes one DataGridView22 row with the same KVL_proekt
                        ' layout. Its length, however, is summed from its vertices instead of
                        ' being read from a Length property.
                        If objEntity.ObjectName = "AcDbMline" Then
                            '****************************************ОСИ   10*****************************************************
                            '#################################################################
                            '#################################################################УЧАСТКИ КАНАЛИЗАЦИИ
                            '#################################################################
                            Try
                                I = objEntity
                                Dim mysh As Object = Nothing
                                Dim myAdd As Object = Nothing
                                I.GetXData("KVL_proekt", myAdd, mysh)
                                Dim Stroka As String = mysh(4)
                                Stroka = Stroka.Remove(0, Stroka.IndexOf("#") + 1)
                                DataGridView22.Rows.Add()
                                DataGridView22.Item(0, DataGridView22.RowCount - 1).Value = I.Handle
                                DataGridView22.Item(2, DataGridView22.RowCount - 1).Value = CDbl(mysh(1))
                                ' myArr is split here but applied only after the vertex loop, once
                                ' DLLINN2 holds the summed length.
                                Dim myArr() As String = mysh(2).ToString.Split(New Char() {"*"c})

                                Dim RRaasstt As String = ""
                                If mysh(4).Contains("#") = True Then
                                    RRaasstt = mysh(4).Substring(0, mysh(4).IndexOf("#"))
                                Else
                                    RRaasstt = ""
                                End If

                                Try
                                    If (mysh(5) <> "") And (mysh(5) <> "0") Then
                                        Dim mysh2() As String = mysh(5).ToString.Split(New Char() {"^"c})
                                        If mysh2.Length = 2 Then
                                            DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = mysh2(0) 'КАБЕЛЬ ЕДИНИЦА ИЗМ
                                            DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = mysh2(1) 'КАБЕЛЬ ЕДИНИЦА ИЗМ
                                        End If
                                    Else
                                        DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = ""
                                        DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = ""
                                    End If
                                Catch ex As Exception

                                End Try

                                DataGridView22.Item(18, DataGridView22.RowCount - 1).Value = Stroka
                                DataGridView22.Item(24, DataGridView22.RowCount - 1).Tag = RRaasstt
                                '*************************************************
                                Dim myVar6 As String = ""
                                Dim myVar7 As String = ""
                                Dim myVar8 As String = ""
                                Dim myVar9 As String = ""
                                Dim Perem_izmer_nadpisey As Integer = 0
                                Dim DLLINN2 As Double = 0
                                Try
                                    ' A multiline's Coordinates are x, y, z triples, so the start
                                    ' point is the first triple and the end point is the last,
                                    ' with Z included.
                                    Dim Coor As Double() = I.Coordinates 'уже одномерный
                                    Dim NOMER As Double = I.Coordinates.Length
                                    Dim myPoin(2) As Double, myPoin2(2) As Double
                                    myPoin(0) = Coor(0)
                                    myPoin(1) = Coor(1)
                                    myPoin(2) = Coor(2)
                                    myPoin2(0) = Coor(NOMER - 3)
                                    myPoin2(1) = Coor(NOMER - 2)
                                    myPoin2(2) = Coor(NOMER - 1)
                                    DataGridView22.Item(12, DataGridView22.RowCount - 1).Value = myPoin
                                    DataGridView22.Item(13, DataGridView22.RowCount - 1).Value = myPoin2

                                    'СЛЕДУЩЕЕ----------ДЕЛЕНИЕ ПОЛИЛИНИИ НА ОТРЕЗКИ
                                    Dim Kol_otrezkov As Double = (NOMER / 3) - 2
                                    ' Kol_otrezkov again equals vertices − 2, computed here from
                                    ' triples. Example: 3 vertices give 9 coordinates,
                                    ' Kol_otrezkov = 1, and segments 0 and 1.
                                    For myC = 0 To Kol_otrezkov
                                        'РАЗДЕЛИЛИ МАССИВ ПОЕЛИНий НА ОТРЕЗКИ И ПОИСК И ПОКАЗ ТРУБ НА ОДНОМ ОТРЕЗКЕ
                                        Dim myPoin1(2) As Double, myPoin3(2) As Double
                                        myPoin1(0) = Coor(myC * 3)
                                        myPoin1(1) = Coor(myC * 3 + 1)
                                        myPoin1(2) = Coor(myC * 3 + 2)
                                        myPoin3(0) = Coor(myC * 3 + 3)
                                        myPoin3(1) = Coor(myC * 3 + 4)
                                        myPoin3(2) = Coor(myC * 3 + 5)

                                        Dim myVVVIZM As Double
                                        myVVVIZM = Math.Sqrt(((myPoin1(0) - myPoin3(0)) * (myPoin1(0) - myPoin3(0))) + ((myPoin1(1) - myPoin3(1)) * (myPoin1(1) - myPoin3(1))))
                                        ' DLLINN2 adds up each segment's length in plan, using X
                                        ' and Y only. Example: segments of 30 and 40 give 70.
                                        DLLINN2 = DLLINN2 + myVVVIZM
                                        Dim Areaa2 As Double = 0
                                        For vv = 0 To R - 1 'РАСЧЕТ ДЛИНЫ 1 линии ЦИКЛ по существующим блокам трубы
                                            If TXTMassiv(vv, 20) = "1" Then
                                                ' A pipe's column 19 value selects the test. A value
                                                ' of 0 (a single-line pipe, or any pipe whose width
                                                ' lookup failed) uses the distance-sum rule. A
                                                ' non-zero value uses the perpendicular-distance
                                                ' rule with that half-width as the tolerance.
                                                Areaa2 = TXTMassiv(vv, 19) 'ПЕРЕМЕННЫЕ ПРИМЕНЯЮТСЯ ПРИ РАЗДЕЛЕНИИ ШИРОКИХ МНОГОУГОЛЬНИКОВ ЧЕРЕЗ ТРУБЫ
                                                If Areaa2 = 0 Then
                                                    Dim D1 As Double
                                                    Dim D2 As Double
                                                    D1 = Math.Sqrt(((TXTMassiv(vv, 1) - myPoin3(0)) * (TXTMassiv(vv, 1) - myPoin3(0))) + ((TXTMassiv(vv, 2) - myPoin3(1)) * (TXTMassiv(vv, 2) - myPoin3(1))))
                                                    D2 = Math.Sqrt(((myPoin1(0) - TXTMassiv(vv, 1)) * (myPoin1(0) - TXTMassiv(vv, 1))) + ((myPoin1(1) - TXTMassiv(vv, 2)) * (myPoin1(1) - TXTMassiv(vv, 2))))
                                                    If Format(D1 + D2, "0.000") = Format(myVVVIZM, "0.000") Then
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar6 = TXTMassiv(vv, 5)
                                                        Else
                                                            myVar6 = myVar6 + ";" + TXTMassiv(vv, 5)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar7 = TXTMassiv(vv, 6)
                                                        Else
                                                            myVar7 = myVar7 + ";" + TXTMassiv(vv, 6)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar8 = TXTMassiv(vv, DISTANCE)
                                                        Else
                                                            myVar8 = myVar8 + ";" + TXTMassiv(vv, DISTANCE)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar9 = TXTMassiv(vv, 0)
                                                        Else
                                                            myVar9 = myVar9 + ";" + TXTMassiv(vv, 0)
                                                        End If
                                                        Perem_izmer_nadpisey = 1
                                                        TXTMassiv(vv, 20) = "0"
                                                    End If

                                                Else ' ЕСТЬ УЧАСТКИ КАНАЛИЗАЦИИ ЧАСТИЧНО НАХОДЯЩИЕСЯ НА ТРУБЕ
                                                    Dim D1 As Double
                                                    Dim D2 As Double
                                                    D1 = Math.Sqrt(((TXTMassiv(vv, 1) - myPoin3(0)) * (TXTMassiv(vv, 1) - myPoin3(0))) + ((TXTMassiv(vv, 2) - myPoin3(1)) * (TXTMassiv(vv, 2) - myPoin3(1))))
                                                    D2 = Math.Sqrt(((myPoin1(0) - TXTMassiv(vv, 1)) * (myPoin1(0) - TXTMassiv(vv, 1))) + ((myPoin1(1) - TXTMassiv(vv, 2)) * (myPoin1(1) - TXTMassiv(vv, 2))))
                                                    ' This is the same Heron computation used for
                                                    ' multi-line cables. It gives the pipe point's
                                                    ' distance from the segment's axis; the pipe is
                                                    ' accepted when that distance is at most the pipe's
                                                    ' half-width (after the 0.001 allowance and
                                                    ' three-place rounding) and the point projects
                                                    ' within the segment.
                                                    Dim D3 As Double = (myVVVIZM + D1 + D2) / 2 'For the semi-perimeter
                                                    Dim Areaa As Double = 2 * Math.Sqrt(Math.Max(0, D3 * (D3 - myVVVIZM) * (D3 - D1) * (D3 - D2))) / myVVVIZM
                                                    If (Math.Round(Areaa - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(Areaa2, 3, MidpointRounding.AwayFromZero)) And (myVVVIZM > D1) And (myVVVIZM > D2) Then
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar6 = TXTMassiv(vv, 5)
                                                        Else
                                                            myVar6 = myVar6 + ";" + TXTMassiv(vv, 5)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar7 = TXTMassiv(vv, 6)
                                                        Else
                                                            myVar7 = myVar7 + ";" + TXTMassiv(vv, 6)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar8 = TXTMassiv(vv, DISTANCE)
                                                        Else
                                                            myVar8 = myVar8 + ";" + TXTMassiv(vv, DISTANCE)
                                                        End If
                                                        If Perem_izmer_nadpisey = 0 Then
                                                            myVar9 = TXTMassiv(vv, 0)
                                                        Else
                                                            myVar9 = myVar9 + ";" + TXTMassiv(vv, 0)
                                                        End If
                                                        Perem_izmer_nadpisey = 1
                                                        TXTMassiv(vv, 20) = "0"
                                                    End If
                                                End If
                                            End If 'СОХРАНИЛИ ИЗМЕРЕНИЕ МНОГОУГОЛЬНИК
                                        Next vv
                                    Next myC
                                    DataGridView22.Item(24, DataGridView22.RowCount - 1).Value = myVar6 '0 КЛАДОВАЯ
                                    DataGridView22.Item(25, DataGridView22.RowCount - 1).Value = myVar7 '0 КЛАДОВАЯ
                                    DataGridView22.Item(26, DataGridView22.RowCount - 1).Value = myVar8 '0 КЛАДОВАЯ
                                    DataGridView22.Item(27, DataGridView22.RowCount - 1).Value = myVar9 '0 КЛАДОВАЯ

                                Catch ex As Exception

                                End Try
                                '##########################УДЛИННИТЕЛЬ 
                                DataGridView22.Item(8, DataGridView22.RowCount - 1).Value = Format((CDbl(myArr(0)) * DLLINN2) + CDbl(myArr(1)), "0.00").Replace(".", ",")
                                ' Columns 8 and 9 apply the factor*addition rule to DLLINN2, so
                                ' "1*2" over 70 gives "72,00". If reading the coordinates failed,
                                ' DLLINN2 is still 0 and the result is just the addition. A fourth
                                ' value other than "" or "0" overrides column 9.
                                If (mysh(3) <> "") And (mysh(3) <> "0") Then
                                    DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = mysh(3)
                                Else
                                    DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = Format((CDbl(myArr(0)) * DLLINN2) + CDbl(myArr(1)), "0.00").Replace(".", ",")
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If ' КАБЕЛЬНАЯ КАНАЛИЗАЦИЯ ГНБ

                Next objEntity 'ЗДЕСЬ ЗАПУСКАЕМ ТАБЛИЦУ
            Catch ex As Exception
            End Try

            Try
                ' DataGridView2 is ordered by the numeric key in column 3, and DataGridView22 by
                ' the XData number in column 2. A sort failure is ignored, and the rows keep their
                ' insertion order.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView22.Sort(DataGridView22.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            ' SORTIROVCA runs only after both grids are filled and sorted, and it is skipped if
            ' anything before it throws to the outer Catch.
            SORTIROVCA()
        Catch ex As Exception
        End Try

    End Sub

End Class
