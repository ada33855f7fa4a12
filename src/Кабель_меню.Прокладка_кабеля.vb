' Continues a cable route from the drawing object held in Кабель_основная.starBlock. Button1_Click
' works out the route's start point and the next line number from that object. It then hides this
' form, passes the start point to one of the RISOVANIE routines on Кабель_основная and sets the
' Экспресс_панель toolbar to match the line type. A "15) Точка" end point is handed to
' UBRAT_TOCHKU. If that call returns True, the Do loop runs again from the point's linked block.
' The labels at the end decide whether the form reappears: Metka2 shows it at the cursor, and
' Metka1 leaves it as it is.
Partial Public Class Кабель_меню
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the Do body once and leaves through Exit Do. Continue Do only repeats it after
    ''' starBlock has been swapped. Normal completion falls through to Metka2, so the form reappears
    ''' once the drawing call returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            koMP = 0

            Dim FUN As Integer = 0
            ' FUN comes back by reference. A value of 1 ends the handler at Metka1 without hiding
            ' or re-showing the form.
            Call Кабель_основная.FunCAD(FUN, AcadApp, Кабель_основная.Activdoc)
            If FUN = 1 Then
                GoTo Metka1
            End If


            Try
                Do

                    ' Block references are handled by their effective name. Any other object goes
                    ' to the polyline/multiline branch below.
                    Dim star As Boolean = Кабель_основная.starBlock.ObjectName = "AcDbBlockReference"

                    If star = True Then

                        Dim starInsPoint = Кабель_основная.starBlock.Insertionpoint
                        Dim name As String = Кабель_основная.starBlock.EffectiveName

                        ' Only this branch fills row 1001 of masKABEL2024. Column 5 must be
                        ' non-empty and column 12 holds the end-marker type.
                        If name = "Кабельная линия 2024" Then
                            Кабель_основная.infoKL2024(Кабель_основная.starBlock, 1001)

                            Dim NPVID As Boolean = (Кабель_основная.masKABEL2024(1001, 5) = "")
                            If NPVID = True Then
                                MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", vbCritical + vbSystemModal, "Ошибка")
                                ' Metka1 skips Me.Show, so the form simply stays visible where it
                                ' was.
                                GoTo Metka1
                            End If

                            Dim konec As String = Кабель_основная.masKABEL2024(1001, 12)
                            ' An end marker is replaced by the block whose handle is in column 3
                            ' and deleted once that block is found. The row is then reloaded for
                            ' that block.
                            If konec = "7. Конец (выноска)" Or konec = "8. Конец (без выноски)" Then
                                ' A failure here goes to Metka2 instead of the outer Catch, so the
                                ' form is shown again rather than the continue command being
                                ' pressed.
                                Try
                                    ' The marker is kept in a local because starBlock is
                                    ' overwritten on the next line and the marker can only be
                                    ' deleted afterwards.
                                    Dim endMarker As Object = Кабель_основная.starBlock
                                    Кабель_основная.starBlock = Кабель_основная.Activdoc.HandleToObject(Кабель_основная.masKABEL2024(1001, 3))
                                    endMarker.Delete
                                    Кабель_основная.infoKL2024(Кабель_основная.starBlock, 1001)

                                    ' The replacement block gets the same column 5 check as the
                                    ' original one.
                                    NPVID = (Кабель_основная.masKABEL2024(1001, 5) = "")
                                    If NPVID = True Then
                                        MsgBox("От этого блока УЛ продолжить НЕЛЬЗЯ (удалите его)!!!", vbCritical + vbSystemModal, "Ошибка")
                                        GoTo Metka2
                                    End If
                                Catch ex As System.Exception

                                    ' Reached when the stored handle no longer resolves; the end
                                    ' marker is kept.
                                    MsgBox("От этой точки продолжить НЕЛЬЗЯ (удалите её)!!!", vbCritical + vbSystemModal, "Ошибка")

                                    GoTo Metka2
                                End Try
                            End If

                            ' Column 0 is read as the line number and column 1 as its text prefix.
                            ' For example, "3" becomes 4. If the conversion fails, TextBox3 keeps
                            ' the raw column 0 text.
                            Try
                                Кабель_основная.TextBox3.Text = Кабель_основная.masKABEL2024(1001, 0)
                                Кабель_основная.TextBox2.Text = Кабель_основная.masKABEL2024(1001, 1)
                                Кабель_основная.TextBox3.Text = CType(Кабель_основная.TextBox3.Text, Integer) + 1
                            Catch ex As System.Exception

                            End Try

                            ' The start point is the insertion point offset by dynamic properties
                            ' 15 and 16 for X and Y. Z is forced to 0.
                            Dim starAtt = Кабель_основная.starBlock.GetDynamicBlockProperties
                            Кабель_основная.TN(0) = starAtt(15).value + Кабель_основная.starBlock.InsertionPoint(0)
                            Кабель_основная.TN(1) = starAtt(16).value + Кабель_основная.starBlock.InsertionPoint(1)
                            Кабель_основная.TN(2) = 0

                            Кабель_основная.FunActiv()

                            ' The form is hidden before the drawing call, and Metka2 shows it
                            ' again afterwards.
                            Me.Hide()

                            Кабель_основная.RIS = 0
                            Кабель_основная.RISMP = 2
                            Кабель_основная.RISOVANIE2024(Кабель_основная.Activdoc, Кабель_основная.TN, "", Кабель_основная.starBlock)
                            ' Selects the first ComboBox12 entry, checks only menu item 1, and
                            ' switches the panel to УЛ mode (VID 11). The next line number is
                            ' copied into ToolStripTextBox5. Any failure is ignored.
                            Try
                                Кабель_основная.ComboBox12.SelectedIndex = 0
                                Экспресс_панель.ToolStripMenuItem1.Checked = True
                                Экспресс_панель.ToolStripMenuItem2.Checked = False
                                Экспресс_панель.ToolStripMenuItem3.Checked = False
                                Экспресс_панель.ToolStripMenuItem4.Checked = False
                                Экспресс_панель.ToolStripMenuItem5.Checked = False
                                Экспресс_панель.ToolStripMenuItem6.Checked = False
                                Экспресс_панель.ToolStripMenuItem7.Checked = False
                                Экспресс_панель.ToolStripMenuItem8.Checked = False
                                Экспресс_панель.ToolStripMenuItem9.Checked = False
                                Экспресс_панель.ToolStripMenuItem10.Checked = False

                                Экспресс_панель.ToolStripLabel1.Text = "УЛ"
                                Экспресс_панель.VID = 11
                                Экспресс_панель.ToolStripButton4.ToolTipText = "Построить универсальную линию  Ctrl+1"
                                Экспресс_панель.ToolStripButton5.ToolTipText = "Продолжить построение универсальной линией  Ctrl+2"
                                Экспресс_панель.ToolStripTextBox5.Text = Кабель_основная.TextBox3.Text
                            Catch ex As System.Exception

                            End Try

                        End If

                        ' None of these names matches the 2024 block, so at most one of the two
                        ' block branches runs.
                        Dim KL As Boolean = name = "Кабельная линия" Or name = "ГНБ" Or name = "Муфта"

                        If KL = True Then

                            Dim starTEXT = Кабель_основная.starBlock.GetAttributes
                            Dim starAtt = Кабель_основная.starBlock.GetDynamicBlockProperties

                            Try
                                Dim tekstNadpisi As String = ""
                                ' Attribute 0 holds the label. The AutoCAD underline code "%%U" is
                                ' stripped so it does not end up in the prefix.
                                tekstNadpisi = starTEXT(0).TextString
                                tekstNadpisi = tekstNadpisi.Replace("%%U", "")
                                Dim st As String = tekstNadpisi

                                ' Collects the runs of digits in the label, in order.
                                Dim m() As String = (From match As System.Text.RegularExpressions.Match In
                                                         System.Text.RegularExpressions.Regex.Matches(st, "[0-9]+(\[0-9]+)?")
                                                     Select match.Value).ToArray()

                                ' For one run, "КЛ-5" gives number 6 and prefix "КЛ-". For several
                                ' runs the second run is used: "Л2-14" gives 15, with the prefix
                                ' cut before the last "14", leaving "Л2-". With no digits, m(1)
                                ' throws and both text boxes keep their values.
                                If m.Length = 1 Then
                                    Кабель_основная.TextBox3.Text = CType(m(0), Integer) + 1
                                    Кабель_основная.TextBox2.Text = tekstNadpisi.Replace(m(0), "")
                                Else
                                    Кабель_основная.TextBox3.Text = CType(m(1), Integer) + 1
                                    Кабель_основная.TextBox2.Text = tekstNadpisi.Substring(0, tekstNadpisi.LastIndexOf(m(1)))
                                End If
                            Catch ex As System.Exception

                            End Try

                            If name = "Кабельная линия" Then
                                ' Dynamic property 8 marks an end point rather than a real cable
                                ' segment.
                                If starAtt(8).value = "15) Точка" Then
                                    ' A linked point is dropped and the loop reruns from its linked block.
                                    If UBRAT_TOCHKU() Then Continue Do
                                    ' Metka2 re-shows the form whenever UBRAT_TOCHKU could not
                                    ' supply a linked block.
                                    GoTo Metka2
                                End If

                                ' When Smesh and Smeshdlina are both non-zero, TN is left as it
                                ' already was. Otherwise TN is the far end of the segment: the
                                ' insertion point plus length (property 3) along the angle
                                ' (property 4), read as radians. For example, (100, 200) with
                                ' length 50 and angle 0 gives (150, 200).
                                If Кабель_основная.Smesh <> 0 And Кабель_основная.Smeshdlina <> 0 Then
                                Else
                                    Кабель_основная.TN(0) = starInsPoint(0) + starAtt(3).value * Math.Cos(starAtt(4).value)
                                    Кабель_основная.TN(1) = starInsPoint(1) + starAtt(3).value * Math.Sin(starAtt(4).value)
                                End If
                            End If

                            ' ГНБ reads its length and angle from properties 4 and 5 and ignores
                            ' the Smesh setting. TN(2) is not reset in this branch.
                            If name = "ГНБ" Then
                                Кабель_основная.TN(0) = starInsPoint(0) + starAtt(4).value * Math.Cos(starAtt(5).value)
                                Кабель_основная.TN(1) = starInsPoint(1) + starAtt(4).value * Math.Sin(starAtt(5).value)
                            End If

                            If name = "Муфта" Then
                                If Кабель_основная.Smesh <> 0 And Кабель_основная.Smeshdlina <> 0 Then
                                Else
                                    Кабель_основная.TN(0) = starInsPoint(0) + starAtt(3).value * Math.Cos(starAtt(4).value)
                                    Кабель_основная.TN(1) = starInsPoint(1) + starAtt(3).value * Math.Sin(starAtt(4).value)
                                End If
                            End If

                            Кабель_основная.FunActiv()

                            Me.Hide()


                            ' The panel's current mode chooses between the 2024 routine and the
                            ' older one. The panel is then set to that mode again.
                            If Экспресс_панель.VID = 11 Then
                                Кабель_основная.RIS = 0
                                Кабель_основная.RISMP = 2
                                ' ГНБ uses RISMP 3, while the other two block types use 2.
                                If name = "ГНБ" Then Кабель_основная.RISMP = 3
                                Кабель_основная.RISOVANIE2024(Кабель_основная.Activdoc, Кабель_основная.TN, "", Кабель_основная.starBlock)

                                Try
                                    Кабель_основная.ComboBox12.SelectedIndex = 0
                                    Экспресс_панель.ToolStripMenuItem1.Checked = True
                                    Экспресс_панель.ToolStripMenuItem2.Checked = False
                                    Экспресс_панель.ToolStripMenuItem3.Checked = False
                                    Экспресс_панель.ToolStripMenuItem4.Checked = False
                                    Экспресс_панель.ToolStripMenuItem5.Checked = False
                                    Экспресс_панель.ToolStripMenuItem6.Checked = False
                                    Экспресс_панель.ToolStripMenuItem7.Checked = False
                                    Экспресс_панель.ToolStripMenuItem8.Checked = False
                                    Экспресс_панель.ToolStripMenuItem9.Checked = False
                                    Экспресс_панель.ToolStripMenuItem10.Checked = False

                                    Экспресс_панель.ToolStripLabel1.Text = "УЛ"
                                    Экспресс_панель.VID = 11
                                    Экспресс_панель.ToolStripButton4.ToolTipText = "Построить универсальную линию  Ctrl+1"
                                    Экспресс_панель.ToolStripButton5.ToolTipText = "Продолжить построение универсальной линией  Ctrl+2"
                                    Экспресс_панель.ToolStripTextBox5.Text = Кабель_основная.TextBox3.Text
                                Catch ex As System.Exception

                                End Try

                            Else

                                ' In the older routine only ГНБ resets RIS. The other two block
                                ' types pass on whatever RIS already holds.
                                If name = "ГНБ" Then
                                    Кабель_основная.RIS = 0
                                End If

                                Кабель_основная.RISOVANIE(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, "1", Кабель_основная.starBlock)

                                ' Switches the panel to КЛ mode (VID 0) with the same item and
                                ' text resets as the УЛ branch.
                                Try
                                    Кабель_основная.ComboBox12.SelectedIndex = 0
                                    Экспресс_панель.ToolStripMenuItem1.Checked = True
                                    Экспресс_панель.ToolStripMenuItem2.Checked = False
                                    Экспресс_панель.ToolStripMenuItem3.Checked = False
                                    Экспресс_панель.ToolStripMenuItem4.Checked = False
                                    Экспресс_панель.ToolStripMenuItem5.Checked = False
                                    Экспресс_панель.ToolStripMenuItem6.Checked = False
                                    Экспресс_панель.ToolStripMenuItem7.Checked = False
                                    Экспресс_панель.ToolStripMenuItem8.Checked = False
                                    Экспресс_панель.ToolStripMenuItem9.Checked = False
                                    Экспресс_панель.ToolStripMenuItem10.Checked = False

                                    Экспресс_панель.ToolStripLabel1.Text = "КЛ"
                                    Экспресс_панель.VID = 0
                                    Экспресс_панель.ToolStripButton4.ToolTipText = "Построить КЛ  Ctrl+1"
                                    Экспресс_панель.ToolStripButton5.ToolTipText = "Продолжить построение КЛ  Ctrl+2"
                                    Экспресс_панель.ToolStripTextBox5.Text = Кабель_основная.TextBox3.Text
                                Catch ex As System.Exception

                                End Try

                            End If

                        End If

                    Else

                        ' A new Double array starts at zero. Any object that is neither a polyline
                        ' nor a multiline therefore starts the route at (0, 0).
                        Dim LIN(2) As Double
                        If Кабель_основная.starBlock.ObjectName = "AcDbPolyline" Then
                            ' Lightweight polyline coordinates are X,Y pairs, so Length / 2 - 1 is
                            ' the last vertex. With 3 vertices there are 6 values, which gives
                            ' vertex index 2.
                            LIN = Кабель_основная.starBlock.Coordinate(Кабель_основная.starBlock.Coordinates.Length / 2 - 1)
                        End If
                        If Кабель_основная.starBlock.ObjectName = "AcDbMline" Then
                            ' Multiline coordinates are X,Y,Z triples, so the last vertex's X and
                            ' Y sit at Length - 3 and Length - 2. With 9 values, that is indices 6
                            ' and 7.
                            Dim Mlin() As Double = Кабель_основная.starBlock.Coordinates
                            Dim dl As Double = Кабель_основная.starBlock.Coordinates.Length
                            LIN(0) = Mlin(dl - 3)
                            LIN(1) = Mlin(dl - 2)
                        End If

                        Кабель_основная.TN(0) = LIN(0)
                        Кабель_основная.TN(1) = LIN(1)

                        Кабель_основная.FunActiv()

                        ' Continuing from plain geometry always uses RISMP 1 and the older
                        ' routine, and it leaves the panel in КЛ mode.
                        Me.Hide()


                        Кабель_основная.RIS = 0
                        Кабель_основная.RISMP = 1
                        Кабель_основная.RISOVANIE(Кабель_основная.Activdoc, Кабель_основная.TN, Кабель_основная.UGOL, "", Кабель_основная.starBlock)
                        Try
                            Кабель_основная.ComboBox12.SelectedIndex = 0
                            Экспресс_панель.ToolStripMenuItem1.Checked = True
                            Экспресс_панель.ToolStripMenuItem2.Checked = False
                            Экспресс_панель.ToolStripMenuItem3.Checked = False
                            Экспресс_панель.ToolStripMenuItem4.Checked = False
                            Экспресс_панель.ToolStripMenuItem5.Checked = False
                            Экспресс_панель.ToolStripMenuItem6.Checked = False
                            Экспресс_панель.ToolStripMenuItem7.Checked = False
                            Экспресс_панель.ToolStripMenuItem8.Checked = False
                            Экспресс_панель.ToolStripMenuItem9.Checked = False
                            Экспресс_панель.ToolStripMenuItem10.Checked = False

                            Экспресс_панель.ToolStripLabel1.Text = "КЛ"
                            Экспресс_панель.VID = 0
                            Экспресс_панель.ToolStripButton4.ToolTipText = "Построить КЛ  Ctrl+1"
                            Экспресс_панель.ToolStripButton5.ToolTipText = "Продолжить построение КЛ  Ctrl+2"
                            Экспресс_панель.ToolStripTextBox5.Text = Кабель_основная.TextBox3.Text
                        Catch ex As System.Exception

                        End Try

                    End If

                    ' Leaves the single-pass loop. Control then runs on to Metka2.
                    Exit Do
                Loop
            Catch ex As System.Exception


                ' Any unhandled error in the loop, such as a missing property index, hides the
                ' form and presses Кабель_основная's ToolStripButton5. The form is not shown
                ' again.
                Me.Hide()

                Кабель_основная.ToolStripButton5.PerformClick()

                Exit Sub
            End Try

        Catch ex As System.Exception

        End Try

' Reached after a normal run, after a caught error message, or when FunCAD throws into the outer
' Catch.
Metka2:
        Me.Show()
        ' Puts the form's top-left corner at the cursor's screen position.
        Location = New Point(Cursor.Position.X, Cursor.Position.Y)
Metka1:
    End Sub

    ''' <summary>
    ''' Drops the route's end point ("15) Точка") held in starBlock, for «Кабель» and «Муфта».
    ''' True: starBlock is now the point's linked block. False: the caller shows the menu again.
    ''' </summary>
    Private Function UBRAT_TOCHKU() As Boolean
        ' The reference is kept in obj because starBlock is replaced before the point is deleted.
        Dim obj = New Object
        obj = Кабель_основная.starBlock

        Try
            Dim xdSubType As Object = Nothing
            Dim xdData As Object = Nothing
            ' Reads the point's extended data registered under "KVL_proekt". Index 1 is treated as
            ' the handle of the linked block. If there is no such data, xdData stays Nothing and
            ' the lookup throws into the Catch.
            obj.GetXData("KVL_proekt", xdSubType, xdData)
            ' Both an empty value and "0" count as "no link". Both sides of And are evaluated.
            Dim proverka As Boolean = ((xdData(1) <> "") And (xdData(1) <> "0"))
            ' If the handle no longer resolves, HandleToObject throws. The point is then kept and
            ' the message is shown.
            If proverka = True Then
                Кабель_основная.starBlock = Кабель_основная.Activdoc.HandleToObject(xdData(1))
            Else
                ' An unlinked point starts a new line instead. The
                ' point is removed, and the line number is taken back
                ' by one, never below 1.
                obj.Delete
                Try
                    Dim ND As Boolean = Кабель_основная.TextBox3.Text <> "1"
                    If ND = True Then
                        Кабель_основная.TextBox3.Text = CType(Кабель_основная.TextBox3.Text, Double) - 1
                    End If
                Catch ex As System.Exception

                End Try

                ' The form is hidden so that it is out of the way while the new-line command runs.
                Me.Hide()

                Кабель_основная.ToolStripButton4.PerformClick()
                ' The caller shows the form again after the new line
                ' command returns.
                Return False
            End If
        Catch ex As System.Exception

            ' The point is not deleted on this path, so the user is asked to remove it manually.
            MsgBox("От этой точки продолжить НЕЛЬЗЯ (удалите её)!!!", vbCritical + vbSystemModal, "Ошибка")
            Return False
        End Try
        ' Reached only for a linked point: delete it; the caller goes
        ' on from the linked block.
        obj.Delete
        ' Returning True makes the caller rerun its Do loop with starBlock now set to the linked
        ' block.
        Return True
    End Function

End Class
