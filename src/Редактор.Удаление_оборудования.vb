' Removes extra equipment from the checked rows of the editor grid. When ZNA is 1, it also erases
' the matching block references from the drawing open in AutoCAD, NanoCAD or BricsCAD through COM
' late binding. The menu handler first validates the grid and line filter, then clears the
' equipment flags in columns 30 to 39 and the code in column 21. It then edits the CAD document
' and finally passes every visible checked row to IZMENENIE. A second handler rebuilds the same
' flag columns from the cell Tags and the '^'-separated entries of column 21, filtered by the
' toolbar combo box. Both rely on shared form state (the grid, koff, ZNA, progIDstr, AcadApp and
' Activdoc); the last two handlers only open a dropdown and size the progress bar.
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both guard checks jump to label 1 instead of returning, so the IZMENENIE loop and the reset
    ''' of koff still run. With no rows that loop does nothing, and with an unchosen line the
    ''' checked rows reach IZMENENIE unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        ' koff is raised for the whole handler and cleared at the end; every GoTo targets label 1,
        ' which comes before that reset, and the remaining code is wrapped in catches, so each
        ' path clears it again.
        koff = 1
        Try
            Try
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception
            End Try
            Try
                ' The prompt appears only when both combos show "!Все" and each has more than two
                ' items; with two or fewer items in either list the handler proceeds even on
                ' "!Все".
                If ComboBox1.Text = "!Все" And ComboBox2.Text = "!Все" And ComboBox1.Items.Count > 2 And ComboBox2.Items.Count > 2 Then
                    MsgBox("Выбери линию (только одну)!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception
            End Try
            ' Only rows that are visible and checked in column 1 are touched; the same test is
            ' repeated in the CAD loop and in the IZMENENIE loop, so all three stages work on the
            ' same rows while visibility and checks stay unchanged.
            For i1 = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i1).Visible And DataGridView1(1, i1).Value = True Then
                    ' Columns 30 through 39 are the ten equipment flags that the combo handler
                    ' maps from the markers "1]" to "10]". All of them are cleared, and column 21,
                    ' which holds their source string, is reset to "0".
                    For i2 = 30 To 39
                        DataGridView1(i2, i1).Value = False
                    Next
                    DataGridView1(21, i1).Value = "0"
                End If
            Next
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim Timer4 As New ToastForm(rng.Next(2000, 2000), "Оборудование удалено!!!") With {.Height = rng.Next(100, 100)}
                Timer4.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
        ' The drawing is edited only when ZNA is 1; otherwise the change stays in the grid.
        If ZNA = 1 Then
            Try
                ' Each branch binds AcadApp to the product named in progIDstr and aborts to label
                ' 1 if it cannot be created or reports itself busy. Errors from the busy check
                ' itself are ignored and processing goes on. Only the AutoCAD branch makes the
                ' application visible, and NanoCAD is queried through GetState rather than
                ' GetAcadState.
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo 1
                    End Try
                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 1
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo 1
                    End Try
                    Try
                        If AcadApp.GetState.IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 1
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo 1
                    End Try
                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 1
                        End If
                    Catch ex As Exception
                    End Try
                End If
                Try
                    ' Activdoc must already refer to a document; if activating it fails, no
                    ' drawing edits are made.
                    Activdoc.Activate
                Catch ex As Exception
                    GoTo 1
                End Try
                Dim i1 As Integer

                For i1 = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i1).Visible And DataGridView1(1, i1).Value = True Then
                        Try
                            Dim AcadEnt As Object = Nothing
                            Dim ptInsStart As Double() = New Double(2) {}
                            ' Column 11 holds the insertion point as "X;Y". For example, "100;250"
                            ' gives (100, 250, 0), a pick window from (98, 248) to (102, 252) and
                            ' a zoom window from (60, 210) to (140, 290). A missing Y or
                            ' non-numeric text throws, and the enclosing catch skips only this
                            ' row.
                            Dim m = DataGridView1(11, i1).Value.ToString.Split(";")
                            ptInsStart(0) = CDbl(m(0))
                            ptInsStart(1) = CDbl(m(1))

                            ptInsStart(2) = 0
                            Dim point1 As Double() = New Double(2) {}
                            Dim point2 As Double() = New Double(2) {}
                            Dim point3 As Double() = New Double(2) {}
                            Dim point4 As Double() = New Double(2) {}

                            point1(0) = ptInsStart(0) - 2
                            point1(1) = ptInsStart(1) - 2
                            point1(2) = 0
                            point2(0) = ptInsStart(0) + 2
                            point2(1) = ptInsStart(1) + 2
                            point2(2) = 0
                            point3(0) = ptInsStart(0) - 40
                            point3(1) = ptInsStart(1) - 40
                            point3(2) = 0
                            point4(0) = ptInsStart(0) + 40
                            point4(1) = ptInsStart(1) + 40
                            point4(2) = 0
                            Try
                                ' The view is zoomed around the point before the window-based
                                ' selection, which works on what is shown on screen.
                                Activdoc.Application.ZoomWindow(point3, point4)
                                ' SelectionSets.Add fails if a set with the same name already
                                ' exists, so any leftover "Lorvatix" set is deleted first.
                                For Each SS In Activdoc.SelectionSets
                                    If SS.Name = "Lorvatix" Then SS.Delete() : Exit For
                                Next
                                ' DXF group code 0 restricts the selection to block inserts, and
                                ' code 8 restricts it to the layer "Блок_дополнительное
                                ' оборудование".
                                Dim FilterType(1) As Short
                                Dim FilterData(1) As Object

                                FilterType(0) = 0 : FilterData(0) = "insert"
                                FilterType(1) = 8 : FilterData(1) = "Блок_дополнительное оборудование"
                                Dim acSelectionSet = Activdoc.SelectionSets.Add("Lorvatix")
                                ' For NanoCAD the set is filled with mode 5 (all matching objects
                                ' in the drawing), so each block's insertion point is tested
                                ' against the ±2 tolerance here. The other products use mode 1, a
                                ' crossing selection over the point1–point2 window, which already
                                ' limits the set by location, so no distance test follows.
                                If progIDstr = "NanoCAD.Application" Then
                                    acSelectionSet.Select(5, , , FilterType, FilterData)
                                    For Each ObjBLR In acSelectionSet
                                        If ObjBLR.ObjectName = "AcDbBlockReference" Then
                                            ' Only references whose effective name is
                                            ' "Блок_Дополнительно_Нилед" are erased; other blocks
                                            ' on the same layer stay.
                                            If ObjBLR.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                                Dim ptIns(2) As Double
                                                ptIns = ObjBLR.Insertionpoint
                                                If Math.Abs(ptInsStart(0) - ptIns(0)) < 2 And Math.Abs(ptInsStart(1) - ptIns(1)) < 2 Then
                                                    ObjBLR.delete()
                                                End If
                                            End If
                                        End If
                                    Next
                                Else
                                    acSelectionSet.Select(1, point1, point2, FilterType, FilterData)
                                    For Each ObjBLR In acSelectionSet
                                        If ObjBLR.ObjectName = "AcDbBlockReference" Then
                                            If ObjBLR.EffectiveName = "Блок_Дополнительно_Нилед" Then
                                                ObjBLR.delete()
                                            End If
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If
                Next
                ' Update is called once, after all rows are processed, rather than after each
                ' deletion.
                AcadApp.Update
            Catch ex As Exception
            End Try
        End If
1:
        ' Reached on every path, including early guard exits and CAD failures, so IZMENENIE runs
        ' on each visible checked row even when the drawing was not changed.
        Try
            For i1 = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i1).Visible And DataGridView1(1, i1).Value = True Then IZMENENIE(i1)
            Next
        Catch ex As Exception
        End Try
        koff = 0
    End Sub
    ''' <summary>
    ''' Rebuilds the ten flag columns of each visible checked row from column 21, keeping only
    ''' entries that belong to the chosen toolbar item. An empty combo text leaves the grid
    ''' untouched.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        koff = 1
        Try
            If ToolStripComboBox1.Text = "" Then Exit Try
            For i1 = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i1).Visible And DataGridView1(1, i1).Value = True Then
                    DataGridView1(30, i1).Value = False
                    DataGridView1(31, i1).Value = False
                    DataGridView1(32, i1).Value = False
                    DataGridView1(33, i1).Value = False
                    DataGridView1(34, i1).Value = False
                    DataGridView1(35, i1).Value = False
                    DataGridView1(36, i1).Value = False
                    DataGridView1(37, i1).Value = False
                    DataGridView1(38, i1).Value = False
                    DataGridView1(39, i1).Value = False

                    ' Flags whose cell Tag equals 1 are set back first. This covers only columns
                    ' 30–35 and 37, so columns 36, 38 and 39 come solely from column 21. An
                    ' exception here skips the remaining Tag checks for that row.
                    Try
                        If DataGridView1(30, i1).Tag = 1 Then DataGridView1(30, i1).Value = True
                        If DataGridView1(31, i1).Tag = 1 Then DataGridView1(31, i1).Value = True
                        If DataGridView1(32, i1).Tag = 1 Then DataGridView1(32, i1).Value = True
                        If DataGridView1(33, i1).Tag = 1 Then DataGridView1(33, i1).Value = True
                        If DataGridView1(34, i1).Tag = 1 Then DataGridView1(34, i1).Value = True
                        If DataGridView1(35, i1).Tag = 1 Then DataGridView1(35, i1).Value = True
                        If DataGridView1(37, i1).Tag = 1 Then DataGridView1(37, i1).Value = True
                    Catch ex As Exception

                    End Try

                    ' Column 21 is split on "^" into entries, and a Nothing value throws here, so
                    ' the outer catch ends the loop for all following rows. Each marker "n]" sets
                    ' column 29+n, e.g. "5]" sets column 34. Because Contains is used, "10]" does
                    ' not match "1]", but an entry with "11]" would set column 30.
                    Dim m = DataGridView1(21, i1).Value.ToString.Split("^")
                    ' "Все" accepts every entry regardless of its index field.
                    If ToolStripComboBox1.Text = "Все" Then
                        For i2 = 0 To m.Length - 1
                            If m(i2).Contains("1]") Then DataGridView1(30, i1).Value = True
                            If m(i2).Contains("2]") Then DataGridView1(31, i1).Value = True
                            If m(i2).Contains("3]") Then DataGridView1(32, i1).Value = True
                            If m(i2).Contains("4]") Then DataGridView1(33, i1).Value = True
                            If m(i2).Contains("5]") Then DataGridView1(34, i1).Value = True
                            If m(i2).Contains("6]") Then DataGridView1(35, i1).Value = True
                            If m(i2).Contains("7]") Then DataGridView1(36, i1).Value = True
                            If m(i2).Contains("8]") Then DataGridView1(37, i1).Value = True
                            If m(i2).Contains("9]") Then DataGridView1(38, i1).Value = True
                            If m(i2).Contains("10]") Then DataGridView1(39, i1).Value = True
                        Next
                    Else
                        ' In filtered mode an entry counts only if the part before "*" splits on
                        ' ";" into exactly two fields and the second equals the combo's
                        ' SelectedIndex as text. For example, with index 2, "a;2*4]" sets column
                        ' 33, while "a;3*4]" or "a*4]" sets nothing. The marker search still runs
                        ' over the whole entry, and an exception ends the scan of this row's
                        ' remaining entries.
                        Try
                            For i2 = 0 To m.Length - 1
                                Dim m2 = m(i2).ToString.Split("*")
                                Dim m3 = m2(0).ToString.Split(";")
                                If m3.Length = 2 Then
                                    If m3(1) = CStr(ToolStripComboBox1.SelectedIndex) Then
                                        If m(i2).Contains("1]") Then DataGridView1(30, i1).Value = True
                                        If m(i2).Contains("2]") Then DataGridView1(31, i1).Value = True
                                        If m(i2).Contains("3]") Then DataGridView1(32, i1).Value = True
                                        If m(i2).Contains("4]") Then DataGridView1(33, i1).Value = True
                                        If m(i2).Contains("5]") Then DataGridView1(34, i1).Value = True
                                        If m(i2).Contains("6]") Then DataGridView1(35, i1).Value = True
                                        If m(i2).Contains("7]") Then DataGridView1(36, i1).Value = True
                                        If m(i2).Contains("8]") Then DataGridView1(37, i1).Value = True
                                        If m(i2).Contains("9]") Then DataGridView1(38, i1).Value = True
                                        If m(i2).Contains("10]") Then DataGridView1(39, i1).Value = True
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        koff = 0
    End Sub

    Private Sub ToolStripSplitButton2_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton2.ButtonClick
        Try
            ' Clicking the button part opens the same dropdown as the arrow.
            ToolStripSplitButton2.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, the handler is wired to SizeChanged. It keeps the progress bar 208 pixels
    ''' narrower than the strip, e.g. an 800-pixel strip gives a 592-pixel bar, and any error from
    ''' the assignment is ignored.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As EventArgs) Handles ToolStrip1.SizeChanged
        Try
            ToolStripProgressBar1.Width = ToolStrip1.Width - 208
        Catch ex As Exception
        End Try
    End Sub
End Class
