' Places equipment blocks into the open drawing for the trace rows ticked in DataGridView1, from a
' toolbar button handler on the editor form. It first checks that a file is loaded, that the CAD
' application named by progIDstr can be reached (and, for the AutoCAD ProgID, is idle), that a
' single line is chosen in the combo boxes and that Activdoc can still be activated. It then shows
' the Редактор_наименование dialog and goes on only if MOZHNO is nonzero afterwards. For each
' visible, checked row, every checked flag among columns 30 to 37 inserts one copy of the same
' dynamic block at the row's coordinates, labels it, fills its first attribute from the matching
' pam1 to pam8 value and moves it to a shared layer. Every early exit and the normal end pass
' through the Выход label, which hides and resets the progress bar.
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each guard below ends the handler through GoTo Выход, so nothing is inserted unless all of
    ''' them pass in this order: rows loaded, CAD application reachable, one line chosen, document
    ''' open, dialog confirmed.
    ''' </summary>
    Private Sub ToolStripButton22_Click(ByVal sender As System.Object, ByVal e1 As System.EventArgs) Handles ToolStripButton22.Click
        Try
            ' An empty grid means no file has been loaded. Any exception raised by this check is
            ' swallowed and execution carries on to the next guard.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try

        ' Only the two ProgIDs tested here reach CreateObject. For any other value of progIDstr
        ' both blocks are skipped, and AcadApp keeps whatever it already held.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' A failed CreateObject is the only failure treated as the application not
                ' running. Making the window visible happens in the same Try, so a failure there
                ' also ends the handler.
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End Try

            Try
                ' The handler stops when the application reports it is not quiescent. If the state
                ' query itself throws, the error is ignored and the command proceeds as if the
                ' application were idle.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Выход
                End If
            Catch ex As Exception
            End Try
        End If

        ' This branch only obtains the COM object; it neither changes visibility nor checks
        ' whether the application is busy.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End Try
        End If

        Try
            ' The error fires only when both combo boxes show "!Все" and each has more than two
            ' entries. With two or fewer entries in either list, "!Все" is accepted. Because And
            ' is not short-circuiting, all four operands are always evaluated.
            If ComboBox1.Text = "!Все" And ComboBox2.Text = "!Все" And ComboBox1.Items.Count > 2 And ComboBox2.Items.Count > 2 Then
                MsgBox("Выбери линию (только одну)!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try

        Try
            ' A failed Activate is taken to mean the drawing was closed. The message rebuilds the
            ' file name by stripping the fixed prefix from the form's caption.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo Выход
        End Try

        Try
            ' MOZHNO is reset before the dialog so that a stale value cannot let the command
            ' through. The dialog's own DialogResult is ignored; only MOZHNO being nonzero after
            ' the dialog closes allows the insertion to go ahead.
            MOZHNO = 0
            Dim Редактор_наименование As New Редактор_наименование
            If Редактор_наименование.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            End If
            If MOZHNO = 0 Then GoTo Выход
        Catch ex As Exception
        End Try

        Try
            ' With no selection and no current cell, nothing stays highlighted while the rows are
            ' read below.
            Me.DataGridView1.ClearSelection()
            Me.DataGridView1.CurrentCell = Nothing

            ' E, X and Y are untyped, so the block reference, its dynamic properties and its
            ' attributes are all accessed through late binding. p is the three-element Double
            ' array passed as the insertion point.
            Dim E, X, Y
            Dim p(2) As Double

            Try
                Dim g As Integer = 0
                ' The progress maximum counts the same rows the main loop processes: visible rows
                ' with column 1 checked. For example, with 5 rows, 3 visible and 2 of those
                ' checked, Maximum becomes 2, and PerformStep runs twice. If this count throws,
                ' the progress bar setup is skipped, but the loop below still runs.
                For I = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(I).Visible = True And DataGridView1.Item(1, I).Value = True Then
                        g = g + 1
                    End If
                Next

                ToolStripProgressBar1.Visible = True
                ToolStripProgressBar1.Minimum = 0
                ToolStripProgressBar1.Maximum = g
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Step = 1
            Catch ex As Exception
            End Try

            For I = 0 To DataGridView1.Rows.Count - 1
                ' A row is stepped once, however many equipment flags it has. Hidden rows and
                ' unchecked rows are skipped entirely.
                If DataGridView1.Rows(I).Visible = True And DataGridView1.Item(1, I).Value = True Then
                    ToolStripProgressBar1.PerformStep()

                    ' Columns 30 to 37 are independent flags, each producing its own block at the
                    ' same point. A row with three flags checked therefore gets three overlapping
                    ' blocks.
                    If DataGridView1.Item(30, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        ' Column 11 holds the point as "x;y" text, and each part is converted
                        ' implicitly to Double with Z fixed at 0. For example, "120.5;340" gives p
                        ' = (120.5, 340, 0). A value without a semicolon leaves h with one
                        ' element, so h(1) throws and the outer Catch aborts the remaining rows.
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            ' The block is inserted at scale 1 on all axes with zero rotation. If
                            ' the block definition cannot be inserted, Form1.InsertBlock1 is
                            ' called and the insert retried. If InsertBlock1 throws or that retry
                            ' fails, one last attempt is made before giving up.
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    ' Leaving through Выход here keeps every block already
                                    ' inserted for earlier rows and flags, and skips the success
                                    ' message.
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        ' Only index 0 of both arrays is used: the first dynamic property selects
                        ' the equipment label and the first attribute takes the user text. A block
                        ' with no dynamic properties or no attributes would throw here, which ends
                        ' the whole loop via the outer Catch.
                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        X(0).value = "2. Заземление"
                        ' The attribute is left at its default text when pam1 is empty. Nothing
                        ' compares equal to "" for strings, so both tests reject the same values.
                        If pam1 <> "" And pam1 <> Nothing Then
                            Y(0).TextString = pam1
                        End If

                        ' If assigning the layer fails, the layer is created and the assignment
                        ' retried. If that also fails, the block quietly stays on its current
                        ' layer.
                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        ' The update redraws the reference after its property, attribute and layer
                        ' changes.
                        E.Update()
                    End If

                    'Разрядник
                    If DataGridView1.Item(31, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        ' Column 31 repeats the column 30 sequence with pam2 and label "4.
                        ' Разрядник". Here the attribute is written before the dynamic property,
                        ' the reverse of the column 30 order.
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            ' The three-step insert fallback is the same as for column 30. A final
                            ' failure exits without processing further flags or rows.
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        ' The rule for skipping an empty pam2 is the same as for pam1.
                        If pam2 <> "" And pam2 <> Nothing Then
                            Y(0).TextString = pam2
                        End If

                        X(0).value = "4. Разрядник"

                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        E.Update()
                    End If


                    ' Column 32 pairs with pam3 and label "3. ОПН". Column and pam numbers run in
                    ' step from 30/pam1 to 37/pam8, while the label numbers do not follow column
                    ' order.
                    If DataGridView1.Item(32, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        ' The point again comes from column 11, so every flag on a row uses the
                        ' same coordinates.
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        If pam3 <> "" And pam3 <> Nothing Then
                            Y(0).TextString = pam3
                        End If

                        ' The label text must match one of the values the block's first dynamic
                        ' property accepts.
                        X(0).value = "3. ОПН"

                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        E.Update()
                    End If


                    ' Column 33 pairs with pam4 and label "5. Светильник".
                    If DataGridView1.Item(33, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        ' The pam4 text is applied only when non-empty.
                        If pam4 <> "" And pam4 <> Nothing Then
                            Y(0).TextString = pam4
                        End If

                        X(0).value = "5. Светильник"

                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        E.Update()
                    End If


                    ' Column 34 pairs with pam5 and label "6. Светильник LED".
                    If DataGridView1.Item(34, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        ' The pam5 text is applied only when non-empty.
                        If pam5 <> "" And pam5 <> Nothing Then
                            Y(0).TextString = pam5
                        End If

                        X(0).value = "6. Светильник LED"

                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        E.Update()
                    End If

                    'Разъединитель
                    If DataGridView1.Item(35, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        ' Column 35 pairs with pam6 and label "8. Разъединитель".
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        ' The pam6 text is applied only when non-empty.
                        If pam6 <> "" And pam6 <> Nothing Then
                            Y(0).TextString = pam6
                        End If

                        X(0).value = "8. Разъединитель"

                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        E.Update()
                    End If

                    'Переносное заземление
                    If DataGridView1.Item(36, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        ' Column 36 pairs with pam7 and label "10. Переносное заземление".
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        ' The pam7 text is applied only when non-empty.
                        If pam7 <> "" And pam7 <> Nothing Then
                            Y(0).TextString = pam7
                        End If

                        X(0).value = "10. Переносное заземление"

                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        E.Update()
                    End If


                    If DataGridView1.Item(37, I).Value = True Then
                        'DopOborud
                        Dim h = DataGridView1.Item(11, I).Value.ToString.Split(";")
                        ' Column 37, the last flag, pairs with pam8 and label "11. Муфта".
                        p(0) = h(0) : p(1) = h(1) : p(2) = 0

                        Try
                            E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                Form1.InsertBlock1()
                                E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch
                                Try
                                    E = Activdoc.ModelSpace.InsertBlock(p, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbSystemModal, "Ошибка")
                                    GoTo Выход
                                End Try
                            End Try
                        End Try

                        X = E.GetDynamicBlockProperties : Y = E.GetAttributes

                        ' The pam8 text is applied only when non-empty.
                        If pam8 <> "" And pam8 <> Nothing Then
                            Y(0).TextString = pam8
                        End If

                        X(0).value = "11. Муфта"

                        Try
                            E.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim layer01 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                E.Layer = "Блок_дополнительное оборудование"
                            Catch
                            End Try
                        End Try

                        ' After the last flag the loop moves to the next row; the progress bar has
                        ' already advanced for this row.
                        E.Update()
                    End If

                End If
            Next

            ' This message appears only when the loop finishes without an exception; any exception
            ' in the loop skips it and shows an error message instead.
            MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
        Catch ex As Exception
            ' Any exception not caught by an inner Try lands here, including a bad coordinate
            ' string or a block without properties. Blocks inserted before the failure remain in
            ' the drawing.
            MsgBox("Команда прервана: " & ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try

Выход:
        ' Every path reaches this point: normal completion, the error Catch and every GoTo Выход.
        ' So the progress bar is always hidden and zeroed, even when it was never made visible.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub


End Class
