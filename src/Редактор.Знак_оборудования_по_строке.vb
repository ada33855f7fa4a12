' Keeps one equipment marker in the open CAD drawing in step with a checkbox cell of the editor
' grid. ZNACKI1 reads the row's "x;y" point from column 11 and zooms to it. It then gathers
' references to "Блок_Дополнительно_Talrivio" on the equipment layer near that point into the
' "Lorvatix" selection set. The column IND (30 to 37) decides which value of the block's first
' dynamic property counts as a match: a matching marker is deleted when the cell is False and left
' alone otherwise. When nothing matches and the cell is True, a new block is inserted at the
' point, given that value and put on the equipment layer.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IND is the grid column of the checkbox being applied and strok the row index. If either is
    ''' out of range for DataGridView1, the exception is swallowed by the outer Try blocks and only
    ''' koff is reset.
    ''' </summary>
    Private Sub ZNACKI1(ByVal IND As Integer, strok As Integer)

        ' koff stays 1 until label 12 at the end clears it, and that includes the early GoTo
        ' exits.
        koff = 1

        ' Both outer Try blocks have empty Catch clauses, so an error such as a malformed
        ' coordinate string is swallowed and control falls through to label 12.
        Try
            Try
                Dim blokK As Object = Nothing
                Dim dyn As Object
                Dim oInsPoint(2) As Double
                ' Column 11 holds the point as text "x;y", and each part is converted to Double
                ' implicitly, so "100;250" gives (100, 250, 0). Fewer than two parts, or
                ' non-numeric text, throws and ends the call through the outer Catch.
                Dim ss() As String = DataGridView1.Item(11, strok).Value.ToString.Split(";")
                oInsPoint(0) = ss(0)
                oInsPoint(1) = ss(1)
                oInsPoint(2) = 0
                Dim searchLowerLeft(2) As Double
                Dim searchUpperRight(2) As Double
                Dim zoomLowerLeft(2) As Double
                Dim zoomUpperRight(2) As Double
                ' The search box is ±2 drawing units around the point: for (100, 250) it spans 98
                ' to 102 in X and 248 to 252 in Y.
                searchLowerLeft(0) = oInsPoint(0) - 2
                searchLowerLeft(1) = oInsPoint(1) - 2
                searchLowerLeft(2) = 0
                searchUpperRight(0) = oInsPoint(0) + 2
                searchUpperRight(1) = oInsPoint(1) + 2
                searchUpperRight(2) = 0
                ' The zoom window is ±40 units, so for (100, 250) it spans 60 to 140 in X and 210
                ' to 290 in Y, centring the view on the marker site.
                zoomLowerLeft(0) = oInsPoint(0) - 40
                zoomLowerLeft(1) = oInsPoint(1) - 40
                zoomLowerLeft(2) = 0
                zoomUpperRight(0) = oInsPoint(0) + 40
                zoomUpperRight(1) = oInsPoint(1) + 40
                zoomUpperRight(2) = 0

                Try
                    Dim selSet, ssl
                    Activdoc.Application.ZoomWindow(zoomLowerLeft, zoomUpperRight)

                    ' SelectionSets.Add fails if a set with the same name already exists, so any
                    ' leftover "Lorvatix" set is deleted first.
                    ssl = Activdoc.SelectionSets
                    For Each selSet In ssl
                        If selSet.Name = "Lorvatix" Then
                            selSet.Delete()
                            Exit For
                        End If
                    Next

                    ' DXF group code 0 limits the selection to INSERT entities (block references)
                    ' and group code 8 to the equipment layer. Only markers on that layer are
                    ' found, and newly inserted markers are put on the same layer below so later
                    ' calls can find them.
                    Dim Filter(1) As Short
                    Dim FilerData(1) As Object
                    Filter(0) = 0
                    FilerData(0) = "insert"
                    Filter(1) = 8
                    FilerData(1) = "Блок_дополнительное оборудование"

                    Dim ss1 = Activdoc.SelectionSets.Add("Lorvatix")
                    ' Under NanoCAD the selection uses mode 5, all matching entities in the
                    ' drawing, and the distance to the insertion point is then checked by hand.
                    ' Other hosts use mode 1, a crossing window over the search box, with no
                    ' further distance check.
                    If progIDstr = "NanoCAD.Application" Then
                        ss1.Select(5, , , Filter, FilerData)
                        For Each ent In ss1
                            If ent.ObjectName = "AcDbBlockReference" Then
                                If ent.EffectiveName = "Блок_Дополнительно_Talrivio" Then
                                    Dim inspnt(2) As Double
                                    inspnt = ent.Insertionpoint
                                    ' Both coordinates must differ by strictly less than 2 units:
                                    ' an insertion point at (101.5, 251.9) matches (100, 250), but
                                    ' one at (102, 250) does not.
                                    If Math.Abs(oInsPoint(0) - inspnt(0)) < 2 And Math.Abs(oInsPoint(1) - inspnt(1)) < 2 Then
                                        dyn = ent.GetDynamicBlockProperties
                                        ' Each column from 30 to 37 pairs with one value of the
                                        ' first dynamic property; for example, IND = 32 matches
                                        ' only a marker whose value is "3. ОПН". On a match the
                                        ' marker is removed if the cell is unchecked, and the
                                        ' method ends either way, so a checked cell with an
                                        ' existing marker changes nothing.
                                        If IND = 30 And dyn(0).value = "2. Заземление" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        ElseIf IND = 31 And dyn(0).value = "4. Разрядник" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        ElseIf IND = 32 And dyn(0).value = "3. ОПН" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        ElseIf IND = 33 And dyn(0).value = "5. Светильник" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        ElseIf IND = 34 And dyn(0).value = "6. Светильник LED" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        ElseIf IND = 35 And dyn(0).value = "8. Разъединитель" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        ElseIf IND = 36 And dyn(0).value = "10. Переносное заземление" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        ElseIf IND = 37 And dyn(0).value = "11. Муфта" Then
                                            If DataGridView1.Item(IND, strok).Value = False Then
                                                ent.delete()
                                                AcadApp.Update()
                                            End If
                                            GoTo 12
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' A crossing window can also catch references whose geometry reaches into
                        ' the box while their insertion point lies outside it. The first matching
                        ' variant found in the set is the one handled.
                        ss1.Select(1, searchLowerLeft, searchUpperRight, Filter, FilerData)
                        For Each ent In ss1
                            If ent.ObjectName = "AcDbBlockReference" Then
                                If ent.EffectiveName = "Блок_Дополнительно_Talrivio" Then
                                    dyn = ent.GetDynamicBlockProperties
                                    ' This uses the same column-to-value matching as the NanoCAD
                                    ' branch, with the same delete-or-keep outcome and early exit.
                                    If IND = 30 And dyn(0).value = "2. Заземление" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    ElseIf IND = 31 And dyn(0).value = "4. Разрядник" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    ElseIf IND = 32 And dyn(0).value = "3. ОПН" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    ElseIf IND = 33 And dyn(0).value = "5. Светильник" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    ElseIf IND = 34 And dyn(0).value = "6. Светильник LED" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    ElseIf IND = 35 And dyn(0).value = "8. Разъединитель" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    ElseIf IND = 36 And dyn(0).value = "10. Переносное заземление" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    ElseIf IND = 37 And dyn(0).value = "11. Муфта" Then
                                        If DataGridView1.Item(IND, strok).Value = False Then
                                            ent.delete()
                                            AcadApp.Update()
                                        End If
                                        GoTo 12
                                    End If

                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' A failure during zoom, selection or matching shows the message and ends the
                    ' call, so no block is inserted afterwards.
                    MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 12
                End Try
                ' This point is reached only when no matching marker was found.
                If DataGridView1.Item(IND, strok).Value = True Then
                    Try
                        ' The block is inserted at the row's point with scale 1 on all three axes
                        ' and rotation 0.
                        blokK = Activdoc.ModelSpace.InsertBlock(oInsPoint, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                    Catch ex As Exception
                        ' If the first insert fails, Form1.InsertBlock1 is called and the insert
                        ' is retried, then tried once more. Only after the third failure is the
                        ' user told to insert the block by hand, and the method ends.
                        Try
                            Form1.InsertBlock1()
                            blokK = Activdoc.ModelSpace.InsertBlock(oInsPoint, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                        Catch ex1 As Exception
                            Try
                                'Блок_Дополнительно_Talrivio
                                blokK = Activdoc.ModelSpace.InsertBlock(oInsPoint, "Блок_Дополнительно_Talrivio", 1, 1, 1, 0)
                            Catch ex2 As Exception
                                MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 12
                            End Try

                        End Try
                    End Try

                    ' The new reference gets the same property value the matching loops look for,
                    ' so a later call with the cell unchecked can find and delete it. For an IND
                    ' outside 30 to 37 no value is set and the block keeps its default.
                    dyn = blokK.GetDynamicBlockProperties
                    If IND = 30 Then
                        dyn(0).value = "2. Заземление"
                    End If
                    If IND = 31 Then
                        dyn(0).value = "4. Разрядник"
                    End If
                    If IND = 32 Then
                        dyn(0).value = "3. ОПН"
                    End If
                    If IND = 33 Then
                        dyn(0).value = "5. Светильник"
                    End If
                    If IND = 34 Then
                        dyn(0).value = "6. Светильник LED"
                    End If
                    If IND = 35 Then
                        dyn(0).value = "8. Разъединитель"
                    End If
                    If IND = 36 Then
                        dyn(0).value = "10. Переносное заземление"
                    End If
                    If IND = 37 Then
                        dyn(0).value = "11. Муфта"
                    End If
                    ' Assigning a layer that does not exist throws, so the layer is created and
                    ' the assignment repeated. A second failure is ignored, and the block keeps
                    ' whatever layer it was inserted on.
                    Try
                        blokK.Layer = "Блок_дополнительное оборудование"
                    Catch ex As Exception
                        Try
                            Dim bl1 = Activdoc.Layers.Add("Блок_дополнительное оборудование")
                            blokK.Layer = "Блок_дополнительное оборудование"
                        Catch ex1 As Exception

                        End Try
                    End Try


                    ' Update redraws the new block so its property and layer changes show in the
                    ' drawing.
                    blokK.Update()
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
12:
        ' Reached by every GoTo 12 and by falling out of the Try blocks, so koff is cleared on all
        ' of these exits.
        koff = 0
    End Sub

End Class
