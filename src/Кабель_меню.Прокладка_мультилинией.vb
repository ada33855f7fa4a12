' Continues a cable route in the CAD drawing as a multiline, starting from the object held in
' Кабель_основная.starBlock. For a "Кабельная линия", "Муфта" or "ГНБ" block reference it finds
' the end point and, unless the source is already marked "15) Точка", inserts a new "Кабельная
' линия" block there. It links the objects to each other through "KVL_proekt" extended data, then
' lets the user pick points that grow a new multiline, which is linked back the same way and
' becomes the new starBlock. An existing multiline is extended with picked vertices instead, and a
' polyline is refused. All shared state lives on the Кабель_основная and Экспресс_панель forms,
' and this menu is hidden while picking and shown again at the cursor at the end.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Windows
Imports System
Partial Public Class Кабель_меню
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Except when FunCAD leaves flag at 1, every path ends at ShowMenu, including errors, which
    ''' are swallowed by the nested empty Catch blocks.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try

            ' flag is read after FunCAD returns; a value of 1 leaves the handler at once without
            ' reshowing the menu.
            Dim flag As Integer = 0
            Кабель_основная.FunCAD(flag, AcadApp, Кабель_основная.Activdoc)

            If flag = 1 Then
                Exit Sub
            End If

            ' insPoint is where the new multiline starts; only X and Y are set, so Z stays 0.
            Dim insPoint(2) As Double
            Try

                ' ObjectName picks the branch: a block reference starts a new multiline, an
                ' AcDbMline is extended and an AcDbPolyline is rejected.
                If Кабель_основная.starBlock.ObjectName = "AcDbBlockReference" Then
                    Dim nameBlock As String = Кабель_основная.starBlock.EffectiveName
                    If nameBlock = "Кабельная линия" Or nameBlock = "Муфта" Then
                        Dim cpkl As Object
                        Dim paramdin As Object
                        Dim starPoint As Object
                        Try


                            ' If the attributes, dynamic properties or insertion point cannot be
                            ' read, the menu hides, ToolStripButton5 on the main form is clicked
                            ' instead, and control jumps to ShowMenu.
                            cpkl = Кабель_основная.starBlock.GetAttributes
                            paramdin = Кабель_основная.starBlock.GetDynamicBlockProperties

                            starPoint = Кабель_основная.starBlock.Insertionpoint
                        Catch ex As Exception
                            Me.Hide()
                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo ShowMenu
                        End Try


                        ' A source whose dynamic property 8 already reads "15) Точка" is used as
                        ' is: the multiline starts at its insertion point and no block is
                        ' inserted.
                        If paramdin(8).value = "15) Точка" Then
                            insPoint(0) = starPoint(0)
                            insPoint(1) = starPoint(1)
                        Else
                            ' Otherwise the end point is the insertion point moved by dynamic
                            ' property 3 as a length along dynamic property 4 as an angle in
                            ' radians; start (100, 50), length 10 and angle 0 give (110, 50).
                            insPoint(0) = starPoint(0) + paramdin(3).value * Math.Cos(paramdin(4).value)
                            insPoint(1) = starPoint(1) + paramdin(3).value * Math.Sin(paramdin(4).value)


                            Dim newObj = Nothing
                            ' The new "Кабельная линия" block is inserted at unit scale and zero
                            ' rotation at the end point and takes the source block's layer.
                            newObj = Кабель_основная.Activdoc.ModelSpace.InsertBlock(insPoint, "Кабельная линия", _
                                                                                           1, 1, 1, 0)
                            Dim k = newObj.GetAttributes
                            Dim paramdin2 = newObj.GetDynamicBlockProperties
                            newObj.Layer = Кабель_основная.starBlock.Layer
                            ' Attribute 0 gets the TextBox2 prefix plus the TextBox3 counter, and
                            ' the counter is then raised by one, so TextBox3 must hold a number or
                            ' the outer Catch ends the command.
                            k(0).TextString = Кабель_основная.TextBox2.Text & Кабель_основная.TextBox3.Text
                            Кабель_основная.TextBox3.Text = Кабель_основная.TextBox3.Text + 1
                            Try

                                ' Attribute 5 gets the ComboBox4 text, "#", then column 1 of each
                                ' grid row followed by "*" and joined by "^"; "X" with rows "A"
                                ' and "B" gives "X#A*^B*". An empty grid leaves attribute 5
                                ' untouched.
                                If Кабель_основная.DataGridView1.RowCount > 0 Then
                                    Dim imenaLiniy = ""
                                    Dim i As Integer

                                    For i = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                        If i = 0 Then
                                            imenaLiniy = CStr(Кабель_основная.DataGridView1.Item(1, i).Value) + "*"
                                        Else
                                            imenaLiniy = imenaLiniy + "^" + CStr(Кабель_основная.DataGridView1.Item(1, i).Value) + "*"
                                        End If


                                    Next

                                    k(5).TextString = Кабель_основная.ComboBox4.Text + "#" + imenaLiniy
                                End If

                            Catch ex As Exception

                            End Try

                            Try
                                ' XData uses DXF group codes, 1001 for the registered application
                                ' name "KVL_proekt" followed by 1000 string entries; the new block
                                ' stores the source handle in slot 1 and "0" in slots 2 and 3.
                                Dim ravno00(3) As Short
                                Dim ravno11(3) As Object
                                ravno00(0) = 1001
                                ravno00(1) = 1000
                                ravno00(2) = 1000
                                ravno00(3) = 1000
                                ravno11(0) = "KVL_proekt"
                                ravno11(1) = Кабель_основная.starBlock.Handle
                                ravno11(2) = "0"
                                ravno11(3) = "0"
                                newObj.SetXData(ravno00, ravno11)
                                newObj.Update()

                                ' The source keeps its own slot 1, read back from its current
                                ' XData, and records the new block's handle in slot 2, so each
                                ' object points back to its predecessor and forward to its
                                ' successor. If reading fails, this back-link is skipped silently.
                                Dim resbType = Nothing
                                Dim resbValue = Nothing
                                Кабель_основная.starBlock.GetXData("KVL_proekt", resbType, resbValue)


                                ravno11(0) = "KVL_proekt"
                                ravno11(1) = resbValue(1)
                                ravno11(2) = newObj.Handle
                                ravno11(3) = "0"
                                Кабель_основная.starBlock.SetXData(ravno00, ravno11)


                                Кабель_основная.starBlock.Update()

                            Catch ex As Exception

                            End Try
                            ' Marking the new block "15) Точка" makes a later run from it start
                            ' right at its insertion point rather than insert another block.
                            paramdin2(8).value = "15) Точка"

                            newObj.Update()

                            Кабель_основная.starBlock = newObj
                        End If

                    End If


                    ' A "ГНБ" block follows the same steps, but its length and angle come from
                    ' dynamic properties 4 and 5, and it is never used as is.
                    If nameBlock = "ГНБ" Then
                        Dim cpkl As Object
                        Dim paramdin As Object
                        Dim starPoint As Object
                        Try
                            cpkl = Кабель_основная.starBlock.GetAttributes
                            paramdin = Кабель_основная.starBlock.GetDynamicBlockProperties

                            starPoint = Кабель_основная.starBlock.Insertionpoint
                        Catch ex As Exception
                            Me.Hide()
                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo ShowMenu
                        End Try


                        insPoint(0) = starPoint(0) + paramdin(4).value * Math.Cos(paramdin(5).value)
                        insPoint(1) = starPoint(1) + paramdin(4).value * Math.Sin(paramdin(5).value)


                        Dim newObj = Nothing
                        newObj = Кабель_основная.Activdoc.ModelSpace.InsertBlock(insPoint, "Кабельная линия", _
                                                                                           1, 1, 1, 0)
                        Dim k = newObj.GetAttributes
                        Dim paramdin2 = newObj.GetDynamicBlockProperties
                        newObj.Layer = Кабель_основная.starBlock.Layer
                        k(0).TextString = Кабель_основная.TextBox2.Text & Кабель_основная.TextBox3.Text
                        Кабель_основная.TextBox3.Text = Кабель_основная.TextBox3.Text + 1
                        Try

                            If Кабель_основная.DataGridView1.RowCount > 0 Then
                                Dim imenaLiniy = ""
                                Dim i As Integer

                                For i = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                    If i = 0 Then
                                        imenaLiniy = CStr(Кабель_основная.DataGridView1.Item(1, i).Value) + "*"
                                    Else
                                        imenaLiniy = imenaLiniy + "^" + CStr(Кабель_основная.DataGridView1.Item(1, i).Value) + "*"
                                    End If


                                Next

                                k(5).TextString = Кабель_основная.ComboBox4.Text + "#" + imenaLiniy
                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            Dim ravno00(3) As Short
                            Dim ravno11(3) As Object
                            ravno00(0) = 1001
                            ravno00(1) = 1000
                            ravno00(2) = 1000
                            ravno00(3) = 1000
                            ravno11(0) = "KVL_proekt"
                            ravno11(1) = Кабель_основная.starBlock.Handle
                            ravno11(2) = "0"
                            ravno11(3) = "0"
                            newObj.SetXData(ravno00, ravno11)
                            newObj.Update()

                            Dim resbType = Nothing
                            Dim resbValue = Nothing
                            Кабель_основная.starBlock.GetXData("KVL_proekt", resbType, resbValue)


                            ravno11(0) = "KVL_proekt"
                            ravno11(1) = resbValue(1)
                            ravno11(2) = newObj.Handle
                            ravno11(3) = "0"
                            Кабель_основная.starBlock.SetXData(ravno00, ravno11)


                            Кабель_основная.starBlock.Update()

                        Catch ex As Exception

                        End Try

                        paramdin2(8).value = "15) Точка"

                        newObj.Update()

                        Кабель_основная.starBlock = newObj


                    End If

                    Кабель_основная.FunActiv()
                    ' The menu stays hidden while points are picked; ComboBox12 is set to index 2
                    ' for the picking and back to 1 once the express panel is updated.
                    Me.Hide()

                    Try
                        Кабель_основная.ComboBox12.SelectedIndex = 2
                        ' postr becomes the same "ComboBox4#names" string written to attribute 5,
                        ' or just the ComboBox4 text and "#" when the grid is empty, and is stored
                        ' later in the multiline XData.
                        Dim postr = "0"

                        Try
                            If Кабель_основная.DataGridView1.RowCount > 0 Then
                                Dim imenaLiniy = ""
                                Dim i As Integer

                                For i = 0 To Кабель_основная.DataGridView1.RowCount - 1

                                    If i = 0 Then
                                        imenaLiniy = CStr(Кабель_основная.DataGridView1.Item(1, i).Value) + "*"
                                    Else
                                        imenaLiniy = imenaLiniy + "^" + CStr(Кабель_основная.DataGridView1.Item(1, i).Value) + "*"
                                    End If


                                Next
                                postr = Кабель_основная.ComboBox4.Text + "#" + imenaLiniy

                            Else
                                postr = Кабель_основная.ComboBox4.Text + "#" + ""
                            End If
                        Catch ex As Exception

                        End Try


                        ' ComboBox13 is refilled with the drawing's multiline style names, read
                        ' through the ACAD_MLINESTYLE dictionary on AutoCAD or from the dictionary
                        ' at position 9 on NanoCAD.
                        Try
                            Dim proba1 = Кабель_основная.ComboBox13.Text
                            Кабель_основная.ComboBox13.Items.Clear()
                            Dim mLinestyles = Nothing
                            Dim i2 As Object

                            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                mLinestyles = Кабель_основная.Activdoc.Dictionaries.Item("ACAD_MLINESTYLE")

                                For i2 = 0 To mLinestyles.Count - 1
                                    Кабель_основная.ComboBox13.Items.Add(mLinestyles.GetName(mLinestyles.Item(i2)))
                                Next
                            End If

                            If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                Dim i3 As Object

                                For i3 = 0 To Кабель_основная.Activdoc.Dictionaries.Count - 1
                                    If i3 = 9 Then
                                        mLinestyles = Кабель_основная.Activdoc.Dictionaries.Item(i3)
                                        Dim k As Object
                                        For k = 0 To mLinestyles.Count - 1
                                            Кабель_основная.ComboBox13.Items.Add(mLinestyles.Item(k).Name)
                                        Next


                                    End If

                                Next

                            End If

                            ' If the previous ComboBox13 choice still exists, it is made current
                            ' through CMLSTYLE after CMLSCALE and CMLJUST are set to 1; otherwise
                            ' the combo shows the drawing's current style.
                            If Кабель_основная.ComboBox13.Items.Contains(proba1) Then
                                Кабель_основная.ComboBox13.Text = proba1
                                Dim tekls = Кабель_основная.Activdoc.GetVariable("CMLSTYLE")
                                If proba1 <> tekls Then
                                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                        Кабель_основная.Activdoc.SetVariable("CMLSCALE", 1)
                                        Кабель_основная.Activdoc.SetVariable("CMLJUST", 1)
                                        Кабель_основная.Activdoc.SetVariable("CMLSTYLE", proba1)
                                    End If

                                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                        Кабель_основная.Activdoc.SetVariable("CMLSCALE", 1)
                                        Кабель_основная.Activdoc.SetVariable("CMLJUST", 1)
                                        Кабель_основная.Activdoc.SetVariable("CMLSTYLE", proba1)
                                        Кабель_основная.AcadApp.Update()
                                    End If
                                End If
                            Else
                                Dim tekls = Кабель_основная.Activdoc.GetVariable("CMLSTYLE")
                                Кабель_основная.ComboBox13.Text = tekls
                            End If


                        Catch ex As Exception

                        End Try

                        ' coordindze is a flat X,Y,Z buffer of up to 16667 vertices, and chet
                        ' counts the values in use, starting at 3 for insPoint.
                        Dim coordindze(50000) As Double
                        Dim newMline = Nothing
                        Dim chet As Integer = 0
                        Dim utekPoints(2) As Double
                        Dim utekPoints1(2) As Double
                        utekPoints(0) = insPoint(0)
                        utekPoints(1) = insPoint(1)
                        utekPoints(2) = 0
                        coordindze(0) = utekPoints(0)
                        coordindze(1) = utekPoints(1)
                        coordindze(2) = 0
                        chet = chet + 3
                        Try
                            ' The loop has no exit condition and ends only when GetPoint throws,
                            ' for example when point input is cancelled; the Catch below leaves
                            ' chet at its last value.
                            Do
                                utekPoints1 = Кабель_основная.Activdoc.Utility.GetPoint(utekPoints, "Укажите следующую точку")
                                utekPoints1(2) = 0
                                ' The first picked point creates the multiline from a copy trimmed
                                ' to chet values, 6 for two vertices. ReDim Preserve gives the
                                ' copy a new, shorter array and leaves the full buffer intact;
                                ' later points rewrite Coordinates with a longer trimmed copy.
                                If chet = 3 Then
                                    coordindze(3) = utekPoints1(0)
                                    coordindze(4) = utekPoints1(1)
                                    coordindze(5) = utekPoints1(2)
                                    chet = chet + 3

                                    Dim coordindze1 = coordindze
                                    ReDim Preserve coordindze1(chet - 1)


                                    newMline = Кабель_основная.Activdoc.ModelSpace.AddMLine(coordindze1)
                                    ' If the layer named in TextBox1 is missing, it is created
                                    ' with the color and lineweight of layer "Кабель_КЛ" and a
                                    ' Continuous linetype, then assigned. If "Кабель_КЛ" does not
                                    ' exist either, no layer is added and the second assignment
                                    ' fails silently.
                                    Try
                                        newMline.Layer = Кабель_основная.TextBox1.Text
                                    Catch ex As Exception
                                        Try
                                            Dim mLayers = Кабель_основная.Activdoc.Layers
                                            Dim i As Object

                                            For i = 0 To mLayers.count - 1
                                                If mLayers(i).Name = "Кабель_КЛ" Then

                                                    Dim newlayer = Кабель_основная.Activdoc.Layers.Add(Кабель_основная.TextBox1.Text)
                                                    newlayer.TrueColor = mLayers(i).truecolor
                                                    newlayer.Linetype = "Continuous"
                                                    newlayer.Lineweight = mLayers(i).Lineweight
                                                    Exit For
                                                End If
                                            Next
                                            newMline.Layer = Кабель_основная.TextBox1.Text
                                        Catch

                                        End Try


                                    End Try


                                Else
                                    coordindze(chet) = utekPoints1(0)
                                    coordindze(chet + 1) = utekPoints1(1)
                                    coordindze(chet + 2) = utekPoints1(2)
                                    chet = chet + 3
                                    Dim coordindze1 = coordindze
                                    ReDim Preserve coordindze1(chet - 1)
                                    newMline.Coordinates = coordindze1
                                    newMline.Update()
                                End If

                                ' Each picked point becomes the base point for the rubber-band
                                ' line of the next GetPoint.
                                utekPoints = utekPoints1
                            Loop
                        Catch ex As Exception

                        End Try
                        ' chet reaches 6 only once the multiline exists, so linking is skipped
                        ' when the user picked no point.
                        If chet >= 4 Then


                            Try
                                ' koMP numbers the multilines; slot 1 holds TextBox2, TextBox3
                                ' minus one, a dot and koMP, so "КЛ-" with TextBox3 "5" and koMP
                                ' becoming 1 gives "КЛ-4.1".
                                koMP += 1
                                Dim ravno00(7) As Short
                                Dim ravno11(7) As Object
                                ravno00(0) = 1001
                                ravno00(1) = 1000
                                ravno00(2) = 1000
                                ravno00(3) = 1000
                                ravno00(4) = 1000
                                ravno00(5) = 1000
                                ravno00(6) = 1000
                                ravno00(7) = 1000
                                ravno11(0) = "KVL_proekt"
                                ravno11(1) = Кабель_основная.TextBox2.Text & CStr(CInt(Кабель_основная.TextBox3.Text) - 1) + "." + CStr(koMP)
                                ' Slot 2 joins TextBox52 and TextBox53 with "*", slot 4 carries
                                ' postr, slot 6 holds the source handle followed by "^", and slots
                                ' 3, 5 and 7 hold "0".
                                ravno11(2) = Кабель_основная.TextBox52.Text & "*" & Кабель_основная.TextBox53.Text
                                ravno11(3) = "0"
                                ravno11(4) = postr
                                ravno11(5) = "0"
                                ravno11(6) = Кабель_основная.starBlock.Handle + "^"
                                ravno11(7) = "0"
                                newMline.SetXData(ravno00, ravno11)

                                newMline.Update()
                            Catch ex As Exception

                            End Try
                            Try

                                ' The source keeps slots 1 and 3 and gets the multiline handle in
                                ' slot 2. The multiline then becomes starBlock, so the next run
                                ' continues from it.
                                Dim resbType = Nothing
                                Dim resbValue = Nothing
                                Кабель_основная.starBlock.GetXData("KVL_proekt", resbType, resbValue)

                                Dim ravno00(3) As Short
                                Dim ravno11(3) As Object
                                ravno00(0) = 1001
                                ravno00(1) = 1000
                                ravno00(2) = 1000
                                ravno00(3) = 1000
                                ravno11(0) = "KVL_proekt"
                                ravno11(1) = resbValue(1)
                                ravno11(2) = newMline.Handle
                                ravno11(3) = resbValue(3)
                                Кабель_основная.starBlock.SetXData(ravno00, ravno11)


                                Кабель_основная.starBlock.Update()
                            Catch ex As Exception

                            End Try

                            Кабель_основная.starBlock = newMline

                        End If
                    Catch ex As Exception

                    End Try

                    ' The express panel is switched to its third menu item, label "КМ" and VID 2,
                    ' with tooltips for building and continuing a cable line; any failure here is
                    ' ignored.
                    Try

                        Экспресс_панель.ToolStripMenuItem1.Checked = False
                        Экспресс_панель.ToolStripMenuItem2.Checked = False
                        Экспресс_панель.ToolStripMenuItem3.Checked = True
                        Экспресс_панель.ToolStripMenuItem4.Checked = False
                        Экспресс_панель.ToolStripMenuItem5.Checked = False
                        Экспресс_панель.ToolStripMenuItem6.Checked = False
                        Экспресс_панель.ToolStripMenuItem7.Checked = False
                        Экспресс_панель.ToolStripMenuItem8.Checked = False
                        Экспресс_панель.ToolStripMenuItem9.Checked = False
                        Экспресс_панель.ToolStripMenuItem10.Checked = False

                        Экспресс_панель.ToolStripLabel1.Text = "КМ"
                        Экспресс_панель.VID = 2
                        Экспресс_панель.ToolStripButton4.ToolTipText = "Построить КЛ  Ctrl+1"
                        Экспресс_панель.ToolStripButton5.ToolTipText = "Продолжить построение КЛ  Ctrl+2"
                        Кабель_основная.ComboBox12.SelectedIndex = 1
                    Catch ex As Exception

                    End Try


                Else


                    ' For an existing multiline, its whole coordinate array is copied into
                    ' coordindze3 and picking starts from its last vertex at positions last-3 and
                    ' last-2; a two-vertex multiline has 6 values, so that X and Y sit at 3 and 4.
                    If Кабель_основная.starBlock.ObjectName = "AcDbMline" Then
                        Кабель_основная.FunActiv()
                        Me.Hide()
                        Dim coordindze(2) As Double
                        Dim coordindze2(2) As Double
                        Dim coordindze1 As Double() = Кабель_основная.starBlock.Coordinates
                        Dim last As Double = Кабель_основная.starBlock.Coordinates.Length
                        coordindze(0) = coordindze1(0)
                        coordindze(1) = coordindze1(1)
                        coordindze2(0) = coordindze1(last - 3)
                        coordindze2(1) = coordindze1(last - 2)
                        Dim chet As Integer = 0
                        Dim coordindze3(50000) As Double
                        For i As Double = 0 To last - 1
                            coordindze3(chet) = coordindze1(i)
                            chet = chet + 1

                        Next
                        Dim utekPoints(2) As Double
                        Dim utekPoints1(2) As Double
                        utekPoints(0) = coordindze2(0)
                        utekPoints(1) = coordindze2(1)
                        utekPoints(2) = 0
                        ' Each pick appends X, Y and 0 and rewrites Coordinates with a trimmed
                        ' copy. With no inner Try, cancelling point input lands in the outer Catch
                        ' and the menu reappears through ShowMenu.
                        Do
                            utekPoints1 = Кабель_основная.Activdoc.Utility.GetPoint(utekPoints, "Укажите следующую точку")
                            utekPoints1(2) = 0
                            coordindze3(chet) = utekPoints1(0)
                            coordindze3(chet + 1) = utekPoints1(1)
                            coordindze3(chet + 2) = 0
                            chet = chet + 3
                            Dim coordindze4 = coordindze3
                            ReDim Preserve coordindze4(chet - 1)
                            Кабель_основная.starBlock.Coordinates = coordindze4
                            Кабель_основная.starBlock.Update()

                            utekPoints = utekPoints1
                        Loop
                    End If


                    If Кабель_основная.starBlock.ObjectName = "AcDbPolyline" Then


                        ' A polyline start is refused with a system-modal error box, and the menu
                        ' is shown again.
                        MsgBox("После полилинии нельзя построить мультилинию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo ShowMenu

                    End If

                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

' The menu reopens with its top-left corner at the mouse pointer.
ShowMenu:
        Me.Show()
        Me.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
    End Sub


End Class
