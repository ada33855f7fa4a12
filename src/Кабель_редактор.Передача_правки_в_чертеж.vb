' Pushes each edit made in the editor's grid back onto the drawing object that the row stands for,
' all in one CellValueChanged handler. Column 0 of a row holds the object's handle, which is
' resolved through Activdoc.HandleToObject. Column 6 holds the segment type, which decides where
' the value goes: into a block attribute, into the "KVL_proekt" extended data, or through the
' Кабель_основная helpers for the "Универсальная линия" type. Each handled column (2, 3, 4, 9, 10,
' 11 and 14) has its own Try block, and only the one matching e.ColumnIndex does any work. After a
' successful write, the cell's ToolTipText is set to "На трассе: " plus the value, which keeps the
' last value applied to the drawing. The shared koff flag must be 1 while the handler itself
' changes cells, so that those changes do not run the handler again.
Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fires for user edits and for programmatic value assignments alike; the koff check is what
    ''' tells the two apart. When the write to the drawing for column 2, 3, 9, 10, 11 or 14 throws,
    ''' the message treats the segment as deleted and the row is removed from the grid.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' All work is skipped while koff is 1, which is set around the assignments this handler
        ' makes to other cells: the column 3 propagation and the column 4 restore in its Catch.
        If koff = 0 Then
            ' When IZMEN is nonzero, both the FunCADminus check and the document activation are
            ' skipped, and handles are resolved directly in Activdoc.
            If IZMEN = 0 Then
                Dim kk2 As Integer = 0
                Кабель_основная.FunCADminus(kk2, AcadApp)
                If kk2 = 1 Then Exit Sub
                Try
                    ' Activating the document first confirms that the drawing is still open; if
                    ' that throws, the file name is recovered from the form caption by stripping
                    ' its "Редактор трассы для файла: " prefix, and the edit is dropped.
                    Activdoc.Activate()
                Catch ex As Exception
                    MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End Try
            End If

            Try
                ' Columns 2 and 3 together form the segment label: for the block-based types the
                ' two cell values are joined, so "КЛ" in column 2 and "-1" in column 3 give
                ' "КЛ-1".
                If e.ColumnIndex = 2 Then
                    ' The handle in column 0 is resolved again on every edit, so BlockPAM always
                    ' refers to the object of the edited row; if resolving fails, the Catch below
                    ' removes the row.
                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)

                    ' For these three block types the label is the attribute at index 0;
                    ' attributes are reached by position, so the indices depend on the attribute
                    ' order inside each block.
                    If DataGridView1(6, e.RowIndex).Value = "Кабельная линия" Or DataGridView1(6, e.RowIndex).Value = "Муфта" Or DataGridView1(6, e.RowIndex).Value = "Закрытый переход" Then
                        varAttributesBlPAM = BlockPAM.GetAttributes
                        varAttributesBlPAM(0).TextString = DataGridView1.Rows(e.RowIndex).Cells(2).Value + DataGridView1.Rows(e.RowIndex).Cells(3).Value
                    End If

                    ' Polylines and multilines carry the label in their "KVL_proekt" extended data
                    ' instead of in an attribute.
                    If DataGridView1(6, e.RowIndex).Value = "Кабельная полилиния" Or DataGridView1(6, e.RowIndex).Value = "Кабельная мультилиния" Then
                        Dim DXFKABELPRX As Object = Nothing
                        Dim DXFKABELZNAPR As Object = Nothing
                        Dim datasetuni As Array
                        Dim referenceuni As Array
                        Dim typeCode0110ARR As Int16()
                        Dim dataARR As Object()
                        ' GetXData returns the current record in DXFKABELZNAPR, which must hold
                        ' entries 0 to 7, because entries 2 to 7 are read back and copied
                        ' unchanged.
                        BlockPAM.GetXData("KVL_proekt", DXFKABELPRX, DXFKABELZNAPR)
                        ' The rebuilt record keeps the same layout: group code 1001 for the
                        ' application name at index 0, followed by seven 1000 string entries.
                        ' SetXData replaces the whole record, so every entry not being edited has
                        ' to be copied back.
                        typeCode0110ARR = New Int16(0 To 7) {}
                        dataARR = New Object(0 To 7) {}
                        typeCode0110ARR(0) = 1001
                        typeCode0110ARR(1) = 1000
                        typeCode0110ARR(2) = 1000
                        typeCode0110ARR(3) = 1000
                        typeCode0110ARR(4) = 1000
                        typeCode0110ARR(5) = 1000
                        typeCode0110ARR(6) = 1000
                        typeCode0110ARR(7) = 1000
                        dataARR(0) = "KVL_proekt"
                        ' Only entry 1, the label, changes here; the column 9 branch below edits
                        ' entry 3 of the same record in the same way.
                        dataARR(1) = DataGridView1.Rows(e.RowIndex).Cells(2).Value + DataGridView1.Rows(e.RowIndex).Cells(3).Value
                        dataARR(2) = DXFKABELZNAPR(2)
                        dataARR(3) = DXFKABELZNAPR(3)
                        dataARR(4) = DXFKABELZNAPR(4)
                        dataARR(5) = DXFKABELZNAPR(5)
                        dataARR(6) = DXFKABELZNAPR(6)
                        dataARR(7) = DXFKABELZNAPR(7)
                        BlockPAM.SetXData(typeCode0110ARR, dataARR)
                    End If

                    ' For this type, infoKL2024 loads the record into slot 1001 of
                    ' Кабель_основная.masKABEL2024, and SOHRAN2024 writes it back. Column 3 goes
                    ' to index 0 and column 2 to index 1, the reverse of the grid order.
                    If DataGridView1(6, e.RowIndex).Value = "Универсальная линия" Then
                        Кабель_основная.infoKL2024(BlockPAM, 1001)
                        Кабель_основная.masKABEL2024(1001, 0) = DataGridView1.Rows(e.RowIndex).Cells(3).Value
                        Кабель_основная.masKABEL2024(1001, 1) = DataGridView1.Rows(e.RowIndex).Cells(2).Value
                        Кабель_основная.SOHRAN2024(BlockPAM, 1001)
                        If Кабель_основная.masKABEL2024(1001, 12).Contains("(выноска)") = True Then
                            'если включена опция вынска отсчета начала-окончания трассы и вынос О.П. - то перезапись атрибута выноски О.П.
                            varAttributesBlPAM = BlockPAM.GetAttributes
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                            ' Attribute 1 receives the combined label only when index 17 of the
                            ' record is "0"; in either case VINOSKAOP then receives the attributes
                            ' and dynamic properties.
                            If Кабель_основная.masKABEL2024(1001, 17) = "0" Then
                                varAttributesBlPAM(1).TextString = DataGridView1.Rows(e.RowIndex).Cells(2).Value + DataGridView1.Rows(e.RowIndex).Cells(3).Value
                            End If
                            Кабель_основная.VINOSKAOP(varAttributesBlPAM, vardynamicblockpropertiesBlPAM)
                        End If
                    End If
                    ' The tooltip records what is now on the drawing; the column 4 branch reads
                    ' tooltips back to undo a rejected edit.
                    DataGridView1(2, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(2, e.RowIndex).Value
                    ' Update makes the drawing show the changed attributes or extended data.
                    BlockPAM.Update()
                End If
            Catch ex As Exception
                ' Any failure in the branch, including a failed handle lookup, is reported as a
                ' deleted segment, and the row is dropped so that later edits do not reach that
                ' handle again.
                MsgBox("Участок трассы был удален!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                Exit Sub
            End Try

            Try
                If e.ColumnIndex = 3 Then
                    ' koff is raised while the loop below writes column 3 of other rows, so those
                    ' writes change only the grid and do not update the other rows' objects.
                    koff = 1
                    Try
                        ' Rows directly after the edited one take the same column 3 value while
                        ' they are of the three pipe types, and the walk stops at the first row of
                        ' any other type. For example, editing row 5 when rows 6 and 7 are pipes
                        ' and row 8 is a cable line copies the value to rows 6 and 7 only.
                        For k0 As Integer = e.RowIndex + 1 To DataGridView1.RowCount - 1
                            If DataGridView1(6, k0).Value = "Трубный блок" Or DataGridView1(6, k0).Value = "Труба под дорогой" Or DataGridView1(6, k0).Value = "Труба с футляром" Then
                                DataGridView1(3, k0).Value = DataGridView1(3, e.RowIndex).Value
                            Else
                                Exit For
                            End If
                        Next
                    Catch
                    End Try
                    ' Errors from the copy loop are swallowed, and koff is reset before the
                    ' drawing is touched, so the edited row is still processed.
                    koff = 0
                    ' From here the column 3 branch repeats the column 2 steps, because both
                    ' columns feed the same combined label.
                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                    If DataGridView1(6, e.RowIndex).Value = "Кабельная линия" Or DataGridView1(6, e.RowIndex).Value = "Муфта" Or DataGridView1(6, e.RowIndex).Value = "Закрытый переход" Then
                        varAttributesBlPAM = BlockPAM.GetAttributes
                        varAttributesBlPAM(0).TextString = DataGridView1.Rows(e.RowIndex).Cells(2).Value + DataGridView1.Rows(e.RowIndex).Cells(3).Value
                    End If

                    If DataGridView1(6, e.RowIndex).Value = "Кабельная полилиния" Or DataGridView1(6, e.RowIndex).Value = "Кабельная мультилиния" Then
                        Dim DXFKABELPRX As Object = Nothing
                        Dim DXFKABELZNAPR As Object = Nothing
                        Dim datasetuni As Array
                        Dim referenceuni As Array
                        Dim typeCode0110ARR As Int16()
                        Dim dataARR As Object()
                        BlockPAM.GetXData("KVL_proekt", DXFKABELPRX, DXFKABELZNAPR)
                        typeCode0110ARR = New Int16(0 To 7) {}
                        dataARR = New Object(0 To 7) {}
                        typeCode0110ARR(0) = 1001
                        typeCode0110ARR(1) = 1000
                        typeCode0110ARR(2) = 1000
                        typeCode0110ARR(3) = 1000
                        typeCode0110ARR(4) = 1000
                        typeCode0110ARR(5) = 1000
                        typeCode0110ARR(6) = 1000
                        typeCode0110ARR(7) = 1000
                        dataARR(0) = "KVL_proekt"
                        dataARR(1) = DataGridView1.Rows(e.RowIndex).Cells(2).Value + DataGridView1.Rows(e.RowIndex).Cells(3).Value
                        dataARR(2) = DXFKABELZNAPR(2)
                        dataARR(3) = DXFKABELZNAPR(3)
                        dataARR(4) = DXFKABELZNAPR(4)
                        dataARR(5) = DXFKABELZNAPR(5)
                        dataARR(6) = DXFKABELZNAPR(6)
                        dataARR(7) = DXFKABELZNAPR(7)
                        BlockPAM.SetXData(typeCode0110ARR, dataARR)
                    End If

                    If DataGridView1(6, e.RowIndex).Value = "Универсальная линия" Then
                        Кабель_основная.infoKL2024(BlockPAM, 1001)
                        Кабель_основная.masKABEL2024(1001, 0) = DataGridView1.Rows(e.RowIndex).Cells(3).Value
                        Кабель_основная.masKABEL2024(1001, 1) = DataGridView1.Rows(e.RowIndex).Cells(2).Value
                        Кабель_основная.SOHRAN2024(BlockPAM, 1001)
                        If Кабель_основная.masKABEL2024(1001, 12).Contains("(выноска)") = True Then
                            'если включена опция вынска отсчета начала-окончания трассы и вынос О.П. - то перезапись атрибута выноски О.П.
                            varAttributesBlPAM = BlockPAM.GetAttributes
                            vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                            If Кабель_основная.masKABEL2024(1001, 17) = "0" Then
                                varAttributesBlPAM(1).TextString = DataGridView1.Rows(e.RowIndex).Cells(2).Value + DataGridView1.Rows(e.RowIndex).Cells(3).Value
                            End If
                            Кабель_основная.VINOSKAOP(varAttributesBlPAM, vardynamicblockpropertiesBlPAM)
                        End If
                    End If
                    ' The tooltip goes on column 3 here, so column 2's tooltip keeps its earlier
                    ' text.
                    DataGridView1(3, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(3, e.RowIndex).Value
                    BlockPAM.Update()
                End If
            Catch ex As Exception
                MsgBox("Участок трассы был удален!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                Exit Sub
            End Try

            ' Errors in the column 4 branch restore the last applied name, and unlike the other
            ' columns the row is not removed.
            Try
                If e.ColumnIndex = 4 Then
                    ' A name containing any of these thirteen characters is rejected before the
                    ' drawing is touched.
                    If DataGridView1(4, e.RowIndex).Value.Contains(Chr(34)) = True Or DataGridView1(4, e.RowIndex).Value.Contains(",") = True Or DataGridView1(4, e.RowIndex).Value.Contains("<") = True Or DataGridView1(4, e.RowIndex).Value.Contains(">") = True Or DataGridView1(4, e.RowIndex).Value.Contains("/") = True Or DataGridView1(4, e.RowIndex).Value.Contains("\") = True Or DataGridView1(4, e.RowIndex).Value.Contains(":") = True Or DataGridView1(4, e.RowIndex).Value.Contains(";") = True Or DataGridView1(4, e.RowIndex).Value.Contains("?") = True Or DataGridView1(4, e.RowIndex).Value.Contains("|") = True Or DataGridView1(4, e.RowIndex).Value.Contains("*") = True Or DataGridView1(4, e.RowIndex).Value.Contains("=") = True Or DataGridView1(4, e.RowIndex).Value.Contains("`") = True Then
                        ' koff stays 0 here, so this restoring assignment raises CellValueChanged
                        ' again, and the handler reapplies the previous layer name to the object.
                        DataGridView1(4, e.RowIndex).Value = DataGridView1(4, e.RowIndex).ToolTipText.Replace("На трассе: ", "")
                        MsgBox("Не допускается употребление следующих символов: " + Chr(34) + " , < > / \ : ; ? | * = `", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End If

                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                    Try
                        ' Assigning a layer that does not exist throws. The catch creates it with
                        ' the colour and lineweight of "Кабель_КЛ" and tries again. If "Кабель_КЛ"
                        ' is absent, no layer is added and the retry failure is passed on to the
                        ' outer Catch, which restores the cell to the name still on the object.
                        BlockPAM.Layer = DataGridView1.Rows(e.RowIndex).Cells(4).Value
                    Catch ex As Exception
                        Try
                            Dim LAYER As Object = Activdoc.Layers
                            ' "Кабель_КЛ" serves as the template: the new layer copies its colour
                            ' and lineweight and uses the "Continuous" linetype.
                            For i111 As Object = 0 To LAYER.count - 1
                                If LAYER(i111).Name = "Кабель_КЛ" Then
                                    Dim layer_n = Activdoc.Layers.Add(DataGridView1.Rows(e.RowIndex).Cells(4).Value)
                                    layer_n.TrueColor = LAYER(i111).truecolor
                                    layer_n.Linetype = "Continuous"
                                    layer_n.Lineweight = LAYER(i111).Lineweight
                                    Exit For
                                End If
                            Next
                            BlockPAM.Layer = DataGridView1.Rows(e.RowIndex).Cells(4).Value
                        Catch
                            Throw
                        End Try
                    End Try

                    ' The tooltip is updated only after the layer has actually been assigned, so
                    ' it keeps naming the layer that is on the object.
                    DataGridView1(4, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(4, e.RowIndex).Value
                    BlockPAM.Update()

                    ' The name is added to ComboBox1 only if it is not already listed, so repeated
                    ' edits to the same layer add no duplicates.
                    If ComboBox1.Items.Contains(DataGridView1(4, e.RowIndex).Value) = False Then
                        ComboBox1.Items.Add(DataGridView1(4, e.RowIndex).Value)
                    End If

                End If
            Catch ex As Exception
                ' Unlike the restore after the character check, this one is wrapped in koff = 1
                ' and koff = 0, so putting the old name back does not run the handler again.
                koff = 1
                DataGridView1(4, e.RowIndex).Value = DataGridView1(4, e.RowIndex).ToolTipText.Replace("На трассе: ", "")
                koff = 0
                MsgBox("Не удалось назначить слой: " + ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

            Try
                ' The column 9 value goes to a different place for each type: attribute 1 for
                ' cable lines, joints and closed crossings; attribute 0 for the pipe types; entry
                ' 3 of the extended data for polylines and multilines; and index 16 of the record
                ' for "Универсальная линия".
                If e.ColumnIndex = 9 Then
                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                    If DataGridView1(6, e.RowIndex).Value = "Кабельная линия" Or DataGridView1(6, e.RowIndex).Value = "Муфта" Or DataGridView1(6, e.RowIndex).Value = "Закрытый переход" Then
                        varAttributesBlPAM = BlockPAM.GetAttributes
                        varAttributesBlPAM(1).TextString = DataGridView1.Rows(e.RowIndex).Cells(9).Value
                    End If

                    If DataGridView1(6, e.RowIndex).Value = "Трубный блок" Or DataGridView1(6, e.RowIndex).Value = "Труба под дорогой" Or DataGridView1(6, e.RowIndex).Value = "Труба с футляром" Then
                        varAttributesBlPAM = BlockPAM.GetAttributes
                        varAttributesBlPAM(0).TextString = DataGridView1.Rows(e.RowIndex).Cells(9).Value
                    End If

                    If DataGridView1(6, e.RowIndex).Value = "Кабельная полилиния" Or DataGridView1(6, e.RowIndex).Value = "Кабельная мультилиния" Then
                        Dim DXFKABELPRX As Object = Nothing
                        Dim DXFKABELZNAPR As Object = Nothing
                        Dim datasetuni As Array
                        Dim referenceuni As Array
                        Dim typeCode0110ARR As Int16()
                        Dim dataARR As Object()
                        BlockPAM.GetXData("KVL_proekt", DXFKABELPRX, DXFKABELZNAPR)
                        typeCode0110ARR = New Int16(0 To 7) {}
                        dataARR = New Object(0 To 7) {}
                        typeCode0110ARR(0) = 1001
                        typeCode0110ARR(1) = 1000
                        typeCode0110ARR(2) = 1000
                        typeCode0110ARR(3) = 1000
                        typeCode0110ARR(4) = 1000
                        typeCode0110ARR(5) = 1000
                        typeCode0110ARR(6) = 1000
                        typeCode0110ARR(7) = 1000
                        dataARR(0) = "KVL_proekt"
                        ' Entries 1 and 2 are copied unchanged, so the label written by the column
                        ' 2 and 3 branches survives this edit.
                        dataARR(1) = DXFKABELZNAPR(1)
                        dataARR(2) = DXFKABELZNAPR(2)
                        ' An empty or Nothing cell is stored as "0", so entry 3 of the extended
                        ' data is not written blank.
                        If DataGridView1.Rows(e.RowIndex).Cells(9).Value = "" Or DataGridView1.Rows(e.RowIndex).Cells(9).Value = Nothing Then
                            dataARR(3) = "0"
                        Else
                            dataARR(3) = DataGridView1.Rows(e.RowIndex).Cells(9).Value
                        End If
                        dataARR(4) = DXFKABELZNAPR(4)
                        dataARR(5) = DXFKABELZNAPR(5)
                        dataARR(6) = DXFKABELZNAPR(6)
                        dataARR(7) = DXFKABELZNAPR(7)
                        BlockPAM.SetXData(typeCode0110ARR, dataARR)
                    End If

                    If DataGridView1(6, e.RowIndex).Value = "Универсальная линия" Then
                        Кабель_основная.infoKL2024(BlockPAM, 1001)
                        Кабель_основная.masKABEL2024(1001, 16) = DataGridView1.Rows(e.RowIndex).Cells(9).Value
                        Кабель_основная.SOHRAN2024(BlockPAM, 1001)
                    End If
                    DataGridView1(9, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(9, e.RowIndex).Value
                    BlockPAM.Update()
                    ' DLINA runs after a successful column 9 write and also after the row is
                    ' removed in the Catch below, so it runs on the grid as it stands in either
                    ' case.
                    DLINA()
                End If
            Catch ex As Exception
                MsgBox("Участок трассы был удален!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                DLINA()
                Exit Sub
            End Try

            Try
                If e.ColumnIndex = 10 Then
                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                    ' Attributes are read before the type is checked; for types other than the
                    ' three listed, nothing is written, but Update still runs.
                    varAttributesBlPAM = BlockPAM.GetAttributes
                    If DataGridView1(6, e.RowIndex).Value = "Кабельная линия" Or DataGridView1(6, e.RowIndex).Value = "Муфта" Or DataGridView1(6, e.RowIndex).Value = "Закрытый переход" Then
                        ' An empty cell writes "Z" into attribute 3, so the attribute is not left
                        ' blank; the tooltip is updated only for the three block types.
                        If DataGridView1.Rows(e.RowIndex).Cells(10).Value <> "" Then
                            varAttributesBlPAM(3).TextString = DataGridView1.Rows(e.RowIndex).Cells(10).Value
                        Else
                            varAttributesBlPAM(3).TextString = "Z"
                        End If
                        DataGridView1(10, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(10, e.RowIndex).Value
                    End If
                    BlockPAM.Update()
                End If
            Catch ex As Exception
                MsgBox("Участок трассы был удален!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                Exit Sub
            End Try

            Try
                If e.ColumnIndex = 11 Then
                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                    varAttributesBlPAM = BlockPAM.GetAttributes
                    If DataGridView1(6, e.RowIndex).Value = "Кабельная линия" Or DataGridView1(6, e.RowIndex).Value = "Муфта" Or DataGridView1(6, e.RowIndex).Value = "Закрытый переход" Then
                        ' Column 11 follows the same rule for attribute 4, with "Z" standing in
                        ' for an empty value.
                        If DataGridView1.Rows(e.RowIndex).Cells(11).Value <> "" Then
                            varAttributesBlPAM(4).TextString = DataGridView1.Rows(e.RowIndex).Cells(11).Value
                        Else
                            varAttributesBlPAM(4).TextString = "Z"
                        End If
                        DataGridView1(11, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(11, e.RowIndex).Value
                    End If
                    BlockPAM.Update()
                End If
            Catch ex As Exception
                MsgBox("Участок трассы был удален!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                Exit Sub
            End Try

            Try
                If e.ColumnIndex = 14 Then
                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                    varAttributesBlPAM = BlockPAM.GetAttributes
                    ' Dynamic properties are read because, for closed crossings, the property at
                    ' index 13 picks which attribute holds the text, and the FunDLINAGNB and
                    ' FunDLINATR helpers take both arrays.
                    vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                    If DataGridView1(6, e.RowIndex).Value = "Закрытый переход" Then
                        ' When that property is "7) Кривое ГНБ", the text goes to attribute 5 with
                        ' each CR LF pair turned into "\P", the MText paragraph break, so
                        ' multi-line cell text keeps its lines. Otherwise the text goes unchanged
                        ' to attribute 6.
                        If vardynamicblockpropertiesBlPAM(13).value <> "7) Кривое ГНБ" Then
                            varAttributesBlPAM(6).TextString = DataGridView1.Rows(e.RowIndex).Cells(14).Value
                        Else
                            varAttributesBlPAM(5).TextString = DataGridView1.Rows(e.RowIndex).Cells(14).Value.ToString.Replace(Chr(13) + Chr(10), "\P")
                        End If
                        DataGridView1(14, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(14, e.RowIndex).Value
                        Кабель_основная.FunDLINAGNB(vardynamicblockpropertiesBlPAM, varAttributesBlPAM)
                        BlockPAM.Update()
                    End If

                    ' Joints take the column 14 text in attribute 5, with no conversion and no
                    ' helper call.
                    If DataGridView1(6, e.RowIndex).Value = "Муфта" Then
                        varAttributesBlPAM(5).TextString = DataGridView1.Rows(e.RowIndex).Cells(14).Value
                        DataGridView1(14, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(14, e.RowIndex).Value
                        BlockPAM.Update()
                    End If

                    If DataGridView1(6, e.RowIndex).Value = "Трубный блок" Or DataGridView1(6, e.RowIndex).Value = "Труба под дорогой" Or DataGridView1(6, e.RowIndex).Value = "Труба с футляром" Then
                        ' "Ø" is replaced by "%%C", the AutoCAD control code that draws a diameter
                        ' sign, before FunDLINATR receives the attributes.
                        varAttributesBlPAM(3).TextString = DataGridView1.Rows(e.RowIndex).Cells(14).Value.ToString.Replace("Ø", "%%C")
                        DataGridView1(14, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(14, e.RowIndex).Value
                        Кабель_основная.FunDLINATR(vardynamicblockpropertiesBlPAM, varAttributesBlPAM)
                        ' Update runs only inside the three type branches, so for any other type a
                        ' column 14 edit leaves the object unchanged.
                        BlockPAM.Update()
                    End If
                End If
            Catch ex As Exception
                MsgBox("Участок трассы был удален!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                Exit Sub
            End Try
        End If
    End Sub
End Class
