' Applies the list edited in DataGridView100 to every checked, visible row of the Кабель_редактор
' grid and writes the result into the open drawing. The current row receives the full list of
' names and values. Other checked rows keep their old values and take only the new names, or get
' blank values when the list has grown. Each row's spec and list are then written into block
' attributes, the 2024 data slot or polyline XData, and its dynamic properties are rebuilt from
' column 17. A pipe block is then moved back onto the nearest cable above it in the grid. Rows
' whose drawing object fails are marked black in column 0 and removed at the end, and the shared
' koff flag stays at 1 until label Ne resets it.
Imports System.Data.SQLite
Imports IniFiles
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.IO.Path
Imports System.Management
Imports Newtonsoft.Json.Linq
Imports System.Data.Common
Partial Public Class Кабель_редактор1
    Inherits System.Windows.Forms.Form

#Region "добавление"


    ''' <summary>
    ''' The whole sequence runs inside one outer Try whose Catch is empty, so any exception that
    ''' reaches it ends the handler without a message and control falls through to label Ne, which
    ''' clears koff.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Кабель_редактор.koff = 1
        Try
            ' Clearing the current cell takes DataGridView100 out of edit mode, so a value still
            ' being typed is committed before the rows are read.
            DataGridView100.CurrentCell() = Nothing
            DataGridView100.ClearSelection()

            ' i receives the result of FunCADminus, and c is the flag that GEOMETRIA sets for each
            ' row.
            Dim i, c As Integer 'проверка открытости файлов 
            ' col becomes 1 when any row fails the GEOMETRIA check, and that value selects the
            ' warning at the end; RowTek fixes which grid row takes the full new list.
            Dim col, Row, RowTek As Integer 'проверка на сплошность массива

            ' With an empty list nothing is applied, and the handler only resets koff at Ne.
            If DataGridView100.RowCount > 0 Then

                ' Pruning has its own Try, so an error while cleaning the list still lets the
                ' apply step run on the rows that remain.
                Try
                    For Row = DataGridView100.RowCount - 1 To 0 Step -1
                        ' A missing column 2 becomes "" so later CStr and Replace calls get a
                        ' string. Rows with no name in column 1 are dropped, from the bottom up,
                        ' so a removal never shifts a row still to be checked.
                        If DataGridView100.Item(2, Row).Value = Nothing Then DataGridView100.Item(2, Row).Value = ""
                        If DataGridView100.Item(1, Row).Value = "" Or DataGridView100.Item(1, Row).Value = Nothing Then
                            DataGridView100.Rows.RemoveAt(Row)
                        End If


                    Next
                Catch ex As Exception

                End Try

                ' FunCADminus reports through i; only a result other than 1 lets the update go
                ' ahead, and with 1 the handler skips to Ne and leaves the form open.
                i = 0
                'проверка открытости файлов 
                Кабель_основная.FunCADminus(i, Кабель_редактор.AcadApp)
                If i <> 1 Then

                    ' Activating the stored document confirms that the drawing is still open. If
                    ' it fails, the message names the file taken from the form caption, and
                    ' nothing is changed.
                    Try
                        Кабель_редактор.Activdoc.Activate()
                    Catch ex As Exception
                        MsgBox("Файл: " & Me.Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", vbSystemModal Or MsgBoxStyle.Critical, "Ошибка")
                        GoTo Ne
                    End Try

                    ' The drawing's project custom property is copied into MASSIVPAM; if reading
                    ' the key throws, the empty Catch leaves MASSIVPAM as it was.
                    Try
                        Dim reppPAM = ""
                        Кабель_редактор.Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", reppPAM)
                        Кабель_редактор.MASSIVPAM = reppPAM
                    Catch ex As Exception

                    End Try


                    ' проверка на сплошность массива 
                    col = 0
                    ' RowTek is read once before the loop, so moving CurrentCell at Ne2 for each
                    ' processed row does not change which row gets the full list; with no current
                    ' cell this line throws and the outer Catch ends the handler.
                    RowTek = Кабель_редактор.DataGridView1.CurrentCell.RowIndex
                    ' Rows are walked top to bottom, and only rows whose check box in column 1 is
                    ' set and which are visible are changed.
                    For Row = 0 To Кабель_редактор.DataGridView1.Rows.Count - 1
                        If Кабель_редактор.DataGridView1.Item(1, Row).Value = True And Кабель_редактор.DataGridView1.Rows(Row).Visible = True Then


                            ' Column 6 holds the object type that picks every branch below, and
                            ' the old texts of columns 18 and 24 are kept so that a failed drawing
                            ' write can put them back.
                            Dim repA As String = Кабель_редактор.DataGridView1.Rows(Row).Cells(6).Value
                            Dim oldGeom As String = Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value
                            Dim oldSpec As String = Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value
                            ' c is reset for each row, so a success on an earlier row does not
                            ' carry into this row's GEOMETRIA check.
                            c = 0
                            ' The current row takes names and values straight from
                            ' DataGridView100, while every other checked row keeps its own values
                            ' in the Else branch.
                            If RowTek = Row Then
                                'Вставка
                                Dim repstr = ""
                                ' Entries are name*value joined by ^, with any point in the value
                                ' turned into a comma, and a Муфта entry adds a third field from
                                ' column 3. For example, rows (A, 1.5, Соед.) and (B, 2, blank)
                                ' give A*1,5^B*2 for a cable, and A*1,5*Соед.^B*2* for a Муфта.
                                For Y = 0 To DataGridView100.RowCount - 1
                                    ' The first entry starts the string and later entries are
                                    ' prefixed with ^, so the result has no leading separator.
                                    If Y = 0 Then
                                        If Кабель_редактор.DataGridView1.Rows(Row).Cells(6).Value = "Муфта" Then
                                            If DataGridView100.Item(3, Y).Value = "" Then
                                                repstr = DataGridView100.Item(1, Y).Value & "*" & CStr(DataGridView100.Item(2, Y).Value).Replace(".", ",") & "*" & ""
                                            Else
                                                repstr = DataGridView100.Item(1, Y).Value & "*" & CStr(DataGridView100.Item(2, Y).Value).Replace(".", ",") & "*" & DataGridView100.Item(3, Y).Value
                                            End If
                                        Else
                                            repstr = DataGridView100.Item(1, Y).Value & "*" & CStr(DataGridView100.Item(2, Y).Value).Replace(".", ",")
                                        End If
                                    Else
                                        If Кабель_редактор.DataGridView1.Rows(Row).Cells(6).Value = "Муфта" Then
                                            If DataGridView100.Item(3, Y).Value = "" Then
                                                repstr = repstr & "^" & DataGridView100.Item(1, Y).Value & "*" & CStr(DataGridView100.Item(2, Y).Value).Replace(".", ",") & "*" & ""
                                            Else
                                                repstr = repstr & "^" & DataGridView100.Item(1, Y).Value & "*" & CStr(DataGridView100.Item(2, Y).Value).Replace(".", ",") & "*" & DataGridView100.Item(3, Y).Value
                                            End If
                                        Else
                                            repstr = repstr & "^" & DataGridView100.Item(1, Y).Value & "*" & CStr(DataGridView100.Item(2, Y).Value).Replace(".", ",")
                                        End If
                                    End If
                                    ' Each applied name is added to ComboBox2 on the main editor
                                    ' unless Contains already finds it, so the list there gains no
                                    ' duplicates; a failure here is ignored.
                                    Try
                                        If Кабель_редактор.ComboBox2.Items.Contains(CStr(DataGridView100.Item(1, Y).Value)) = False Then
                                            Кабель_редактор.ComboBox2.Items.Add(CStr(DataGridView100.Item(1, Y).Value))
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next


                                ' The previous list and spec are saved before the new ones are
                                ' written, so a failed GEOMETRIA check can restore them.
                                Dim repcustomproperty12 As String = Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value
                                Dim repcustomproperty18 As String = Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value

                                Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value = repstr
                                Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value = ComboBox1.Text


                                ' The universal, poly and multi line types skip GEOMETRIA entirely
                                ' and go straight on to the drawing update.
                                If repA = "Универсальная линия" Or repA = "Кабельная полилиния" Or repA = "Кабельная мультилиния" Then
                                Else

                                    '-------------проверка переменной

                                    GEOMETRIA(Row, c)

                                    ' A c that is still 0 after GEOMETRIA counts as a failure. The
                                    ' row gets its old texts back, col is set for the final
                                    ' warning, and the drawing is not touched for this row.
                                    If c = 0 Then
                                        col = 1
                                        Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value = repcustomproperty12
                                        Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value = repcustomproperty18
                                        GoTo Ne2
                                    End If

                                End If
                                '----заполнение значения при вставке новой в середину строки--------
                            Else

                                ' For other checked rows, the old column 18 list is split on ^ and
                                ' the names from DataGridView100 are laid over it position by
                                ' position.
                                Dim repstr = ""
                                Dim repmassiv = Кабель_редактор.DataGridView1(18, Row).Value.ToString.Split("^")
                                For b = 0 To DataGridView100.RowCount - 1
                                    ' The test compares the whole new count with the old count
                                    ' rather than the index, so either every entry keeps its old
                                    ' value or every entry gets a blank one. Old A*1^B*2 with
                                    ' names X, Y gives X*1^Y*2. With names X, Y, Z it gives
                                    ' X*^Y*^Z*, and for a Муфта X**Соед.^Y**Соед.^Z**Соед.
                                    If DataGridView100.RowCount <= repmassiv.Length Then
                                        ' Each old entry needs at least two * fields, or three for
                                        ' a Муфта; with fewer, the index throws and the outer
                                        ' Catch ends the handler.
                                        Dim repmassiv2 = repmassiv(b).Split("*")
                                        If b = 0 Then
                                            If Кабель_редактор.DataGridView1.Rows(Row).Cells(6).Value = "Муфта" Then
                                                repstr = DataGridView100.Item(1, b).Value & "*" & repmassiv2(1) & "*" & repmassiv2(2)
                                            Else
                                                repstr = DataGridView100.Item(1, b).Value & "*" & repmassiv2(1)
                                            End If

                                        Else
                                            If Кабель_редактор.DataGridView1.Rows(Row).Cells(6).Value = "Муфта" Then
                                                repstr = repstr & "^" & DataGridView100.Item(1, b).Value & "*" & repmassiv2(1) & "*" & repmassiv2(2)
                                            Else
                                                repstr = repstr & "^" & DataGridView100.Item(1, b).Value & "*" & repmassiv2(1)
                                            End If
                                        End If
                                    Else
                                        If b = 0 Then
                                            If Кабель_редактор.DataGridView1.Rows(Row).Cells(6).Value = "Муфта" Then
                                                repstr = DataGridView100.Item(1, b).Value & "*" & "*" & "Соед."
                                            Else
                                                repstr = DataGridView100.Item(1, b).Value & "*" & ""
                                            End If

                                        Else
                                            If Кабель_редактор.DataGridView1.Rows(Row).Cells(6).Value = "Муфта" Then
                                                repstr = repstr & "^" & DataGridView100.Item(1, b).Value & "*" & "*" & "Соед."
                                            Else
                                                repstr = repstr & "^" & DataGridView100.Item(1, b).Value & "*" & ""
                                            End If
                                        End If

                                    End If

                                Next


                                ' As in the current-row branch, the old texts are saved first so
                                ' that a GEOMETRIA failure can undo the write.
                                Dim repcustomproperty12 As String = Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value
                                Dim repcustomproperty18 As String = Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value

                                Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value = ComboBox1.Text
                                Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value = repstr


                                ' This is the same check as for the current row: the line types
                                ' skip it, and c = 0 restores the row, sets col and jumps past the
                                ' drawing update.
                                If repA = "Универсальная линия" Or repA = "Кабельная полилиния" Or repA = "Кабельная мультилиния" Then
                                Else

                                    '-------------проверка переменной

                                    GEOMETRIA(Row, c)

                                    If c = 0 Then
                                        col = 1
                                        Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value = repcustomproperty12
                                        Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value = repcustomproperty18
                                        GoTo Ne2
                                    End If

                                End If

                            End If

                            '-------------изменение трассы
                            Try
                                Кабель_редактор.BlockPAM = Кабель_редактор.Activdoc.HandleToObject(Кабель_редактор.DataGridView1(0, Row).Value)
                                ' BlockPAM is resolved from the handle in column 0 just before
                                ' this line. If that lookup or the final Update throws, the outer
                                ' Catch paints column 0 black, and such rows are removed after the
                                ' loop.
                                Dim rep = Row

                                ' Attribute and dynamic property arrays are fetched only for block
                                ' types, into shared fields that the property step after this Try
                                ' reads again. The attribute index is fixed per type, and each
                                ' written text is the spec, then #, then the list.
                                Try
                                    If repA = "Кабельная линия" Or repA = "Муфта" Then
                                        Кабель_редактор.varAttributesBlPAM = Кабель_редактор.BlockPAM.GetAttributes
                                        Кабель_редактор.vardynamicblockpropertiesBlPAM = Кабель_редактор.BlockPAM.GetDynamicBlockProperties
                                        ' A cable line stores spec#list in attribute 5, while a
                                        ' Муфта stores spec^column 25#list in attribute 20.
                                        If repA = "Кабельная линия" Then
                                            Кабель_редактор.varAttributesBlPAM(5).TextString = Кабель_редактор.DataGridView1.Rows(rep).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows(rep).Cells(18).Value
                                        Else
                                            Кабель_редактор.varAttributesBlPAM(20).TextString = Кабель_редактор.DataGridView1.Rows(rep).Cells(24).Value + "^" + Кабель_редактор.DataGridView1.Rows(rep).Cells(25).Value + "#" + Кабель_редактор.DataGridView1.Rows(rep).Cells(18).Value
                                        End If
                                    End If

                                    ' A closed crossing keeps spec#list in attribute 7.
                                    If repA = "Закрытый переход" Then
                                        Кабель_редактор.varAttributesBlPAM = Кабель_редактор.BlockPAM.GetAttributes
                                        Кабель_редактор.vardynamicblockpropertiesBlPAM = Кабель_редактор.BlockPAM.GetDynamicBlockProperties
                                        Кабель_редактор.varAttributesBlPAM(7).TextString = Кабель_редактор.DataGridView1.Rows(rep).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows(rep).Cells(18).Value
                                    End If

                                    ' The three pipe types keep spec#list in attribute 6, and
                                    ' these fetched arrays are also the ones the pipe block
                                    ' correction below edits.
                                    If repA = "Трубный блок" Or repA = "Труба под дорогой" Or repA = "Труба с футляром" Then
                                        Кабель_редактор.varAttributesBlPAM = Кабель_редактор.BlockPAM.GetAttributes
                                        Кабель_редактор.vardynamicblockpropertiesBlPAM = Кабель_редактор.BlockPAM.GetDynamicBlockProperties
                                        Кабель_редактор.varAttributesBlPAM(6).TextString = Кабель_редактор.DataGridView1.Rows(rep).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows(rep).Cells(18).Value
                                    End If



                                    ' A universal line is not updated through attributes. Its data
                                    ' is loaded into slot 1001 of masKABEL2024, field 6 is
                                    ' replaced, and SOHRAN2024 writes it back; any error is
                                    ' ignored and the row still counts as done.
                                    If repA = "Универсальная линия" Then
                                        Try
                                            Кабель_основная.infoKL2024(Кабель_редактор.BlockPAM, 1001)
                                            Кабель_основная.masKABEL2024(1001, 6) = Кабель_редактор.DataGridView1.Rows(rep).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows(rep).Cells(18).Value
                                            Кабель_основная.SOHRAN2024(Кабель_редактор.BlockPAM, 1001)
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' SetXData replaces the whole "KVL_proekt" list, so all eight
                                    ' items are rewritten. The application name goes under code
                                    ' 1001, followed by seven strings under code 1000, and only
                                    ' item 4 changes. If the existing list has fewer items,
                                    ' reading it throws: the Catch reports it and puts the row's
                                    ' old values back.
                                    If repA = "Кабельная полилиния" Or repA = "Кабельная мультилиния" Then

                                        Dim XDataTypesPolyline = Nothing
                                        Dim XDataValuesPolyline = Nothing
                                        Кабель_редактор.BlockPAM.GetXData("KVL_proekt", XDataTypesPolyline, XDataValuesPolyline)
                                        ' A VB array bound is the top index, so both arrays have
                                        ' eight slots, numbered 0 to 7.
                                        Dim dataTypesPolyline(7) As Short
                                        Dim dataValuesPolyline(7)
                                        dataTypesPolyline(0) = 1001
                                        dataTypesPolyline(1) = 1000
                                        dataTypesPolyline(2) = 1000
                                        dataTypesPolyline(3) = 1000
                                        dataTypesPolyline(4) = 1000
                                        dataTypesPolyline(5) = 1000
                                        dataTypesPolyline(6) = 1000
                                        dataTypesPolyline(7) = 1000
                                        dataValuesPolyline(0) = "KVL_proekt"
                                        dataValuesPolyline(1) = XDataValuesPolyline(1)
                                        dataValuesPolyline(2) = XDataValuesPolyline(2)
                                        dataValuesPolyline(3) = XDataValuesPolyline(3)
                                        dataValuesPolyline(4) = Кабель_редактор.DataGridView1.Rows(rep).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows(rep).Cells(18).Value
                                        dataValuesPolyline(5) = XDataValuesPolyline(5)
                                        dataValuesPolyline(6) = XDataValuesPolyline(6)
                                        dataValuesPolyline(7) = XDataValuesPolyline(7)
                                        Кабель_редактор.BlockPAM.SetXData(dataTypesPolyline, dataValuesPolyline)

                                    End If
                                Catch ex As Exception
                                    ' A failed write is reported and the row's columns 18 and 24
                                    ' get their old texts back. The jump to Ne2 skips the property
                                    ' step and Update, so the row is not marked black.
                                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Кабель_редактор.DataGridView1.Rows(Row).Cells(18).Value = oldGeom
                                    Кабель_редактор.DataGridView1.Rows(Row).Cells(24).Value = oldSpec
                                    GoTo Ne2
                                End Try

                                ' Dynamic properties are rebuilt from column 17, a ^ list whose
                                ' first field names the variant; the variant property is set
                                ' before the fields that depend on it. Errors in this step are
                                ' swallowed, so the Update below still runs.
                                Try
                                    If Кабель_редактор.DataGridView1.Rows(rep).Cells(6).Value = "Кабельная линия" Or Кабель_редактор.DataGridView1.Rows(rep).Cells(6).Value = "Муфта" Then
                                        ' For cable lines and Муфта the variant goes to property
                                        ' 8, and the following fields are numbers or 0/1 flags
                                        ' whose use depends on the variant.
                                        Dim repmasspropsMY = Кабель_редактор.DataGridView1.Rows(rep).Cells(17).Value.ToString.Split("^")
                                        Кабель_редактор.vardynamicblockpropertiesBlPAM(8).value = repmasspropsMY(0)
                                        ' Single-line variants use field 4 as the number for
                                        ' property 13 and field 7 as the flag for property 15; any
                                        ' value other than "0" sets the flag to 1.
                                        If repmasspropsMY(0) = "1) 1 Линия" Or repmasspropsMY(0) = "2) 1 Линия с ВОЛС" Then

                                            If repmasspropsMY(7) = "0" Then
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = CShort(0)
                                            Else
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = CShort(1)
                                            End If
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(13).value = CDbl(repmasspropsMY(4).Replace(".", ","))

                                            '(а) Сводим к 0
                                            '(b) Сводим к 1
                                            '(c) Сводим к 2
                                        End If
                                        ' Two-line variants set properties 24 and 26 from fields 1
                                        ' and 2, properties 32 and 38 from fields 3 and 5, and
                                        ' flags 40 and 41 from fields 6 and 8. Fields 1 and 2 go
                                        ' to CDbl unchanged, while fields 3 and 5 first have a
                                        ' point turned into a comma, since CDbl reads the number
                                        ' in the current culture.
                                        If repmasspropsMY(0) = "3) 2 Линии" Or repmasspropsMY(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or repmasspropsMY(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Or repmasspropsMY(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(24).value = CDbl(repmasspropsMY(1))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = CDbl(repmasspropsMY(2))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(repmasspropsMY(3).Replace(".", ","))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(38).value = CDbl(repmasspropsMY(5).Replace(".", ","))
                                            If repmasspropsMY(6) = "0" Then
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = CShort(0)
                                            Else
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = CShort(1)
                                            End If
                                            If repmasspropsMY(8) = "0" Then
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = CShort(0)
                                            Else
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = CShort(1)
                                            End If

                                        End If
                                        ' Three-line variants set the same properties as two
                                        ' lines, plus property 13 from field 4 and flag 15 from
                                        ' field 7, so fields 1 to 8 are all used.
                                        If repmasspropsMY(0) = "7) 3 Линии" Or repmasspropsMY(0) = "8) 3 Линии с ВОЛС" Or repmasspropsMY(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or repmasspropsMY(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or repmasspropsMY(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or repmasspropsMY(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or repmasspropsMY(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or repmasspropsMY(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(24).value = CDbl(repmasspropsMY(1))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = CDbl(repmasspropsMY(2))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(repmasspropsMY(3).Replace(".", ","))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(13).value = CDbl(repmasspropsMY(4).Replace(".", ","))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(38).value = CDbl(repmasspropsMY(5).Replace(".", ","))
                                            If repmasspropsMY(6) = "0" Then
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = CShort(0)
                                            Else
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = CShort(1)
                                            End If
                                            If repmasspropsMY(7) = "0" Then
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = CShort(0)
                                            Else
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = CShort(1)
                                            End If
                                            If repmasspropsMY(8) = "0" Then
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = CShort(0)
                                            Else
                                                Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = CShort(1)
                                            End If
                                        End If
                                    End If
                                    ' A closed crossing puts the variant in property 13, and its
                                    ' numeric fields are divided by 1000 before being stored, so a
                                    ' field of 1500 becomes 1.5. The division converts the string
                                    ' through late binding.
                                    If Кабель_редактор.DataGridView1.Rows(rep).Cells(6).Value = "Закрытый переход" Then
                                        Dim repmasspropsMY = Кабель_редактор.DataGridView1.Rows(rep).Cells(17).Value.ToString.Split("^")
                                        Кабель_редактор.vardynamicblockpropertiesBlPAM(13).value = repmasspropsMY(0)
                                        '1) ГНБ 1 прокол
                                        '2) ГНБ 2 прокола
                                        '3) ГНБ 3 прокола
                                        '4) ГШБ 1 прокол
                                        '5) ГШБ 2 прокола
                                        '6) ГШБ 3 прокола
                                        If repmasspropsMY(0) = "1) ГНБ 1 прокол" Or repmasspropsMY(0) = "4) ГШБ 1 прокол" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(28).value = repmasspropsMY(4) / 1000
                                        End If
                                        ' With two bores, fields 3 and 5 give properties 26 and
                                        ' 30; with three bores, field 4 also gives property 28,
                                        ' the same property a single bore sets.
                                        If repmasspropsMY(0) = "2) ГНБ 2 прокола" Or repmasspropsMY(0) = "5) ГШБ 2 прокола" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(repmasspropsMY(1))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(34).value = CDbl(repmasspropsMY(2))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = repmasspropsMY(3) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(30).value = repmasspropsMY(5) / 1000
                                        End If
                                        If repmasspropsMY(0) = "3) ГНБ 3 прокола" Or repmasspropsMY(0) = "6) ГШБ 3 прокола" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(repmasspropsMY(1))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(34).value = CDbl(repmasspropsMY(2))
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = repmasspropsMY(3) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(28).value = repmasspropsMY(4) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(30).value = repmasspropsMY(5) / 1000
                                        End If
                                    End If

                                    If Кабель_редактор.DataGridView1.Rows(rep).Cells(6).Value = "Трубный блок" Or Кабель_редактор.DataGridView1.Rows(rep).Cells(6).Value = "Труба под дорогой" Or Кабель_редактор.DataGridView1.Rows(rep).Cells(6).Value = "Труба с футляром" Then
                                        ' Pipe types put the variant in property 5 and scale their
                                        ' fields by 1000 in the same way.
                                        Dim repmasspropsMY = Кабель_редактор.DataGridView1.Rows(rep).Cells(17).Value.ToString.Split("^")
                                        Кабель_редактор.vardynamicblockpropertiesBlPAM(5).value = repmasspropsMY(0)
                                        '1) На 1 ЛИНИЮ
                                        '2) На 2 ЛИНИИ
                                        '3) На 3 ЛИНИИ
                                        '4) С футляром d710
                                        '5) С футляром d500
                                        '6) Под дорогой 1 Линия
                                        '7) Под дорогой 2 Линии
                                        '8) Под дорогой 3 Линии

                                        If repmasspropsMY(0) = "1) На 1 ЛИНИЮ" Or repmasspropsMY(0) = "6) Под дорогой 1 Линия" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = repmasspropsMY(1) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = repmasspropsMY(1) / 1000

                                        End If
                                        ' For two lines property 17 adds fields 1 and 2, and for
                                        ' three lines it adds fields 1 and 3. Fields 300, 200 and
                                        ' 100 give 0.5 in the first case and 0.4 in the second,
                                        ' while property 15 is 0.3 in both.
                                        If repmasspropsMY(0) = "2) На 2 ЛИНИИ" Or repmasspropsMY(0) = "7) Под дорогой 2 Линии" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = repmasspropsMY(1) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = repmasspropsMY(1) / 1000 + repmasspropsMY(2) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(19).value = repmasspropsMY(2) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(21).value = repmasspropsMY(3) / 1000

                                        End If
                                        If repmasspropsMY(0) = "3) На 3 ЛИНИИ" Or repmasspropsMY(0) = "8) Под дорогой 3 Линии" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = repmasspropsMY(1) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = repmasspropsMY(1) / 1000 + repmasspropsMY(3) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(19).value = repmasspropsMY(2) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(21).value = repmasspropsMY(3) / 1000
                                        End If

                                        ' The road variants also write field 5 as text into
                                        ' attribute 4.
                                        If repmasspropsMY(0) = "6) Под дорогой 1 Линия" Or repmasspropsMY(0) = "7) Под дорогой 2 Линии" Or repmasspropsMY(0) = "8) Под дорогой 3 Линии" Then
                                            Кабель_редактор.varAttributesBlPAM(4).TextString = repmasspropsMY(5)
                                        End If

                                        ' The d710 variant writes field 7 into attribute 1 and
                                        ' divides field 8 by 2000, so 710 gives 0.355 in
                                        ' properties 23 and 25.
                                        If repmasspropsMY(0) = "4) С футляром d710" Then
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = repmasspropsMY(1) / 1000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = repmasspropsMY(1) / 1000
                                            Кабель_редактор.varAttributesBlPAM(1).TextString = repmasspropsMY(7)
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(23).value = repmasspropsMY(8) / 2000
                                            Кабель_редактор.vardynamicblockpropertiesBlPAM(25).value = repmasspropsMY(8) / 2000
                                        End If

                                        '-------коррекция трубного блока
                                        Try
                                            ' After the "На трассе: " prefix, the tooltip of
                                            ' column 14 holds the value last written to the
                                            ' drawing. Only when the cell differs is attribute 3
                                            ' rewritten, with Ø turned into AutoCAD's %%C code;
                                            ' the tooltip is then updated and FunDLINATR runs on
                                            ' the same arrays.
                                            If Кабель_редактор.DataGridView1.Rows(rep).Cells(14).Value <> Кабель_редактор.DataGridView1.Rows(rep).Cells(14).ToolTipText.Replace("На трассе: ", "") Then
                                                Кабель_редактор.varAttributesBlPAM(3).TextString = Кабель_редактор.DataGridView1.Rows(rep).Cells(14).Value.ToString.Replace("Ø", "%%C")
                                                Кабель_редактор.DataGridView1.Item(14, rep).ToolTipText = "На трассе: " + Кабель_редактор.DataGridView1.Item(14, rep).Value
                                                Кабель_основная.FunDLINATR(Кабель_редактор.vardynamicblockpropertiesBlPAM, Кабель_редактор.varAttributesBlPAM)

                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' The pipe block is then moved onto its cable. The grid is
                                        ' searched upward from the row before it for the nearest
                                        ' cable line or Муфта, and a polyline or multiline met
                                        ' first ends the search with no move.
                                        Try
                                            For SMF = rep - 1 To 0 Step -1

                                                ' Columns 12 and 13 hold start and end points as "x;
                                                ' y" text, split on ; and used in arithmetic through
                                                ' late-bound conversion. Field 0 of the cable's
                                                ' column 17 tells whether the cable is a single
                                                ' line.
                                                If Кабель_редактор.DataGridView1.Rows(SMF).Cells(6).Value = "Кабельная линия" Or Кабель_редактор.DataGridView1.Rows(SMF).Cells(6).Value = "Муфта" Then
                                                    Dim repmasspropsMY1 = Кабель_редактор.DataGridView1(12, SMF).Value.ToString.Split(";")
                                                    Dim repmasspropsMY2 = Кабель_редактор.DataGridView1(13, SMF).Value.ToString.Split(";")
                                                    Dim repmasspropsMY3 = Кабель_редактор.DataGridView1(12, rep).Value.ToString.Split(";")
                                                    Dim repmasspropsMY4 = Кабель_редактор.DataGridView1(13, rep).Value.ToString.Split(";")
                                                    Dim repmasspropsMY5 = Кабель_редактор.DataGridView1(17, SMF).Value.ToString.Split("^")
                                                    If repmasspropsMY5(0) = "1) 1 Линия" Or repmasspropsMY5(0) = "2) 1 Линия с ВОЛС" Then
                                                        'вставка
                                                        Dim repAB As Double
                                                        ' repAB runs from start to end, repAC from the pipe
                                                        ' point to the end, and repBC from the start to the
                                                        ' pipe point. The pipe point is column 12 of the
                                                        ' pipe row, and the start and end are columns 12 and
                                                        ' 13 of the cable row.
                                                        repAB = Math.Sqrt((repmasspropsMY1(0) - repmasspropsMY2(0)) * (repmasspropsMY1(0) - repmasspropsMY2(0)) + (repmasspropsMY1(1) - repmasspropsMY2(1)) * (repmasspropsMY1(1) - repmasspropsMY2(1)))
                                                        Dim repAC As Double
                                                        repAC = Math.Sqrt((repmasspropsMY3(0) - repmasspropsMY2(0)) * (repmasspropsMY3(0) - repmasspropsMY2(0)) + (repmasspropsMY3(1) - repmasspropsMY2(1)) * (repmasspropsMY3(1) - repmasspropsMY2(1)))
                                                        Dim repBC As Double
                                                        repBC = Math.Sqrt((repmasspropsMY1(0) - repmasspropsMY3(0)) * (repmasspropsMY1(0) - repmasspropsMY3(0)) + (repmasspropsMY1(1) - repmasspropsMY3(1)) * (repmasspropsMY1(1) - repmasspropsMY3(1)))
                                                        ' The pipe point lies on the cable segment when AC +
                                                        ' BC equals AB to three decimals, and then nothing
                                                        ' moves.
                                                        If Format((repAC + repBC), "0.000") = Format((repAB), "0.000") Then

                                                        Else
                                                            ' Otherwise the pipe point is projected onto the
                                                            ' line through start pB and end pA. A, B and C1 are
                                                            ' that line's coefficients, d is the point's
                                                            ' distance from it, and AX is the distance from the
                                                            ' end to the foot, measured toward the start.
                                                            Dim p2(2) As Double
                                                            p2(0) = repmasspropsMY3(0)
                                                            p2(1) = repmasspropsMY3(1)
                                                            p2(2) = 0
                                                            Dim pX(2) As Double
                                                            Dim pA(2) As Double
                                                            Dim pB(2) As Double

                                                            pB(0) = repmasspropsMY1(0) ''Начало
                                                            pB(1) = repmasspropsMY1(1)
                                                            pB(2) = 0
                                                            pA(0) = repmasspropsMY2(0) ''Конец
                                                            pA(1) = repmasspropsMY2(1)
                                                            pA(2) = 0

                                                            Dim A, B, C1 As Double
                                                            A = pA(1) - pB(1)
                                                            B = pB(0) - pA(0)
                                                            C1 = pA(0) * pB(1) - pB(0) * pA(1)

                                                            Dim d As Double
                                                            d = Math.Abs(A * p2(0) + B * p2(1) + C1) / Math.Sqrt(A * A + B * B)

                                                            Dim AC As Double
                                                            AC = Math.Sqrt(
                  (repmasspropsMY2(0) - p2(0)) * (repmasspropsMY2(0) - p2(0)) +
                  (repmasspropsMY2(1) - p2(1)) * (repmasspropsMY2(1) - p2(1)))

                                                            Dim BC As Double
                                                            BC = Math.Sqrt(
                  (repmasspropsMY2(0) - repmasspropsMY1(0)) * (repmasspropsMY2(0) - repmasspropsMY1(0)) +
                  (repmasspropsMY2(1) - repmasspropsMY1(1)) * (repmasspropsMY2(1) - repmasspropsMY1(1)))


                                                            Dim AX As Double
                                                            ' AC is the hypotenuse of a right triangle with leg
                                                            ' d, so AC is at least d and the root is real apart
                                                            ' from rounding.
                                                            AX = Math.Sqrt(AC * AC - d * d)

                                                            ' Example: start (0,0), end (10,0) and pipe point
                                                            ' (4,3) give d = 3, AC = √45 and AX = 6, so pX =
                                                            ' (4,0) and the block moves from the pipe point to
                                                            ' there.
                                                            pX(0) = AX * (repmasspropsMY1(0) - repmasspropsMY2(0)) / BC + repmasspropsMY2(0)
                                                            pX(1) = AX * (repmasspropsMY1(1) - repmasspropsMY2(1)) / BC + repmasspropsMY2(1)
                                                            pX(2) = 0

                                                            Кабель_редактор.BlockPAM.Move(p2, pX)

                                                            ' After the move, the actual insertion point is read
                                                            ' back into column 12, and column 13 becomes that
                                                            ' point plus dynamic property 0 along the angle in
                                                            ' property 1, so the grid matches the drawing.
                                                            Try
                                                                Кабель_редактор.BlockPAM.Update()
                                                                p2 = Кабель_редактор.BlockPAM.InsertionPoint
                                                                Кабель_редактор.DataGridView1(12, rep).Value = Format(p2(0), "0.0000") + "; " + Format(p2(1), "0.0000")

                                                                pX(0) = p2(0) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Cos(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)
                                                                pX(1) = p2(1) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Sin(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)


                                                                Кабель_редактор.DataGridView1(13, rep).Value = Format(pX(0), "0.0000") + "; " + Format(pX(1), "0.0000")
                                                            Catch ex As Exception

                                                            End Try
                                                        End If

                                                    Else
                                                        'вставка
                                                        Dim repAB As Double
                                                        ' For multi-line cables the test is the height of
                                                        ' the triangle over AB, found by Heron's formula,
                                                        ' which is the pipe point's distance from the cable
                                                        ' line.
                                                        repAB = Math.Sqrt((repmasspropsMY1(0) - repmasspropsMY2(0)) * (repmasspropsMY1(0) - repmasspropsMY2(0)) + (repmasspropsMY1(1) - repmasspropsMY2(1)) * (repmasspropsMY1(1) - repmasspropsMY2(1)))
                                                        Dim repAC As Double
                                                        repAC = Math.Sqrt((repmasspropsMY3(0) - repmasspropsMY2(0)) * (repmasspropsMY3(0) - repmasspropsMY2(0)) + (repmasspropsMY3(1) - repmasspropsMY2(1)) * (repmasspropsMY3(1) - repmasspropsMY2(1)))
                                                        Dim repBC As Double
                                                        repBC = Math.Sqrt((repmasspropsMY1(0) - repmasspropsMY3(0)) * (repmasspropsMY1(0) - repmasspropsMY3(0)) + (repmasspropsMY1(1) - repmasspropsMY3(1)) * (repmasspropsMY1(1) - repmasspropsMY3(1)))

                                                        Dim repP As Double
                                                        repP = (repAB + repAC + repBC) / 2
                                                        Dim repS As Double
                                                        ' Example: start (0,0), end (10,0) and pipe point
                                                        ' (4,3) give sides 10, √45 and 5, a semi-perimeter
                                                        ' of about 10.854, an area of 15 and a height of
                                                        ' 2·15/10 = 3.
                                                        repS = (2 * Math.Sqrt(repP * (repP - repAB) * (repP - repAC) * (repP - repBC))) / repAB

                                                        ' The block stays when field 1 of the cable's column
                                                        ' 17 matches that height within 0.01 and AB is
                                                        ' longer than both other sides, so with field 1 = 3
                                                        ' the example above does not move.
                                                        If Math.Abs(repmasspropsMY5(1) - repS) < 0.01 And repAB > repAC And repAB > repBC Then

                                                        Else

                                                            Dim pCC(2) As Double
                                                            pCC(0) = repmasspropsMY3(0)
                                                            pCC(1) = repmasspropsMY3(1)
                                                            pCC(2) = 0
                                                            Dim pB(2) As Double
                                                            Dim pC(2) As Double
                                                            pB(0) = repmasspropsMY2(0) ''Конец
                                                            pB(1) = repmasspropsMY2(1)
                                                            pB(2) = 0
                                                            pC(0) = repmasspropsMY1(0) ''Начало
                                                            pC(1) = repmasspropsMY1(1)
                                                            pC(2) = 0

                                                            ' The cable's own block is fetched to read property
                                                            ' 24, the same property that field 1 feeds. The
                                                            ' start is shifted by that amount along the
                                                            ' left-hand normal of start→end, and the second
                                                            ' point is the shifted start plus property 3 along
                                                            ' the angle in property 4. If this fails, the
                                                            ' unshifted cable points are used.
                                                            Try
                                                                Dim BlockPAM33 = Кабель_редактор.Activdoc.HandleToObject(Кабель_редактор.DataGridView1(0, SMF).Value)
                                                                Dim vardynamicblockpropertiesBlPAM33 = BlockPAM33.GetDynamicBlockProperties

                                                                Dim LINE = Math.Sqrt((pC(0) - pB(0)) * (pC(0) - pB(0)) + (pC(1) - pB(1)) * (pC(1) - pB(1)))
                                                                Dim OLD As Double = vardynamicblockpropertiesBlPAM33(24).value
                                                                Dim X(2) As Double
                                                                Dim VIX(2) As Double
                                                                ' With start (0,0), end (10,0) and property 24 = 2,
                                                                ' LINE is 10 and VIX is (0, 2).
                                                                VIX(0) = pC(0) - OLD * (pB(1) - pC(1)) / LINE
                                                                VIX(1) = pC(1) + OLD * (pB(0) - pC(0)) / LINE
                                                                VIX(2) = 0
                                                                X(0) = VIX(0) + vardynamicblockpropertiesBlPAM33(3).value * Math.Cos(vardynamicblockpropertiesBlPAM33(4).value)
                                                                X(1) = VIX(1) + vardynamicblockpropertiesBlPAM33(3).value * Math.Sin(vardynamicblockpropertiesBlPAM33(4).value)
                                                                X(2) = 0

                                                                pC = VIX
                                                                pB = X

                                                            Catch ex As Exception

                                                            End Try

                                                            ' The projection now runs from the start pC toward
                                                            ' pB, so a__ is the distance from pC to the foot of
                                                            ' the perpendicular dropped from the pipe point pCC.
                                                            Dim A, B, C1 As Double
                                                            A = pC(1) - pB(1)
                                                            B = pB(0) - pC(0)
                                                            C1 = pC(0) * pB(1) - pB(0) * pC(1)

                                                            Dim d As Double
                                                            d = Math.Abs(A * pCC(0) + B * pCC(1) + C1) / Math.Sqrt(A * A + B * B)

                                                            Dim b_, a_ As Double
                                                            a_ = Math.Sqrt((pC(0) - pCC(0)) * (pC(0) - pCC(0)) + (pC(1) - pCC(1)) * (pC(1) - pCC(1)))
                                                            b_ = Math.Sqrt((pC(0) - pB(0)) * (pC(0) - pB(0)) + (pC(1) - pB(1)) * (pC(1) - pB(1)))

                                                            Dim a__ As Double
                                                            a__ = Math.Sqrt(a_ * a_ - d * d)

                                                            Dim pX(2) As Double
                                                            ' Example: pC (0,2), pB (10,2) and pCC (4,3) give d
                                                            ' = 1, a_ = √17 and a__ = 4, so pX = (4,2).
                                                            pX(0) = a__ * (pB(0) - pC(0)) / b_ + pC(0)
                                                            pX(1) = a__ * (pB(1) - pC(1)) / b_ + pC(1)
                                                            pX(2) = 0
                                                            Кабель_редактор.BlockPAM.Move(pCC, pX)
                                                            ' Columns 12 and 13 are refreshed from the moved
                                                            ' block in the same way as for a single line.
                                                            Try
                                                                Кабель_редактор.BlockPAM.Update()
                                                                pCC = Кабель_редактор.BlockPAM.InsertionPoint
                                                                Кабель_редактор.DataGridView1(12, rep).Value = Format(pCC(0), "0.0000") + "; " + Format(pCC(1), "0.0000")

                                                                pX(0) = pCC(0) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Cos(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)
                                                                pX(1) = pCC(1) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Sin(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)


                                                                Кабель_редактор.DataGridView1(13, rep).Value = Format(pX(0), "0.0000") + "; " + Format(pX(1), "0.0000")
                                                            Catch ex As Exception

                                                            End Try
                                                        End If

                                                    End If
                                                    ' Only the nearest cable line or Муфта above the
                                                    ' pipe block is used.
                                                    Exit For
                                                End If
                                                ' A multiline or polyline row met first stops the
                                                ' search, so the pipe block is left where it is.
                                                If Кабель_редактор.DataGridView1.Rows(SMF).Cells(6).Value = "Кабельная мультилиния" Or Кабель_редактор.DataGridView1.Rows(SMF).Cells(6).Value = "Кабельная полилиния" Then
                                                    Exit For
                                                End If

                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Catch ex As Exception

                                End Try

                                Кабель_редактор.BlockPAM.Update()
                            Catch ex As Exception
                                Кабель_редактор.DataGridView1(0, Row).Style.BackColor = Color.Black
                            End Try
' Every path for a row ends here, including a failed check, a failed write and a black mark, and
' each makes the row's column 3 the current cell.
Ne2:
                            Кабель_редактор.DataGridView1.CurrentCell = Кабель_редактор.DataGridView1.Item(3, Row)
                        End If

                    Next


                    ' Rows painted black are removed from the bottom up, so a removal never shifts
                    ' a row still to be checked, and only checked, visible rows are looked at.
                    Try
                        For SMF = Кабель_редактор.DataGridView1.Rows.Count - 1 To 0 Step -1
                            If Кабель_редактор.DataGridView1.Item(1, SMF).Value = True And Кабель_редактор.DataGridView1.Rows(SMF).Visible = True Then
                                If Кабель_редактор.DataGridView1(0, SMF).Style.BackColor = Color.Black Then Кабель_редактор.DataGridView1.Rows.RemoveAt(SMF)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' col = 1 means at least one row failed GEOMETRIA and was rolled back. The
                    ' error box then replaces the success toast, but the form closes either way.
                    If col = 1 Then
                        MsgBox("Для некоторых вариантов не выбрана спецификация!!!", vbSystemModal Or MsgBoxStyle.Critical, "Ошибка")
                    Else
                        Try
                            ' rng.Next with equal bounds returns that bound, so the toast always
                            ' gets 2000 and a height of 100.
                            Dim s As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                            s.Show()
                        Catch ex As Exception

                        End Try
                    End If

                    Кабель_редактор.koff = 0
                    ' Closing the form still passes label Ne, which sets koff to 0 once more.
                    Me.Close()
                End If
            End If
        Catch ex As Exception

        End Try

' Every exit lands here, including the empty-list, FunCADminus, closed-file and exception paths.
Ne:
        Кабель_редактор.koff = 0
    End Sub


#End Region
End Class
