' Two toolbar click handlers each treat their button's Tag as a drawing entity handle. When the
' host is AutoCAD, each handler selects that entity through a SELECT command, then zooms the view
' to a square around the entity's insertion point and shows a confirmation toast. The handlers
' share the active document, DISTANCE and rng, and any failure ends silently.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Security
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selection runs before the zoom, so the entity is highlighted when the view moves to it.
    ''' </summary>
    Private Sub ToolStripButton30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton30.Click
        Try
            Dim cmd As String = ""
            If progIDstr = "AutoCAD.Application" Then

                Try
                    Dim PickAdd As Object
                    PickAdd = Activdoc.GetVariable("PICKADD")
                    ' PICKADD 2 keeps picked objects added to the selection set, so the entity
                    ' stays selected after the command ends.
                    If PickAdd <> CShort(2) Then
                        Activdoc.SetVariable("PICKADD", CShort(2))
                    End If
                Catch ex As Exception
                End Try
                Try
                    AcadApp.Update()
                Catch ex As Exception
                End Try

                Try

                    ' The AutoLISP handent expression turns the handle text into an entity name
                    ' that SELECT accepts; the final extra return ends the selection prompt.
                    cmd = cmd & "(handent """ & ToolStripButton30.Tag & """)" & vbCr


                    Activdoc.SendCommand("_SELECT" & vbCr & cmd & vbCr)

                Catch
                End Try

            End If
            Try
                Dim MinExt(2) As Double
                Dim MaxExt(2) As Double

                ' HandleToObject and Insertionpoint are late bound, so an entity without an
                ' insertion point throws here, which skips both the zoom and the toast.
                Dim ent = Activdoc.HandleToObject(ToolStripButton30.Tag)

                Dim pnt = ent.Insertionpoint

                ' With an insertion point of (100, 50) and a DISTANCE of 10, the window runs from
                ' (90, 40) to (110, 60); Z stays 0.
                MinExt(0) = pnt(0) - DISTANCE
                MinExt(1) = pnt(1) - DISTANCE

                MaxExt(0) = pnt(0) + DISTANCE
                MaxExt(1) = pnt(1) + DISTANCE

                Activdoc.Application.ZoomWindow(MinExt, MaxExt)
                Try
                    ' rng.Next(2000, 2000) always returns 2000, because equal bounds yield the
                    ' minimum.
                    Dim frm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    frm.Height = rng.Next(100, 100)
                    frm.Show()
                Catch

                End Try

            Catch
            End Try


        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the ToolStripButton30 handler, using ToolStripButton31's Tag as the handle.
    ''' </summary>
    Private Sub ToolStripButton31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton31.Click
        Try
            Dim cmd As String = ""
            If progIDstr = "AutoCAD.Application" Then

                Try
                    Dim PickAdd As Object
                    PickAdd = Activdoc.GetVariable("PICKADD")
                    If PickAdd <> CShort(2) Then
                        Activdoc.SetVariable("PICKADD", CShort(2))
                    End If
                Catch ex As Exception
                End Try
                Try
                    AcadApp.Update()
                Catch ex As Exception
                End Try

                Try

                    cmd = cmd & "(handent """ & ToolStripButton31.Tag & """)" & vbCr


                    Activdoc.SendCommand("_SELECT" & vbCr & cmd & vbCr)

                Catch
                End Try

            End If
            Try
                Dim MinExt(2) As Double
                Dim MaxExt(2) As Double

                Dim ent = Activdoc.HandleToObject(ToolStripButton31.Tag)

                Dim pnt = ent.Insertionpoint

                MinExt(0) = pnt(0) - DISTANCE
                MinExt(1) = pnt(1) - DISTANCE

                MaxExt(0) = pnt(0) + DISTANCE
                MaxExt(1) = pnt(1) + DISTANCE

                Activdoc.Application.ZoomWindow(MinExt, MaxExt)
                Try
                    Dim frm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    frm.Height = rng.Next(100, 100)
                    frm.Show()
                Catch

                End Try

            Catch
            End Try


        Catch
        End Try
    End Sub

End Class
