' Continues a cable route drawing from an object the user picked in the CAD document. The handler
' works out where the new segment should start, then hands off to the main cable form's drawing
' routine. Shared state lives on Кабель_основная: starBlock is the picked object, TN receives the
' start point, and masKABEL2024 row 1001 is a scratch row filled by infoKL2024. The start point
' comes from one of three sources: a cable-line block's dynamic offsets, any other block's length
' and angle properties, or the last vertex of a polyline or multiline. Before drawing, the main
' form is activated, its number fields and grid column 1 are copied into the G-suffixed fields and
' DataGridView4, and this menu hides until label 1 shows it again at the cursor.
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports System.IO.Path
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Windows.Input
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class Кабель_меню
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound CAD application object, filled in by FunCAD and used at the end to refresh the
    ''' display.
    ''' </summary>
    Dim AcadApp As Object

    ''' <summary>
    ''' Chooses its branch first by starBlock.ObjectName and then by the block's EffectiveName; the
    ''' outer Try swallows errors, so a failure inside still ends with the menu shown again.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            Dim blockData As Object
            Dim dynProps As Object
            Dim insPoint As Object

            koMP = 0
            Dim i As Integer
            Кабель_основная.FunCAD(i, AcadApp, Кабель_основная.Activdoc)
            ' FunCAD reports 1 in i when it cannot proceed; returning here skips label 1, so the
            ' menu is neither re-shown nor moved.
            If i = 1 Then Exit Sub

            Try
                If Кабель_основная.starBlock.ObjectName = "AcDbBlockReference" Then
                    Dim stNaimElTex As String
                    stNaimElTex = Кабель_основная.starBlock.EffectiveName
                    ' A closed-crossing block cannot serve as a start point; the jump to label 1
                    ' only brings the menu back.
                    If stNaimElTex = "ГНБ" Then
                        MsgBox("После закрытого перехода можно построить только линию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 1
                    End If
                    If stNaimElTex = "Кабельная линия 2024" Then
                        Call Кабель_основная.infoKL2024(Кабель_основная.starBlock, 1001)
                        ' An empty column 5 in the scratch row means the block cannot be
                        ' continued; this Exit Sub also skips label 1.
                        If Кабель_основная.masKABEL2024(1001, 5) = "" Then
                            MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                        Dim NPSM As String = Кабель_основная.masKABEL2024(1001, 12)
                        ' An end marker (value 7 or 8 in column 12) cannot itself be extended. The
                        ' block whose handle is stored in column 3 becomes starBlock, the marker
                        ' is erased, and the row is re-read for that block, so continuing from a
                        ' line end removes its terminating marker.
                        If NPSM = "7. Конец (выноска)" Or NPSM = "8. Конец (без выноски)" Then
                            Try
                                Dim endMarker As Object = Кабель_основная.starBlock
                                Кабель_основная.starBlock = Кабель_основная.Activdoc.HandleToObject(Кабель_основная.masKABEL2024(1001, 3))
                                endMarker.Delete()
                                Call Кабель_основная.infoKL2024(Кабель_основная.starBlock, 1001)
                                If Кабель_основная.masKABEL2024(1001, 5) = "" Then
                                    MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo 1
                                End If
                            Catch ex As Exception
                                MsgBox("От этой точки продолжить НЕЛЬЗЯ (удалите её)!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo 1
                            End Try
                        End If

                        ' Carries the line's column 0 and 1 values into the main form and
                        ' increments the number, e.g. 4 becomes 5. If the value is not numeric,
                        ' the raw text stays and the error is ignored.
                        Try
                            Кабель_основная.TextBox3.Text = Кабель_основная.masKABEL2024(1001, 0)
                            Кабель_основная.TextBox2.Text = Кабель_основная.masKABEL2024(1001, 1)
                            Кабель_основная.TextBox3.Text = CInt(Кабель_основная.TextBox3.Text) + 1
                        Catch ex As Exception

                        End Try

                        ' Dynamic properties 15 and 16 are added to the insertion point as X and Y
                        ' offsets to the line's far end; Z is forced to 0.
                        blockData = Кабель_основная.starBlock.GetDynamicBlockProperties()

                        Кабель_основная.TN(0) = blockData(15).value + Кабель_основная.starBlock.InsertionPoint(0)
                        Кабель_основная.TN(1) = blockData(16).value + Кабель_основная.starBlock.InsertionPoint(1)
                        Кабель_основная.TN(2) = 0

                        Кабель_основная.FunActiv()
                        ' The copy below is repeated in all three branches. DataGridView4 is sized
                        ' to DataGridView1, only column 1 is copied, and the selection is cleared.
                        Me.Hide()
                        Try
                            Кабель_основная.TextBox1G.Text = Кабель_основная.TextBox1.Text
                            Кабель_основная.TextBox2G.Text = Кабель_основная.TextBox2.Text
                            Кабель_основная.TextBox3G.Text = Кабель_основная.TextBox3.Text
                            Try
                                Кабель_основная.DataGridView4.Rows.Clear()
                                Кабель_основная.DataGridView4.RowCount = Кабель_основная.DataGridView1.RowCount

                                For i = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                    Кабель_основная.DataGridView4.Item(1, i).Value = Кабель_основная.DataGridView1.Item(1, i).Value
                                Next
                                Кабель_основная.DataGridView4.CurrentCell = Nothing
                                Кабель_основная.DataGridView4.ClearSelection()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try

                        Кабель_основная.RISMP = 2

                        ' This path sets RISMP to 2 and passes "1", while the polyline and
                        ' multiline path uses RISMP 1 and an empty string.
                        Call Кабель_основная.RISOVANIEG(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, "1", Кабель_основная.starBlock)
                    Else

                        ' For any other block, if its attributes, dynamic properties or insertion
                        ' point cannot be read, the pick is handed to ToolStripButton5's action on
                        ' the main form instead.
                        Try
                            blockData = Кабель_основная.starBlock.GetAttributes
                            dynProps = Кабель_основная.starBlock.GetDynamicBlockProperties()
                            insPoint = Кабель_основная.starBlock.Insertionpoint

                        Catch ex As Exception
                            Me.Hide()
                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo 1
                        End Try

                        ' Dynamic properties 3 and 4 are used as a length and an angle in radians.
                        ' For example, length 10 at angle 0 puts TN 10 units along X from the
                        ' insertion point. TN(2) keeps whatever it held before.
                        Try
                            Кабель_основная.TN(0) = insPoint(0) + dynProps(3).value * System.Math.Cos(dynProps(4).value)
                            Кабель_основная.TN(1) = insPoint(1) + dynProps(3).value * System.Math.Sin(dynProps(4).value)
                        Catch ex As Exception
                            Me.Hide()
                            Кабель_основная.ToolStripButton5.PerformClick()
                            GoTo 1
                        End Try

                        Кабель_основная.FunActiv()
                        Me.Hide()
                        Try
                            Кабель_основная.TextBox1G.Text = Кабель_основная.TextBox1.Text
                            Кабель_основная.TextBox2G.Text = Кабель_основная.TextBox2.Text
                            Кабель_основная.TextBox3G.Text = Кабель_основная.TextBox3.Text
                            Try
                                Кабель_основная.DataGridView4.Rows.Clear()
                                Кабель_основная.DataGridView4.RowCount = Кабель_основная.DataGridView1.RowCount

                                For i = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                    Кабель_основная.DataGridView4.Item(1, i).Value = Кабель_основная.DataGridView1.Item(1, i).Value
                                Next
                                Кабель_основная.DataGridView4.CurrentCell = Nothing
                                Кабель_основная.DataGridView4.ClearSelection()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try

                        Dim ris As String = "1"
                        Call Кабель_основная.RISOVANIEG(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, ris, Кабель_основная.starBlock)
                    End If
                Else
                    ' Starts at zeros, so an object that is neither a polyline nor a multiline
                    ' gives the origin as the start point.
                    Dim VARTGS(2) As Double
                    If Кабель_основная.starBlock.ObjectName = "AcDbPolyline" Then
                        ' Lightweight polyline coordinates are X,Y pairs, so half the length minus
                        ' one is the last vertex index: three vertices give 6 values and index 2.
                        VARTGS = Кабель_основная.starBlock.Coordinate((Кабель_основная.starBlock.Coordinates.Length) / 2 - 1)
                    End If
                    If Кабель_основная.starBlock.ObjectName = "AcDbMline" Then
                        Dim MASTOCHEK() As Double = Кабель_основная.starBlock.Coordinates
                        Dim L3 As Double = Кабель_основная.starBlock.Coordinates.Length
                        ' Multiline coordinates are X,Y,Z triples, so the final vertex sits in the
                        ' last three slots; with two vertices (6 values), X and Y come from
                        ' indexes 3 and 4.
                        VARTGS(0) = MASTOCHEK(L3 - 3)
                        VARTGS(1) = MASTOCHEK(L3 - 2)
                    End If
                    Кабель_основная.TN(0) = VARTGS(0)
                    Кабель_основная.TN(1) = VARTGS(1)
                    Кабель_основная.FunActiv()
                    Me.Hide()
                    Try
                        Кабель_основная.TextBox1G.Text = Кабель_основная.TextBox1.Text
                        Кабель_основная.TextBox2G.Text = Кабель_основная.TextBox2.Text
                        Кабель_основная.TextBox3G.Text = Кабель_основная.TextBox3.Text
                        Try
                            Кабель_основная.DataGridView4.Rows.Clear()
                            Кабель_основная.DataGridView4.RowCount = Кабель_основная.DataGridView1.RowCount
                            For i = 0 To Кабель_основная.DataGridView1.RowCount - 1
                                Кабель_основная.DataGridView4.Item(1, i).Value = Кабель_основная.DataGridView1.Item(1, i).Value
                            Next
                            Кабель_основная.DataGridView4.CurrentCell = Nothing
                            Кабель_основная.DataGridView4.ClearSelection()
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try

                    Кабель_основная.RIS = 0
                    Кабель_основная.RISMP = 1
                    ' Only this path clears RIS and sets RISMP to 1, and the empty string marks a
                    ' start from a plain polyline or multiline.
                    Dim ris As String = ""
                    Call Кабель_основная.RISOVANIEG(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, ris, Кабель_основная.starBlock)
                End If
            Catch ex As Exception

            End Try
            ' Refreshes the CAD display after drawing; any jump to label 1 skips this refresh.
            AcadApp.Update()
        Catch ex As Exception

        End Try
1:
        ' The normal end and every jump to label 1 arrive here and bring the menu back at the
        ' mouse position.
        Me.Show()
        Me.Location = Cursor.Position
    End Sub
End Class
