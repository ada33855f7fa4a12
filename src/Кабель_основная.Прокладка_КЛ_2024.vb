' Draws a cable route as a chain of dynamic block segments in a CAD document, working through the
' document's COM object model, with one segment for each point the user picks. RISOVANIE2024 loops
' over the segments. Each pass stretches a hidden block from the current point T2 to the next
' point, fills it from the caret-separated Кабель2024 setting and the form's controls, writes the
' segment into row 0 of masKABEL2024 and passes that row with the block to SOHRAN2024. The shared
' flag RIS chooses between inserting a fresh block for the first segment and copying the previous
' segment for later ones. RISMP decides how the first segment is tied back to the starting object.
' Each finished segment becomes starBlock and its far end becomes T2, so every pass continues
' where the last one stopped.
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Newtonsoft.Json.Linq
Imports Org.BouncyCastle.Utilities
Imports System.Management
Imports System.Xml.Linq
Imports Newtonsoft.Json

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' T2, Konec and starBlock are ByRef, so the caller gets back the last point reached and the
    ''' last segment drawn. With Konec = "1" the user is never prompted, and the copying branch
    ''' closes the route with an end marker and leaves the loop. Every exception ends the routine
    ''' silently.
    ''' </summary>
    Sub RISOVANIE2024(ByVal Activdoc As Object, ByRef T2() As Double, ByRef Konec As String, ByRef starBlock As Object)
        Try
            Dim dd, kk, newblock As Object
            newblock = Nothing
            ' TOcope is the far end of the current segment. It starts at the origin and is
            ' replaced by the picked point whenever Konec is not "1".
            Dim TOcope(2) As Double

            Try
                ' The loop has no condition. It is left only by Exit Do on the last point or by an
                ' exception, which the catch after it swallows.
                Do
                    If Konec <> "1" Then
                        ' GetPoint uses T2 as its base point and returns the picked point as an
                        ' array, which replaces TOcope.
                        dd = Activdoc.Utility.GetPoint(T2, "Укажите следующую точку")
                        TOcope = dd
                    End If
                    ' The setting is split again on every pass. The code reads fields up to index
                    ' 9 plus the one at DISTANCE, so a setting with fewer fields throws and ends
                    ' the drawing.
                    Dim words() As String = My.Settings.Кабель2024.Split(CChar("^"))

                    ' lll is the planar length of the segment and ignores Z. For T2 = (0,0) and
                    ' TOcope = (30,40) it is 50.
                    Dim lll As Double = System.Math.Sqrt((T2(0) - TOcope(0)) * (T2(0) - TOcope(0)) + (T2(1) - TOcope(1)) * (T2(1) - TOcope(1)))
                    ' RIS is shared with the rest of the class. A value of 0 means no segment
                    ' exists yet, so a block is inserted; once it is set to 1, later passes copy
                    ' the previous segment instead.
                    If RIS = 0 Then
                        Try
                            ' If the first insert fails, InsertBlock1 is called and the insert is
                            ' retried, then tried once more. If all attempts fail, only a message
                            ' is shown and newblock stays Nothing, so the next line throws and the
                            ' routine ends.
                            newblock = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия 2024", 1, 1, 1, 0)
                        Catch ex As Exception
                            Try
                                InsertBlock1()
                                newblock = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия 2024", 1, 1, 1, 0)
                            Catch
                                Try
                                    newblock = Activdoc.ModelSpace.InsertBlock(T2, "Кабельная линия 2024", 1, 1, 1, 0)
                                Catch
                                    MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbCritical + vbOKOnly + vbSystemModal, "Ошибка")
                                End Try
                            End Try
                        End Try

                        ' The block stays hidden while it is stretched and filled. It is shown
                        ' only at the end of the pass.
                        newblock.Visible = False
                        Dim bb = newblock.GetAttributes
                        Dim newdynprob = newblock.GetDynamicBlockProperties
                        ' Properties 15 and 16 receive the X and Y offsets to the far end, e.g. 30
                        ' and 40 for the points above. For a vertical segment (zero X offset) Y is
                        ' written before X; otherwise X goes first.
                        If TOcope(0) - T2(0) = 0 Then
                            newdynprob(16).value = TOcope(1) - T2(1)
                            newdynprob(15).value = TOcope(0) - T2(0)
                        Else
                            newdynprob(15).value = TOcope(0) - T2(0)
                            newdynprob(16).value = TOcope(1) - T2(1)
                        End If

                        ' Assigning a layer that does not exist throws, so the catch adds the
                        ' layer named in TextBox1 and retries. Linetype, lineweight and colour are
                        ' set only when a layer "Кабель_КЛ 2024" is found. Every failure here is
                        ' ignored, so the block may keep the layer it was inserted on.
                        Try
                            newblock.Layer = TextBox1.Text
                        Catch ex As Exception
                            Try
                                Dim colay = Activdoc.Layers
                                Dim layay = Activdoc.Layers.Add(TextBox1.Text)
                                Try
                                    For kk = 0 To colay.count - 1
                                        If colay(kk).Name = "Кабель_КЛ 2024" Then
                                            layay.Linetype = "Continuous"
                                            layay.Lineweight = colay(kk).Lineweight
                                            layay.TrueColor = colay(kk).Truecolor
                                            Exit For
                                        End If
                                    Next
                                Catch

                                End Try
                                newblock.Layer = TextBox1.Text
                            Catch

                            End Try
                        End Try

                        ' Attribute 0 takes its height from field 4 and its text from TextBox2
                        ' followed by TextBox3, e.g. "A" and "3" give "A3".
                        bb(0).Height = CDbl(words(4))
                        bb(0).TextString = TextBox2.Text + TextBox3.Text

                        Dim narishovat As String = "4. Одна линия (без выноски)"
                        ' RafST is half of field 2, and polovinaSech is the distance from a circle
                        ' of that radius's centre to a chord as wide as field 1. For example,
                        ' field 2 = 10 and field 1 = 6 give RafST = 5 and polovinaSech = Sqrt(25 -
                        ' 9) = 4. A field 1 larger than field 2 makes the root argument negative,
                        ' and Math.Sqrt returns NaN.
                        Dim kakoeSech As Double = CDbl(words(1))
                        Dim RafST As Double = CDbl(words(2)) / 2
                        Dim polovinaSech As Double = System.Math.Sqrt(RafST * RafST - (kakoeSech * kakoeSech / 4))


                        ' Field 5 = "0" selects the modes without a leader, and field 0 selects
                        ' one ("0"), two ("1") or three ("2") lines. Any other field 0 value keeps
                        ' the default one-line mode name and sets no size properties.
                        If words(5) = "0" Then
                            If words(0) = "0" Then
                                narishovat = "4. Одна линия (без выноски)"
                                '############################################Одна линия а можно и нет
                                newdynprob(0).value = CDbl(words(2)) / 2
                                newdynprob(2).value = CDbl(words(2)) / 2
                            End If
                            If words(0) = "1" Or words(0) = "2" Then
                                If words(0) = "1" Then
                                    narishovat = "5. Две линии (без выноски)"
                                Else
                                    narishovat = "6. Три линии (без выноски)"
                                End If
                                newdynprob(4).value = kakoeSech
                                newdynprob(0).value = CDbl(words(2)) / 2
                                newdynprob(2).value = CDbl(words(2)) / 2

                                ' Properties 6 and 8 get the segment length minus polovinaSech,
                                ' e.g. 50 - 4 = 46 with the numbers above.
                                newdynprob(6).value = lll - polovinaSech
                                newdynprob(8).value = lll - polovinaSech
                            End If
                        Else
                            ' Any field 5 value other than "0" selects the leader modes, with the
                            ' same line-count handling. The leader attributes are filled only in
                            ' this branch.
                            If words(0) = "0" Then
                                narishovat = "1. Одна линия (выноска)"
                                newdynprob(0).value = CDbl(words(2)) / 2
                                newdynprob(2).value = CDbl(words(2)) / 2
                            End If
                            If words(0) = "1" Or words(0) = "2" Then
                                If words(0) = "1" Then
                                    narishovat = "2. Две линии (выноска)"
                                Else
                                    narishovat = "3. Три линии (выноска)"
                                End If

                                newdynprob(4).value = kakoeSech
                                newdynprob(0).value = CDbl(words(2)) / 2
                                newdynprob(2).value = CDbl(words(2)) / 2

                                newdynprob(6).value = lll - polovinaSech
                                newdynprob(8).value = lll - polovinaSech
                            End If


                            ' Attributes 1 and 2 carry the leader text. Attribute 1 gets the
                            ' label, attribute 2 is cleared, and both take their height from field
                            ' 9.
                            bb(1).TextString = TextBox2.Text + TextBox3.Text
                            bb(2).TextString = ""

                            bb(1).Height = CDbl(words(9))
                            bb(2).Height = CDbl(words(9))
                            ' Only field 5 = "1" rewrites the leader text: the full label when
                            ' field 3 is "0", or "ПК" when it is "1". Property 21 becomes twice
                            ' the wider horizontal span between insertion and alignment points of
                            ' the two attributes. If reading those points fails, property 21 is
                            ' left as it was.
                            If words(5) = "1" Then
                                If words(3) = "0" Then bb(1).TextString = TextBox2.Text + TextBox3.Text
                                If words(3) = "1" Then bb(1).TextString = "ПК"
                                Try
                                    Dim dliinaText1 As Double = System.Math.Abs(bb(1).InsertionPoint(0) - bb(1).TextAlignmentPoint(0))
                                    Dim dliinaText2 As Double = System.Math.Abs(bb(2).InsertionPoint(0) - bb(2).TextAlignmentPoint(0))

                                    If dliinaText1 > dliinaText2 Then
                                        newdynprob(21).value = dliinaText1 * 2
                                    Else
                                        newdynprob(21).value = dliinaText2 * 2
                                    End If
                                Catch ex As Exception
                                End Try

                            End If
                            ' Field 6 = "1" copies fields 7 and 8 into properties 17 and 18. A
                            ' negative field 7 also sets property 23 to 1.
                            If words(6) = "1" Then
                                newdynprob(17).value = CDbl(words(7)) 'бугорок
                                newdynprob(18).value = CDbl(words(8)) 'бугорок
                                If CDbl(words(7)) < 0 Then
                                    newdynprob(23).value = CShort(1)
                                End If
                            End If
                        End If

                        ' The mode name goes to property 26 and to column 12, where the last-point
                        ' branch reads it back.
                        newdynprob(26).value = narishovat


                        ' Row 0 of the shared masKABEL2024 is filled here and passed by index to
                        ' SOHRAN2024 with the block. An exception anywhere in this block skips the
                        ' save.
                        Try
                            masKABEL2024(0, 0) = TextBox3.Text
                            masKABEL2024(0, 1) = TextBox2.Text
                            masKABEL2024(0, 2) = ""
                            masKABEL2024(0, 3) = ""
                            ' Column 3 receives the starting object's handle only when RISMP is 2
                            ' or 3; otherwise it stays empty.
                            If RISMP = 2 Or RISMP = 3 Then masKABEL2024(0, 3) = starBlock.Handle
                            masKABEL2024(0, 4) = ""
                            masKABEL2024(0, 5) = newblock.Handle
                            Try
                                ' Column 6 joins ComboBox4's text with the grid's second column as
                                ' "combo#v1*^v2*". For example, combo "X" with rows "A" and "B"
                                ' gives "X#A*^B*", and an empty grid gives "X#".
                                If DataGridView1.RowCount > 0 Then
                                    Dim SDVGR As String = ""
                                    For i = 0 To DataGridView1.RowCount - 1
                                        If i = 0 Then
                                            SDVGR = DataGridView1.Item(1, i).Value & "*"
                                        Else
                                            SDVGR = SDVGR & "^" & DataGridView1.Item(1, i).Value & "*"
                                        End If
                                    Next
                                    masKABEL2024(0, 6) = ComboBox4.Text & "#" & SDVGR
                                Else
                                    masKABEL2024(0, 6) = ComboBox4.Text & "#" & ""
                                End If
                            Catch ex As Exception

                            End Try
                            masKABEL2024(0, 7) = "Z"
                            masKABEL2024(0, 8) = "Z"
                            masKABEL2024(0, 9) = TextBox1.Text
                            masKABEL2024(0, DISTANCE) = words(DISTANCE)
                            masKABEL2024(0, 11) = "Кабельная линия"
                            masKABEL2024(0, 12) = narishovat
                            masKABEL2024(0, 13) = kakoeSech
                            masKABEL2024(0, 14) = RafST
                            masKABEL2024(0, 15) = RafST
                            masKABEL2024(0, 16) = ""
                            masKABEL2024(0, 17) = words(3)
                            masKABEL2024(0, 18) = ""
                            masKABEL2024(0, 19) = ""
                            masKABEL2024(0, 20) = ""
                            masKABEL2024(0, 21) = ""
                            masKABEL2024(0, 22) = ""
                            masKABEL2024(0, 23) = ""
                            masKABEL2024(0, 24) = ""
                            masKABEL2024(0, 25) = ""
                            masKABEL2024(0, 26) = ""

                            SOHRAN2024(newblock, 0)
                        Catch

                        End Try
                        ' With RISMP = 2, row 1001 is used for the starting object. After
                        ' infoKL2024 is called on it, column 4 gets the new segment's handle and
                        ' that row is saved with starBlock.
                        If RISMP = 2 Then
                            'Создание выноски
                            Try
                                infoKL2024(starBlock, 1001)
                                masKABEL2024(1001, 4) = newblock.Handle
                                SOHRAN2024(starBlock, 1001)
                            Catch

                            End Try
                        End If
                        ' With RISMP = 3, the starting object's "KVL_proekt" XData is rewritten as
                        ' the application name plus three strings. Items 1 and 3 are kept and item
                        ' 2 becomes the new handle. Fewer than four existing items raise an error
                        ' that is ignored.
                        If RISMP = 3 Then
                            Try
                                Dim typeCodes3(3) As Short
                                Dim Values3(3) As Object
                                Dim xDataType3 As Object = Nothing
                                Dim xDataValue3 As Object = Nothing

                                typeCodes3(0) = 1001
                                typeCodes3(1) = 1000
                                typeCodes3(2) = 1000
                                typeCodes3(3) = 1000

                                starBlock.GetXData("KVL_proekt", xDataType3, xDataValue3)
                                Values3(0) = "KVL_proekt"
                                Values3(1) = xDataValue3(1)
                                Values3(2) = newblock.Handle
                                Values3(3) = xDataValue3(3)

                                starBlock.SetXData(typeCodes3, Values3)
                                starBlock.Update()
                            Catch

                            End Try
                        End If

                        ' Setting RIS and clearing RISMP limits the link to the starting object to
                        ' the first segment and sends later passes to the copying branch.
                        RIS = 1
                        RISMP = 0
                    Else 'НЕ ПЕРВАЯ
                        ' Later segments are copies of the previous one, so they start with its
                        ' layer, attribute heights and dynamic property values. Only offsets,
                        ' texts and the record are updated.
                        newblock = starBlock.Copy
                        newblock.Insertionpoint = T2
                        newblock.Visible = False
                        Dim bb = newblock.GetAttributes
                        Dim newdynprob = newblock.GetDynamicBlockProperties
                        If TOcope(0) - T2(0) = 0 Then
                            newdynprob(16).value = TOcope(1) - T2(1)
                            newdynprob(15).value = TOcope(0) - T2(0)
                        Else
                            newdynprob(15).value = TOcope(0) - T2(0)
                            newdynprob(16).value = TOcope(1) - T2(1)
                        End If

                        ' Later segments show only the number from TextBox3 in attribute 0.
                        bb(0).TextString = TextBox3.Text

                        ' With field 6 = "1" and a negative field 7, property 23 is cleared before
                        ' the leader text is measured and set back to 1 afterwards.
                        If words(6) = "1" Then
                            If CDbl(words(7)) < 0 Then
                                newdynprob(23).value = CShort(0)
                            End If
                        End If

                        If words(5) = "1" Then
                            If words(3) = "0" Then bb(1).TextString = TextBox2.Text + TextBox3.Text
                            If words(3) = "1" Then bb(1).TextString = "ПК"
                            Try
                                Dim dliinaText1 As Double = System.Math.Abs(bb(1).InsertionPoint(0) - bb(1).TextAlignmentPoint(0))
                                Dim dliinaText2 As Double = System.Math.Abs(bb(2).InsertionPoint(0) - bb(2).TextAlignmentPoint(0))

                                If dliinaText1 > dliinaText2 Then
                                    newdynprob(21).value = dliinaText1 * 2
                                Else
                                    newdynprob(21).value = dliinaText2 * 2
                                End If
                            Catch ex As Exception
                            End Try

                        End If

                        If words(6) = "1" Then
                            If CDbl(words(7)) < 0 Then
                                newdynprob(23).value = CShort(1)
                            End If
                        End If
                        '#############################################
                        Try
                            Dim xTypes, oo
                            oo = Nothing
                            xTypes = Nothing
                            ' The previous segment's extension dictionary holds an XRecord under
                            ' MyPropertyKey. Its first value is XML with an Instance root,
                            ' Dimensions elements and Property children carrying Value attributes.
                            Dim xDictObj = starBlock.GetExtensionDictionary()
                            Dim myDictObj = xDictObj.GetObject(MyPropertyKey)
                            myDictObj.GetXRecordData(xTypes, oo)

                            Dim oc() As Object = TryCast(oo, Object())

                            Dim xmlText = oc(0)

                            Dim doc As XDocument = XDocument.Parse(xmlText)

                            ' Достаём в отдельные переменные те куски, которые будут использованы для обращения к другому куску
                            Dim rootElement As XElement = doc.Element("Instance")

                            ' Задаём последовательность обращений к нашему элементу
                            Dim appearances As IEnumerable(Of XElement) = rootElement.Elements("Dimensions")
                            Dim properties As IEnumerable(Of XElement) = appearances.Elements("Property")
                            Dim handleBloka As String = newblock.Handle
                            ' The fifth Property gets the new block's handle, and the sixth
                            ' Property's value goes to column 3. The edited XML then replaces the
                            ' XRecord data as one item with type code 1. Missing elements, too few
                            ' properties or non-XML data throw and skip this step silently.
                            properties.ElementAt(4).Attribute("Value").Value = handleBloka
                            masKABEL2024(0, 3) = properties.ElementAt(5).Attribute("Value").Value
                            ' In this branch only columns 0, 3, 5 and, on the last point, 12 of
                            ' row 0 are reassigned.
                            masKABEL2024(0, 0) = TextBox3.Text
                            masKABEL2024(0, 5) = handleBloka
                            Dim newXml As String = doc.ToString
                            Try
                                myDictObj.SetXRecordData(New Short() {1}, New Object() {newXml})
                            Catch ex As Exception

                            End Try

                        Catch exss As Exception

                        End Try
                        '#############################################
                        If Konec = "1" Then 'ЕСЛИ ЭТО ПОСЛЕДНЯЯ ТОЧКА
                            ' On the last point the far end is set 10 units along X from T2, so
                            ' properties 15 and 16 become 10 and 0.
                            TOcope(0) = T2(0) + 10
                            TOcope(1) = T2(1)
                            If TOcope(0) - T2(0) = 0 Then
                                newdynprob(16).value = TOcope(1) - T2(1)
                                newdynprob(15).value = TOcope(0) - T2(0)
                            Else
                                newdynprob(15).value = TOcope(0) - T2(0)
                                newdynprob(16).value = TOcope(1) - T2(1)
                            End If
                            Dim narishovat As String = "7. Конец (выноска)"
                            ' A route recorded in a no-leader mode ("4." to "6.") ends with "8.
                            ' Конец (без выноски)"; any other mode ends with "7. Конец (выноска)".
                            If masKABEL2024(0, 12) = "4. Одна линия (без выноски)" Or masKABEL2024(0, 12) = "5. Две линии (без выноски)" Or
                                        masKABEL2024(0, 12) = "6. Три линии (без выноски)" Then
                                narishovat = "8. Конец (без выноски)"
                            End If
                            masKABEL2024(0, 12) = narishovat
                            newdynprob(26).value = narishovat

                            SOHRAN2024(newblock, 0)

                            ' Exit Do skips the number increment and the Update and show steps at
                            ' the loop's end. Only visibility is restored after the loop.
                            starBlock = newblock
                            Exit Do
                        Else 'ЕСЛИ НЕ ПОСЛЕДНЯЯ
                            SOHRAN2024(newblock, 0)
                        End If

                    End If
                    Try
                        ' TextBox3 acts as a running segment number, e.g. "7" becomes "8".
                        ' Non-numeric text is left as it is.
                        TextBox3.Text = CInt(TextBox3.Text) + 1
                    Catch
                    End Try
                    RIS = 1
                    ' The far end becomes the next start point, and it is also copied into the
                    ' shared TN array.
                    T2(0) = TOcope(0)
                    T2(1) = TOcope(1)
                    T2(2) = TOcope(2)
                    TN(0) = T2(0)
                    TN(1) = T2(1)
                    TN(2) = T2(2)
                    newblock.Update()
                    newblock.Visible = True
                    ' The finished segment becomes starBlock, the block the next pass copies.
                    starBlock = newblock
                Loop
            Catch

            End Try

            ' This line is reached after Exit Do or an exception. If no block was ever created,
            ' newblock is Nothing and the outer catch absorbs the error.
            newblock.Visible = True
        Catch

        End Try
    End Sub

End Class
