' Keeps a drawing block's attribute text and leader width in step with the first leader-line text
' box. When the text changes and koff is 0, the handler writes the text into the block's
' attributes. It then temporarily resets two dynamic properties, measures the text extents, and
' sets properties 60 and 62 from the wider text. Finally it restores the reset properties and
' updates the block. Each stage sits in its own Try block that discards errors, so a missing
' attribute or property only skips that stage.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO

Imports System.Math
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub TextBox44_TextChanged(sender As Object, e As EventArgs) Handles TextBox44.TextChanged
        Try
            ' The block is changed only when koff is 0; any other value leaves the drawing
            ' untouched.
            If koff = 0 Then
                Dim vartoch As Double
                Dim povorot As Double
                Dim vartochlen As Double
                Try
                    ' With TextBox28 hidden, only attribute 6 gets the text. Otherwise attribute 5
                    ' also gets both texts joined by "\P", the multiline-text paragraph break.
                    If TextBox28.Visible = False Then
                        varAttributesBlPAM.item(6).TextString = TextBox44.Text
                    Else
                        varAttributesBlPAM.item(5).TextString = TextBox44.Text & "\P" & TextBox28.Text
                        varAttributesBlPAM.item(6).TextString = TextBox44.Text
                    End If
                Catch ex As Exception
                End Try
                vartoch = 0
                povorot = 0
                vartochlen = 0
                ' Properties 16 and 14 are saved and zeroed, then 14 is set against attribute 5's
                ' rotation, so a rotation of 0.5 gives -0.5. If a read fails partway, the saved
                ' values stay 0, and 0 is what the Finally writes back.
                Try
                    vartochlen = vardynamicblockpropertiesBlPAM.item(16).value
                    vardynamicblockpropertiesBlPAM.item(16).value = CShort(0)
                    vartoch = vardynamicblockpropertiesBlPAM.item(14).value
                    vardynamicblockpropertiesBlPAM.item(14).value = 0.0
                    povorot = varAttributesBlPAM.item(5).Rotation
                    vardynamicblockpropertiesBlPAM.item(14).value = 0 - povorot
                Catch ex As Exception
                End Try
                Try
                    ' Each option measures the X distance between insertion point and alignment
                    ' point for attribute 6 and a second attribute (8, 9 or DISTANCE). Property 60
                    ' gets twice the larger distance and 62 half of 60: r1 = 12.5 and r3 = 8 give
                    ' 60 = 25 and 62 = 12.5. Option values matching no branch leave 60 and 62
                    ' unchanged.
                    If vardynamicblockpropertiesBlPAM.item(13).value = "1) ГНБ 1 прокол" Or vardynamicblockpropertiesBlPAM.item(13).value = "4) ГШБ 1 прокол" Then
                        Dim r1 As Double = Math.Abs(varAttributesBlPAM.item(6).InsertionPoint(0) - varAttributesBlPAM.item(6).TextAlignmentPoint(0))
                        Dim r3 As Double = Math.Abs(varAttributesBlPAM.item(8).InsertionPoint(0) - varAttributesBlPAM.item(8).TextAlignmentPoint(0))
                        If r1 > r3 Then
                            vardynamicblockpropertiesBlPAM.item(60).value = r1 * 2
                            vardynamicblockpropertiesBlPAM.item(62).value = vardynamicblockpropertiesBlPAM.item(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM.item(60).value = r3 * 2
                            vardynamicblockpropertiesBlPAM.item(62).value = vardynamicblockpropertiesBlPAM.item(60).value / 2
                        End If
                    End If
                    If vardynamicblockpropertiesBlPAM.item(13).value = "2) ГНБ 2 прокола" Or vardynamicblockpropertiesBlPAM.item(13).value = "5) ГШБ 2 прокола" Then
                        Dim r1 As Double = Math.Abs(varAttributesBlPAM.item(6).InsertionPoint(0) - varAttributesBlPAM.item(6).TextAlignmentPoint(0))
                        Dim r3 As Double = Math.Abs(varAttributesBlPAM.item(9).InsertionPoint(0) - varAttributesBlPAM.item(9).TextAlignmentPoint(0))
                        If r1 > r3 Then
                            vardynamicblockpropertiesBlPAM.item(60).value = r1 * 2
                            vardynamicblockpropertiesBlPAM.item(62).value = vardynamicblockpropertiesBlPAM.item(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM.item(60).value = r3 * 2
                            vardynamicblockpropertiesBlPAM.item(62).value = vardynamicblockpropertiesBlPAM.item(60).value / 2
                        End If
                    End If
                    If vardynamicblockpropertiesBlPAM.item(13).value = "3) ГНБ 3 прокола" Or vardynamicblockpropertiesBlPAM.item(13).value = "6) ГШБ 3 прокола" Then
                        Dim r1 As Double = Math.Abs(varAttributesBlPAM.item(6).InsertionPoint(0) - varAttributesBlPAM.item(6).TextAlignmentPoint(0))
                        Dim r3 As Double = Math.Abs(varAttributesBlPAM.item(DISTANCE).InsertionPoint(0) - varAttributesBlPAM.item(DISTANCE).TextAlignmentPoint(0))
                        If r1 > r3 Then
                            vardynamicblockpropertiesBlPAM.item(60).value = r1 * 2
                            vardynamicblockpropertiesBlPAM.item(62).value = vardynamicblockpropertiesBlPAM.item(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM.item(60).value = r3 * 2
                            vardynamicblockpropertiesBlPAM.item(62).value = vardynamicblockpropertiesBlPAM.item(60).value / 2
                        End If
                    End If
                    ' This option compares nothing and sizes from attribute 6 alone.
                    If vardynamicblockpropertiesBlPAM.item(13).value = "7) Кривое ГНБ" Then
                        Dim r1 As Double = Math.Abs(varAttributesBlPAM.item(6).InsertionPoint(0) - varAttributesBlPAM.item(6).TextAlignmentPoint(0))
                        vardynamicblockpropertiesBlPAM.item(60).value = r1 * 2
                        vardynamicblockpropertiesBlPAM.item(62).value = vardynamicblockpropertiesBlPAM.item(60).value / 2
                    End If
                Catch ex As Exception
                Finally
                    ' Runs even when a measurement throws. CShort rounds the saved value and
                    ' throws above 32767; that exception reaches the outer Catch and skips Update.
                    vardynamicblockpropertiesBlPAM.item(14).value = vartoch
                    vardynamicblockpropertiesBlPAM.item(16).value = CShort(vartochlen)
                End Try
                ' Update makes the changed attributes and properties show on the block in the
                ' drawing.
                BlockPAM.Update()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
