' Keeps a block's attribute text and dynamic properties in step with two text boxes whenever
' TextBox28's text changes, but only while koff is 0. Both boxes are written into attributes 5 and
' 6. Dynamic properties 14 and 16 are saved and reset, and attribute text widths are measured. The
' widths set properties 60 and 62 according to the option string in property 13. The saved values
' are then put back and the block is updated.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub TextBox28_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
        ' The outer Try silently drops any error, including one raised by BlockPAM.Update.
        Try
            If koff = 0 Then
                Try
                    If TextBox28.Visible = False Then
                        ' With TextBox28 hidden, attribute 5 is left as it was and only attribute
                        ' 6 takes TextBox44.
                        varAttributesBlPAM(6).TextString = TextBox44.Text
                    Else
                        ' The \P code places TextBox44 and TextBox28 on separate lines of one
                        ' attribute.
                        varAttributesBlPAM(5).TextString = TextBox44.Text + "\P" + TextBox28.Text
                        varAttributesBlPAM(6).TextString = TextBox44.Text
                    End If
                Catch ex As Exception
                End Try
                ' These hold the original values of properties 14 and 16, which are written back
                ' at the end.
                Dim vartoch, povorot, vartochlen As Double
                vartoch = 0
                povorot = 0
                vartochlen = 0
                Try
                    vartochlen = vardynamicblockpropertiesBlPAM(16).value
                    ' 0S is a Short literal; the saved value is turned back into a Short with
                    ' CShort when restored.
                    vardynamicblockpropertiesBlPAM(16).value = 0S
                    vartoch = vardynamicblockpropertiesBlPAM(14).value
                    vardynamicblockpropertiesBlPAM(14).value = 0.0
                    ' The rotation is read after property 14 has been zeroed, so property 14 ends
                    ' up as the negative of that reading.
                    povorot = varAttributesBlPAM(5).Rotation
                    vardynamicblockpropertiesBlPAM(14).value = 0 - povorot
                Catch ex As Exception
                End Try
                Try
                    ' The option string picks the attribute compared with attribute 6: 8 for one
                    ' hole, 9 for two, DISTANCE for three, and none for the curved case.
                    If vardynamicblockpropertiesBlPAM(13).value = "1) ГНБ 1 прокол" Or vardynamicblockpropertiesBlPAM(13).value = "4) ГШБ 1 прокол" Then
                        Dim ch1, ch3 As Double
                        ' The measured width is the absolute X distance between an attribute's
                        ' insertion point and its alignment point.
                        ch1 = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        ch3 = Math.Abs(varAttributesBlPAM(8).InsertionPoint(0) - varAttributesBlPAM(8).TextAlignmentPoint(0))
                        ' The larger width wins. For example, ch1 = 12.5 and ch3 = 8 give property
                        ' 60 = 25 and property 62 = 12.5, so 62 is always half of 60.
                        If ch1 > ch3 Then
                            vardynamicblockpropertiesBlPAM(60).value = ch1 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM(60).value = ch3 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        End If
                    End If
                    If vardynamicblockpropertiesBlPAM(13).value = "2) ГНБ 2 прокола" Or vardynamicblockpropertiesBlPAM(13).value = "5) ГШБ 2 прокола" Then
                        Dim ch1, ch4 As Double
                        ch1 = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        ch4 = Math.Abs(varAttributesBlPAM(9).InsertionPoint(0) - varAttributesBlPAM(9).TextAlignmentPoint(0))
                        If ch1 > ch4 Then
                            vardynamicblockpropertiesBlPAM(60).value = ch1 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM(60).value = ch4 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        End If
                    End If
                    If vardynamicblockpropertiesBlPAM(13).value = "3) ГНБ 3 прокола" Or vardynamicblockpropertiesBlPAM(13).value = "6) ГШБ 3 прокола" Then
                        Dim ch1, invch As Double
                        ch1 = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        invch = Math.Abs(varAttributesBlPAM(DISTANCE).InsertionPoint(0) - varAttributesBlPAM(DISTANCE).TextAlignmentPoint(0))
                        If ch1 > invch Then
                            vardynamicblockpropertiesBlPAM(60).value = ch1 * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        Else
                            vardynamicblockpropertiesBlPAM(60).value = invch * 2
                            vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                        End If
                    End If
                    ' In the curved case only attribute 6 is measured.
                    If vardynamicblockpropertiesBlPAM(13).value = "7) Кривое ГНБ" Then
                        Dim ch1 As Double
                        ch1 = Math.Abs(varAttributesBlPAM(6).InsertionPoint(0) - varAttributesBlPAM(6).TextAlignmentPoint(0))
                        vardynamicblockpropertiesBlPAM(60).value = ch1 * 2
                        vardynamicblockpropertiesBlPAM(62).value = vardynamicblockpropertiesBlPAM(60).value / 2
                    End If
                Catch ex As Exception
                End Try
                ' Each Try stands alone, so this restore still runs if the measurement block
                ' failed.
                Try
                    vardynamicblockpropertiesBlPAM(14).value = vartoch
                    vardynamicblockpropertiesBlPAM(16).value = CShort(vartochlen)
                Catch ex As Exception
                End Try
                ' Update runs even when any of the inner blocks failed, applying whatever values
                ' were set.
                BlockPAM.Update()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
