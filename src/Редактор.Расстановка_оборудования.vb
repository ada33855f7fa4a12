' Places equipment marker blocks into the drawing open in a running CAD application (AutoCAD,
' NanoCAD or BricsCAD), one block per equipment flag ticked on each chosen row of DataGridView1.
' The single click handler first checks that the grid is loaded, that the CAD application is
' reachable and idle, that only one line is chosen, that the document is still open and that the
' naming dialog allowed the run. It then walks the visible checked rows, reads each row's "x;y"
' point, clears any earlier marker blocks near that point and inserts fresh ones with a type label
' and optional text. It shares the form-level state progIDstr, AcadApp, Activdoc, MOZHNO and pam1
' to pam8 with other code.
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Math
Imports Newtonsoft.Json
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to Finish, so the progress bar is always hidden again, whether the
    ''' run succeeds, is refused or fails midway.
    ''' </summary>
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click

        ' An empty grid means no route file is loaded. Any exception from this check is swallowed
        ' and the run goes on.
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception

        End Try

        ' Only the branch whose ProgID matches progIDstr runs. If CreateObject throws, the
        ' matching CAD application is reported as not running and the command stops.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject((progIDstr))
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Finish
            End Try
            Try
                ' A non-quiescent application is still busy with a command, so drawing edits would
                ' fail. An exception from the state query itself is ignored and the run continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
        End If

        ' NanoCAD reports its state through GetState, whereas the AutoCAD and BricsCAD branches
        ' call GetAcadState. Unlike the AutoCAD branch, this one does not make the application
        ' visible.
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject((progIDstr))
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Finish
            End Try
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
        End If

        ' BricsCAD is driven through the same AutoCAD-style state call as AutoCAD.
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject((progIDstr))
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Finish
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo Finish
                End If
            Catch ex As Exception

            End Try
        End If

        Try
            ' The run is refused only when both filters are on "!Все" and each list has more than
            ' two items. With two or fewer items in either list, the check lets the run go on.
            If ComboBox1.Text = "!Все" And ComboBox2.Text = "!Все" And ComboBox1.Items.Count > 2 And ComboBox2.Items.Count > 2 Then
                MsgBox("Выбери линию (только одну)!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception

        End Try


        Try
            ' If Activate throws, the drawing this editor was opened for has been closed. The
            ' message recovers the file name by stripping the fixed prefix from the form caption.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
            GoTo Finish
        End Try

        Try
            ' MOZHNO is reset before the dialog opens, so the run continues only if something
            ' during the dialog sets it to a nonzero value. The dialog's own result is not
            ' checked.
            MOZHNO = 0
            Dim tt As New Редактор_наименование
            If tt.ShowDialog = Windows.Forms.DialogResult.OK Then

            End If
            If MOZHNO = 0 Then GoTo Finish
        Catch ex As Exception

        End Try


        Try
            ' Clearing the current cell ends any edit in progress, so a checkbox the user just
            ' toggled holds its committed value when it is read below.
            DataGridView1.ClearSelection()
            DataGridView1.CurrentCell = Nothing

            Try
                ' The same test as the main loop (visible and column 1 ticked) is used here, so
                ' Maximum equals the number of PerformStep calls and the bar ends exactly full.
                Dim kolvoStrok As Integer = 0
                For ggn As Integer = 0 To DataGridView1.Rows.Count - 1 Step +1
                    If DataGridView1.Rows(ggn).Visible = True And DataGridView1.Item(1, ggn).Value = True Then
                        kolvoStrok = kolvoStrok + 1
                    End If
                Next
                ToolStripProgressBar1.Visible = True
                ToolStripProgressBar1.Minimum = 0
                ToolStripProgressBar1.Maximum = kolvoStrok
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Step = 1
            Catch ex As Exception

            End Try


            ' ins44 is reused. It holds the "Lorvatix" selection set while old blocks are cleared,
            ' then each newly inserted block reference.
            Dim ins44 As Object = Nothing
            Dim insPROP3 As Object
            Dim insATR3 As Object
            Dim insPT3 As Double()
            insPT3 = New Double(2) {}
            ' Rows hidden by the line filters or with column 1 unticked are skipped entirely, and
            ' nothing is deleted or inserted for them.
            For ir3 = 0 To DataGridView1.Rows.Count - 1 Step +1

                If DataGridView1.Rows(ir3).Visible = True And DataGridView1.Item(1, ir3).Value = True Then

                    ToolStripProgressBar1.PerformStep()

                    ' Column 11 must hold the point as "x;y". If a value has no ';', koordinaty(1)
                    ' throws, and the outer Catch aborts the whole command with its message.
                    Dim koordinaty As String() = DataGridView1.Item(11, ir3).Value.ToString.Split(New Char() {";"c})
                    ' CDbl parses with the current culture, so the decimal separator in the stored
                    ' coordinates must match the system setting. Z is forced to 0, placing every
                    ' block in the XY plane.
                    insPT3(0) = CDbl(koordinaty(0))
                    insPT3(1) = CDbl(koordinaty(1))
                    insPT3(2) = 0
                    Dim RS2ptA As Double() = New Double(2) {}
                    Dim RS2ptB As Double() = New Double(2) {}

                    Dim pt1BlZoom As Double() = New Double(2) {}
                    Dim pt2BlZoom As Double() = New Double(2) {}

                    ' Clearing window: for a point "100;200" it spans (95,195) to (105,205), i.e.
                    ' ±5 drawing units around the insertion point.
                    RS2ptA(0) = insPT3(0) - 5
                    RS2ptA(1) = insPT3(1) - 5
                    RS2ptA(2) = 0
                    RS2ptB(0) = insPT3(0) + 5
                    RS2ptB(1) = insPT3(1) + 5
                    RS2ptB(2) = 0

                    ' Zoom window: for "100;200" it spans (60,160) to (140,240). It is wider than
                    ' the ±5 clearing window so the whole selection area is on screen.
                    pt1BlZoom(0) = insPT3(0) - 40
                    pt1BlZoom(1) = insPT3(1) - 40
                    pt1BlZoom(2) = 0
                    pt2BlZoom(0) = insPT3(0) + 40
                    pt2BlZoom(1) = insPT3(1) + 40
                    pt2BlZoom(2) = 0

                    Try
                        ' Zooming first matters because crossing-window selections only pick
                        ' objects visible on screen. Any failure in this clearing block is
                        ' swallowed, and insertion still proceeds.
                        Activdoc.Application.ZoomWindow(pt1BlZoom, pt2BlZoom)

                        Dim objSelectionSet3 As Object

                        objSelectionSet3 = Activdoc.SelectionSets
                        ' An existing set named "Lorvatix" is deleted because SelectionSets.Add
                        ' fails when a set of that name already exists, for example one left over
                        ' from the previous row or an earlier run.
                        For Each objSelSet5 In objSelectionSet3
                            If objSelSet5.Name = "Lorvatix" Then
                                objSelSet5.Delete()
                                Exit For
                            End If
                        Next
                        ' DXF filter code 0 limits the selection to block inserts, and code 8
                        ' limits it to the layer that new markers are put on below. As a result,
                        ' rerunning the command on a row replaces its markers instead of stacking
                        ' duplicates.
                        Dim FT3(1) As Short
                        Dim TV3(1) As Object
                        FT3 = New Short(1) {}
                        TV3 = New Object(1) {}
                        FT3(0) = 0
                        TV3(0) = "insert"
                        FT3(1) = 8
                        TV3(1) = "Блок_дополнительное оборудование"
                        ' This is the name whose earlier instance was deleted above.
                        ins44 = Activdoc.SelectionSets.Add("Lorvatix")
                        If progIDstr = "NanoCAD.Application" Then
                            ' On NanoCAD the whole drawing is selected with the filter (mode 5),
                            ' and the position test below does the narrowing. A block counts as
                            ' being at this point when both X and Y differ by less than 2 units,
                            ' e.g. (101.5,199) matches (100,200) but (102,200) does not.
                            ins44.Select(5, , , FT3, TV3)
                            For Each ins3 In ins44
                                If ins3.ObjectName = "AcDbBlockReference" Then
                                    If ins3.EffectiveName = "Блок_Дополнительно_Talrivio" Then
                                        Dim ins11 As Double() = New Double(2) {}
                                        ins11 = ins3.Insertionpoint
                                        If Math.Abs(insPT3(0) - ins11(0)) < 2 And Math.Abs(insPT3(1) - ins11(1)) < 2 Then
                                            ins3.Delete()
                                        End If
                                    End If
                                End If
                            Next
                        Else
                            ' Mode 1 is a crossing window over the ±5 box, so any marker touching
                            ' that box is deleted, even one whose insertion point lies just
                            ' outside it. Only references whose EffectiveName is the marker block
                            ' are removed, so other inserts on the layer survive.
                            ins44.Select(1, RS2ptA, RS2ptB, FT3, TV3)
                            For Each ins3 In ins44
                                If ins3.ObjectName = "AcDbBlockReference" Then
                                    If ins3.EffectiveName = "Блок_Дополнительно_Talrivio" Then
                                        ins3.Delete()
                                    End If
                                End If
                            Next

                        End If

                    Catch ex As Exception

                    End Try

                    ' Columns 30 to 37 are independent flags, and each ticked one adds its own
                    ' block at the same point. The markers differ only in the label written to
                    ' dynamic property 0 and the text taken from pam1 to pam8. A row with every
                    ' flag clear is only cleared of old markers.
                    If DataGridView1.Item(30, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            ' When the first insertion fails, Form1.InsertBlock1 is called and the
                            ' insertion is retried.
                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                ' If that retry also throws, one last identical insertion is
                                ' attempted before the user is told to insert the block by hand.
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    ' Leaving here skips the success message. Blocks already
                                    ' placed for earlier rows and flags stay in the drawing.
                                    GoTo Finish
                                End Try
                            End Try
                        End Try

                        ' The marker block is expected to have at least one dynamic property and
                        ' one attribute. Index 0 of each is written, and a block without them
                        ' throws into the outer Catch, which aborts the run.
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        insATR3(0).value = "2. Заземление"
                        ' Only non-empty text overwrites the attribute. When pam1 is empty, the
                        ' block keeps its default attribute text.
                        If Not pam1 = "" And Not pam1 = vbNullString Then
                            insPROP3(0).TextString = pam1
                        End If
                        ' When assigning the layer throws, the layer is created and the assignment
                        ' repeated. If that fails too, the block silently stays on the layer it
                        ' was inserted on, and it is then outside the clearing filter on later
                        ' runs.
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ' Update forces the block to be regenerated with its new property,
                        ' attribute and layer values.
                        ins44.Update()
                    End If
                    ' Arrester marker: text from pam2, type label "4. Разрядник".
                    If DataGridView1.Item(31, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End Try
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        If Not pam2 = "" And Not pam2 = vbNullString Then
                            insPROP3(0).TextString = pam2
                        End If
                        insATR3(0).value = "4. Разрядник"
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ins44.Update()
                    End If
                    ' Surge arrester marker: text from pam3, type label "3. ОПН".
                    If DataGridView1.Item(32, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End Try
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        If Not pam3 = "" And Not pam3 = vbNullString Then
                            insPROP3(0).TextString = pam3
                        End If
                        insATR3(0).value = "3. ОПН"
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ins44.Update()
                    End If
                    ' Light fixture marker: text from pam4, type label "5. Светильник".
                    If DataGridView1.Item(33, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End Try
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        If Not pam4 = "" And Not pam4 = vbNullString Then
                            insPROP3(0).TextString = pam4
                        End If
                        insATR3(0).value = "5. Светильник"
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ins44.Update()
                    End If
                    ' LED light fixture marker: text from pam5, type label "6. Светильник LED".
                    If DataGridView1.Item(34, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End Try
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        If Not pam5 = "" And Not pam5 = vbNullString Then
                            insPROP3(0).TextString = pam5
                        End If
                        insATR3(0).value = "6. Светильник LED"
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ins44.Update()
                    End If
                    ' Disconnector marker: text from pam6, type label "8. Разъединитель".
                    If DataGridView1.Item(35, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End Try
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        If Not pam6 = "" And Not pam6 = vbNullString Then
                            insPROP3(0).TextString = pam6
                        End If
                        insATR3(0).value = "8. Разъединитель"
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ins44.Update()
                    End If
                    ' Portable grounding marker: text from pam7, type label "10. Переносное
                    ' заземление".
                    If DataGridView1.Item(36, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End Try
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        If Not pam7 = "" And Not pam7 = vbNullString Then
                            insPROP3(0).TextString = pam7
                        End If
                        insATR3(0).value = "10. Переносное заземление"
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ins44.Update()
                    End If
                    ' Cable coupling marker: text from pam8, type label "11. Муфта".
                    If DataGridView1.Item(37, ir3).Value = True Then
                        Try
                            insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            ins44 = insPROP3
                        Catch ex As Exception

                            Try
                                Form1.InsertBlock1()
                                insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                ins44 = insPROP3
                            Catch ex1 As Exception
                                Try
                                    insPROP3 = Activdoc.ModelSpace.InsertBlock(insPT3, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                                    ins44 = insPROP3
                                Catch ex3 As Exception
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo Finish
                                End Try
                            End Try
                        End Try
                        insATR3 = ins44.GetDynamicBlockProperties
                        insPROP3 = ins44.GetAttributes
                        If Not pam8 = "" And Not pam8 = vbNullString Then
                            insPROP3(0).TextString = pam8
                        End If
                        insATR3(0).value = "11. Муфта"
                        Try
                            ins44.Layer = "Блок_дополнительное оборудование"
                        Catch ex As Exception
                            Try
                                Dim activn3 As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                                ins44.Layer = "Блок_дополнительное оборудование"
                            Catch

                            End Try
                        End Try

                        ins44.Update()
                    End If

                End If

            Next
            ' This success message is reached only when every processed row finishes without an
            ' insertion failure or an unhandled exception.
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")

        Catch ex As Exception
            ' Any error not caught locally, such as a malformed coordinate cell, stops the loop at
            ' the current row. The rows handled before it keep their changes.
            MsgBox("Команда прервана: " & ex.Message, MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
        End Try

' Reached by every exit path, including normal completion, so the progress bar is reset for the
' next command.
Finish:
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

    End Sub

End Class
