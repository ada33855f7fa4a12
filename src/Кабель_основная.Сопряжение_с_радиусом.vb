' Lets the user join two picked cable-line segments in the running CAD drawing with the radius
' typed into TextBox9, taking one pair of picks after another until a pick fails or a check
' rejects the pair. The click handler hides the form and asks for two block references through the
' document's Utility.GetEntity, with small differences per host. It checks their block names and a
' shared dynamic property, works out each segment's end point from its insertion point and dynamic
' properties, and decides which segment comes first. It then deletes the objects an earlier join
' left on the first segment and calls SOPR with the radius, the layer and both segments' data.
' Last, it rewrites the "KVL_proekt" XData on both blocks so each holds the other's handle and the
' handles stored in Xdata. Apart from the early exit when ercod is 1, control ends at label 1,
' which shows the form again when VIDpostr is 0.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        ' bl1 and bl2 start as plain objects and are replaced by the picked entities; every CAD
        ' call on them is late bound, so members such as Insertionpoint and EffectiveName resolve
        ' at run time.
        Dim bl1 = New Object()
        Dim bl2 = New Object()
        Dim ref1 As Object
        Dim ref2 As Object
        Dim ref3 As Object
        Dim ref4 As Object
        ' result and result1 first take the pick point from GetEntity, but only X and Y are later
        ' overwritten with the computed end points of segment 1 and segment 2.
        Dim result(2) As Double
        Dim result1(2) As Double
        Dim ercod As Integer = 0
        ' An ercod of 1 leaves the handler before the form is hidden, so nothing has to be shown
        ' again.
        FunCAD(ercod, AcadApp, Activdoc)
        If ercod = 1 Then
            Exit Sub
        Else
            FunActiv()
        End If
        ' Index 0 of ComboBox1 counts as no choice made; jumping to label 1 here only shows a form
        ' that was never hidden.
        If ComboBox1.SelectedIndex = 0 Then
            MsgBox("Выбери сопряжение по радиусу и установи его!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 1
        End If
        ' This catches only an empty field or the literal "0". Other non-numeric text fails later
        ' in CDbl, and that error is reported without drawing.
        If TextBox9.Text = "" Or TextBox9.Text = "0" Then
            MsgBox("Установите радиус КЛ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 1
        End If
        ' The form is hidden so the user can pick in the drawing; label 1 shows it again.
        Me.Hide()
        Try
            ' Each pass handles one pair of picks; the loop has no exit condition of its own and
            ' ends only through GoTo 1, which any exception during a pick also reaches through the
            ' Catch below.
            Do While True
                Try
                    ' progIDstr selects the branch; each branch leaves the picked entity in bl1
                    ' and the pick point in result.
                    If progIDstr = "AutoCAD.Application" Then
                        Dim res As Object
                        res = Nothing
                        Activdoc.Utility.GetEntity(bl1, res, "Выберите кабельный участок №1!")
                        result = res
                    End If
                    If progIDstr = "NanoCAD.Application" Then
                        Dim res1 As Object
                        Try
                            ' NanoCAD gets an UnSelectAll command before the pick; a failure there
                            ' is ignored so the pick still runs.
                            Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception
                        End Try
                        res1 = Nothing
                        result = Nothing
                        Activdoc.Utility.GetEntity(res1, result, "Выберите кабельный участок №1!")

                        bl1 = res1
                    End If
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Dim res As Object
                        res = Nothing
                        Activdoc.Utility.GetEntity(bl1, res, "Выберите кабельный участок №1!")
                        result = res
                    End If
                    ' Only block references whose effective name is one of the two cable block
                    ' names are accepted; anything else shows an error and ends the loop.
                    If bl1.ObjectName = "AcDbBlockReference" Then
                        If bl1.EffectiveName = "Кабельная линия" Or bl1.EffectiveName = "Муфта" Then
                        Else
                            MsgBox("Выберите кабельную линию!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If
                    Else
                        MsgBox("Выберите кабельную линию!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 1
                    End If
                Catch ex As Exception
                    GoTo 1
                End Try

                ' The second pick repeats the same host branches and checks for bl2.
                Try
                    If progIDstr = "AutoCAD.Application" Then
                        Dim res As Object
                        res = Nothing
                        Activdoc.Utility.GetEntity(bl2, res, "Выберите кабельный участок №2!")
                        result = res
                    End If
                    If progIDstr = "NanoCAD.Application" Then
                        Dim res1 As Object
                        Try
                            Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception
                        End Try
                        res1 = Nothing
                        result = Nothing
                        Activdoc.Utility.GetEntity(res1, result, "Выберите кабельный участок №2!")

                        bl2 = res1
                    End If
                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Dim res As Object
                        res = Nothing
                        Activdoc.Utility.GetEntity(bl2, res, "Выберите кабельный участок №2!")
                        result = res
                    End If
                    If bl2.ObjectName = "AcDbBlockReference" Then
                        If bl2.EffectiveName = "Кабельная линия" Or bl2.EffectiveName = "Муфта" Then
                        Else
                            MsgBox("Выбери кабельную линию!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo 1
                        End If
                    Else
                        MsgBox("Выбери кабельную линию!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo 1
                    End If
                Catch ex As Exception
                    GoTo 1
                End Try

                ' Dynamic properties are read by position, so the block definitions must keep
                ' their properties in the order that indexes 3, 4 and 8 below expect.
                ref2 = bl1.Insertionpoint
                ref1 = bl1.getdynamicblockproperties

                ref4 = bl2.Insertionpoint
                ref3 = bl2.getdynamicblockproperties

                ' End point = insertion point plus the distance in property 3 along the angle in
                ' property 4, in radians for Math.Cos and Math.Sin. Example: insertion (10, 5),
                ' property 3 = 4, property 4 = 0 gives (14, 5).
                result(0) = ref2(0) + ref1(3).value * Math.Cos(ref1(4).value)
                result(1) = ref2(1) + ref1(3).value * Math.Sin(ref1(4).value)

                result1(0) = ref4(0) + ref3(3).value * Math.Cos(ref3(4).value)
                result1(1) = ref4(1) + ref3(3).value * Math.Sin(ref3(4).value)


                ' Property 8 must be equal on both blocks; a mismatch ends the loop, unlike the
                ' join and layer checks below, which only warn.
                If ref3(8).value <> ref1(8).value Then
                    MsgBox("РАЗНЫЕ линии сопрягать НЕЛЬЗЯ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If

                ' The segments count as joined when one segment's end point equals the other's
                ' insertion point after rounding to three decimals, so 14.0004 and 14.0001 both
                ' give "14.000" and match. A failed check only informs the user, and processing
                ' goes on.
                If (Format(result(0), "0.000") = Format(ref4(0), "0.000") And Format(result(1), "0.000") = Format(ref4(1), "0.000")) Or _
                    (Format(result1(0), "0.000") = Format(ref2(0), "0.000") And Format(result1(1), "0.000") = Format(ref2(1), "0.000")) Then
                Else
                    MsgBox("Участки не стыкуются друг с другом!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                End If


                ' A layer mismatch also only warns; the join then uses bl1's layer.
                If bl1.Layer <> bl2.Layer Then
                    MsgBox("Выбранные участки - участки разных линий!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                End If

                Try
                    ' Dots become commas before CDbl, which parses with the current culture, so
                    ' "1.5" is read as "1,5".
                    Dim Radius As Double = CDbl(TextBox9.Text.Replace(".", ","))
                    Dim Layer As String = bl1.Layer
                    ' Xdata is passed to SOPR, and whatever it holds afterwards is stored as item
                    ' 3 of the first segment's XData.
                    Dim Xdata As String = ""

                    ' This uses the same rounded comparison as the check above. Anything that does
                    ' not match after rounding takes the Else branch, which treats bl1 as the
                    ' earlier segment.
                    If (Format(result1(0), "0.000") = Format(ref2(0), "0.000") And Format(result1(1), "0.000") = Format(ref2(1), "0.000")) Then

                        ' Before SOPR runs, the objects whose handles the first segment (bl2 here)
                        ' lists in XData item 3, joined by "^", are deleted, so joining the same
                        ' pair again replaces the old result. An item of "0" or "" means nothing
                        ' to delete. A handle that no longer resolves is skipped, and missing
                        ' XData makes the indexing throw, which skips the whole deletion.
                        Try
                            Dim flg11 As Integer = 0
                            Try
                                Dim MasXdata11 As Object = Nothing
                                Dim ТипXdata11 As Object = Nothing
                                bl2.GetXData("KVL_proekt", ТипXdata11, MasXdata11)
                                If MasXdata11(3) <> "0" And MasXdata11(3) <> "" Then
                                    Dim MasLi As String() = MasXdata11(3).ToString.Split(CChar("^"))
                                    flg11 = 1
                                    For i As Integer = 0 To MasLi.Length - 1
                                        Try
                                            Dim Obj As Object
                                            Obj = Activdoc.HandleToObject(MasLi(i))
                                            Obj.Delete()
                                        Catch ex As Exception
                                            flg11 = 0
                                        End Try
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        ' The second segment's properties and insertion point go first and the
                        ' first segment's go second; the Else branch swaps the arguments so this
                        ' order holds either way.
                        Call SOPR(ref1, ref3, Radius, ref2, ref4, Layer, Xdata)

                        ' The first segment's XData becomes the app name (group 1001), then three
                        ' group 1000 strings: item 1 kept from before, item 2 the second segment's
                        ' handle and item 3 the Xdata filled by SOPR.
                        Try
                            Dim MasXdata1 As Object = Nothing
                            Dim ТипXdata1 As Object = Nothing
                            bl2.GetXData("KVL_proekt", ТипXdata1, MasXdata1)
                            Dim ТипXdatanew1(3) As Short
                            Dim MasXdatanew1(3) As Object
                            ТипXdatanew1(0) = CShort(1001)
                            ТипXdatanew1(1) = CShort(1000)
                            ТипXdatanew1(2) = CShort(1000)
                            ТипXdatanew1(3) = CShort(1000)
                            MasXdatanew1(0) = "KVL_proekt"
                            ' Reading MasXdata1(1) throws when the block has no XData yet; "0" is
                            ' then written as a placeholder.
                            Try
                                MasXdatanew1(1) = MasXdata1(1)
                            Catch ex As Exception
                                MasXdatanew1(1) = "0"
                            End Try
                            MasXdatanew1(2) = bl1.Handle
                            MasXdatanew1(3) = Xdata
                            bl2.SetXData(ТипXdatanew1, MasXdatanew1)
                            bl2.Update()
                        Catch ex As Exception
                        End Try

                        ' The second segment gets the first segment's handle as item 1 and keeps
                        ' its own items 2 and 3, so item 1 links a block to the segment before it
                        ' and item 2 to the one after it.
                        Try
                            Dim MasXdata2 As Object = Nothing
                            Dim ТипXdata2 As Object = Nothing
                            bl1.GetXData("KVL_proekt", ТипXdata2, MasXdata2)
                            Dim ТипXdatanew2(3) As Short
                            Dim MasXdatanew2(3) As Object
                            ТипXdatanew2(0) = CShort(1001)
                            ТипXdatanew2(1) = CShort(1000)
                            ТипXdatanew2(2) = CShort(1000)
                            ТипXdatanew2(3) = CShort(1000)
                            MasXdatanew2(0) = "KVL_proekt"
                            MasXdatanew2(1) = bl2.Handle
                            Try
                                MasXdatanew2(2) = MasXdata2(2)
                            Catch ex As Exception
                                MasXdatanew2(2) = "0"
                            End Try
                            Try
                                MasXdatanew2(3) = MasXdata2(3)
                            Catch ex As Exception
                                MasXdatanew2(3) = "0"
                            End Try
                            bl1.SetXData(ТипXdatanew2, MasXdatanew2)
                            bl1.Update()
                        Catch ex As Exception
                        End Try

                    Else
                        ' Same as the branch above, with bl1 as the first segment: its item-3
                        ' handles are deleted before SOPR.
                        Try
                            Dim flg As Integer = 0
                            Try
                                Dim MasXdata As Object = Nothing
                                Dim ТипXdata As Object = Nothing
                                bl1.GetXData("KVL_proekt", ТипXdata, MasXdata)
                                If MasXdata(3) <> "0" And MasXdata(3) <> "" Then
                                    Dim MasLi As String() = MasXdata(3).ToString.Split(CChar("^"))
                                    flg = 1
                                    For i As Integer = 0 To MasLi.Length - 1
                                        Try
                                            Dim Obj As Object
                                            Obj = Activdoc.HandleToObject(MasLi(i))
                                            Obj.Delete()
                                        Catch ex As Exception
                                            flg = 0
                                        End Try
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try


                        ' The arguments are swapped relative to the first branch, so the second
                        ' segment, here bl2, still comes first.
                        Call SOPR(ref3, ref1, Radius, ref4, ref2, Layer, Xdata)

                        ' Same XData layout as above with the roles swapped: bl1 gets bl2's handle
                        ' in item 2 and the new Xdata in item 3.
                        Try
                            Dim MasXdata1 As Object = Nothing
                            Dim ТипXdata1 As Object = Nothing
                            bl1.GetXData("KVL_proekt", ТипXdata1, MasXdata1)
                            Dim ТипXdatanew1(3) As Short
                            Dim MasXdatanew1(3) As Object
                            ТипXdatanew1(0) = CShort(1001)
                            ТипXdatanew1(1) = CShort(1000)
                            ТипXdatanew1(2) = CShort(1000)
                            ТипXdatanew1(3) = CShort(1000)
                            MasXdatanew1(0) = "KVL_proekt"
                            Try
                                MasXdatanew1(1) = MasXdata1(1)
                            Catch ex As Exception
                                MasXdatanew1(1) = "0"
                            End Try
                            MasXdatanew1(2) = bl2.Handle
                            MasXdatanew1(3) = Xdata
                            bl1.SetXData(ТипXdatanew1, MasXdatanew1)
                            bl1.Update()
                        Catch ex As Exception
                        End Try

                        ' bl2 gets bl1's handle in item 1 and keeps its own items 2 and 3.
                        Try
                            Dim MasXdata2 As Object = Nothing
                            Dim ТипXdata2 As Object = Nothing
                            bl2.GetXData("KVL_proekt", ТипXdata2, MasXdata2)
                            Dim ТипXdatanew2(3) As Short
                            Dim MasXdatanew2(3) As Object
                            ТипXdatanew2(0) = CShort(1001)
                            ТипXdatanew2(1) = CShort(1000)
                            ТипXdatanew2(2) = CShort(1000)
                            ТипXdatanew2(3) = CShort(1000)
                            MasXdatanew2(0) = "KVL_proekt"
                            MasXdatanew2(1) = bl1.Handle
                            Try
                                MasXdatanew2(2) = MasXdata2(2)
                            Catch ex As Exception
                                MasXdatanew2(2) = "0"
                            End Try
                            Try
                                MasXdatanew2(3) = MasXdata2(3)
                            Catch ex As Exception
                                MasXdatanew2(3) = "0"
                            End Try
                            bl2.SetXData(ТипXdatanew2, MasXdatanew2)
                            bl2.Update()
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                    ' Errors from parsing the radius, reading the layer or SOPR are shown here,
                    ' and the loop then asks for the next pair.
                    MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            Loop
        Catch ex As Exception
        End Try

1:
        ' The form comes back only when VIDpostr is 0; otherwise it stays hidden after the command
        ' ends.
        If VIDpostr = 0 Then
            MyBase.Show()
        End If
    End Sub
End Class
