' Continues a cable route from the object stored in Кабель_основная.starBlock by letting the user
' pick points in the active drawing. When starBlock is a block reference named "Кабельная линия",
' "Муфта" or "ГНБ", the start point is taken from its dynamic properties and a "Кабельная линия"
' point block may be inserted there. A new lightweight polyline is then drawn from that point, and
' each new object is linked to its predecessor through "KVL_proekt" extended data holding entity
' handles. When starBlock is already a lightweight polyline, the picked points are appended to it
' instead, and a multiline is refused with a message. Each newly created object replaces starBlock
' so the next call continues from it.
Imports System.Data.SqlServerCe
Imports System.Math

Partial Public Class Кабель_меню
    Inherits System.Windows.Forms.Form

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Almost every step sits in its own Try with an empty Catch, so a failing step is skipped
        ' without notice and the steps after it still run.
        Try


            ' If ff is 1 after the FunCAD call, the handler returns at once, which is the only
            ' path that skips the re-show at label 7.
            Dim ff As Integer = 0
            Кабель_основная.FunCAD(ff, AcadApp, Кабель_основная.Activdoc)
            If ff = 1 Then Exit Sub

            ' insPoint is the start point of the new polyline; only X and Y are set, and Z stays
            ' 0.
            Dim insPoint(2) As Double
            Try
                ' Block references are handled in this branch; polylines and multilines go to the
                ' Else branch further down.
                If (Кабель_основная.starBlock.ObjectName = "AcDbBlockReference") Then
                    Dim NameBlip As String = Кабель_основная.starBlock.EffectiveName


                    If NameBlip = "Кабельная линия" Or NameBlip = "Муфта" Then
                        Dim attblt, BlProperties, Isertpoint As Object
                        Try
                            attblt = Кабель_основная.starBlock.GetAttributes
                            BlProperties = Кабель_основная.starBlock.GetDynamicBlockProperties
                            Isertpoint = Кабель_основная.starBlock.Insertionpoint
                        Catch ex As Exception
                            ' If the stored block can't be read, the form is hidden,
                            ' ToolStripButton5 on the main form is clicked and control jumps to
                            ' label 7, which shows this form again.
                            Me.Hide()

                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo 7
                        End Try
                        ' Dynamic property 8 equal to "15) Точка" marks a point-style block, so
                        ' the route resumes at its insertion point and no extra block is inserted.
                        If BlProperties(8).value = "15) Точка" Then
                            insPoint(0) = Isertpoint(0)
                            insPoint(1) = Isertpoint(1)
                        Else
                            ' Otherwise the block's far end is found by a polar offset: property 3
                            ' is the length and property 4 the angle in radians. For example,
                            ' insertion point (10, 20), length 5 and angle 0 give (15, 20).
                            insPoint(0) = Isertpoint(0) + (BlProperties(3).value * Cos(BlProperties(4).value))
                            insPoint(1) = Isertpoint(1) + (BlProperties(3).value * Sin(BlProperties(4).value))
                            Dim BlockRef2 As Object = Nothing

                            ' A new "Кабельная линия" block is inserted at that end point with
                            ' unit scale and zero rotation, on the same layer as the block it
                            ' continues.
                            BlockRef2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(insPoint, "Кабельная линия", 1, 1, 1, 0)


                            Dim attblt2, BlProperties2 As Object
                            attblt2 = BlockRef2.GetAttributes
                            BlProperties2 = BlockRef2.GetDynamicBlockProperties

                            BlockRef2.Layer = Кабель_основная.starBlock.Layer

                            ' Attribute 0 gets the prefix in TextBox2 plus the counter in
                            ' TextBox3, so "A" and "5" give "A5". The counter is then raised:
                            ' adding 1 to the text converts it to a number, and "5" becomes "6".
                            attblt2(0).TextString = Кабель_основная.TextBox2.Text & Кабель_основная.TextBox3.Text
                            Кабель_основная.TextBox3.Text = Кабель_основная.TextBox3.Text + 1
                            Try


                                ' Attribute 5 gets the ComboBox4 text, a "#", and then column 1 of
                                ' every grid row, each value followed by "*" and joined with "^".
                                ' With ComboBox4 "c" and rows "x" and "y" the result is "c#x*^y*".
                                ' An empty grid leaves the attribute untouched.
                                If Кабель_основная.DataGridView1.RowCount > 0 Then
                                    Dim massRaz$ = ""
                                    For KK = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                        If KK = 0 Then
                                            massRaz = Кабель_основная.DataGridView1(1, KK).Value & "*"
                                        Else
                                            massRaz = massRaz & "^" & Кабель_основная.DataGridView1(1, KK).Value & "*"
                                        End If

                                    Next
                                    attblt2(5).TextString = Кабель_основная.ComboBox4.Text & "#" & massRaz
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' Code 1001 names the "KVL_proekt" application and three 1000
                                ' strings follow it. On the new block, slot 1 holds the handle of
                                ' the block it continues from, and slots 2 and 3 are "0".
                                Dim XRegCode(3) As Short
                                Dim XRegVal(3) As Object
                                XRegCode(0) = 1001
                                XRegCode(1) = 1000
                                XRegCode(2) = 1000
                                XRegCode(3) = 1000

                                XRegVal(0) = "KVL_proekt"
                                XRegVal(1) = Кабель_основная.starBlock.Handle
                                XRegVal(2) = "0"
                                XRegVal(3) = "0"

                                BlockRef2.SetXData(XRegCode, XRegVal)
                                BlockRef2.Update()

                                ' The previous block's record is read back so its slot 1 is kept.
                                ' Its slot 2 now holds the new block's handle and slot 3 is reset
                                ' to "0", so each block names its predecessor in slot 1 and its
                                ' successor in slot 2.
                                Dim RegCode As Object = Nothing
                                Dim RegVal As Object = Nothing
                                Кабель_основная.starBlock.GetXData("KVL_proekt", RegCode, RegVal)

                                XRegVal(0) = "KVL_proekt"
                                XRegVal(1) = RegVal(1)
                                XRegVal(2) = BlockRef2.Handle
                                XRegVal(3) = "0"

                                Кабель_основная.starBlock.SetXData(XRegCode, XRegVal)
                                Кабель_основная.starBlock.Update()
                            Catch ex As Exception

                            End Try

                            ' The inserted block is switched to the "15) Точка" form and becomes
                            ' starBlock, so the polyline below and later calls start from it.
                            BlProperties2(8).value = "15) Точка"
                            BlockRef2.Update()
                            Кабель_основная.starBlock = BlockRef2
                        End If
                    End If

                    ' "ГНБ" blocks follow the same steps. The difference is that the end point is
                    ' always computed, and the length and angle come from properties 4 and 5, one
                    ' slot later than for the other two names.
                    If NameBlip = "ГНБ" Then
                        Dim attblt3, BlProperties3, Isertpoint3 As Object
                        Try
                            attblt3 = Кабель_основная.starBlock.GetAttributes
                            BlProperties3 = Кабель_основная.starBlock.GetDynamicBlockProperties
                            Isertpoint3 = Кабель_основная.starBlock.Insertionpoint
                        Catch ex As Exception
                            Me.Hide()

                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo 7
                        End Try


                        insPoint(0) = Isertpoint3(0) + (BlProperties3(4).value * Cos(BlProperties3(5).value))
                        insPoint(1) = Isertpoint3(1) + (BlProperties3(4).value * Sin(BlProperties3(5).value))
                        Dim BlockRef2 As Object = Nothing

                        BlockRef2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(insPoint, "Кабельная линия", 1, 1, 1, 0)


                        Dim attblt2, BlProperties2 As Object
                        attblt2 = BlockRef2.GetAttributes
                        BlProperties2 = BlockRef2.GetDynamicBlockProperties

                        BlockRef2.Layer = Кабель_основная.starBlock.Layer

                        attblt2(0).TextString = Кабель_основная.TextBox2.Text & Кабель_основная.TextBox3.Text
                        Кабель_основная.TextBox3.Text = Кабель_основная.TextBox3.Text + 1
                        Try


                            If Кабель_основная.DataGridView1.RowCount > 0 Then
                                Dim massRaz$ = ""
                                For KK = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                    If KK = 0 Then
                                        massRaz = Кабель_основная.DataGridView1(1, KK).Value & "*"
                                    Else
                                        massRaz = massRaz & "^" & Кабель_основная.DataGridView1(1, KK).Value & "*"
                                    End If

                                Next
                                attblt2(5).TextString = Кабель_основная.ComboBox4.Text & "#" & massRaz
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            Dim XRegCode(3) As Short
                            Dim XRegVal(3) As Object
                            XRegCode(0) = 1001
                            XRegCode(1) = 1000
                            XRegCode(2) = 1000
                            XRegCode(3) = 1000

                            XRegVal(0) = "KVL_proekt"
                            XRegVal(1) = Кабель_основная.starBlock.Handle
                            XRegVal(2) = "0"
                            XRegVal(3) = "0"

                            BlockRef2.SetXData(XRegCode, XRegVal)
                            BlockRef2.Update()

                            Dim RegCode As Object = Nothing
                            Dim RegVal As Object = Nothing
                            Кабель_основная.starBlock.GetXData("KVL_proekt", RegCode, RegVal)

                            XRegVal(0) = "KVL_proekt"
                            XRegVal(1) = RegVal(1)
                            XRegVal(2) = BlockRef2.Handle
                            XRegVal(3) = "0"

                            Кабель_основная.starBlock.SetXData(XRegCode, XRegVal)
                            Кабель_основная.starBlock.Update()
                        Catch ex As Exception

                        End Try

                        BlProperties2(8).value = "15) Точка"
                        BlockRef2.Update()
                        Кабель_основная.starBlock = BlockRef2
                    End If

                    Кабель_основная.FunActiv()
                    ' The form is hidden before point picking starts, so it does not cover the
                    ' drawing while the user clicks.
                    Me.Hide()

                    Try
                        Кабель_основная.ComboBox12.SelectedIndex = 1
                        ' massRaz defaults to "0". It becomes the ComboBox4 text, "#" and the grid
                        ' rows in the same "*"/"^" format used for attribute 5, or only the
                        ' ComboBox4 text and "#" when the grid is empty. It stays "0" if building
                        ' it fails.
                        Dim massRaz$ = "0"
                        Try
                            If Кабель_основная.DataGridView1.RowCount > 0 Then
                                Dim massRaz99$ = ""

                                For jj = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                    If jj = 0 Then
                                        massRaz99 = Кабель_основная.DataGridView1(1, jj).Value & "*"
                                    Else
                                        massRaz99 = massRaz99 & "^" & Кабель_основная.DataGridView1(1, jj).Value & "*"
                                    End If
                                Next
                                massRaz = Кабель_основная.ComboBox4.Text & "#" & massRaz99
                            Else
                                massRaz = Кабель_основная.ComboBox4.Text & "#" & ""
                            End If
                        Catch ex As Exception

                        End Try


                        ' Coordinate1 is a flat X,Y list with room for 25000 vertices. count0
                        ' counts the doubles in use, so it is 2 once the start point is stored.
                        Dim Coordinate1(50000) As Double
                        Dim polyline As Object = Nothing
                        Dim count0 As Integer = 0

                        Dim ptFirst(2), pt(2) As Double
                        ptFirst(0) = insPoint(0)
                        ptFirst(1) = insPoint(1)
                        ptFirst(2) = 0
                        Coordinate1(0) = ptFirst(0)
                        Coordinate1(1) = ptFirst(1)
                        count0 = count0 + 2

                        Try
                            ' The loop has no exit condition and ends only when GetPoint raises an
                            ' exception, for example when the user ends or cancels point input.
                            ' The Catch below absorbs it, and work continues with the finished
                            ' polyline.
                            While (True)
                                ' Each prompt draws a rubber band from the last picked point,
                                ' because ptFirst is replaced by pt at the end of every pass.
                                pt = Кабель_основная.Activdoc.Utility.GetPoint(ptFirst, "Укажите следующую точку")
                                pt(2) = 0
                                ' A lightweight polyline needs at least two vertices, so it is
                                ' created on the first pick; later picks only rewrite its
                                ' Coordinates.
                                If count0 = 2 Then
                                    Coordinate1(2) = pt(0)
                                    Coordinate1(3) = pt(1)
                                    count0 = count0 + 2
                                    ' XYZ first refers to Coordinate1's array. ReDim Preserve then
                                    ' makes a new array of exactly count0 doubles, so the polyline
                                    ' receives only the used part and Coordinate1 keeps its full
                                    ' size.
                                    Dim XYZ() As Double = Coordinate1
                                    ReDim Preserve XYZ(count0 - 1)
                                    polyline = Кабель_основная.Activdoc.ModelSpace.AddLightweightPolyline(XYZ)
                                    Try
                                        polyline.Layer = Кабель_основная.TextBox1.Text
                                    Catch exp As Exception
                                        ' If the layer named in TextBox1 can't be assigned, a
                                        ' layer of that name is added with the colour and
                                        ' lineweight of "Кабель_КЛ" and a continuous linetype, and
                                        ' the assignment is retried. Without a "Кабель_КЛ" layer
                                        ' no layer is added, and the failed retry is ignored.
                                        Try
                                            Dim layers As Object = Кабель_основная.Activdoc.Layers
                                            For i = 0 To layers.count - 1

                                                If layers(i).Name = "Кабель_КЛ" Then
                                                    Dim layer As Object
                                                    layer = Кабель_основная.Activdoc.Layers.Add(Кабель_основная.TextBox1.Text)
                                                    layer.TrueColor = layers(i).truecolor
                                                    layer.Linetype = "Continuous"
                                                    layer.Lineweight = layers(i).Lineweight
                                                    Exit For
                                                End If
                                            Next
                                            polyline.Layer = Кабель_основная.TextBox1.Text
                                        Catch
                                        End Try
                                    End Try
                                Else
                                    ' Later picks go in at index count0 and count0 + 1, and then
                                    ' the whole trimmed array is assigned back to the polyline.
                                    Coordinate1(count0) = pt(0)
                                    Coordinate1(count0 + 1) = pt(1)
                                    count0 = count0 + 2
                                    Dim XYZ() As Double = Coordinate1
                                    ReDim Preserve XYZ(count0 - 1)
                                    polyline.Coordinates = XYZ
                                End If


                                ptFirst = pt


                            End While
                        Catch ex As Exception
                        End Try


                        ' A count0 of at least 4 means at least one segment was drawn. Otherwise
                        ' no polyline exists, and nothing is tagged or linked.
                        If count0 >= 4 Then
                            Try
                                ' koMP numbers the polylines. Slot 1 becomes the prefix, the
                                ' counter minus one, a dot and koMP, so "A", "6" and koMP 3 give
                                ' "A5.3", because subtraction binds tighter than &.
                                koMP += 1
                                Dim XRegCode(7) As Short
                                Dim XRegVal(7) As Object

                                XRegCode(0) = 1001
                                XRegCode(1) = 1000
                                XRegCode(2) = 1000
                                XRegCode(3) = 1000
                                XRegCode(4) = 1000
                                XRegCode(5) = 1000
                                XRegCode(6) = 1000
                                XRegCode(7) = 1000

                                XRegVal(0) = "KVL_proekt"
                                XRegVal(1) = Кабель_основная.TextBox2.Text & CInt(Кабель_основная.TextBox3.Text) - 1 & "." & koMP
                                ' Slot 2 joins TextBox52 and TextBox53 with "*", slot 4 carries
                                ' massRaz, and slot 6 holds the handle of the block the polyline
                                ' starts from followed by "^". Slots 3, 5 and 7 are "0".
                                XRegVal(2) = Кабель_основная.TextBox52.Text & "*" & Кабель_основная.TextBox53.Text
                                XRegVal(3) = "0"
                                XRegVal(4) = massRaz
                                XRegVal(5) = "0"
                                XRegVal(6) = Кабель_основная.starBlock.Handle + "^"
                                XRegVal(7) = "0"


                                polyline.SetXData(XRegCode, XRegVal)
                                polyline.Update()
                            Catch ex As Exception
                            End Try
                            Try
                                ' The starting block's record is rewritten with slots 1 and 3 kept
                                ' and slot 2 pointing to the polyline. The polyline then becomes
                                ' starBlock, so the next call extends it.
                                Dim RegCode As Object = Nothing
                                Dim RegVal As Object = Nothing
                                Кабель_основная.starBlock.GetXData("KVL_proekt", RegCode, RegVal)
                                Dim XRegCode(3) As Short
                                Dim XRegVal(3) As Object
                                XRegCode(0) = 1001
                                XRegCode(1) = 1000
                                XRegCode(2) = 1000
                                XRegCode(3) = 1000

                                XRegVal(0) = "KVL_proekt"
                                XRegVal(1) = RegVal(1)
                                XRegVal(2) = polyline.Handle
                                XRegVal(3) = RegVal(3)
                                Кабель_основная.starBlock.SetXData(XRegCode, XRegVal)
                                Кабель_основная.starBlock.Update()
                            Catch ex As Exception
                            End Try
                            Кабель_основная.starBlock = polyline
                        End If
                    Catch ex As Exception
                    End Try

                    ' The express panel is switched to its second item: that item is checked and
                    ' the others cleared, the label reads "КП" and VID is 1. The tooltips name the
                    ' build and continue shortcuts, and ToolStripTextBox5 mirrors the counter in
                    ' TextBox3.
                    Try
                        Экспресс_панель.ToolStripMenuItem1.Checked = False
                        Экспресс_панель.ToolStripMenuItem2.Checked = True
                        Экспресс_панель.ToolStripMenuItem3.Checked = False
                        Экспресс_панель.ToolStripMenuItem4.Checked = False
                        Экспресс_панель.ToolStripMenuItem5.Checked = False
                        Экспресс_панель.ToolStripMenuItem6.Checked = False
                        Экспресс_панель.ToolStripMenuItem7.Checked = False
                        Экспресс_панель.ToolStripMenuItem8.Checked = False
                        Экспресс_панель.ToolStripMenuItem9.Checked = False
                        Экспресс_панель.ToolStripMenuItem10.Checked = False
                        Экспресс_панель.ToolStripLabel1.Text = "КП"
                        Экспресс_панель.VID = 1

                        Экспресс_панель.ToolStripButton4.ToolTipText = "Построить КЛ  Ctrl+1"
                        Экспресс_панель.ToolStripButton5.ToolTipText = "Продолжить построение КЛ  Ctrl+2"
                        Кабель_основная.ComboBox12.SelectedIndex = 1

                        Экспресс_панель.ToolStripTextBox5.Text = Кабель_основная.TextBox3.Text
                    Catch ex As Exception
                    End Try

                Else
                    ' An existing polyline is extended rather than replaced: all its vertices are
                    ' copied into r, then every picked point is appended and the array is written
                    ' back.
                    If Кабель_основная.starBlock.ObjectName = "AcDbPolyline" Then
                        Кабель_основная.FunActiv()
                        Me.Hide()

                        Dim ptFirst(2), pt(2) As Double
                        ptFirst = Кабель_основная.starBlock.Coordinate(0)

                        ' The last vertex index is half the coordinate count minus one, so 6
                        ' doubles mean 3 vertices and picking resumes from vertex 2.
                        pt = Кабель_основная.starBlock.Coordinate(Кабель_основная.starBlock.Coordinates.Length / 2 - 1)

                        Dim count0 As Integer = 0
                        Dim r(50000) As Double
                        For i = 0 To (Кабель_основная.starBlock.Coordinates.Length / 2 - 1) Step 1
                            Dim vershina() As Double = Кабель_основная.starBlock.Coordinate(i)
                            r(count0) = vershina(0)
                            count0 = count0 + 1
                            r(count0) = vershina(1)
                            count0 = count0 + 1
                        Next


                        Dim ptFirst1(2), pt1(2) As Double
                        ptFirst1(0) = pt(0)
                        ptFirst1(1) = pt(1)
                        ptFirst1(2) = 0
                        ' This loop also ends only through an exception from GetPoint. The outer
                        ' handler catches it, so the express-panel update is skipped and control
                        ' goes straight to label 7.
                        While (True)
                            pt1 = Кабель_основная.Activdoc.Utility.GetPoint(ptFirst1, "Укажите следующую точку")
                            pt1(2) = 0
                            r(count0) = pt1(0)
                            r(count0 + 1) = pt1(1)
                            count0 = count0 + 2
                            Dim XYZ() As Double = r
                            ReDim Preserve XYZ(count0 - 1)
                            Кабель_основная.starBlock.Coordinates = XYZ
                            ptFirst1 = pt1
                        End While
                    End If

                    ' A multiline can't be continued with a polyline, so the user gets a modal
                    ' error and the method jumps to label 7.
                    If Кабель_основная.starBlock.ObjectName = "AcDbMline" Then
                        MsgBox("После мультилинии нельзя построить полилинию!!!", vbSystemModal + vbCritical, "Ошибка")
                        GoTo 7
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
7:

        ' The form hidden earlier is shown again, with its top-left corner placed at the mouse
        ' pointer.
        MyBase.Show()
        Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
    End Sub
End Class
