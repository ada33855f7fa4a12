' Runs an interactive picking loop in the CAD host that labels cable-route objects with the text
' of TextBox1, TextBox2 and TextBox3, and chains consecutive picks together through "KVL_proekt"
' extended data. The form hides itself and handles each pick according to its ObjectName. Cable
' blocks and plain texts receive the next number, while polylines and multilines receive a
' sub-number derived from the last one. selObj1 carries the previously handled object across
' iterations, so each new block or segment can store the previous object's handle and write its
' own handle back into that object. The loop ends only through Exit Do, Exit Try or an exception,
' after which the form is shown again.
Partial Public Class Кабель_нумерация
    Inherits Form

    ''' <summary>
    ''' Each pass of the loop below reads one pick, labels the object and then updates the links
    ''' between it and the previous pick. The host objects come from Кабель_основная.FunCAD and are
    ''' used late-bound throughout, so every member access is resolved at run time.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            Dim ActiveDocument As Object = Nothing, AcadApplication As Object = Nothing
            Dim inde As Integer = 0
            Кабель_основная.FunCAD(inde, ActiveDocument, AcadApplication)
            ' The code expects FunCAD to set inde to 1 when no usable session was obtained. The
            ' handler then stops before the form is hidden, so the form simply stays open.
            If inde = 1 Then Exit Sub
            Кабель_основная.FunActiv()
            ' selObj1 starts as a bare Object, so reading EffectiveName or Handle on it before the
            ' first qualifying pick throws and is caught locally. Because of this, the very first
            ' object gets no backward link.
            Dim selObj As Object = New Object
            Dim selObj1 As Object = New Object
            ' point1 receives the pick point only in the AutoCAD and BricsCAD branches. In the
            ' other branch it keeps its initial zeros, and the attribute search below measures
            ' from it.
            Dim point1(2) As Double
            Dim point10(2) As Double
            Dim point2(2) As Double
            Dim Izm As Object

            ' j is 0 when no cable block has been numbered since the start, or since the last
            ' non-cable block. The next cable block is then numbered without being linked to
            ' selObj1.
            Dim j As Integer = 0
            ' br is the running sub-number for polylines and multilines. It restarts at 1 whenever
            ' a cable block is numbered.
            Dim br As Integer = 1

            ' Any exception inside the loop lands in the empty Catch below and ends the session.
            ' This includes GetEntity failing when nothing is picked and CInt failing on a
            ' non-numeric TextBox2.
            Try
                ' Endless loop in which each pass handles one pick. Leaving it requires Exit Do,
                ' the Exit Try for an attribute-less block, or an exception.
                Do
                    ' The form is hidden so the user can pick in the drawing. MyBase.Show at the
                    ' end brings it back.
                    Me.Hide()
                    ' The hosts differ only in how the picked entity is returned, and progIDstr
                    ' decides which branch runs. An unmatched value leaves selObj unchanged from
                    ' the previous pass.
                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        Dim p As Object = Nothing

                        AcadApplication.Utility.GetEntity(selObj, p, "Выберите объект")
                        point1 = p
                    End If
                    ' In this branch the entity comes back in the first argument and is copied
                    ' into selObj, and point1 is not filled.
                    If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        Dim p As Object = Nothing
                        Dim p1 As Object = Nothing
                        AcadApplication.Utility.GetEntity(p, p1, "Выберите объект")
                        selObj = p
                    End If

                    If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                        Dim p As Object = Nothing
                        AcadApplication.Utility.GetEntity(selObj, p, "Выберите объект")
                        point1 = p
                    End If

                    ' Blocks, MText and single-line text are numbered here. The Else part handles
                    ' polylines and multilines as cable segments.
                    If selObj.ObjectName = "AcDbBlockReference" Or selObj.ObjectName = "AcDbMText" Or selObj.ObjectName = "AcDbText" Then


                        If selObj.ObjectName = "AcDbBlockReference" Then

                            ' Only blocks with these three effective names take part in the chain.
                            ' Any other block is labelled as a standalone item and resets j.
                            If selObj.EffectiveName = "Кабельная линия" Or selObj.EffectiveName = "ГНБ" Or selObj.EffectiveName = "Муфта" Then
                                br = 1
                                izm = selObj.GetAttributes()
                                ' The first attribute receives the label. For example, TextBox1
                                ' "A-", TextBox2 "7" and an empty TextBox3 give "A-7", and
                                ' TextBox2 then becomes 8.
                                izm(0).TextString = TextBox1.Text & TextBox2.Text & TextBox3.Text
                                TextBox2.Text = CInt(TextBox2.Text) + 1
                                ' A first cable block is only labelled and remembered; linking
                                ' starts with the second one.
                                If j = 0 Then
                                    j = 1
                                Else
                                    ' If the previous pick was a block, block is linked to block.
                                    ' Otherwise selObj1 is a segment line, and the Else part
                                    ' closes that line at this block.
                                    If selObj1.ObjectName = "AcDbBlockReference" Then
                                        Try
                                            Dim data_prov As Object = Nothing
                                            Dim data_prov2 As Object = Nothing
                                            ' The existing KVL_proekt record on selObj is read so
                                            ' that slots 2 and 3 survive. If there is none,
                                            ' indexing data_prov throws and the Catch writes the
                                            ' record with "0" placeholders instead.
                                            selObj.GetXData("KVL_proekt", data_prov2, data_prov)
                                            Dim NewExtProgBuff As Short() = New Short(3) {}
                                            Dim NewExtProgData As Object() = New Object(3) {}
                                            ' Group code 1001 marks the registered application
                                            ' name and 1000 marks each string. Both arrays have
                                            ' the same length, which gives a four-slot record for
                                            ' blocks.
                                            NewExtProgBuff(0) = 1001
                                            NewExtProgBuff(1) = 1000
                                            NewExtProgBuff(2) = 1000
                                            NewExtProgBuff(3) = 1000
                                            NewExtProgData(0) = "KVL_proekt"
                                            ' In a block record, slot 1 holds the handle of the
                                            ' preceding object and slot 2 the handle of the
                                            ' following one.
                                            NewExtProgData(1) = selObj1.Handle
                                            NewExtProgData(2) = data_prov(2)
                                            NewExtProgData(3) = data_prov(3)
                                            selObj.SetXData(NewExtProgBuff, NewExtProgData)
                                            selObj.Update()
                                        Catch ex As Exception
                                            Try
                                                Dim NewExtProgBuff As Short() = New Short(3) {}
                                                Dim NewExtProgData As Object() = New Object(3) {}
                                                NewExtProgBuff(0) = 1001
                                                NewExtProgBuff(1) = 1000
                                                NewExtProgBuff(2) = 1000
                                                NewExtProgBuff(3) = 1000
                                                NewExtProgData(0) = "KVL_proekt"
                                                NewExtProgData(1) = selObj1.Handle
                                                NewExtProgData(2) = "0"
                                                NewExtProgData(3) = "0"
                                                selObj.SetXData(NewExtProgBuff, NewExtProgData)
                                                selObj.Update()
                                            Catch ex1 As Exception

                                            End Try
                                        End Try


                                        ' Back-link step: the previous block keeps its slots 1 and
                                        ' 3 and receives this block's handle in slot 2.
                                        Try
                                            Dim data_prov1 As Object = Nothing
                                            Dim data_prov22 As Object = Nothing
                                            selObj1.GetXData("KVL_proekt", data_prov22, data_prov1)
                                            Dim NewExtProgBuff1 As Short() = New Short(3) {}
                                            Dim NewExtProgData1 As Object() = New Object(3) {}
                                            NewExtProgBuff1(0) = 1001
                                            NewExtProgBuff1(1) = 1000
                                            NewExtProgBuff1(2) = 1000
                                            NewExtProgBuff1(3) = 1000
                                            NewExtProgData1(0) = "KVL_proekt"
                                            NewExtProgData1(1) = data_prov1(1)
                                            NewExtProgData1(2) = selObj.Handle
                                            NewExtProgData1(3) = data_prov1(3)
                                            selObj1.SetXData(NewExtProgBuff1, NewExtProgData1)
                                            selObj1.Update()
                                        Catch ex As Exception
                                            ' The previous block had no readable record, so one is
                                            ' created with only the forward link filled.
                                            Try
                                                Dim NewExtProgBuff As Short() = New Short(3) {}
                                                Dim NewExtProgData As Object() = New Object(3) {}
                                                NewExtProgBuff(0) = 1001
                                                NewExtProgBuff(1) = 1000
                                                NewExtProgBuff(2) = 1000
                                                NewExtProgBuff(3) = 1000
                                                NewExtProgData(0) = "KVL_proekt"
                                                NewExtProgData(1) = "0"
                                                NewExtProgData(2) = selObj.Handle
                                                NewExtProgData(3) = "0"
                                                selObj1.SetXData(NewExtProgBuff, NewExtProgData)
                                                selObj1.Update()
                                            Catch ex1 As Exception
                                            End Try
                                        End Try
                                    Else
                                        'Конец кабельной линии
                                        Try
                                            ' The same backward link is written as for a
                                            ' block-to-block pair: this block stores the segment's
                                            ' handle in slot 1.
                                            Dim data_prov As Object = Nothing
                                            Dim data_prov2 As Object = Nothing
                                            selObj.GetXData("KVL_proekt", data_prov2, data_prov)
                                            Dim NewExtProgBuff As Short() = New Short(3) {}
                                            Dim NewExtProgData As Object() = New Object(3) {}
                                            NewExtProgBuff(0) = 1001
                                            NewExtProgBuff(1) = 1000
                                            NewExtProgBuff(2) = 1000
                                            NewExtProgBuff(3) = 1000
                                            NewExtProgData(0) = "KVL_proekt"
                                            NewExtProgData(1) = selObj1.Handle
                                            NewExtProgData(2) = data_prov(2)
                                            NewExtProgData(3) = data_prov(3)
                                            selObj.SetXData(NewExtProgBuff, NewExtProgData)
                                            selObj.Update()
                                        Catch ex As Exception
                                            Try
                                                Dim NewExtProgBuff As Short() = New Short(3) {}
                                                Dim NewExtProgData As Object() = New Object(3) {}
                                                NewExtProgBuff(0) = 1001
                                                NewExtProgBuff(1) = 1000
                                                NewExtProgBuff(2) = 1000
                                                NewExtProgBuff(3) = 1000
                                                NewExtProgData(0) = "KVL_proekt"
                                                NewExtProgData(1) = selObj1.Handle
                                                NewExtProgData(2) = "0"
                                                NewExtProgData(3) = "0"
                                                selObj.SetXData(NewExtProgBuff, NewExtProgData)
                                                selObj.Update()
                                            Catch ex1 As Exception
                                            End Try
                                        End Try

                                        ' The segment line uses an eight-slot record, and only
                                        ' slot 6 changes here. If the line has no record, the
                                        ' exception is swallowed and nothing is written.
                                        Try
                                            Dim data_prov1 As Object = Nothing
                                            Dim data_prov22 As Object = Nothing
                                            selObj1.GetXData("KVL_proekt", data_prov22, data_prov1)
                                            Dim NewExtProgBuff1 As Short() = New Short(7) {}
                                            Dim NewExtProgData1 As Object() = New Object(7) {}
                                            NewExtProgBuff1(0) = 1001
                                            NewExtProgBuff1(1) = 1000
                                            NewExtProgBuff1(2) = 1000
                                            NewExtProgBuff1(3) = 1000
                                            NewExtProgBuff1(4) = 1000
                                            NewExtProgBuff1(5) = 1000
                                            NewExtProgBuff1(6) = 1000
                                            NewExtProgBuff1(7) = 1000
                                            NewExtProgData1(0) = "KVL_proekt"
                                            NewExtProgData1(1) = data_prov1(1)
                                            NewExtProgData1(2) = data_prov1(2)
                                            NewExtProgData1(3) = data_prov1(3)
                                            NewExtProgData1(4) = data_prov1(4)
                                            NewExtProgData1(5) = data_prov1(5)
                                            Dim h12() = data_prov1(6).ToString.Split("^")
                                            ' The part after "^" becomes this block's handle, so
                                            ' "1A^" becomes "1A^2B" when the block handle is 2B. A
                                            ' value without exactly one "^" is replaced by "^2B".
                                            If h12.Length = 2 Then NewExtProgData1(6) = h12(0) + "^" + selObj.Handle Else NewExtProgData1(6) = "^" + selObj.Handle
                                            NewExtProgData1(7) = data_prov1(7)
                                            selObj1.SetXData(NewExtProgBuff1, NewExtProgData1)
                                            selObj1.Update()
                                        Catch ex As Exception


                                        End Try

                                    End If

                                End If
                                ' This block becomes the previous object for the next pick. That
                                ' happens for the first cable block too, so the next one links to
                                ' it.
                                selObj1 = selObj

                            Else

                                ' selObj1 is not changed here, so a segment picked next still
                                ' links back to whatever object was picked before this block.
                                j = 0
                                ' A block that cannot return attributes throws here. The message
                                ' is shown and the loop stops.
                                Try
                                    Izm = selObj.GetAttributes()
                                Catch e1 As Exception
                                    MsgBox("Данный элемент пронумеровать НЕЛЬЗЯ!!!", vbCritical + vbSystemModal, "Ошибка")
                                    Exit Do
                                End Try

                                ' Exit Try leaves the Try that encloses the whole loop, so a block
                                ' with no attributes also ends the session after the message.
                                If Izm.Length = 0 Then
                                    MsgBox("Данный элемент пронумеровать НЕЛЬЗЯ!!!", vbCritical + vbSystemModal, "Ошибка")
                                    Exit Try
                                End If
                                Try
                                    ' A single attribute is written only if it is visible. When it
                                    ' is hidden, nothing is written and the counter stays as it
                                    ' is.
                                    If Izm.Length = 1 Then
                                        If Izm(0).Visible = True Then
                                            Izm(0).TextString = TextBox1.Text & TextBox2.Text & TextBox3.Text
                                            TextBox2.Text = CInt(TextBox2.Text) + 1
                                        End If

                                    Else
                                        point2 = selObj.InsertionPoint
                                        ' dd defaults to 0, so if no attribute is visible, the
                                        ' first one is written even though it is hidden.
                                        Dim dd As Integer = 0
                                        ' dl starts at 10000000, so an attribute farther away than
                                        ' that never displaces index 0.
                                        Dim dl As Double = 10000000
                                        For ij = 0 To Izm.Length - 1
                                            Dim selObj2 = Izm(ij)
                                            If selObj2.Visible = True Then
                                                point10 = selObj2.InsertionPoint
                                                ' The distance is measured in X and Y only. With a
                                                ' pick at (0,0) and attributes at (3,4) and (6,8),
                                                ' the distances are 5 and 10, so the first attribute
                                                ' is chosen.
                                                Dim dlina As Double = Math.Sqrt((point1(0) - point10(0)) * (point1(0) - point10(0)) + (point1(1) - point10(1)) * (point1(1) - point10(1)))
                                                If dlina < dl Then
                                                    dl = dlina
                                                    dd = ij
                                                End If

                                            End If
                                        Next
                                        Izm(dd).TextString = TextBox1.Text & TextBox2.Text & TextBox3.Text
                                        TextBox2.Text = CInt(TextBox2.Text) + 1
                                    End If
                                Catch e2 As Exception
                                    ' Any failure while choosing or writing an attribute shows the
                                    ' message and stops the loop.
                                    MsgBox("Данный элемент пронумеровать НЕЛЬЗЯ!!!", vbCritical + vbSystemModal, "Ошибка")
                                    Exit Do
                                End Try
                            End If
                        Else
                            ' Text and MText take the label directly as their own content and do
                            ' not touch selObj1 or the links.
                            selObj.TextString = TextBox1.Text & TextBox2.Text & TextBox3.Text
                            TextBox2.Text = CInt(TextBox2.Text) + 1
                        End If
                    Else
                        ' Polylines and multilines are treated as cable segments between chain
                        ' elements. Any other type only shows the message, and the loop continues.
                        If selObj.ObjectName = "AcDbPolyline" Or selObj.ObjectName = "AcDbMline" Then
                            Try
                                Dim data_prov As Object = Nothing
                                Dim data_prov2 As Object = Nothing
                                ' The segment must already carry an eight-slot KVL_proekt record.
                                ' Only slot 1, the label, is replaced; slots 2 to 7 are copied as
                                ' they are.
                                selObj.GetXData("KVL_proekt", data_prov2, data_prov)
                                Dim NewExtProgBuff As Short() = New Short(7) {}
                                Dim NewExtProgData As Object() = New Object(7) {}
                                NewExtProgBuff(0) = 1001
                                NewExtProgBuff(1) = 1000
                                NewExtProgBuff(2) = 1000
                                NewExtProgBuff(3) = 1000
                                NewExtProgBuff(4) = 1000
                                NewExtProgBuff(5) = 1000
                                NewExtProgBuff(6) = 1000
                                NewExtProgBuff(7) = 1000
                                NewExtProgData(0) = "KVL_proekt"
                                ' & binds more loosely than -, so the subtraction runs first. With
                                ' TextBox1 "A-", TextBox2 "8" after block A-7, br 1 and an empty
                                ' TextBox3, the segment becomes "A-7.1", and the next one "A-7.2".
                                NewExtProgData(1) = TextBox1.Text & CInt(TextBox2.Text) - 1 & "." & br & TextBox3.Text
                                NewExtProgData(2) = data_prov(2)
                                NewExtProgData(3) = data_prov(3)
                                NewExtProgData(4) = data_prov(4)
                                NewExtProgData(5) = data_prov(5)
                                NewExtProgData(6) = data_prov(6)
                                NewExtProgData(7) = data_prov(7)
                                selObj.SetXData(NewExtProgBuff, NewExtProgData)
                                selObj.Update()
                                ' br advances only after a successful write.
                                br = br + 1

                            Catch ex As Exception
                                MsgBox("Укажите элемент КЛ!!!", vbCritical + vbSystemModal, "Ошибка")
                                ' A segment without a record is rejected. Continue Do skips the
                                ' linking and leaves selObj1 unchanged.
                                Continue Do
                            End Try
                            ' prevIsElement is True only when the previous object is one of the
                            ' three cable blocks. A line, or the initial bare Object, throws on
                            ' EffectiveName and leaves it False.
                            Dim prevIsElement As Boolean = False
                            Try
                                prevIsElement = selObj1.EffectiveName = "Кабельная линия" Or selObj1.EffectiveName = "ГНБ" Or selObj1.EffectiveName = "Муфта"
                            Catch ex As Exception
                            End Try
                            If prevIsElement Then
                                Try
                                    Dim data_prov As Object = Nothing
                                    Dim data_prov2 As Object = Nothing
                                    ' Segment slot 6 stores start and end handles joined by "^".
                                    ' Here the start part becomes the previous block's handle and
                                    ' the end part is kept.
                                    selObj.GetXData("KVL_proekt", data_prov2, data_prov)
                                    Dim NewExtProgBuff As Short() = New Short(7) {}
                                    Dim NewExtProgData As Object() = New Object(7) {}
                                    NewExtProgBuff(0) = 1001
                                    NewExtProgBuff(1) = 1000
                                    NewExtProgBuff(2) = 1000
                                    NewExtProgBuff(3) = 1000
                                    NewExtProgBuff(4) = 1000
                                    NewExtProgBuff(5) = 1000
                                    NewExtProgBuff(6) = 1000
                                    NewExtProgBuff(7) = 1000
                                    NewExtProgData(0) = "KVL_proekt"
                                    NewExtProgData(1) = data_prov(1)
                                    NewExtProgData(2) = data_prov(2)
                                    NewExtProgData(3) = data_prov(3)
                                    NewExtProgData(4) = data_prov(4)
                                    NewExtProgData(5) = data_prov(5)
                                    Dim h12() = data_prov(6).ToString.Split("^")
                                    ' With "^2B" in slot 6 and a previous handle of 1A, the result
                                    ' is "1A^2B". A value without exactly one "^" becomes "1A^".
                                    If h12.Length = 2 Then NewExtProgData(6) = selObj1.Handle + "^" + h12(1) Else NewExtProgData(6) = selObj1.Handle + "^"
                                    NewExtProgData(7) = data_prov(7)
                                    selObj.SetXData(NewExtProgBuff, NewExtProgData)
                                    selObj.Update()

                                Catch ex As Exception
                                End Try

                                ' The preceding block receives this segment's handle in slot 2,
                                ' its forward link, and keeps its slots 1 and 3. If it had no
                                ' record, "0" placeholders are used instead.
                                Try
                                    Dim data_prov22 As Object = Nothing
                                    Dim data_prov1 As Object = Nothing
                                    selObj1.GetXData("KVL_proekt", data_prov22, data_prov1)
                                    Dim NewExtProgBuff1 As Short() = New Short(3) {}
                                    Dim NewExtProgData1 As Object() = New Object(3) {}
                                    NewExtProgBuff1(0) = 1001
                                    NewExtProgBuff1(1) = 1000
                                    NewExtProgBuff1(2) = 1000
                                    NewExtProgBuff1(3) = 1000
                                    NewExtProgData1(0) = "KVL_proekt"
                                    NewExtProgData1(1) = data_prov1(1)
                                    NewExtProgData1(2) = selObj.Handle
                                    NewExtProgData1(3) = data_prov1(3)
                                    selObj1.SetXData(NewExtProgBuff1, NewExtProgData1)
                                    selObj1.Update()
                                Catch ex As Exception
                                    Try
                                        Dim NewExtProgBuff As Short() = New Short(3) {}
                                        Dim NewExtProgData As Object() = New Object(3) {}
                                        NewExtProgBuff(0) = 1001
                                        NewExtProgBuff(1) = 1000
                                        NewExtProgBuff(2) = 1000
                                        NewExtProgBuff(3) = 1000
                                        NewExtProgData(0) = "KVL_proekt"
                                        NewExtProgData(1) = "0"
                                        NewExtProgData(2) = selObj.Handle
                                        NewExtProgData(3) = "0"
                                        selObj1.SetXData(NewExtProgBuff, NewExtProgData)
                                        selObj1.Update()
                                    Catch ex1 As Exception
                                    End Try


                                End Try
                            Else
                                ' The previous object is another segment, or nothing yet, and this
                                ' segment's start part is set to its handle. On the first pick
                                ' selObj1 has no Handle, so this write throws and is skipped.
                                Try
                                    Dim data_prov1 As Object = Nothing
                                    Dim data_prov22 As Object = Nothing
                                    selObj.GetXData("KVL_proekt", data_prov22, data_prov1)
                                    Dim NewExtProgBuff1 As Short() = New Short(7) {}
                                    Dim NewExtProgData1 As Object() = New Object(7) {}
                                    NewExtProgBuff1(0) = 1001
                                    NewExtProgBuff1(1) = 1000
                                    NewExtProgBuff1(2) = 1000
                                    NewExtProgBuff1(3) = 1000
                                    NewExtProgBuff1(4) = 1000
                                    NewExtProgBuff1(5) = 1000
                                    NewExtProgBuff1(6) = 1000
                                    NewExtProgBuff1(7) = 1000
                                    NewExtProgData1(0) = "KVL_proekt"
                                    NewExtProgData1(1) = data_prov1(1)
                                    NewExtProgData1(2) = data_prov1(2)
                                    NewExtProgData1(3) = data_prov1(3)
                                    NewExtProgData1(4) = data_prov1(4)
                                    NewExtProgData1(5) = data_prov1(5)
                                    Dim h12() = data_prov1(6).ToString.Split("^")
                                    If h12.Length = 2 Then NewExtProgData1(6) = selObj1.Handle + "^" + h12(1) Else NewExtProgData1(6) = selObj1.Handle + "^"
                                    NewExtProgData1(7) = data_prov1(7)
                                    selObj.SetXData(NewExtProgBuff1, NewExtProgData1)
                                    selObj.Update()

                                Catch ex As Exception
                                End Try
                                ' The end part of the previous segment's slot 6 becomes this
                                ' segment's handle, so consecutive segments point at each other.
                                Try
                                    Dim data_prov22 As Object = Nothing
                                    Dim data_prov1 As Object = Nothing
                                    selObj1.GetXData("KVL_proekt", data_prov22, data_prov1)
                                    Dim NewExtProgBuff1 As Short() = New Short(7) {}
                                    Dim NewExtProgData1 As Object() = New Object(7) {}
                                    NewExtProgBuff1(0) = 1001
                                    NewExtProgBuff1(1) = 1000
                                    NewExtProgBuff1(2) = 1000
                                    NewExtProgBuff1(3) = 1000
                                    NewExtProgBuff1(4) = 1000
                                    NewExtProgBuff1(5) = 1000
                                    NewExtProgBuff1(6) = 1000
                                    NewExtProgBuff1(7) = 1000
                                    NewExtProgData1(0) = "KVL_proekt"
                                    NewExtProgData1(1) = data_prov1(1)
                                    NewExtProgData1(2) = data_prov1(2)
                                    NewExtProgData1(3) = data_prov1(3)
                                    NewExtProgData1(4) = data_prov1(4)
                                    NewExtProgData1(5) = data_prov1(5)
                                    Dim h12() = data_prov1(6).ToString.Split("^")
                                    If h12.Length = 2 Then NewExtProgData1(6) = h12(0) + "^" + selObj.Handle Else NewExtProgData1(6) = "^" + selObj.Handle
                                    NewExtProgData1(7) = data_prov1(7)
                                    selObj1.SetXData(NewExtProgBuff1, NewExtProgData1)
                                    selObj1.Update()

                                Catch ex As Exception
                                End Try


                            End If

                            ' This segment becomes the previous object for the next pick.
                            selObj1 = selObj

                        Else

                            ' The pick is ignored and selObj1 keeps the last chained object, so
                            ' the next valid pick still links to it.
                            MsgBox("Укажите элемент КЛ!!!", vbCritical + vbSystemModal, "Ошибка")

                        End If

                    End If


                Loop
            Catch ex As Exception
            End Try


        Catch ex As Exception
        End Try
        ' The form is shown again after the loop ends by any route except the early Exit Sub.
        MyBase.Show()
    End Sub


End Class
