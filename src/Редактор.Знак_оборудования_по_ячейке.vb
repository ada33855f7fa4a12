' Keeps drawing markers in the open CAD document in step with checkbox-style grid cells, one
' marker per piece of extra equipment on a row. ZNACKI attaches to the CAD application named by
' progIDstr and makes Activdoc active. It then reads the row's "x;y" point from column 11 and
' looks near that point for a "Блок_Дополнительно_Нилед" block on the layer "Блок_дополнительное
' оборудование". The block's first dynamic property must carry the label tied to column IND. If
' the cell value is False, a matching block is deleted; if no match is found, a new block is
' inserted and labelled. koff is set to 1 on entry and back to 0 on every exit path, so callers
' can read it as an in-progress flag.
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports Newtonsoft
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Security
Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

''' <summary>
''' IND is the grid column that was edited, and only columns 30 through 37 have labels. Each label
''' is used both to recognise an existing marker and to tag a new one, e.g. 30 is "2. Заземление"
''' and 37 is "11. Муфта". TEKST is not read here.
''' </summary>
Private Sub ZNACKI(IND As Integer, TEKST As String)
        ' Raised for the whole run; each early exit below resets it to 0 before leaving, as does
        ' the final line.
        koff = 1
        ' Each of the three supported progIDs gets its own attach-and-check block. If progIDstr
        ' matches none of them, AcadApp is left as it was and the code goes straight to Activdoc.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' CreateObject with a progID returns a running or newly started COM server. A
                ' failure here is reported as "CAD not running" and ends the call.
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                koff = 0
                Exit Sub
            End Try
            Try
                ' A CAD that is not quiescent is busy with a command, so editing it now is
                ' refused. If the state query itself throws, the error is ignored and work
                ' continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    koff = 0
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                koff = 0
                Exit Sub
            End Try
            Try
                ' NanoCAD exposes the state through GetState, whereas the AutoCAD and BricsCAD
                ' blocks call GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    koff = 0
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(progIDstr)
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                koff = 0
                Exit Sub
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    koff = 0
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        ' Every later edit goes through Activdoc, so if it cannot be activated the routine quits
        ' quietly with koff reset.
        Try
            Activdoc.Activate
        Catch ex As Exception
            koff = 0
            Exit Sub
        End Try
        Try
            ' Works only when the current cell is in the column the caller passed. Calls for any
            ' other column fall through to the final reset.
            If DataGridView1.CurrentCell.ColumnIndex = IND Then
                Try
                    Dim blks, dynX As Object
                    Dim LowerLeft(2) As Double
                    Dim X As String()
                    ' Column 11 holds the anchor as "x;y" text, split on ";" and parsed with CDbl.
                    ' A missing part or non-numeric text throws and is swallowed by the outer
                    ' Catch.
                    X = DataGridView1(11, DataGridView1.CurrentCell.RowIndex).Value.ToString.Split(";")
                    LowerLeft(0) = CDbl(X(0))
                    LowerLeft(1) = CDbl(X(1))
                    LowerLeft(2) = 0
                    Dim TopRight(2), Point1(2), Point3(2), Point4(2) As Double


                    ' Worked example for anchor "100;250": this corner is (98,248) and Point1 is
                    ' (102,252), a 4×4 crossing window centred on the anchor.
                    TopRight(0) = LowerLeft(0) - 2
                    TopRight(1) = LowerLeft(1) - 2
                    TopRight(2) = 0

                    Point1(0) = LowerLeft(0) + 2
                    Point1(1) = LowerLeft(1) + 2
                    Point1(2) = 0

                    ' With the same anchor the zoom window spans (60,210) to (140,290), an 80-unit
                    ' square around the marker position.
                    Point3(0) = LowerLeft(0) - 40
                    Point3(1) = LowerLeft(1) - 40
                    Point3(2) = 0

                    Point4(0) = LowerLeft(0) + 40
                    Point4(1) = LowerLeft(1) + 40
                    Point4(2) = 0

                    Try

                        ' Zooming comes before selection, which keeps the anchor area on screen
                        ' for the crossing selection in the non-NanoCAD branch.
                        Activdoc.Application.ZoomWindow(Point3, Point4)

                        blks = Activdoc.SelectionSets

                        ' Selection set names must be unique in a document, so a "TempSelSet79"
                        ' left from an earlier call is deleted before it is re-created.
                        For Each item As Object In blks
                            If item.Name = "TempSelSet79" Then item.Delete() : Exit For
                        Next
                        Dim ii(1) As Short
                        Dim vi(1) As Object
                        ii = New Short(1) {}
                        vi = New Object(1) {}
                        ' DXF group code 0 filters on entity type and 8 on layer name, so only
                        ' block inserts on that layer are selected.
                        ii(0) = 0
                        vi(0) = "insert"
                        ii(1) = 8
                        vi(1) = "Блок_дополнительное оборудование" 'для разных чертежей свой блок нужен 
                        ' Blocks inserted further down are put on this same layer. That lets the
                        ' next call find them with this filter.
                        blks = Activdoc.SelectionSets.Add("TempSelSet79")
                        If progIDstr = "NanoCAD.Application" Then
                            ' Mode 5 selects every matching entity in the drawing with no window.
                            ' Nearness to the anchor is therefore tested by hand below.
                            blks.Select(5, , , ii, vi)
                            For Each item In blks
                                If item.ObjectName = "AcDbBlockReference" Then

                                    If item.EffectiveName = "Блок_Дополнительно_Нилед" Then

                                        Dim InsertionPoint(2) As Double
                                        InsertionPoint = item.Insertionpoint
                                        ' A block counts as this row's marker when both its X and
                                        ' Y are within 2 units of the anchor. For anchor
                                        ' (100,250), an insertion at (101.5,249) matches but
                                        ' (102,250) does not.
                                        If Math.Abs(LowerLeft(0) - InsertionPoint(0)) < 2 And Math.Abs(LowerLeft(1) - InsertionPoint(1)) < 2 Then
                                            ' Only the first dynamic property is read; its value
                                            ' is the label that tells which equipment the marker
                                            ' shows.
                                            dynX = item.GetDynamicBlockProperties
                                            ' Each branch pairs one column with one label. A block
                                            ' whose label belongs to another column is skipped, so
                                            ' a row can hold several markers, one per column.
                                            If IND = 30 And dynX(0).value = "2. Заземление" Then

                                                ' A False cell removes the marker that was found and
                                                ' redraws. Whether or not it was removed, the
                                                ' routine stops, so an existing marker is never
                                                ' duplicated.
                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If
                                            If IND = 31 And dynX(0).value = "4. Разрядник" Then

                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If
                                            If IND = 32 And dynX(0).value = "3. ОПН" Then

                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If
                                            If IND = 33 And dynX(0).value = "5. Светильник" Then

                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If
                                            If IND = 34 And dynX(0).value = "6. Светильник LED" Then

                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If
                                            If IND = 35 And dynX(0).value = "8. Разъединитель" Then

                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If
                                            If IND = 36 And dynX(0).value = "10. Переносное заземление" Then

                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If
                                            If IND = 37 And dynX(0).value = "11. Муфта" Then

                                                If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                    item.delete
                                                    AcadApp.Update
                                                End If
                                                koff = 0
                                                Exit Sub
                                            End If

                                        End If
                                    End If
                                End If
                            Next
                        Else
                            ' Mode 1 is a crossing selection between the two corners, so only
                            ' inserts within 2 units of the anchor come back. No separate distance
                            ' test is needed here.
                            blks.Select(1, TopRight, Point1, ii, vi)

                            For Each item In blks
                                If item.ObjectName = "AcDbBlockReference" Then

                                    If item.EffectiveName = "Блок_Дополнительно_Нилед" Then

                                        ' Same label matching as the NanoCAD branch. Any error in
                                        ' the search, such as a block without dynamic properties,
                                        ' drops out of this Try and continues to insertion.
                                        dynX = item.GetDynamicBlockProperties
                                        If IND = 30 And dynX(0).value = "2. Заземление" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If
                                        If IND = 31 And dynX(0).value = "4. Разрядник" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If
                                        If IND = 32 And dynX(0).value = "3. ОПН" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If
                                        If IND = 33 And dynX(0).value = "5. Светильник" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If
                                        If IND = 34 And dynX(0).value = "6. Светильник LED" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If
                                        If IND = 35 And dynX(0).value = "8. Разъединитель" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If
                                        If IND = 36 And dynX(0).value = "10. Переносное заземление" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If
                                        If IND = 37 And dynX(0).value = "11. Муфта" Then

                                            If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                                                item.delete
                                                AcadApp.Update
                                            End If
                                            koff = 0
                                            Exit Sub
                                        End If

                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                    ' Reached only when no matching marker was found. A False cell then needs
                    ' nothing drawn.
                    If DataGridView1(IND, DataGridView1.CurrentCell.RowIndex).Value = False Then
                        koff = 0
                        Exit Sub
                    End If
                    Dim Blk As Object
                    Try
                        ' Inserts at the anchor with unit scale and zero rotation. This fails when
                        ' the block definition is not yet in the drawing.
                        Blk = Activdoc.ModelSpace.InsertBlock(LowerLeft, "Блок_Дополнительно_Нилед", 1, 1, 1, 0)
                    Catch ex As Exception
                        Try
                            ' The call to form1.InsertBlock1 comes before the second insert
                            ' attempt. If that attempt still fails, a third plain retry is made
                            ' before the user is told to add the block by hand.
                            form1.InsertBlock1()
                            Blk = Activdoc.ModelSpace.InsertBlock(LowerLeft, "Блок_Дополнительно_Нилед", 1, 1, 1, 0)
                        Catch
                            Try
                                Blk = Activdoc.ModelSpace.InsertBlock(LowerLeft, "Блок_Дополнительно_Нилед", 1, 1, 1, 0)
                            Catch
                                MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                koff = 0
                                Exit Sub

                            End Try

                        End Try
                    End Try


                    ' The new block's first dynamic property gets the column's label. That is the
                    ' value the search above matches on during later calls.
                    dynX = Blk.GetDynamicBlockProperties
                    If IND = 30 Then dynX(0).value = "2. Заземление"
                    If IND = 31 Then dynX(0).value = "4. Разрядник"
                    If IND = 32 Then dynX(0).value = "3. ОПН"
                    If IND = 33 Then dynX(0).value = "5. Светильник"
                    If IND = 34 Then dynX(0).value = "6. Светильник LED"
                    If IND = 35 Then dynX(0).value = "8. Разъединитель"
                    If IND = 36 Then dynX(0).value = "10. Переносное заземление"
                    If IND = 37 Then dynX(0).value = "11. Муфта"
                    ' Putting the block on the filter layer is what lets later calls find it. If
                    ' the layer does not exist, assigning it throws, so the layer is added and the
                    ' assignment repeated. A second failure is ignored.
                    Try
                        Blk.Layer = "Блок_дополнительное оборудование"
                    Catch ex As Exception
                        Try

                            Dim lays As Object = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                            Blk.Layer = "Блок_дополнительное оборудование"
                        Catch

                        End Try
                    End Try

                    ' Refreshes the inserted block so the label and layer changes show in the
                    ' drawing.
                    Blk.Update()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' Clears the in-progress flag on the normal path and after any swallowed error in the grid
        ' or drawing work.
        koff = 0
    End Sub

End Class
