' Selects drawing entities by handle in a running AutoCAD reached through late-bound COM, then
' zooms the view to them, from one form button and two toolbar buttons. Each handler sets PICKADD
' to 2, sends a _SELECT command built from (handent "...") expressions, builds a zoom window from
' the entity's geometry and shows a success toast. Obhandle100 holds either one handle or several
' joined by "^", while the toolbar buttons carry their handle in Tag. Errors are swallowed
' throughout; only Button130 reacts to them, by hiding itself.
Imports System.IO.Path
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports System.Management

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound application and active document objects, so every member call on them is resolved
    ''' at run time and fails only as an exception.
    ''' </summary>
    Public AcadApp, Activdoc As Object

    Private Sub Button130_Click(sender As Object, e As EventArgs) Handles Button130.Click
        Try
            ' An empty handle leaves nothing to show, so the button is hidden instead.
            If Obhandle100 <> "" Then
                ' Without "^" there is one handle, which is selected and zoomed to; with "^" the
                ' handles are only selected, with no zoom.
                If Not Obhandle100.Contains("^") Then
                    Dim ComStr As String = ""


                    ' The command is sent only when progIDstr names AutoCAD, but the zoom below is
                    ' still tried either way.
                    If progIDstr = "AutoCAD.Application" Then
                        Try
                            Dim pg As Object
                            pg = Activdoc.GetVariable("PICKADD")
                            ' PICKADD 2 adds objects picked by _SELECT to the current selection
                            ' and keeps them selected after the command ends.
                            If pg <> CShort(2) Then Activdoc.SetVariable("PICKADD", CShort(2))
                        Catch ex As Exception

                        End Try
                        Try
                            ' handent turns a handle string into an entity for the SELECT prompt;
                            ' for handle "2A3" the command is "_SELECT", CR, (handent "2A3"), CR,
                            ' CR, where the last CR ends object picking.
                            ComStr = ComStr & "(handent """ & Obhandle100 & """)" & vbCr


                            Activdoc.SendCommand("_SELECT" & vbCr & ComStr & vbCr)
                        Catch
                        End Try
                    End If

                    Try
                        ' fr and Sr are the lower-left and upper-right zoom corners; their Z
                        ' values stay 0.
                        Dim fr(2), Sr(2) As Double
                        Dim entity As Object = Activdoc.HandleToObject(Obhandle100)

                        If entity.ObjectName = "AcDbPolyline" Or entity.ObjectName = "AcDbMline" Then
                            If entity.ObjectName = "AcDbPolyline" Then
                                Dim firstPt(2), lastPt(2) As Double
                                firstPt = entity.Coordinate(0)
                                ' A lightweight polyline's Coordinates is a flat X,Y list, so 8
                                ' values mean 4 vertices and the last vertex index is 3.
                                lastPt = entity.Coordinate(entity.Coordinates.Length / 2 - 1)
                                fr(0) = firstPt(0)
                                fr(1) = firstPt(1)
                                Sr(0) = lastPt(0)
                                Sr(1) = lastPt(1)
                            Else
                                ' Multiline coordinates come in X,Y,Z triples, so with 9 values
                                ' the last vertex's X is at index 6 and its Y at index 7.
                                Dim coords() As Double = entity.Coordinates
                                Dim coordsLen As Double = entity.Coordinates.Length
                                fr(0) = coords(0)
                                fr(1) = coords(1)
                                Sr(0) = coords(coordsLen - 3)
                                Sr(1) = coords(coordsLen - 2)
                            End If
                        Else
                            Dim obj As Object
                            ' Any other entity is expected to expose InsertionPoint; if it does
                            ' not, the exception skips the zoom and the toast.
                            obj = entity.Insertionpoint

                            ' The window is a square of half-size DISTANCE around the point; with
                            ' point (10,20) and DISTANCE 5 it spans (5,15) to (15,25).
                            fr(0) = obj(0) - DISTANCE
                            fr(1) = obj(1) - DISTANCE


                            Sr(0) = obj(0) + DISTANCE
                            Sr(1) = obj(1) + DISTANCE
                        End If


                        Activdoc.Application.ZoomWindow(fr, Sr)

                        Try

                            ' rng.Next with equal bounds returns that bound, so the arguments are
                            ' always 2000 here and the height below is always 100.
                            Dim tf2 As ToastForm = New ZENTATIX.ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            tf2.Height = rng.Next(100, 100)
                            tf2.Show()


                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try

                Else
                    ' Each "^"-separated piece becomes its own handent line, so one _SELECT picks
                    ' them all.
                    Dim x() As String = Obhandle100.Split("^")
                    Dim ComStr As String = ""
                    For i = 0 To x.Length - 1
                        ComStr = ComStr & "(handent """ & x(i) & """)" & vbCr
                    Next
                    If progIDstr = "AutoCAD.Application" Then
                        Try
                            Dim pg As Object
                            pg = Activdoc.GetVariable("PICKADD")
                            If pg <> CShort(2) Then Activdoc.SetVariable("PICKADD", CShort(2))
                        Catch ex As Exception

                        End Try

                        ' No inner Try here, so a failed command reaches the outer Catch and hides
                        ' Button130.
                        Activdoc.SendCommand("_SELECT" & vbCr & ComStr & vbCr)
                    End If


                End If

            Else
                Button130.Visible = False
            End If


        Catch ex As Exception
            Button130.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Selects and zooms to the handle stored in this toolbar button's Tag, using only the
    ''' insertion-point window; failures are silent and the button stays as it is.
    ''' </summary>
    Private Sub ToolStripButton27_Click(sender As Object, e As EventArgs) Handles ToolStripButton27.Click
        Try
            Dim ComStr As String = ""


            If progIDstr = "AutoCAD.Application" Then
                Try
                    Dim pg As Object
                    pg = Activdoc.GetVariable("PICKADD")
                    If pg <> CShort(2) Then Activdoc.SetVariable("PICKADD", CShort(2))
                Catch ex As Exception

                End Try

                Try
                    ' Refreshes the application before the command is sent.
                    AcadApp.Update
                Catch ex As Exception

                End Try
                Try
                    ' Tag is joined as text, so an unset Tag yields an empty handle in the
                    ' expression.
                    ComStr = ComStr & "(handent """ & ToolStripButton27.Tag & """)" & vbCr
                    Activdoc.SendCommand("_SELECT" & vbCr & ComStr & vbCr)
                Catch
                End Try
            End If

            Try
                Dim fr(2), Sr(2) As Double
                Dim entity As Object = Activdoc.HandleToObject(ToolStripButton27.Tag)
                Dim obj As Object
                obj = entity.Insertionpoint

                fr(0) = obj(0) - DISTANCE
                fr(1) = obj(1) - DISTANCE


                Sr(0) = obj(0) + DISTANCE
                Sr(1) = obj(1) + DISTANCE


                Activdoc.Application.ZoomWindow(fr, Sr)

                Try

                    Dim tf2 As ToastForm = New ZENTATIX.ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    tf2.Height = rng.Next(100, 100)
                    tf2.Show()


                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ToolStripButton27, driven by this button's own Tag.
    ''' </summary>
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click
        Try
            Dim ComStr As String = ""


            If progIDstr = "AutoCAD.Application" Then
                Try
                    Dim pg As Object
                    pg = Activdoc.GetVariable("PICKADD")
                    If pg <> CShort(2) Then Activdoc.SetVariable("PICKADD", CShort(2))
                Catch ex As Exception

                End Try

                Try
                    AcadApp.Update
                Catch ex As Exception

                End Try
                Try
                    ComStr = ComStr & "(handent """ & ToolStripButton28.Tag & """)" & vbCr
                    Activdoc.SendCommand("_SELECT" & vbCr & ComStr & vbCr)
                Catch
                End Try
            End If

            Try
                Dim fr(2), Sr(2) As Double
                Dim entity As Object = Activdoc.HandleToObject(ToolStripButton28.Tag)
                Dim obj As Object
                obj = entity.Insertionpoint

                fr(0) = obj(0) - DISTANCE
                fr(1) = obj(1) - DISTANCE


                Sr(0) = obj(0) + DISTANCE
                Sr(1) = obj(1) + DISTANCE


                Activdoc.Application.ZoomWindow(fr, Sr)

                Try

                    Dim tf2 As ToastForm = New ZENTATIX.ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    tf2.Height = rng.Next(100, 100)
                    tf2.Show()


                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub

End Class
