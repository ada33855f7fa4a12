' Pushes the values entered on the form into one crossing block in the open AutoCAD drawing,
' through late-bound COM calls on the block found by ObhandleKL. The steps run in a fixed order:
' get the drawing, set the layer, set the text attributes, set the puncture variant and lengths,
' re-measure the label text, then write the grid list. Text heights are set before measuring, and
' the rotation is zeroed around the measuring step, so the widths are computed at the new size
' along X. Finally it sets sohr to 1 and shows a toast.
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json

Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Applies the form's edits to the crossing block whose handle is ObhandleKL. Each step has its
    ''' own Try, so one failure does not stop the later steps.
    ''' </summary>
    Private Sub PRIMENITG()

        ' The application and drawing are fetched again only for this progIDstr value. For any
        ' other value, the AcadApp and Activdoc objects already held are used as they are.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' A drawing that is not quiescent (for example, one in the middle of a command)
                ' stops the method before anything is changed. If the state query itself throws,
                ' the error is swallowed and the edits go ahead.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            Activdoc.Activate()
            ' If the handle does not resolve, or the object has no attributes or dynamic
            ' properties, control jumps to the outer Catch. Nothing on the block has been changed
            ' at that point.
            Dim tagName As Object = Activdoc.HandleToObject(ObhandleKL)
            Dim attributes As Object = tagName.GetAttributes()
            Dim dynprops As Object = tagName.GetDynamicBlockProperties()
            'назначение свойств слоя блоку устройств
            Try
                ' Setting a layer that does not exist throws. The Catch then creates that layer
                ' with the color and lineweight of "Кабель_КЛ" and tries again. If "Кабель_КЛ" is
                ' missing, no layer is created, the retry fails silently and the block keeps its
                ' old layer.
                tagName.Layer = TextBox10G.Text
            Catch ex As Exception
                Try
                    Dim layers As Object = Activdoc.Layers
                    Dim i As Object
                    For i = 0 To layers.count - 1
                        If layers(i).Name = "Кабель_КЛ" Then
                            Dim objLayer As Object
                            objLayer = Activdoc.Layers.Add(TextBox10G.Text)
                            objLayer.TrueColor = layers(i).truecolor
                            objLayer.Linetype = "Continuous"
                            objLayer.Lineweight = layers(i).Lineweight
                            Exit For
                        End If
                    Next
                    tagName.Layer = TextBox10G.Text
                Catch
                End Try
            End Try

            ' The attribute indices are positions in the order returned by GetAttributes, so they
            ' depend on the block definition. Index 2 is not written here.
            attributes(0).TextString = TextBox12G.Text
            attributes(1).TextString = TextBox14G.Text
            ' An empty field is stored as "Z" instead of as empty text.
            If TextBox15G.Text = "" Then
                attributes(3).TextString = "Z"
            Else
                attributes(3).TextString = TextBox15G.Text
            End If
            If TextBox16G.Text = "" Then
                attributes(4).TextString = "Z"
            Else
                attributes(4).TextString = TextBox16G.Text
            End If

            Try
                ' The number of checked boxes picks the variant: none gives 1 puncture, exactly
                ' one gives 2, and both give 3. The svoistva(15) flag chooses the ГНБ labels when
                ' it is "0" and the ГШБ labels otherwise. Lengths from TextBox6GS–8GS are divided
                ' by 1000, so 2500 becomes 2.5.
                If GroupBox12.Visible = True Then
                    If CheckBox1GS.Checked = False And CheckBox3GS.Checked = False Then
                        If svoistva(15) = "0" Then
                            dynprops(13).value = "1) ГНБ 1 прокол"
                        Else
                            dynprops(13).value = "4) ГШБ 1 прокол"
                        End If
                        dynprops(28).value = CDbl(TextBox7GS.Text) / 1000
                    End If

                    ' And binds tighter than Or, so this condition means exactly one of the two
                    ' boxes is checked.
                    If CheckBox1GS.Checked = True And CheckBox3GS.Checked = False Or CheckBox1GS.Checked = False And CheckBox3GS.Checked = True Then
                        If svoistva(15) = "0" Then
                            dynprops(13).value = "2) ГНБ 2 прокола"
                        Else
                            dynprops(13).value = "5) ГШБ 2 прокола"
                        End If

                        If CheckBox1GS.Checked = True And CheckBox3GS.Checked = False Then
                            ' The dot is turned into a comma before CDbl, which parses using the
                            ' current culture. With one box checked, the entered value is split
                            ' evenly between properties 32 and 34. For example, "3.5" gives 1.75
                            ' in each.
                            dynprops(32).value = CDbl(TextBox4GS.Text.Replace(".", ",")) / 2
                            dynprops(34).value = CDbl(TextBox4GS.Text.Replace(".", ",")) / 2
                            dynprops(26).value = CDbl(TextBox6GS.Text) / 1000
                            dynprops(30).value = CDbl(TextBox7GS.Text) / 1000
                        End If
                        If CheckBox1GS.Checked = False And CheckBox3GS.Checked = True Then
                            dynprops(32).value = CDbl(TextBox5GS.Text.Replace(".", ",")) / 2
                            dynprops(34).value = CDbl(TextBox5GS.Text.Replace(".", ",")) / 2
                            dynprops(26).value = CDbl(TextBox7GS.Text) / 1000
                            dynprops(30).value = CDbl(TextBox8GS.Text) / 1000
                        End If

                    End If

                    If CheckBox1GS.Checked = True And CheckBox3GS.Checked = True Then
                        If svoistva(15) = "0" Then
                            dynprops(13).value = "3) ГНБ 3 прокола"
                        Else
                            dynprops(13).value = "6) ГШБ 3 прокола"
                        End If
                        ' With three punctures, properties 32 and 34 each take their own field in
                        ' full instead of half of one field.
                        dynprops(32).value = CDbl(TextBox4GS.Text.Replace(".", ","))
                        dynprops(34).value = CDbl(TextBox5GS.Text.Replace(".", ","))
                        dynprops(26).value = CDbl(TextBox6GS.Text) / 1000
                        dynprops(28).value = CDbl(TextBox7GS.Text) / 1000
                        dynprops(30).value = CDbl(TextBox8GS.Text) / 1000
                    End If

                End If
            Catch ex As Exception
                ' A parse failure is reported, but the properties set before it stay, and the
                ' later steps still run.
                MsgBox("Ошибка ввода длин прокола: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
            End Try

            Try
                If TextBox28.Visible = False Then
                    attributes(6).TextString = TextBox44.Text
                Else
                    ' \P is the AutoCAD paragraph break in multiline text, so attribute 5 gets the
                    ' two fields on separate lines. Attribute 6 gets the first field alone.
                    attributes(5).TextString = TextBox44.Text + "\P" + TextBox28.Text
                    attributes(6).TextString = TextBox44.Text
                End If

            Catch ex As Exception
            End Try

            ' The rotation is saved and zeroed so text widths are measured along X. It is put back
            ' after the measuring block, so that restore must stay after every
            ' measurement.
            Dim ygolvrash = 0.0
            Try
                ygolvrash = dynprops(14).value
                dynprops(14).value = 0.0
            Catch ex As Exception
            End Try
            Try
                ' Heights are set to RAZgnb before measuring, so the widths below reflect the new
                ' text size.
                attributes(5).Height = CDbl(RAZgnb)
                attributes(6).Height = CDbl(RAZgnb)
                attributes(8).Height = CDbl(RAZgnb)
                attributes(9).Height = CDbl(RAZgnb)
                attributes(DISTANCE).Height = CDbl(RAZgnb)
            Catch ex As Exception
            End Try

            Try
                If dynprops(13).value = "1) ГНБ 1 прокол" Or dynprops(13).value = "4) ГШБ 1 прокол" Then
                    Dim dlina01 As Double
                    Dim dlina02 As Double
                    ' The X distance between the insertion point and the alignment point is used
                    ' as the text width. The wider of the two labels decides the result. For
                    ' example, widths 12 and 9 set property 60 to 24 and property 62 to 12.
                    dlina01 = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    dlina02 = Math.Abs(attributes(8).InsertionPoint(0) - attributes(8).TextAlignmentPoint(0))
                    If dlina01 > dlina02 Then
                        dynprops(60).value = dlina01 * 2
                        dynprops(62).value = dynprops(60).value / 2
                    Else
                        dynprops(60).value = dlina02 * 2
                        dynprops(62).value = dynprops(60).value / 2
                    End If
                End If
                ' Each variant compares attribute 6 with a different second label: 8 for one
                ' puncture, 9 for two, and DISTANCE for three.
                If dynprops(13).value = "2) ГНБ 2 прокола" Or dynprops(13).value = "5) ГШБ 2 прокола" Then
                    Dim dlina01 As Double
                    Dim dlina02 As Double
                    dlina01 = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    dlina02 = Math.Abs(attributes(9).InsertionPoint(0) - attributes(9).TextAlignmentPoint(0))
                    If dlina01 > dlina02 Then
                        dynprops(60).value = dlina01 * 2
                        dynprops(62).value = dynprops(60).value / 2
                    Else
                        dynprops(60).value = dlina02 * 2
                        dynprops(62).value = dynprops(60).value / 2
                    End If
                End If

                If dynprops(13).value = "3) ГНБ 3 прокола" Or dynprops(13).value = "6) ГШБ 3 прокола" Then
                    Dim dlina01 As Double
                    Dim dlina02 As Double
                    dlina01 = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    dlina02 = Math.Abs(attributes(DISTANCE).InsertionPoint(0) - attributes(DISTANCE).TextAlignmentPoint(0))
                    If dlina01 > dlina02 Then
                        dynprops(60).value = dlina01 * 2
                        dynprops(62).value = dynprops(60).value / 2
                    Else
                        dynprops(60).value = dlina02 * 2
                        dynprops(62).value = dynprops(60).value / 2
                    End If
                End If

                ' The curved variant measures only attribute 6. For any variant value not listed
                ' here, properties 60 and 62 are left unchanged.
                If dynprops(13).value = "7) Кривое ГНБ" Then
                    Dim dlina01 As Double = Math.Abs(attributes(6).InsertionPoint(0) - attributes(6).TextAlignmentPoint(0))
                    dynprops(60).value = dlina01 * 2
                    dynprops(62).value = dynprops(60).value / 2
                End If


            Catch ex As Exception
            End Try
            Try
                dynprops(14).value = ygolvrash
            Catch ex As Exception
            End Try

            Try
                If DataGridView100.RowCount > 0 Then
                    Try
                        For j As Integer = 0 To DataGridView100.RowCount - 1
                            ' After a row is removed, j is set to -1, so Next brings it back to 0
                            ' and the scan starts again from the first row.
                            If DataGridView100(1, j).Value = "" Or DataGridView100(1, j).Value = Nothing Then
                                DataGridView100.Rows.RemoveAt(j)
                                j = -1
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Dim textpodzem = ""
                    ' Rows are joined as name*value pairs separated by "^", with dots in the value
                    ' turned into commas. For example, ComboBox7 "X" with rows (A, 1.5) and (B, 2)
                    ' gives "X#A*1,5^B*2".
                    For j As Integer = 0 To DataGridView100.RowCount - 1
                        If j = 0 Then
                            textpodzem = CStr(DataGridView100(1, j).Value) & "*" & CStr(DataGridView100(2, j).Value).Replace(".", ",")
                        Else
                            textpodzem = textpodzem & "^" & CStr(DataGridView100(1, j).Value) & "*" & CStr(DataGridView100(2, j).Value).Replace(".", ",")
                        End If
                    Next
                    ' If the grid has no rows, attribute 7 is not touched.
                    attributes(7).TextString = ComboBox7.Text & "#" & textpodzem
                End If
            Catch ex As Exception
            End Try
            Try
                ' Update makes AutoCAD regenerate the block so the new values are drawn.
                tagName.Update()
            Catch ex As Exception
            End Try
            ' sohr is set even when some inner steps failed quietly, because only the outer Catch
            ' skips this line.
            sohr = 1
            Try
                ' rng.Next(2000, 2000) returns 2000 and rng.Next(100, 100) returns 100, so the
                ' toast arguments are fixed.
                Dim toastmodal As New ToastForm(rng.Next(2000, 2000), "Изменения закрытого перехода сохранены!!!")
                toastmodal.Height = rng.Next(100, 100)
                toastmodal.Show()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Edits already made to the block before the exception stay in the drawing.
            MsgBox("Изменения не применены: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub
End Class
