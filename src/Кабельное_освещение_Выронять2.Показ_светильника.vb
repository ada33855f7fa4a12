' Handles the choice of a fixture in ComboBox1. It checks the CAD connection, zooms the active
' drawing onto that fixture and selects or highlights it. The fixture object is found from a
' handle stored in the Tag of column 1 of Кабельное_освещение.DataGridView2, at the row matching
' the combo index. When ToolStripComboBox1 is on its first item, it then erases the labels kept in
' masRAZM and draws new distance labels between neighbouring fixtures on both sides. masRAZM and
' masRAZMkol keep those labels between picks, so each pick can clear the previous ones.
Partial Public Class Кабельное_освещение_Выронять2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the distance text objects drawn by the last pick; masRAZMkol counts how many of the
    ''' leading slots are filled.
    ''' </summary>
    Public masRAZM As Object()

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' FunCADminus sets flag to 1 when the CAD link is unusable, and the handler then stops
            ' before touching the drawing.
            Dim flag As Integer = 0
            Кабель_основная.FunCADminus(flag, Кабельное_освещение.AcadApp)
            If flag = 1 Then Exit Sub
            Try
                Кабельное_освещение.Activdoc.Activate()
            Catch ex As System.Exception
                MsgBox("Файл: " + Кабельное_освещение.ActName + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Dim x1(2) As Double
            Dim x2(2) As Double
            Dim tmp_circle As Object
            ' The grid row index equals the combo index, so both lists must stay in the same
            ' order.
            tmp_circle = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex).Tag)

            x1 = tmp_circle.Insertionpoint
            ' This builds a 60 by 60 window centred on the fixture, e.g. insertion point (100,200)
            ' gives corners (70,170) and (130,230).
            x1(0) = x1(0) - 30
            x1(1) = x1(1) - 30
            x2(0) = x1(0) + 60
            x2(1) = x1(1) + 60
            Кабельное_освещение.Activdoc.Application.ZoomWindow(x1, x2)

            Try
                Кабельное_освещение.AcadApp.Update()
            Catch ex As System.Exception
            End Try


            Try
                'выделяем участок
                Dim str As String
                ' This builds the LISP expression (handent "<handle>") followed by Enter, which
                ' the SELECT command takes as the object to pick.
                str = "(handent " & Chr(34) & tmp_circle.Handle & Chr(34) & ")" & Chr(13)
                ' The selection method depends on progIDstr: command-line SELECT, Highlight, or
                ' Escape twice to cancel any running command before SELECT.
                If (Кабель_основная.progIDstr = "AutoCAD.Application") Then Кабельное_освещение.Activdoc.SendCommand("_SELECT" & Chr(13) & str & Chr(13))
                If (Кабель_основная.progIDstr = "NanoCAD.Application") Then tmp_circle.Highlight(True)
                If (Кабель_основная.progIDstr = "BricscadApp.AcadApplication") Then
                    Кабельное_освещение.Activdoc.SendCommand(Chr(27) & Chr(27))
                    Кабельное_освещение.Activdoc.SendCommand("_SELECT" & Chr(13) & str & Chr(13))
                End If
            Catch ex As System.Exception
            End Try

            Кабель_основная.FunActiv()
        Catch ex As System.Exception
        End Try

        ' Distance labels are redrawn only when the first toolbar option is chosen.
        If ToolStripComboBox1.SelectedIndex = 0 Then
            Try
                ' Each delete is wrapped on its own, so an already erased label does not stop the
                ' rest from being removed.
                For i As Integer = 0 To masRAZMkol - 1
                    Try
                        Dim ii As Object = masRAZM(i)
                        ii.Delete()
                    Catch ex As System.Exception
                    End Try
                Next
                masRAZMkol = 0
            Catch ex As System.Exception
            End Try

            Try
                Dim shagT As Double = ToolStripTextBox1.Text
                Dim dlina As Double = TextBox1.Text
                ' The number of spans labelled per side is length divided by step, rounded by CInt
                ' to the nearest even integer on ties: 25/10 gives 2, 35/10 gives 4. Non-numeric
                ' text throws and skips all labelling.
                Dim KolKabel As Integer = CInt(dlina / shagT)
                Try
                    ' This loop walks forward, pairing rows index+i-1 and index+i. An index past
                    ' the last grid row throws and ends the loop, keeping the labels already
                    ' drawn.
                    For i As Integer = 1 To KolKabel
                        Dim obj1 As Object
                        obj1 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex + i - 1).Tag)
                        Dim obj2 As Object
                        obj2 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex + i).Tag)
                        Dim p1(2) As Double
                        Dim p2(2) As Double
                        p1 = obj1.InsertionPoint
                        p2 = obj2.InsertionPoint

                        Dim centre(2) As Double
                        ' This is the midpoint of the two fixtures in plan; Z is forced to 0.
                        centre(0) = (p2(0) - p1(0)) / 2 + p1(0)
                        centre(1) = (p2(1) - p1(1)) / 2 + p1(1)
                        centre(2) = 0
                        Dim S As Double
                        ' This is the plan distance, e.g. (0,0) and (3,4) give 5, shown as "5.0".
                        S = Math.Sqrt(Math.Abs(p1(0) - p2(0)) * Math.Abs(p1(0) - p2(0)) + Math.Abs(p1(1) - p2(1)) * Math.Abs(p1(1) - p2(1)))
                        Try
                            Dim razmer As Object
                            razmer = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(S, "0.0"), centre, 4)
                            razmer.HorizontalAlignment = 1 'Нумеруем по горизонтали
                            razmer.VerticalAlignment = 2
                            Dim tochkaNol(2) As Double
                            ' This shifts the text by the vector from the origin to centre.
                            razmer.Move(tochkaNol, centre)
                            razmer.color = 6
                            razmer.Update()
                            ' The label is recorded so the next pick can erase it.
                            masRAZM(masRAZMkol) = razmer
                            masRAZMkol += 1
                        Catch ex As System.Exception
                        End Try
                    Next
                Catch ex As System.Exception
                End Try

                Try
                    ' This loop mirrors the forward loop backwards, pairing rows index-i and
                    ' index-i+1. A negative row index throws and stops it.
                    For i As Integer = 1 To KolKabel
                        Dim obj1 As Object
                        obj1 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex - i).Tag)
                        Dim obj2 As Object
                        obj2 = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex - i + 1).Tag)
                        Dim p1(2) As Double
                        Dim p2(2) As Double
                        p1 = obj1.InsertionPoint
                        p2 = obj2.InsertionPoint

                        Dim centre(2) As Double
                        centre(0) = (p2(0) - p1(0)) / 2 + p1(0)
                        centre(1) = (p2(1) - p1(1)) / 2 + p1(1)
                        centre(2) = 0
                        Dim S As Double
                        S = Math.Sqrt(Math.Abs(p1(0) - p2(0)) * Math.Abs(p1(0) - p2(0)) + Math.Abs(p1(1) - p2(1)) * Math.Abs(p1(1) - p2(1)))
                        Try
                            Dim razmer As Object
                            razmer = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(S, "0.0"), centre, 4)
                            razmer.HorizontalAlignment = 1 'Нумеруем по горизонтали
                            razmer.VerticalAlignment = 2
                            Dim tochkaNol(2) As Double
                            razmer.Move(tochkaNol, centre)
                            razmer.color = 6
                            razmer.Update()
                            masRAZM(masRAZMkol) = razmer
                            masRAZMkol += 1
                        Catch ex As System.Exception
                        End Try
                    Next
                Catch ex As System.Exception
                End Try

                Кабельное_освещение.AcadApp.Update()
            Catch ex As System.Exception
            End Try
        End If
    End Sub


End Class
