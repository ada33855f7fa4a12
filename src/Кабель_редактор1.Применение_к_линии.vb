' Applies the rows edited in DataGridView100 to the current row of Кабель_редактор.DataGridView1
' and to the drawing object whose handle that row holds in cell 0. Button2_Click turns the grid
' into a "name*value[*extra]^…" geometry string and stores it with ComboBox1's text in cells 18
' and 24. It then writes "specification#geometry" into a block attribute, an xdata list or a table
' record, depending on the row type in cell 6. For cable, coupling, crossing and pipe rows, it
' also pushes the "^"-separated parameters of cell 17 into the block's dynamic properties. For
' pipe rows it may move the block onto the nearest earlier cable segment in the grid.
' Кабель_редактор.koff is 1 while the handler runs and 0 on every exit, and the form closes only
' on the path that reaches the end without a GoTo Finish.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports iTextSharp
Imports System.Management
Imports Microsoft.Win32
Partial Public Class Кабель_редактор1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every failure path jumps to Finish and leaves this form open. On those paths cells 18 and 24
    ''' get their old values back when the row was already changed, or the row is removed when the
    ''' drawing update throws outside its own handlers.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Кабель_редактор.koff = 1
        Try
            ' Dropping the current cell ends any edit in progress, so a value still being typed is
            ' in the cell before the loops below read it.
            DataGridView100.CurrentCell = Nothing
            DataGridView100.ClearSelection()
            ' The count is checked before nameless rows are removed. A grid whose rows all lack a
            ' name therefore still goes on and writes an empty geometry string to cell 18, while a
            ' grid with no rows at all skips everything and leaves the form open.
            If DataGridView100.RowCount > 0 Then
                Try
                    ' The loop walks from the last row up, so RemoveAt never shifts a row that has
                    ' not been visited yet. A null column 2 becomes "" so the concatenation below
                    ' gets text. Any exception ends this cleanup early without a message, and the
                    ' build continues with the rows that are left.
                    For var As Integer = DataGridView100.RowCount - 1 To 0 Step -1
                        If DataGridView100.Item(2, var).Value = Nothing Then
                            DataGridView100.Item(2, var).Value = ""
                        End If
                        If (DataGridView100.Item(1, var).Value = "" Or DataGridView100.Item(1, var).Value = Nothing) Then
                            DataGridView100.Rows.RemoveAt(var)
                        End If
                    Next
                Catch ex As Exception

                End Try
                ' Each row becomes column1*column2 with "." turned into ",", and rows are joined
                ' by "^". For a "Муфта" row a third field from column 3 is added, so an empty
                ' column 3 still leaves a trailing "*". Example: rows ("A","1.5","") and
                ' ("B","2","x") give "A*1,5^B*2" for other types and "A*1,5*^B*2*x" for "Муфта".
                Dim geometria_value As String = ""
                For i As Integer = 0 To DataGridView100.RowCount - 1
                    If i = 0 Then
                        If Кабель_редактор.DataGridView1.Rows.Item(Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Муфта" Then
                            If DataGridView100.Item(3, i).Value = "" Then
                                geometria_value = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*" & ""
                            Else
                                geometria_value = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*" & CStr(DataGridView100.Item(3, i).Value)
                            End If
                        Else
                            geometria_value = CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                        End If
                    Else
                        If Кабель_редактор.DataGridView1.Rows.Item(Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Муфта" Then
                            If DataGridView100.Item(3, i).Value = "" Then
                                geometria_value = geometria_value & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*" & ""
                            Else
                                geometria_value = geometria_value & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",") & "*" & CStr(DataGridView100.Item(3, i).Value)
                            End If
                        Else
                            geometria_value = geometria_value & "^" & CStr(DataGridView100.Item(1, i).Value) & "*" & CStr(DataGridView100.Item(2, i).Value).Replace(".", ",")
                        End If
                    End If
                    ' Each row name is offered in the editor's ComboBox2. The Contains check keeps
                    ' a repeated name from being added twice, and any failure here is ignored.
                    Try
                        If Not Кабель_редактор.ComboBox2.Items.Contains(CStr(DataGridView100.Item(1, i).Value)) Then
                            Кабель_редактор.ComboBox2.Items.Add(CStr(DataGridView100.Item(1, i).Value))
                        End If
                    Catch ex As Exception

                    End Try
                Next
                ' The old geometry (cell 18) and specification (cell 24) are kept so the row can
                ' be put back when the specification check or the drawing write fails.
                Dim rowindex As Integer = Кабель_редактор.DataGridView1.CurrentCell.RowIndex
                Dim type_value As String = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value
                Dim old_geometria_value As String = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value
                Dim old_specif As String = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value
                Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value = geometria_value
                Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value = ComboBox1.Text
                ' The three line types skip the GEOMETRIA check. For every other type the new
                ' values are already in cells 18 and 24 when GEOMETRIA runs with the current row
                ' index.
                If type_value = "Универсальная линия" Or type_value = "Кабельная полилиния" Or type_value = "Кабельная мультилиния" Then
                Else
                    ' kod_spec starts at 0, so a GEOMETRIA call that leaves it unchanged counts as
                    ' "no specification chosen": the old cells come back and the form stays open.
                    Dim kod_spec As Integer = 0
                    GEOMETRIA(Кабель_редактор.DataGridView1.CurrentCell.RowIndex, kod_spec)
                    If kod_spec = 0 Then
                        MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Кабель_редактор.DataGridView1.Rows.Item(Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Cells(18).Value = old_geometria_value
                        Кабель_редактор.DataGridView1.Rows.Item(Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Cells(24).Value = old_specif
                        GoTo Finish
                    End If
                End If
                ' From here on the row values are pushed to the drawing. FunCADminus reports
                ' through endpr, and 1 stops the handler; in that case the grid keeps the new cell
                ' values.
                Try 'Выборка блока
                    Dim endpr As Integer = 0
                    Кабель_основная.FunCADminus(endpr, Кабель_редактор.AcadApp)
                    If endpr = 1 Then
                        GoTo Finish
                    End If
                    ' Any failure to activate the stored document is reported as the file being
                    ' closed. The file name comes from this form's caption with its prefix
                    ' removed.
                    Try 'Пытаюсь сделать документ основным
                        Кабель_редактор.Activdoc.Activate()
                    Catch ex As Exception
                        MsgBox("Файл: " & Me.Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Finish
                    End Try
                    Кабель_редактор.BlockPAM = Кабель_редактор.Activdoc.HandleToObject(Кабель_редактор.DataGridView1.Item(0, Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Value)
                    ' BlockPAM has just been resolved from the handle in cell 0 of the current
                    ' row. The document's custom "ПРОЕКТ" summary value goes into MASSIVPAM; if
                    ' the read throws, the assignment is skipped and MASSIVPAM keeps its previous
                    ' value.
                    Try
                        Dim masfile As String = ""
                        Кабель_редактор.Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", masfile)
                        Кабель_редактор.MASSIVPAM = masfile
                    Catch ex As Exception

                    End Try
                    ' "specification#geometry" (cells 24 and 18) is written where each type keeps
                    ' it: attribute 5 for a cable line, attribute 20 with cell 25 after "^" for a
                    ' coupling, attribute 7 for a closed crossing, and attribute 6 for the three
                    ' pipe types. The attribute and dynamic-property arrays fetched here are
                    ' stored on Кабель_редактор and reused by the geometry step below. For other
                    ' types those arrays keep whatever they held before.
                    Try
                        If type_value = "Кабельная линия" Or type_value = "Муфта" Then
                            Кабель_редактор.varAttributesBlPAM = Кабель_редактор.BlockPAM.GetAttributes
                            Кабель_редактор.vardynamicblockpropertiesBlPAM = Кабель_редактор.BlockPAM.GetDynamicBlockProperties
                            ' Example: specification "S1", cell 25 "7" and geometry "A*1,5" give
                            ' "S1#A*1,5" on a cable line and "S1^7#A*1,5" on a coupling.
                            If type_value = "Кабельная линия" Then
                                Кабель_редактор.varAttributesBlPAM(5).TextString = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value
                            Else
                                Кабель_редактор.varAttributesBlPAM(20).TextString = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value + "^" + Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(25).Value + "#" + Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value
                            End If
                        End If
                        If type_value = "Закрытый переход" Then
                            Кабель_редактор.varAttributesBlPAM = Кабель_редактор.BlockPAM.GetAttributes
                            Кабель_редактор.vardynamicblockpropertiesBlPAM = Кабель_редактор.BlockPAM.GetDynamicBlockProperties
                            Кабель_редактор.varAttributesBlPAM(7).TextString = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value
                        End If
                        If type_value = "Трубный блок" Or Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Труба под дорогой" Or Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Труба с футляром" Then
                            Кабель_редактор.varAttributesBlPAM = Кабель_редактор.BlockPAM.GetAttributes
                            Кабель_редактор.vardynamicblockpropertiesBlPAM = Кабель_редактор.BlockPAM.GetDynamicBlockProperties
                            Кабель_редактор.varAttributesBlPAM(6).TextString = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value
                        End If
                        ' infoKL2024 is called before the write to column 6 of record 1001 and
                        ' SOHRAN2024 after it, so the rest of that record holds what infoKL2024
                        ' loaded. Any failure here is swallowed, and the grid keeps its new
                        ' values.
                        If type_value = "Универсальная линия" Then 'Специально
                            Try ' Табличка блока
                                Call Кабель_основная.infoKL2024(Кабель_редактор.BlockPAM, 1001) 'Заполнение массива значениями из таблицы
                                Кабель_основная.masKABEL2024(1001, 6) = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value
                                Call Кабель_основная.SOHRAN2024(Кабель_редактор.BlockPAM, 1001) 'Сохранение информации на объекте в виде расширенных данных
                            Catch ex As Exception
                            End Try
                        End If
                        If type_value = "Кабельная полилиния" Or type_value = "Кабельная мультилиния" Then
                            Dim xdTypes As Object = Nothing
                            Dim xdValues As Object = Nothing
                            Кабель_редактор.BlockPAM.GetXData("KVL_proekt", xdTypes, xdValues)
                            ' SetXData replaces the whole "KVL_proekt" list. So every slot is
                            ' copied back from the values just read, and only slot 4 takes the new
                            ' "specification#geometry" text. Code 1001 marks the application name
                            ' and 1000 marks strings. Existing xdata with fewer than 8 values
                            ' throws; the Catch below reports it and puts the row's old values back.
                            Dim arrayCodesPer(7) As Short 'Всегда заполнять массив!!!
                            Dim arrayValuesPer(7) 'Всегда заполнять массив!!!
                            arrayCodesPer(0) = 1001 : arrayCodesPer(1) = 1000 : arrayCodesPer(2) = 1000
                            arrayCodesPer(3) = 1000 : arrayCodesPer(4) = 1000 : arrayCodesPer(5) = 1000
                            arrayCodesPer(6) = 1000 : arrayCodesPer(7) = 1000
                            arrayValuesPer(0) = "KVL_proekt" : arrayValuesPer(1) = xdValues(1)
                            arrayValuesPer(2) = xdValues(2) : arrayValuesPer(3) = xdValues(3)
                            arrayValuesPer(4) = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value + "#" + Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value
                            arrayValuesPer(5) = xdValues(5) : arrayValuesPer(6) = xdValues(6)
                            arrayValuesPer(7) = xdValues(7)
                            Кабель_редактор.BlockPAM.SetXData(arrayCodesPer, arrayValuesPer)
                        End If
                    Catch ex As Exception
                        ' The exception text is shown as is, cells 18 and 24 get their old values,
                        ' and the handler stops without closing the form.
                        MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(18).Value = old_geometria_value
                        Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(24).Value = old_specif
                        GoTo Finish
                    End Try
                    ' Cell 17 holds the "^"-separated parameters of the chosen variant, with
                    ' element 0 being the variant name. Each branch reads the fields it needs by
                    ' position. A list that is too short raises an index error; the empty Catch at
                    ' the end of this block swallows it and skips the remaining property writes,
                    ' and BlockPAM.Update still runs afterwards.
                    Try
                        If Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Кабельная линия" Or Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Муфта" Then ' Необходимо только для этих позиций
                            ' Element 0 goes to dynamic property 8 as text. In the branches below,
                            ' fields containing "." have it turned into "," before CDbl, which
                            ' parses by the current culture, so these convert where the comma is
                            ' the decimal separator. Fields 1 and 2 are converted without that
                            ' step.
                            Dim geometriya As String() = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(17).Value.ToString.Split("^")
                            Кабель_редактор.vardynamicblockpropertiesBlPAM(8).value = geometriya(0) 'Число прокладки (Строительная длина)
                            ' In the flags, only the exact text "0" gives 0S; any other text,
                            ' empty included, gives 1S. Single-line variants read field 7, so they
                            ' need at least 8 fields.
                            If geometriya(0) = "1) 1 Линия" Or geometriya(0) = "2) 1 Линия с ВОЛС" Then
                                If geometriya(7) = "0" Then
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = 0S
                                Else
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = 1S
                                End If
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(13).value = CDbl(geometriya(4).Replace(".", ",")) 'Строительная длина
                            End If
                            ' Two-line variants read fields 1, 2, 3, 5, 6 and 8, so the list needs
                            ' at least 9 fields.
                            If geometriya(0) = "3) 2 Линии" Or geometriya(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or geometriya(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Or geometriya(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(24).value = CDbl(geometriya(1)) 'Длина муфты 1
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = CDbl(geometriya(2)) 'Между муфтами
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(geometriya(3).Replace(".", ",")) 'Доп запас кабеля 2
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(38).value = CDbl(geometriya(5).Replace(".", ","))    'Доп запас кабеля 1
                                If geometriya(6) = "0" Then
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = 0S
                                Else
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = 1S
                                End If
                                If geometriya(8) = "0" Then
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = 0S
                                Else
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = 1S
                                End If
                            End If
                            ' Three-line variants read fields 1 through 8 and set every property
                            ' that the one-line and two-line branches set.
                            If geometriya(0) = "7) 3 Линии" Or geometriya(0) = "8) 3 Линии с ВОЛС" Or geometriya(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or geometriya(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or geometriya(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or geometriya(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or geometriya(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or geometriya(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(24).value = CDbl(geometriya(1)) 'Длина муфты 1
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = CDbl(geometriya(2)) 'Между муфтами
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(geometriya(3).Replace(".", ",")) 'Доп запас кабеля 2
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(13).value = CDbl(geometriya(4).Replace(".", ",")) 'Строительная длина
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(38).value = CDbl(geometriya(5).Replace(".", ","))    'Доп запас кабеля 1
                                If geometriya(6) = "0" Then
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = 0S
                                Else
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(40).value = 1S
                                End If
                                If geometriya(7) = "0" Then
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = 0S
                                Else
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = 1S
                                End If
                                If geometriya(8) = "0" Then
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = 0S
                                Else
                                    Кабель_редактор.vardynamicblockpropertiesBlPAM(41).value = 1S
                                End If
                            End If
                        End If
                        ' For a closed crossing, element 0 goes to property 13. Lengths are
                        ' divided by 1000 after late-bound conversion of the text, so "110"
                        ' becomes 0.11. The one-, two- and three-puncture variants each set a
                        ' different subset of properties 26 to 34.
                        If Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Закрытый переход" Then 'Специально
                            Dim geometriya_sv As String() = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(17).Value.ToString.Split("^")
                            Кабель_редактор.vardynamicblockpropertiesBlPAM(13).value = geometriya_sv(0) 'Число прокладки (длина штуки)
                            ' One puncture reads only field 4 (into property 28), so it needs 5
                            ' fields.
                            If geometriya_sv(0) = "1) ГНБ 1 прокол" Or geometriya_sv(0) = "4) ГШБ 1 прокол" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(28).value = geometriya_sv(4) / 1000 'Диаметр закладной Длина Технического Запаса
                            End If
                            If geometriya_sv(0) = "2) ГНБ 2 прокола" Or geometriya_sv(0) = "5) ГШБ 2 прокола" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(geometriya_sv(1))  'Расстояние от 0+00
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(34).value = CDbl(geometriya_sv(2))  'Сталь
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = geometriya_sv(3) / 1000  'Диаметр проклада 1
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(30).value = geometriya_sv(5) / 1000  'Диаметр проклада 1
                            End If
                            ' Three punctures also put field 4 on property 28, as the one-puncture
                            ' case does.
                            If geometriya_sv(0) = "3) ГНБ 3 прокола" Or geometriya_sv(0) = "6) ГШБ 3 прокола" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(32).value = CDbl(geometriya_sv(1))  'Расстояние от 0+00
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(34).value = CDbl(geometriya_sv(2))  'Сталь
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(26).value = geometriya_sv(3) / 1000  'Диаметр проклада 1
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(28).value = geometriya_sv(4) / 1000  'Диаметр проклада 1
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(30).value = geometriya_sv(5) / 1000  'Диаметр проклада 1
                            End If
                        End If
                        ' For pipe types, element 0 goes to property 5 and distances are divided
                        ' by 1000. Example for two lines with field 1 = 500 and field 2 = 300:
                        ' property 15 = 0.5, property 17 = 0.5 + 0.3 = 0.8 and property 19 = 0.3.
                        ' The three-line case adds field 3 instead of field 2 into property 17.
                        If Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Трубный блок" Or Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Труба под дорогой" Or Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(6).Value = "Труба с футляром" Then ' Необходимо только для этих позиций
                            Dim geometriya As String() = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(17).Value.ToString.Split("^")
                            Кабель_редактор.vardynamicblockpropertiesBlPAM(5).value = geometriya(0) 'Кол-во труб в блоке
                            ' With one line, both properties 15 and 17 get the same distance from
                            ' field 1.
                            If geometriya(0) = "1) На 1 ЛИНИЮ" Or geometriya(0) = "6) Под дорогой 1 Линия" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = geometriya(1) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = geometriya(1) / 1000 'Расстояние до 1 Линии (с 2 стороны)
                            End If
                            If geometriya(0) = "2) На 2 ЛИНИИ" Or geometriya(0) = "7) Под дорогой 2 Линии" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = geometriya(1) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = geometriya(1) / 1000 + geometriya(2) / 1000 'Расстояние до 1 Линии (с 2 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(19).value = geometriya(2) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(21).value = geometriya(3) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                            End If
                            If geometriya(0) = "3) На 3 ЛИНИИ" Or geometriya(0) = "8) Под дорогой 3 Линии" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = geometriya(1) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = geometriya(1) / 1000 + geometriya(3) / 1000 'Расстояние до 1 Линии (с 2 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(19).value = geometriya(2) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(21).value = geometriya(3) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                            End If
                            ' Road variants also copy field 5 into attribute 4, so they need at
                            ' least 6 fields.
                            If geometriya(0) = "6) Под дорогой 1 Линия" Or geometriya(0) = "7) Под дорогой 2 Линии" Or geometriya(0) = "8) Под дорогой 3 Линии" Then
                                Кабель_редактор.varAttributesBlPAM(4).TextString = geometriya(5) 'Способ прокладки(необходимо?)
                            End If
                            ' The d710 variant copies field 7 into attribute 1 and puts field 8 /
                            ' 2000 into properties 23 and 25; "710" gives 0.355 for each.
                            If geometriya(0) = "4) С футляром d710" Then
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(15).value = geometriya(1) / 1000 'Расстояние до 1 Линии (с 1 стороны)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(17).value = geometriya(1) / 1000 'Расстояние до 1 Линии (с 2 стороны)
                                Кабель_редактор.varAttributesBlPAM(1).TextString = geometriya(7)
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(23).value = geometriya(8) / 2000
                                Кабель_редактор.vardynamicblockpropertiesBlPAM(25).value = geometriya(8) / 2000
                            End If
                            ' ToolTipText of cell 14 holds "На трассе: " plus the laying method
                            ' this step last wrote. Only when cell 14 differs from it is attribute
                            ' 3 rewritten, with "Ø" turned into the %%C diameter code. The tooltip
                            ' is then updated and FunDLINATR runs on the current property and
                            ' attribute arrays. Any failure skips the rest of this step without a
                            ' message.
                            Try 'Способ прокладки
                                If Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(14).Value <> Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(14).ToolTipText.Replace("На трассе: ", "") Then
                                    Кабель_редактор.varAttributesBlPAM(3).TextString = Кабель_редактор.DataGridView1.Rows.Item(rowindex).Cells(14).Value.ToString.Replace("Ø", "%%C")
                                    Кабель_редактор.DataGridView1.Item(14, rowindex).ToolTipText = "На трассе: " + Кабель_редактор.DataGridView1.Item(14, rowindex).Value
                                    Кабель_основная.FunDLINATR(Кабель_редактор.vardynamicblockpropertiesBlPAM, Кабель_редактор.varAttributesBlPAM)
                                End If
                            Catch ex As Exception

                            End Try
                            ' The search goes upward from the row above the current one for the
                            ' nearest cable line or coupling. A polyline or multiline row met
                            ' first ends the search without moving anything. Cells 12 and 13 hold
                            ' start and end points as "x; y" text; they are split on ";" and
                            ' become numbers through the arithmetic itself.
                            Try
                                Dim n As Integer = rowindex - 1
                                For i As Integer = n To 0 Step -1
                                    If Кабель_редактор.DataGridView1.Rows.Item(i).Cells(6).Value = "Кабельная линия" Or Кабель_редактор.DataGridView1.Rows.Item(i).Cells(6).Value = "Муфта" Then
                                        Dim ipcl1 As String() = Кабель_редактор.DataGridView1.Item(12, i).Value.ToString.Split(";")
                                        Dim ipcl2 As String() = Кабель_редактор.DataGridView1.Item(13, i).Value.ToString.Split(";")
                                        Dim ipcl11 As String() = Кабель_редактор.DataGridView1.Item(12, rowindex).Value.ToString.Split(";")
                                        Dim ipcl22 As String() = Кабель_редактор.DataGridView1.Item(13, rowindex).Value.ToString.Split(";")
                                        ' geometriya_kl is the earlier row's cell 17 list. Its
                                        ' variant decides whether the block is checked against the
                                        ' segment itself or against a line offset beside it.
                                        Dim geometriya_kl As String() = Кабель_редактор.DataGridView1.Item(17, i).Value.ToString.Split("^")
                                        If geometriya_kl(0) = "1) 1 Линия" Or geometriya_kl(0) = "2) 1 Линия с ВОЛС" Then
                                            Dim triangleSide1, triangleSide2, triangleSide3 As Double
                                            ' triangleSide1 is the segment length, and
                                            ' triangleSide2 and triangleSide3 are the distances
                                            ' from the block's start point to the segment's end
                                            ' and start.
                                            triangleSide1 = Math.Sqrt(((ipcl1(0) - ipcl2(0)) * (ipcl1(0) - ipcl2(0))) + ((ipcl1(1) - ipcl2(1)) * (ipcl1(1) - ipcl2(1))))
                                            triangleSide2 = Math.Sqrt(((ipcl11(0) - ipcl2(0)) * (ipcl11(0) - ipcl2(0))) + ((ipcl11(1) - ipcl2(1)) * (ipcl11(1) - ipcl2(1))))
                                            triangleSide3 = Math.Sqrt(((ipcl1(0) - ipcl11(0)) * (ipcl1(0) - ipcl11(0))) + ((ipcl1(1) - ipcl11(1)) * (ipcl1(1) - ipcl11(1))))
                                            ' The start point lies on the segment when its
                                            ' distances to both ends add up to the segment length,
                                            ' compared here after rounding to 3 decimals; in that
                                            ' case nothing moves.
                                            If Format(triangleSide2 + triangleSide3, "0.000") = Format(triangleSide1, "0.000") Then
                                            Else
                                                ' Otherwise pt is projected onto the line through
                                                ' the segment. A, B and C describe that line as Ax +
                                                ' By + C = 0, d is pt's distance to it, lsr is pt's
                                                ' distance to the segment end, and lug = sqrt(lsr² −
                                                ' d²) is the distance along the line from that end
                                                ' to the foot. Example: segment (0,0)–(10,0) and pt
                                                ' (4,3) give d = 3, lsr = √45, lug = 6 and target
                                                ' (4,0).
                                                Dim pt() As Double = {ipcl11(0), ipcl11(1), 0}
                                                Dim point(2) As Double
                                                Dim point1() As Double = {ipcl1(0), ipcl1(1), 0}
                                                Dim point2() As Double = {ipcl2(0), ipcl2(1), 0}
                                                Dim A As Double = point2(1) - point1(1)
                                                Dim B As Double = point1(0) - point2(0)
                                                Dim C As Double = point2(0) * point1(1) - point1(0) * point2(1)
                                                Dim d As Double = Math.Abs(A * pt(0) + B * pt(1) + C) / Math.Sqrt((A * A) + (B * B))
                                                Dim lsr As Double = Math.Sqrt((ipcl2(0) - pt(0)) * (ipcl2(0) - pt(0)) + (ipcl2(1) - pt(1)) * (ipcl2(1) - pt(1)))
                                                Dim lch As Double = Math.Sqrt((ipcl2(0) - ipcl1(0)) * (ipcl2(0) - ipcl1(0)) + (ipcl2(1) - ipcl1(1)) * (ipcl2(1) - ipcl1(1)))
                                                Dim lug As Double
                                                lug = Math.Sqrt(lsr * lsr - d * d)
                                                ' lug is never negative, so the target is always
                                                ' measured from the segment end toward its start.
                                                point(0) = (lug * (ipcl1(0) - ipcl2(0))) / lch + ipcl2(0)
                                                point(1) = (lug * (ipcl1(1) - ipcl2(1))) / lch + ipcl2(1)
                                                point(2) = 0
                                                Кабель_редактор.BlockPAM.Move(pt, point)
                                                ' Move shifts the block by the vector from pt to the
                                                ' target. Cell 12 then gets the insertion point read
                                                ' back after Update, and cell 13 gets that point
                                                ' plus property 0 along the angle in property 1
                                                ' (radians, as passed to Cos and Sin), both as "x;
                                                ' y" with 4 decimals.
                                                Try
                                                    Кабель_редактор.BlockPAM.Update
                                                    pt = Кабель_редактор.BlockPAM.InsertionPoint
                                                    Кабель_редактор.DataGridView1.Item(12, rowindex).Value = Format(pt(0), "0.0000") + "; " + Format(pt(1), "0.0000")
                                                    point(0) = pt(0) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Cos(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)
                                                    point(1) = pt(1) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Sin(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)
                                                    Кабель_редактор.DataGridView1.Item(13, rowindex).Value = Format(point(0), "0.0000") + "; " + Format(point(1), "0.0000")
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Else
                                            ' For offset variants, Heron's formula gives the
                                            ' triangle area from the three sides, and ha = 2·area
                                            ' / side1 is the block's distance from the line
                                            ' through the earlier segment. Example: segment
                                            ' (0,0)–(10,0) and pt (5,3) give sides 10, 5.831 and
                                            ' 5.831, area 15 and ha = 3.
                                            Dim triangleSide1, triangleSide2, triangleSide3, halfPerimeter, ha As Double
                                            triangleSide1 = Math.Sqrt(((ipcl1(0) - ipcl2(0)) * (ipcl1(0) - ipcl2(0))) + ((ipcl1(1) - ipcl2(1)) * (ipcl1(1) - ipcl2(1))))
                                            triangleSide2 = Math.Sqrt(((ipcl11(0) - ipcl2(0)) * (ipcl11(0) - ipcl2(0))) + ((ipcl11(1) - ipcl2(1)) * (ipcl11(1) - ipcl2(1))))
                                            triangleSide3 = Math.Sqrt(((ipcl1(0) - ipcl11(0)) * (ipcl1(0) - ipcl11(0))) + ((ipcl1(1) - ipcl11(1)) * (ipcl1(1) - ipcl11(1))))
                                            halfPerimeter = (triangleSide1 + triangleSide2 + triangleSide3) / 2
                                            ha = 2 * Math.Sqrt(halfPerimeter * (halfPerimeter - triangleSide1) * (halfPerimeter - triangleSide2) * (halfPerimeter - triangleSide3)) / triangleSide1
                                            ' The block stays where it is when ha is within 0.01
                                            ' of field 1 of the earlier row's list, converted from
                                            ' its text, and side1 is longer than both other sides.
                                            If Math.Abs(geometriya_kl(1) - ha) < 0.01 And triangleSide1 > triangleSide2 And triangleSide1 > triangleSide3 Then
                                            Else
                                                ' Here point1 is the segment end and point2 its
                                                ' start, the reverse of the single-line case, so the
                                                ' shift and projection below work from the segment
                                                ' start.
                                                Dim pt() As Double = {ipcl11(0), ipcl11(1), 0}
                                                Dim point(2) As Double
                                                Dim point1() As Double = {ipcl2(0), ipcl2(1), 0}
                                                Dim point2() As Double = {ipcl1(0), ipcl1(1), 0}
                                                ' If the earlier row's block or its properties
                                                ' cannot be read, the Try leaves point1 and point2
                                                ' as the unshifted segment, and the projection
                                                ' targets the segment itself.
                                                Try
                                                    Dim drp As Object = Кабель_редактор.Activdoc
                                                    ' The earlier row's own block is fetched by its cell
                                                    ' 0 handle to get its sideways offset and direction
                                                    ' properties.
                                                    Dim blPantr As Object = drp.HandleToObject(Кабель_редактор.DataGridView1.Item(0, i).Value)
                                                    Dim VAR5 As Object = blPantr.GetDynamicBlockProperties()
                                                    Dim lch As Double
                                                    Dim sdvigVbok As Double
                                                    lch = Math.Sqrt(((point2(0) - point1(0)) * (point2(0) - point1(0))) + ((point2(1) - point1(1)) * (point2(1) - point1(1))))
                                                    sdvigVbok = VAR5(24).value
                                                    ' point3 is the previous segment's start, shifted
                                                    ' sideways by sdvigVbok, its dynamic property 24. The
                                                    ' shift is perpendicular to the segment, so lch must
                                                    ' not be zero. point4 continues from point3 by
                                                    ' property 3 at angle property 4 (radians). The
                                                    ' projection below then targets the line
                                                    ' point3–point4.
                                                    Dim point3 As Double() = {point2(0) - sdvigVbok * (point1(1) - point2(1)) / lch, point2(1) + sdvigVbok * (point1(0) - point2(0)) / lch, 0}
                                                    ' Example for point3: start (0,0), end (10,0) and
                                                    ' offset 3 give (0 − 3·0/10, 0 + 3·10/10) = (0, 3),
                                                    ' to the left of the direction from start to end.
                                                    Dim point4(2) As Double
                                                    ' Property 3 is used as a length and property 4 as
                                                    ' an angle in radians, as properties 0 and 1 are for
                                                    ' the current block.
                                                    point4(0) = point3(0) + VAR5(3).value * Math.Cos(VAR5(4).value)
                                                    point4(1) = point3(1) + VAR5(3).value * Math.Sin(VAR5(4).value)
                                                    point4(2) = 0
                                                    ' The offset line replaces the segment: point2
                                                    ' becomes its start and point1 its far end.
                                                    point2 = point3
                                                    point1 = point4
                                                Catch ex As Exception
                                                End Try
                                                ' The projection is the same as in the single-line
                                                ' case, now onto the line point2–point1. lrr is that
                                                ' line's length and scales the direction vector, and
                                                ' lug is measured from point2.
                                                Dim A As Double = point2(1) - point1(1)
                                                Dim B As Double = point1(0) - point2(0)
                                                Dim C As Double = point2(0) * point1(1) - point1(0) * point2(1)
                                                Dim d As Double = Math.Abs(A * pt(0) + B * pt(1) + C) / Math.Sqrt((A * A) + (B * B))
                                                Dim lsr As Double = Math.Sqrt(((point2(0) - pt(0)) * (point2(0) - pt(0))) + ((point2(1) - pt(1)) * (point2(1) - pt(1))))
                                                Dim lrr As Double = Math.Sqrt(((point2(0) - point1(0)) * (point2(0) - point1(0))) + ((point2(1) - point1(1)) * (point2(1) - point1(1))))
                                                Dim lug As Double
                                                lug = Math.Sqrt(lsr * lsr - d * d)
                                                point(0) = (lug * (point1(0) - point2(0))) / lrr + point2(0)
                                                point(1) = (lug * (point1(1) - point2(1))) / lrr + point2(1)
                                                point(2) = 0
                                                Кабель_редактор.BlockPAM.Move(pt, point)
                                                Try
                                                    Кабель_редактор.BlockPAM.Update
                                                    pt = Кабель_редактор.BlockPAM.InsertionPoint
                                                    Кабель_редактор.DataGridView1.Item(12, rowindex).Value = Format(pt(0), "0.0000") + "; " + Format(pt(1), "0.0000")
                                                    point(0) = pt(0) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Cos(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)
                                                    point(1) = pt(1) + Кабель_редактор.vardynamicblockpropertiesBlPAM(0).value * Math.Sin(Кабель_редактор.vardynamicblockpropertiesBlPAM(1).value)
                                                    Кабель_редактор.DataGridView1.Item(13, rowindex).Value = Format(point(0), "0.0000") + "; " + Format(point(1), "0.0000")
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                        ' Only the nearest cable line or coupling is used; the
                                        ' loop ends there whether or not the block moved.
                                        Exit For
                                    End If
                                    If Кабель_редактор.DataGridView1.Rows.Item(i).Cells(6).Value = "Кабельная мультилиния" Or Кабель_редактор.DataGridView1.Rows.Item(i).Cells(6).Value = "Кабельная полилиния" Then
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                    Кабель_редактор.BlockPAM.Update
                Catch ex As Exception
                    ' This is reached when an exception escapes the inner handlers, for example
                    ' when the handle in cell 0 no longer resolves to an object. The current row
                    ' is removed from the editor grid and the form stays open.
                    MsgBox("Участок трассы был удален!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Кабель_редактор.DataGridView1.Rows.RemoveAt(Кабель_редактор.DataGridView1.CurrentCell.RowIndex)
                    GoTo Finish
                End Try
                Try
                    ' A failure to show the success toast is ignored and does not stop the form
                    ' from closing.
                    Dim toast_gotovo As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                    toast_gotovo.Show()
                Catch ex As Exception
                End Try
                Кабель_редактор.koff = 0
                ' Closing happens only on this path. Execution then falls through to Finish, which
                ' sets koff to 0 again.
                Me.Close()
            End If
        Catch ex As Exception

        End Try
' Every GoTo, the empty-grid case and the outer Catch all meet here, so koff is back to 0 whenever
' the handler returns.
Finish:
        Кабель_редактор.koff = 0
    End Sub
End Class
