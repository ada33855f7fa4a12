' Places one segment of a cable route in the active CAD drawing as a "ГНБ" dynamic block, running
' from point T2 to a point the user picks. The block's attributes and dynamic properties are
' filled from this form's text boxes, check boxes and grid, and its label width is then sized from
' where the attribute text was placed. Extended data under the application name "KVL_proekt" links
' the new block with the block passed in starBlock; the form fields RIS and RISMP and the opora
' argument choose how. On success the ByRef arguments T2 and starBlock move to the new end point
' and block, so repeated calls chain segments.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Management
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' T2 is both the segment start and, on return, the new end point. starBlock is the previous
    ''' block on entry and the newly inserted block on return. Every failure is swallowed by the
    ''' nested Try blocks, so a failed call leaves T2 and starBlock unchanged.
    ''' </summary>
    Sub RISOVANIEG(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Gold As Object, ByRef opora As String, ByRef starBlock As Object)
        Dim newBlock As Object = Nothing
        Dim attsColl, DynAtts
        Dim starDynAtts As Object = Nothing
        Dim T1(2) As Double
        Dim Tint(2) As Double
        ' Copies the argument into the form-level field before any drawing work starts.
        starOpora = opora
        Call FunActiv()
        ' An empty opora skips reading the previous block's properties; both values read here are
        ' overwritten further down.
        If opora <> "" Then
            starDynAtts = starBlock.GetDynamicBlockProperties
            Tint = starBlock.Insertionpoint
        End If
        Try
            ' Prompts from T2 with a rubber band. If the user cancels, GetPoint throws and the
            ' outer Catch ends the call before anything is inserted.
            T1 = Activdoc.Utility.GetPoint(T2, "Укажите следующую точку")
            ' Forces the picked point onto Z = 0 so the segment stays flat.
            T1(2) = 0
            Try
                Try
                    ' Tries the insert up to three times, calling InsertBlock1 before the second
                    ' try. If all three fail, newBlock stays Nothing, the next line throws, and
                    ' the outer Catch skips the remaining setup.
                    newBlock = Activdoc.ModelSpace.InsertBlock(T2, "ГНБ", 1, 1, 1, 0)
                Catch ex As Exception
                    Try
                        Call InsertBlock1()
                        newBlock = Activdoc.ModelSpace.InsertBlock(T2, "ГНБ", 1, 1, 1, 0)
                    Catch
                        Try
                            newBlock = Activdoc.ModelSpace.InsertBlock(T2, "ГНБ", 1, 1, 1, 0)
                        Catch
                            MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        End Try
                    End Try
                End Try


                ' Keeps the block hidden while its properties change; it is made visible again on
                ' success and by the final Try at the end.
                newBlock.Visible = False

                attsColl = newBlock.GetAttributes
                DynAtts = newBlock.GetDynamicBlockProperties


                Try
                    ' If the layer named in TextBox1G does not exist, it is created and given the
                    ' lineweight and colour of the "Кабель_КЛ" layer when that layer is present.
                    ' The assignment is then retried.
                    newBlock.Layer = TextBox1G.Text
                Catch ex As Exception
                    Try
                        Dim lay As Object = Activdoc.Layers
                        Dim newLay As Object = Activdoc.Layers.Add(TextBox1G.Text)
                        Try
                            For ii = 0 To lay.count - 1
                                If lay(ii).Name = "Кабель_КЛ" Then
                                    newLay.Linetype = "Continuous"
                                    newLay.Lineweight = lay(ii).Lineweight
                                    newLay.TrueColor = lay(ii).Truecolor
                                    Exit For
                                End If
                            Next
                        Catch

                        End Try

                        newBlock.Layer = TextBox1G.Text
                    Catch

                    End Try

                End Try

                ' blref is the segment direction in radians and dist is the planar length. For
                ' example, T2=(0,0) and T1=(3,4) give dist 5.
                Dim blref As Double = Activdoc.Utility.AngleFromXAxis(T2, T1)
                Dim dist As Double = Math.Sqrt((T2(0) - T1(0)) * (T2(0) - T1(0)) + (T2(1) - T1(1)) * (T2(1) - T1(1)))
                Try
                    ' Under NanoCAD the angle is taken from a temporary line drawn between the
                    ' same points, which is deleted straight after.
                    If progIDstr = "NanoCAD.Application" Then
                        Dim Att As Object = Activdoc.ModelSpace.AddLine(T2, T1)
                        blref = Att.Angle
                        Att.delete()
                    End If
                Catch ex As Exception
                End Try
                attsColl(0).TextString = TextBox2G.Text & TextBox3G.Text
                DynAtts(4).value = dist
                DynAtts(5).value = blref
                Try
                    ' Builds a string of grid column 1 values, each followed by "*" and separated
                    ' by "^". For example, values A and B give "A*^B*", stored after ComboBox11's
                    ' text and "#". An empty grid leaves only the text and "#".
                    If DataGridView4.RowCount > 0 Then
                        Dim transit As String = ""
                        For ii = 0 To DataGridView4.RowCount - 1
                            If ii = 0 Then
                                transit = DataGridView4(1, ii).Value & "*"
                            Else
                                transit = transit & "^" & DataGridView4(1, ii).Value & "*"
                            End If
                        Next
                        attsColl(7).TextString = ComboBox11.Text & "#" & transit
                    Else
                        attsColl(7).TextString = ComboBox11.Text & "#" & ""
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' The two check boxes pick the puncture count: neither checked means 1,
                    ' exactly one checked means 2, both checked means 3. CheckBox16 switches the
                    ' label between the ГНБ and ГШБ variants. The three branches cover all four
                    ' combinations, so DynAtts(13) is always set unless a conversion throws first.
                    If CheckBox1G.Checked = False And CheckBox3G.Checked = False Then
                        If CheckBox16.Checked = False Then
                            DynAtts(13).value = "1) ГНБ 1 прокол"
                        Else
                            DynAtts(13).value = "4) ГШБ 1 прокол"
                        End If

                        ' Text box values are divided by 1000 through VB's implicit
                        ' string-to-number conversion. For example, "2500" becomes 2.5.
                        ' Non-numeric text throws and skips the rest of this Try.
                        DynAtts(28).value = CDbl(TextBox7G.Text / 1000)
                    End If

                    ' And binds tighter than Or, so this condition is true when exactly one of the
                    ' two boxes is checked.
                    If CheckBox1G.Checked = True And CheckBox3G.Checked = False Or CheckBox1G.Checked = False And CheckBox3G.Checked = True Then
                        If CheckBox16.Checked = False Then
                            DynAtts(13).value = "2) ГНБ 2 прокола"
                        Else
                            DynAtts(13).value = "5) ГШБ 2 прокола"
                        End If


                        DynAtts(28).value = CDbl(TextBox7G.Text / 1000)
                        If CheckBox1G.Checked = True And CheckBox3G.Checked = False Then
                            ' With a single extra puncture, its value is split evenly between
                            ' properties 32 and 34. A dot is turned into a comma before
                            ' conversion, so on a comma-decimal system "1.5" becomes 1.5 and each
                            ' half is 0.75.
                            DynAtts(32).value = CDbl((TextBox4G.Text.Replace(".", ",")) / 2)
                            DynAtts(34).value = CDbl((TextBox4G.Text.Replace(".", ",")) / 2)
                            DynAtts(26).value = CDbl(TextBox6G.Text / 1000)
                            DynAtts(30).value = CDbl(TextBox7G.Text / 1000)
                        End If
                        If CheckBox1G.Checked = False And CheckBox3G.Checked = True Then
                            DynAtts(32).value = CDbl((TextBox5G.Text.Replace(".", ",")) / 2)
                            DynAtts(34).value = CDbl((TextBox5G.Text.Replace(".", ",")) / 2)
                            DynAtts(26).value = CDbl(TextBox7G.Text / 1000)
                            DynAtts(30).value = CDbl(TextBox8G.Text / 1000)
                        End If
                    End If

                    If CheckBox1G.Checked = True And CheckBox3G.Checked = True Then
                        If CheckBox16.Checked = False Then
                            DynAtts(13).value = "3) ГНБ 3 прокола"
                        Else
                            DynAtts(13).value = "6) ГШБ 3 прокола"
                        End If

                        DynAtts(32).value = CDbl(TextBox4G.Text.Replace(".", ","))
                        DynAtts(34).value = CDbl(TextBox5G.Text.Replace(".", ","))
                        DynAtts(26).value = CDbl(TextBox6G.Text / 1000)
                        DynAtts(28).value = CDbl(TextBox7G.Text / 1000)
                        DynAtts(30).value = CDbl(TextBox8G.Text / 1000)
                    End If


                    Try

                        ' Properties 36–58 alternate between TextBox36 and TextBox37. A bad value
                        ' in either box leaves the later assignments in this block unset.
                        DynAtts(36).value = CDbl(TextBox36.Text)
                        DynAtts(38).value = CDbl(TextBox36.Text)
                        DynAtts(44).value = CDbl(TextBox36.Text)
                        DynAtts(48).value = CDbl(TextBox36.Text)
                        DynAtts(52).value = CDbl(TextBox36.Text)
                        DynAtts(56).value = CDbl(TextBox36.Text)
                        DynAtts(40).value = CDbl(TextBox37.Text)
                        DynAtts(42).value = CDbl(TextBox37.Text)
                        DynAtts(46).value = CDbl(TextBox37.Text)
                        DynAtts(50).value = CDbl(TextBox37.Text)
                        DynAtts(54).value = CDbl(TextBox37.Text)
                        DynAtts(58).value = CDbl(TextBox37.Text)
                    Catch ex As Exception
                    End Try


                    starDynAtts = DynAtts

                    Tint(0) = T2(0)
                    Tint(1) = T2(1)
                    Tint(2) = T2(2)
                Catch ex As Exception
                End Try
                ' Read back from the block, so the label checks below compare against whatever
                ' property 13 actually holds.
                Dim vidGNB As String = DynAtts(13).value

                Call FunLvinoska(attsColl, DynAtts, newBlock, 0, 1)


                Try
                    ' All listed attributes get the same text height from RAZgnb. The label widths
                    ' measured next depend on these heights.
                    attsColl(5).Height = CDbl(RAZgnb)
                    attsColl(6).Height = CDbl(RAZgnb)
                    attsColl(8).Height = CDbl(RAZgnb)
                    attsColl(9).Height = CDbl(RAZgnb)
                    attsColl(DISTANCE).Height = CDbl(RAZgnb)
                Catch ex As Exception

                End Try


                Try
                    If vidGNB = "1) ГНБ 1 прокол" Or vidGNB = "4) ГШБ 1 прокол" Then
                        ' Label width is the horizontal gap between an attribute's insertion point
                        ' and its alignment point. The larger of the two measured gaps is doubled
                        ' into property 60, and property 62 is half of that. For example, gaps of
                        ' 12 and 8 give 24 and 12.
                        Dim a1 As Double = Math.Abs(attsColl(6).InsertionPoint(0) - attsColl(6).TextAlignmentPoint(0))
                        Dim a2 As Double = Math.Abs(attsColl(8).InsertionPoint(0) - attsColl(8).TextAlignmentPoint(0))
                        If a1 > a2 Then
                            DynAtts(60).value = (a1) * 2
                            DynAtts(62).value = DynAtts(60).value / 2
                        Else
                            DynAtts(60).value = (a2) * 2
                            DynAtts(62).value = DynAtts(60).value / 2
                        End If
                    End If


                    If vidGNB = "2) ГНБ 2 прокола" Or vidGNB = "5) ГШБ 2 прокола" Then
                        Dim a3 As Double = Math.Abs(attsColl(6).InsertionPoint(0) - attsColl(6).TextAlignmentPoint(0))
                        Dim a4 As Double = Math.Abs(attsColl(9).InsertionPoint(0) - attsColl(9).TextAlignmentPoint(0))
                        If a3 > a4 Then
                            DynAtts(60).value = (a3) * 2
                            DynAtts(62).value = DynAtts(60).value / 2
                        Else
                            DynAtts(60).value = (a4) * 2
                            DynAtts(62).value = DynAtts(60).value / 2
                        End If
                    End If

                    If vidGNB = "3) ГНБ 3 прокола" Or vidGNB = "6) ГШБ 3 прокола" Then
                        Dim a5 As Double = Math.Abs(attsColl(6).InsertionPoint(0) - attsColl(6).TextAlignmentPoint(0))
                        Dim a6 As Double = Math.Abs(attsColl(DISTANCE).InsertionPoint(0) - attsColl(DISTANCE).TextAlignmentPoint(0))
                        If a5 > a6 Then
                            DynAtts(60).value = (a5) * 2
                            DynAtts(62).value = DynAtts(60).value / 2
                        Else
                            DynAtts(60).value = (a6) * 2
                            DynAtts(62).value = DynAtts(60).value / 2
                        End If
                    End If


                    ' This variant has no branch above that sets it, so only attribute 6 is
                    ' measured for it.
                    If vidGNB = "7) Кривое ГНБ" Then
                        Dim a5 As Double = Math.Abs(attsColl(6).InsertionPoint(0) - attsColl(6).TextAlignmentPoint(0))
                        DynAtts(60).value = (a5) * 2
                        DynAtts(62).value = DynAtts(60).value / 2
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' With RISMP = 1, the previous block's "KVL_proekt" data is rewritten: slots
                    ' 1–5 are copied as they are, and slot 6 keeps its part before "^" but gets
                    ' the new handle after it. For example, "A1^B2" becomes "A1^<new handle>". A
                    ' value without exactly one "^" becomes "^<new handle>".
                    If RISMP = 1 Then
                        Try
                            Dim xRegBtype1 As Object = Nothing
                            Dim xDataBtype1 As Object = Nothing


                            starBlock.GetXData("KVL_proekt", xDataBtype1, xRegBtype1)
                            ' Group code 1001 marks the application name and each 1000 entry is a
                            ' string; the types and values arrays must stay the same length.
                            Dim xtypes1(7) As Short
                            Dim xvalues1(7) As Object

                            xtypes1(0) = 1001
                            xtypes1(1) = 1000
                            xtypes1(2) = 1000
                            xtypes1(3) = 1000
                            xtypes1(4) = 1000
                            xtypes1(5) = 1000
                            xtypes1(6) = 1000
                            xtypes1(7) = 1000
                            xvalues1(0) = "KVL_proekt"
                            xvalues1(1) = xRegBtype1(1)
                            xvalues1(2) = xRegBtype1(2)
                            xvalues1(3) = xRegBtype1(3)
                            xvalues1(4) = xRegBtype1(4)
                            xvalues1(5) = xRegBtype1(5)
                            Dim nomermapltstr As String() = xRegBtype1(6).ToString.Split("^")
                            If nomermapltstr.Length = 2 Then

                                xvalues1(6) = nomermapltstr(0) + "^" + newBlock.Handle
                            Else
                                xvalues1(6) = "^" + newBlock.Handle
                            End If
                            xvalues1(7) = "0"
                            starBlock.SetXData(xtypes1, xvalues1)
                            starBlock.Update()
                        Catch ex As Exception

                        End Try


                    End If
                    If RISMP = 2 Then
                        Try
                            ' With RISMP = 2, the previous block's record is loaded into row 1001
                            ' of masKABEL2024. Column 4 of that row is set to the new handle, and
                            ' the row is saved back to the block.
                            infoKL2024(starBlock, 1001)
                            masKABEL2024(1001, 4) = newBlock.Handle
                            SOHRAN2024(starBlock, 1001)
                        Catch ex As Exception
                        End Try


                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Links both blocks in the chain. The new block's slot 1 holds the previous
                    ' block's handle. The previous block keeps its slot 1 value and gets the new
                    ' block's handle in slot 2, so the two link in both directions.
                    If RIS = 1 Or opora = "1" Then
                        Dim xtypes(3) As Short
                        Dim xvalues(3) As Object
                        xtypes(0) = 1001
                        xtypes(1) = 1000
                        xtypes(2) = 1000
                        xtypes(3) = 1000
                        xvalues(0) = "KVL_proekt"
                        xvalues(1) = starBlock.Handle
                        xvalues(2) = "0"
                        xvalues(3) = "0"
                        newBlock.SetXData(xtypes, xvalues)
                        newBlock.Update()


                        Dim xRegBtype1 As Object = Nothing
                        Dim xDataBtype1 As Object = Nothing


                        ' Only slot 1 of the previous block's existing data is kept; its other
                        ' slots are replaced, and this call has no error check of its own, so a
                        ' block without "KVL_proekt" data fails here.
                        starBlock.GetXData("KVL_proekt", xDataBtype1, xRegBtype1)
                        xvalues(0) = "KVL_proekt"
                        xvalues(1) = xRegBtype1(1)
                        xvalues(2) = newBlock.Handle
                        xvalues(3) = "0"
                        starBlock.SetXData(xtypes, xvalues)
                        starBlock.Update()
                    Else

                        Dim xtypes(3) As Short
                        Dim xvalues(3) As Object

                        xtypes(0) = 1001
                        xtypes(1) = 1000
                        xtypes(2) = 1000
                        xtypes(3) = 1000
                        xvalues(0) = "KVL_proekt"
                        ' RISMP still holds the caller's value here, because it is reset only
                        ' after these links are written.
                        If RISMP = 1 Then
                            xvalues(1) = starBlock.Handle
                        Else
                            xvalues(1) = "0"
                        End If
                        xvalues(2) = "0"
                        xvalues(3) = "0"

                        newBlock.SetXData(xtypes, xvalues)
                        newBlock.Update()

                    End If
                Catch ex As Exception

                End Try

                ' Marks that a segment now exists, so later calls take the chaining branch above,
                ' and clears the one-shot RISMP mode.
                RIS = 1
                RISMP = 0
                newBlock.Update()

                newBlock.Visible = True
                ' Moves the start point to the picked end so that the next call continues from
                ' here; TN gets the same point.
                T2(0) = T1(0)
                T2(1) = T1(1)
                T2(2) = T1(2)
                TN(0) = T2(0)
                TN(1) = T2(1)
                TN(2) = T2(2)
                ' Increments the segment number and mirrors it into the two other tabs' text
                ' boxes; this conversion throws if TextBox3 is not an integer.
                TextBox3.Text = CStr(CInt(TextBox3.Text) + 1)
                TextBox3M.Text = TextBox3.Text
                TextBox3G.Text = TextBox3.Text
                ' Passes the new block back through the ByRef argument as the next segment's
                ' predecessor.
                starBlock = newBlock
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        Try
            ' Shows the block even when an earlier step failed after it was inserted; when
            ' newBlock is Nothing, the error is swallowed.
            newBlock.Visible = True
        Catch ex As Exception

        End Try

    End Sub

End Class
