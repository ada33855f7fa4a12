' Lists the power-line support blocks lying on one layer of the active drawing in DataGridView10,
' one row per block, then sorts the rows by a numeric key built from each support's number.
' MASSIVPAM rebuilds a named selection set of block references on that layer and walks it while
' stepping Form4's progress bar. It fills the columns from one of two block kinds:
' "Блок_ЛЭП_ПРО_Опора2023" rows come from XML stored in an xrecord of the block's extension
' dictionary, and "Блок_Опора_Нилед" rows come from attributes and dynamic block properties.
' Failures inside a row are swallowed, so a row can be left partly filled. The pass also edits the
' drawing: it deletes hidden block references, removes "%%U" from a number attribute and fills an
' empty line-type attribute.
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer filter for the selection and is also copied into column 5 of every
    ''' row. The grid is cleared before filling, so each call replaces the previous listing. Column
    ''' 38 holds the sort key and its Tag holds the raw number text. Form1.NOVIYBlock is set from
    ''' the first "Блок_Опора_Нилед" block met in this call.
    ''' </summary>
    Sub MASSIVPAM(ByVal Imaliniy As String)
        Try
            Dim massiv As Object
            Dim imyaBloka As String
            Dim buffer As String
            buffer = ""

            ' Any selection set named "Brirolio7" left from an earlier call is deleted first, so
            ' the Add below can reuse the name.
            For Each massiv In Кабель_основная.Activdoc.SelectionSets
                If massiv.Name = "Brirolio7" Then
                    massiv.Delete()
                    Exit For
                End If
            Next

            Dim acSset As Object
            ' Filter pairs use DXF group codes: code 0 with "insert" keeps only block references,
            ' and code 8 keeps only entities on the layer named by Imaliniy. FT and FD pair up by
            ' index, so both arrays must stay the same length.
            Dim FT(1) As Short
            Dim FD(1) As Object
            FT(0) = 0
            FD(0) = "insert"
            FT(1) = 8
            FD(1) = Imaliniy
            acSset = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio7")
            ' Mode 5 selects across the whole drawing with no user picking, limited by the FT/FD
            ' filter.
            acSset.Select(5, , , FT, FD)


            Try
                ' An empty result gets one more attempt with the same filter on a freshly created
                ' set. If that set is still empty, the loop below adds no rows. Errors in this
                ' retry are ignored.
                If acSset.Count = 0 Then
                    ReDim FT(1)
                    ReDim FD(1)
                    FT(0) = 0
                    FD(0) = "insert"
                    FT(1) = 8
                    FD(1) = Imaliniy
                    acSset.Delete()
                    acSset = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio7")
                    acSset.Select(5, , , FT, FD)
                End If
            Catch ex As Exception

            End Try

            Form4.Show()
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1
            ' The bar is stepped once per selected entity, block or not, against a maximum of
            ' twice the selection count.
            Form4.ProgressBar1.Maximum = acSset.Count * 2
            ' Clearing the rows makes each call start from an empty grid. Every cell below is
            ' addressed at RowCount - 1, which is the row just added.
            DataGridView10.RowCount = 0
            ' buf goes from 0 to 1 at the first "Блок_Опора_Нилед" block, so NOVIYBlock is decided
            ' only once per call.
            Dim buf As Integer = 0
            Try
                ' An exception that a block's own branch does not catch ends the whole loop. The
                ' rows added so far stay, and the sort below still runs.
                For Each Bl In acSset
                    Form4.ProgressBar1.PerformStep()
                    ' Only block references are handled. Visible ones are read into the grid, and
                    ' hidden ones fall to the Else near the end, where they are deleted from the
                    ' drawing.
                    If Bl.ObjectName = "AcDbBlockReference" Then
                        If Bl.Visible = True Then
                            Dim At As Object
                            Dim svoistvaBloka As Object
                            Dim IMPPUNKT As Object
                            At = Bl.GetAttributes
                            svoistvaBloka = Bl.GetDynamicBlockProperties
                            IMPPUNKT = Bl.Insertionpoint
                            ' EffectiveName is compared rather than Name, so instances of a
                            ' dynamic block match their defining block's name.
                            imyaBloka = Bl.EffectiveName
                            If imyaBloka = "Блок_ЛЭП_ПРО_Опора2023" Then
                                Try
                                    Dim mybuf1 As Object = Nothing
                                    Dim mybuf2 As Object = Nothing
                                    ' The support's data is XML text held as the first value of
                                    ' the xrecord under a fixed key in the block's extension
                                    ' dictionary. If the dictionary, the key or the XML is
                                    ' missing, the Catch skips the block before any row is added.
                                    Dim xRec As Object = Bl.GetExtensionDictionary()
                                    Dim myXrecord As Object = xRec.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                                    myXrecord.GetXRecordData(mybuf1, mybuf2)

                                    Dim vals As Object()
                                    vals = TryCast(mybuf2, Object())

                                    Dim val As Object
                                    val = vals(0)

                                    Dim xmlDocument As XDocument
                                    Dim mxml As XElement
                                    Dim xmlPropertys As IEnumerable(Of XElement)
                                    Dim propertys As IEnumerable(Of XElement)

                                    ' Properties are read by position among the Property children
                                    ' of Instance/Dimensions, so the meaning of each index depends
                                    ' on the order in the stored XML. An index past the end throws
                                    ' and stops filling this row, leaving the columns set so far.
                                    xmlDocument = XDocument.Parse(val)
                                    mxml = xmlDocument.Element("Instance")
                                    xmlPropertys = mxml.Elements("Dimensions")
                                    propertys = xmlPropertys.Elements("Property")

                                    'DATAGRIDVIEW
                                    DataGridView10.Rows.Add()
                                    ' Column 0 holds the entity handle, and its Tag records which
                                    ' of the two block kinds produced the row.
                                    DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = Bl.Handle
                                    DataGridView10.Item(0, DataGridView10.RowCount - 1).Tag = imyaBloka
                                    DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Tag = propertys.ElementAt(1).Attribute("Value").Value
                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = propertys.ElementAt(2).Attribute("Value").Value
                                    DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = propertys.ElementAt(6).Attribute("Value").Value
                                    ' Pos joins the first two properties into one number text.
                                    ' Property 1 alone is also kept in the Tag of column 38.
                                    Dim Pos As String = propertys.ElementAt(0).Attribute("Value").Value + propertys.ElementAt(1).Attribute("Value").Value

                                    Dim chisla() As String
                                    ' Each run of decimal digits in Pos becomes one entry, in
                                    ' order. For example, "ПС12-3/4" gives "12", "3" and "4".
                                    chisla = (From M As Match In Regex.Matches(Pos, "[0-9]+(\[0-9]+)?") _
                                          Select M.Groups(0).Value).ToArray
                                    ' Columns 2 and 3 split the number into its leading text and
                                    ' the rest. With a single number, column 2 is Pos minus that
                                    ' number, so "Оп.15" gives "Оп." and "15".
                                    If chisla.Length = 1 Then
                                        DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = Pos.Replace(chisla(0), "")
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = chisla(0)
                                    Else
                                        ' With no digits at all, column 2 gets the whole of Pos
                                        ' and column 3 stays empty.
                                        If chisla.Length = 0 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = Pos

                                        Else
                                            ' With several numbers, column 2 takes the text before
                                            ' the first number, and column 3 is Pos with every
                                            ' occurrence of that prefix removed. For example,
                                            ' "Оп.12-3" gives "Оп." and "12-3". When Pos starts
                                            ' with a digit, column 2 is empty and column 3 is all
                                            ' of Pos.
                                            If Not Pos.IndexOf(chisla(0)) = 0 Then
                                                DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = Pos.Substring(0, Pos.IndexOf(chisla(0)))
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = Pos.Replace(Pos.Substring(0, Pos.IndexOf(chisla(0))), "")
                                            Else
                                                DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = ""
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = Pos
                                            End If
                                        End If
                                    End If
                                    ' For a branch tap, column 2 shows "Отв. №" in place of
                                    ' whatever text came before the number.
                                    If propertys.ElementAt(32).Attribute("Value").Value = "Абонентское ответвление" Then
                                        DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = "Отв. №"
                                    End If

                                    'SORT
                                    Try
                                        ' The key packs up to six numbers into one Double so that
                                        ' supports sort in numeric order. The first number counts
                                        ' in steps of 100000, the second in steps of 1000, the
                                        ' third in units, and the rest as fractions. For example,
                                        ' "12-3-4" gives 12*100000 + 3*1000 + 4 = 1203004. With
                                        ' only two numbers the second is added in units, so "12-3"
                                        ' gives 1200003.
                                        If chisla.Length = 1 Then
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(chisla(0)) * 100000
                                        End If
                                        If chisla.Length = 2 Then
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(chisla(0)) * 100000 + CInt(chisla(1))
                                        End If
                                        If chisla.Length = 3 Then
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(chisla(0)) * 100000 + CInt(chisla(1)) * 1000 + CInt(chisla(2))
                                        End If
                                        If chisla.Length = 4 Then
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CInt(chisla(0)) * 100000 + CInt(chisla(1)) * 1000 + CInt(chisla(2)) + CInt(chisla(3)) / 1000
                                        End If
                                        If chisla.Length = 5 Then
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CInt(chisla(0)) * 100000 + CInt(chisla(1)) * 1000 + CInt(chisla(2)) + CInt(chisla(3)) / 1000 + CInt(chisla(4)) / 100000
                                        End If
                                        If chisla.Length = 6 Then
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CInt(chisla(0)) * 100000 + CInt(chisla(1)) * 1000 + CInt(chisla(2)) + CInt(chisla(3)) / 1000 + CInt(chisla(4)) / 100000 + CInt(chisla(5)) / 10000000
                                        End If
                                        ' No numbers, or more than six, give the key 1.0. That
                                        ' places the row ahead of any support whose first number
                                        ' is at least 1.
                                        If Not chisla.Length = 1 And Not chisla.Length = 2 And Not chisla.Length = 3 And Not chisla.Length = 4 And Not chisla.Length = 5 And Not chisla.Length = 6 Then
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = 1.0
                                        End If
                                    Catch ex As Exception

                                    End Try


                                    ' Column 4 reads the property whose index equals DISTANCE, the
                                    ' same value that is used above as a column index.
                                    DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = propertys.ElementAt(DISTANCE).Attribute("Value").Value
                                    DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                    DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = propertys.ElementAt(3).Attribute("Value").Value
                                    DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = propertys.ElementAt(32).Attribute("Value").Value
                                    DataGridView10.Item(9, DataGridView10.RowCount - 1).Value = propertys.ElementAt(5).Attribute("Value").Value
                                    DataGridView10.Item(9, DataGridView10.RowCount - 1).ToolTipText = propertys.ElementAt(4).Attribute("Value").Value
                                    DataGridView10.Item(9, DataGridView10.RowCount - 1).Tag = propertys.ElementAt(12).Attribute("Value").Value
                                    ' MPUNKTX takes the insertion point with Z forced to 0.
                                    ' MPUNKTA is the far end, offset from it by dynamic properties
                                    ' 61 and 62 as X and Y. For example, an insertion at (100,50)
                                    ' with offsets 20 and -5 gives (120,45,0).
                                    Dim MPUNKTX(2) As Double
                                    Dim MPUNKTA(2) As Double
                                    MPUNKTX = IMPPUNKT
                                    ' Column 1 keeps the whole dynamic property array and column
                                    ' 17 the attribute array, stored as objects rather than as
                                    ' text.
                                    DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = svoistvaBloka
                                    MPUNKTX(2) = 0
                                    MPUNKTA(0) = svoistvaBloka(61).value + MPUNKTX(0)
                                    MPUNKTA(1) = svoistvaBloka(62).value + MPUNKTX(1)
                                    MPUNKTA(2) = 0
                                    DataGridView10.Item(11, DataGridView10.RowCount - 1).Value = MPUNKTX
                                    DataGridView10.Item(12, DataGridView10.RowCount - 1).Value = MPUNKTA
                                    DataGridView10.Item(13, DataGridView10.RowCount - 1).Value = propertys.ElementAt(24).Attribute("Value").Value
                                    DataGridView10.Item(16, DataGridView10.RowCount - 1).Value = Format(svoistvaBloka(0).value, "0.0")
                                    DataGridView10.Item(17, DataGridView10.RowCount - 1).Value = At
                                    DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = propertys.ElementAt(7).Attribute("Value").Value
                                    ' Columns 20, 22 and 23 start as copies of columns 18, 19 and
                                    ' 21. Column 29 refers to the same end-point array object as
                                    ' column 12.
                                    DataGridView10.Item(20, DataGridView10.RowCount - 1).Value = DataGridView10.Item(18, DataGridView10.RowCount - 1).Value
                                    DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = propertys.ElementAt(40).Attribute("Value").Value
                                    DataGridView10.Item(22, DataGridView10.RowCount - 1).Value = DataGridView10.Item(19, DataGridView10.RowCount - 1).Value
                                    DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = propertys.ElementAt(16).Attribute("Value").Value
                                    DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = propertys.ElementAt(16).Attribute("Value").Value
                                    DataGridView10.Item(21, DataGridView10.RowCount - 1).Tag = propertys.ElementAt(17).Attribute("Value").Value
                                    DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = propertys.ElementAt(37).Attribute("Value").Value
                                    DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = propertys.ElementAt(32).Attribute("Value").Value
                                    DataGridView10.Item(28, DataGridView10.RowCount - 1).Value = "0"
                                    DataGridView10.Item(29, DataGridView10.RowCount - 1).Value = DataGridView10.Item(12, DataGridView10.RowCount - 1).Value
                                    ' For this block kind, column 39 takes dynamic property 5. For
                                    ' the other kind it takes property 23.
                                    DataGridView10.Item(39, DataGridView10.RowCount - 1).Value = svoistvaBloka(5).value
                                    DataGridView10.Item(40, DataGridView10.RowCount - 1).Value = propertys.ElementAt(41).Attribute("Value").Value
                                    DataGridView10.Item(40, DataGridView10.RowCount - 1).ToolTipText = propertys.ElementAt(13).Attribute("Value").Value
                                Catch ex As Exception
                                End Try
                            End If

                            If imyaBloka = "Блок_Опора_Нилед" Then
                                Try
                                    ' The first Нилед block sets the layout flag: 60 or more
                                    ' dynamic properties set Form1.NOVIYBlock to 1, and fewer set
                                    ' it to 0. Later blocks in the same call do not change it.
                                    If buf = 0 Then
                                        If svoistvaBloka.Length >= 60 Then
                                            Form1.NOVIYBlock = 1
                                        Else
                                            Form1.NOVIYBlock = 0
                                        End If
                                        buf = 1
                                    End If
                                    ' Attribute 1 holds the support number as MText-formatted
                                    ' text. bufstr keeps the raw text so the span after "\P" can
                                    ' be taken from it below, while buffer is cleaned of
                                    ' formatting.
                                    buffer = At(1).TextString
                                    Dim bufstr As String = buffer

                                    Try
                                        ' Strips MText width codes from "\W" through the next
                                        ' ";", or "}" when no ";" follows. For example,
                                        ' "\W0.8;12" becomes "12". If the terminator is missing,
                                        ' Remove throws and the Catch keeps the
                                        ' text stripped so far.
                                        While buffer.Contains("\W")
                                            Dim buf1 As Integer
                                            Dim buf2 As Integer
                                            buf1 = buffer.IndexOf("\W")
                                            If buffer.IndexOf(";", buf1) >= 0 Then
                                                buf2 = buffer.IndexOf(";", buf1)
                                            Else
                                                buf2 = buffer.IndexOf("}", buf1)
                                            End If

                                            buffer = buffer.Remove(buf1, buf2 - buf1 + 1)
                                        End While
                                    Catch ex As Exception

                                    End Try

                                    ' When the cleaned number text is empty, the row falls to the
                                    ' Else branch with "-//-" placeholders and no sort key.
                                    If Not buffer = "" Then
                                        ' Besides cleaning the local copy, "%%U" is removed from
                                        ' the attribute itself, so this pass changes the drawing.
                                        If buffer.Contains("%%U") Then
                                            At(1).TextString = At(1).TextString.ToString.Replace("%%U", "")
                                        End If
                                        buffer = buffer.Replace("%%U", "")
                                        ' Only the text before the first "\P" paragraph break is
                                        ' kept, and then "{\L" and "}" are dropped. For example,
                                        ' "{\L12}\P35" becomes "12".
                                        If buffer.Contains("\P") Then
                                            buffer = buffer.Remove(buffer.IndexOf("\P"), buffer.Length - buffer.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                        End If

                                        Dim poss As String
                                        poss = buffer
                                        Dim mas() As String
                                        ' Digit runs are found as in the other branch, and poss is
                                        ' kept in the Tag of column 38.
                                        mas = (From M As Match In Regex.Matches(poss, "[0-9]+(\[0-9]+)?") _
                                               Select M.Groups(0).Value).ToArray

                                        DataGridView10.Rows.Add()
                                        DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = Bl.Handle
                                        DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = svoistvaBloka
                                        DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Tag = poss

                                        Try
                                            ' The DISTANCE column gets the raw text after the
                                            ' first "\P", so "{\L12}\P35" gives "35". Without a
                                            ' "\P" it is empty.
                                            If bufstr.Contains("\P") Then
                                                DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = bufstr.Remove(0, bufstr.IndexOf("\P") + 2)
                                            Else
                                                DataGridView10.Item(DISTANCE, DataGridView10.RowCount - 1).Value = ""
                                            End If

                                        Catch ex As Exception
                                            DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""
                                        End Try


                                        Try
                                            ' An empty attribute 6 is filled with "Магистральная
                                            ' линия" in the drawing as well as in column 7.
                                            If At(6).TextString = "" Then
                                                At(6).TextString = "Магистральная линия"
                                                DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = "Магистральная линия"
                                            Else
                                                DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = At(6).TextString
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        ' The split into columns 2 and 3 and the sort key follow
                                        ' the same scheme as the other block kind. Here the key is
                                        ' set together with the split and uses CDbl throughout.
                                        ' For example, a single number "15" gives the key 1500000.
                                        If mas.Length = 1 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = poss.Replace(mas(0), "")
                                            DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = mas(0)
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(mas(0)) * 100000
                                        End If
                                        ' From two numbers up, column 2 is the text before the
                                        ' first number, or empty when poss starts with a digit.
                                        If mas.Length = 2 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = poss.Substring(0, poss.IndexOf(mas(0)))
                                            If Not poss.IndexOf(mas(0)) = 0 Then
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss.Replace(poss.Substring(0, poss.IndexOf(mas(0))), "")
                                            Else
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss
                                            End If
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(mas(0)) * 100000 + CDbl(mas(1))
                                        End If
                                        If mas.Length = 3 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = poss.Substring(0, poss.IndexOf(mas(0)))
                                            If Not poss.IndexOf(mas(0)) = 0 Then
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss.Replace(poss.Substring(0, poss.IndexOf(mas(0))), "")
                                            Else
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss
                                            End If
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(mas(0)) * 100000 + CDbl(mas(1)) * 1000 + CDbl(mas(2))
                                        End If
                                        If mas.Length = 4 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = poss.Substring(0, poss.IndexOf(mas(0)))
                                            If Not poss.IndexOf(mas(0)) = 0 Then
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss.Replace(poss.Substring(0, poss.IndexOf(mas(0))), "")
                                            Else
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss
                                            End If
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(mas(0)) * 100000 + CDbl(mas(1)) * 1000 + CDbl(mas(2)) + CDbl(mas(3)) / 1000
                                        End If
                                        If mas.Length = 5 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = poss.Substring(0, poss.IndexOf(mas(0)))
                                            If Not poss.IndexOf(mas(0)) = 0 Then
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss.Replace(poss.Substring(0, poss.IndexOf(mas(0))), "")
                                            Else
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss
                                            End If
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(mas(0)) * 100000 + CDbl(mas(1)) * 1000 + CDbl(mas(2)) + CDbl(mas(3)) / 1000 + CDbl(mas(4)) / 100000
                                        End If

                                        If mas.Length = 6 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = poss.Substring(0, poss.IndexOf(mas(0)))
                                            If Not poss.IndexOf(mas(0)) = 0 Then
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss.Replace(poss.Substring(0, poss.IndexOf(mas(0))), "")
                                            Else
                                                DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = poss
                                            End If
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = CDbl(mas(0)) * 100000 + CDbl(mas(1)) * 1000 + CDbl(mas(2)) + CDbl(mas(3)) / 1000 + CDbl(mas(4)) / 100000 + CDbl(mas(5)) / 10000000
                                        End If
                                        ' No digits at all, or more than six numbers, mark the row
                                        ' with "-//-" and the key 900000000. Once sorted, that
                                        ' places the row after every support whose first number is
                                        ' below 9000.
                                        If Not mas.Length = 1 And Not mas.Length = 2 And Not mas.Length = 3 And Not mas.Length = 4 And Not mas.Length = 5 And Not mas.Length = 6 Then
                                            DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                            DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = "-//-"
                                            Try
                                                If bufstr.Contains("\P") Then
                                                    DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = bufstr.Remove(0, bufstr.IndexOf("\P") + 2)
                                                Else
                                                    DataGridView10.Item(DISTANCE, DataGridView10.RowCount - 1).Value = ""
                                                End If
                                            Catch ex As Exception
                                                DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = " "
                                            End Try
                                            DataGridView10.Item(38, DataGridView10.Rows.Count - 1).Value = 900000000.0
                                        End If
                                    Else
                                        ' Empty number text still gets a row, but with
                                        ' placeholders and no value in column 38.
                                        DataGridView10.Rows.Add()
                                        DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = Bl.Handle
                                        DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = svoistvaBloka
                                        DataGridView10.Item(2, DataGridView10.Rows.Count - 1).Value = "-//-"
                                        DataGridView10.Item(3, DataGridView10.Rows.Count - 1).Value = "-//-"
                                        DataGridView10.Item(DISTANCE, DataGridView10.Rows.Count - 1).Value = ""

                                    End If
                                    ' The rest applies to every Нилед row, whichever branch added
                                    ' it.
                                    DataGridView10.Item(0, DataGridView10.RowCount - 1).Tag = imyaBloka
                                    DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = At(4).TextString
                                    DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = Imaliniy
                                    ' Dynamic property 23 feeds columns 6, 25 and 39.
                                    Dim val14 As String = svoistvaBloka(23).value
                                    DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = val14
                                    DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = At(2).TextString
                                    Dim vstavka As String
                                    vstavka = ""
                                    Try
                                        ' vstavka starts empty and is written to column 9 as it
                                        ' stands after Form1.OBRVIN, which receives the attributes
                                        ' and the text of attribute 2. An exception from that call
                                        ' is ignored.
                                        Form1.OBRVIN(At, At(2).TextString, vstavka)
                                    Catch ex As Exception

                                    End Try

                                    DataGridView10.Item(9, DataGridView10.RowCount - 1).Tag = At(0).TextString
                                    DataGridView10.Item(9, DataGridView10.RowCount - 1).Value = vstavka
                                    Dim Mpunktx(2) As Double
                                    Dim MpunktA(2) As Double
                                    Mpunktx = IMPPUNKT
                                    Mpunktx(2) = 0

                                    ' The far end lies svoistvaBloka(0) away at angle svoistvaBloka(1), taken in
                                    ' radians. For example, a point at (100,50) with length 30 and
                                    ' angle 0 gives (130,50).
                                    MpunktA(0) = Mpunktx(0) + svoistvaBloka(0).value * Math.Cos(svoistvaBloka(1).value)
                                    MpunktA(1) = Mpunktx(1) + svoistvaBloka(0).value * Math.Sin(svoistvaBloka(1).value)
                                    MpunktA(2) = 0
                                    DataGridView10.Item(11, DataGridView10.RowCount - 1).Value = Mpunktx
                                    DataGridView10.Item(12, DataGridView10.RowCount - 1).Value = MpunktA
                                    DataGridView10.Item(13, DataGridView10.RowCount - 1).Value = At(3).TextString
                                    Try
                                        ' Dynamic properties 15 and 13 are scaled by 1000 and
                                        ' stored as text in the current culture's number format.
                                        ' The exact text "0,1", as from 0.0001 * 1000 with a comma
                                        ' decimal separator, is shown as "0".
                                        DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = CStr(svoistvaBloka(15).value * 1000)
                                        If DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = "0,1" Then
                                            DataGridView10.Item(14, DataGridView10.RowCount - 1).Value = "0"
                                        End If
                                        DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = CStr(svoistvaBloka(13).value * 1000)
                                        If DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = "0,1" Then
                                            DataGridView10.Item(15, DataGridView10.RowCount - 1).Value = "0"
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    DataGridView10.Item(16, DataGridView10.RowCount - 1).Value = Format(svoistvaBloka(0).value, "0.0")
                                    DataGridView10.Item(17, DataGridView10.RowCount - 1).Value = At
                                    DataGridView10.Item(18, DataGridView10.RowCount - 1).Value = At(7).TextString
                                    DataGridView10.Item(20, DataGridView10.RowCount - 1).Value = DataGridView10.Item(18, DataGridView10.RowCount - 1).Value
                                    DataGridView10.Item(19, DataGridView10.RowCount - 1).Value = At(8).TextString
                                    DataGridView10.Item(22, DataGridView10.RowCount - 1).Value = DataGridView10.Item(19, DataGridView10.RowCount - 1).Value
                                    ' An empty attribute 9 makes both columns 21 and 23 "0".
                                    ' Otherwise column 23 copies column 21.
                                    If At(9).TextString = "" Then
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView10.Item(21, DataGridView10.RowCount - 1).Value = At(9).TextString
                                        DataGridView10.Item(23, DataGridView10.RowCount - 1).Value = DataGridView10.Item(21, DataGridView10.RowCount - 1).Value
                                    End If
                                    Try
                                        DataGridView10.Item(24, DataGridView10.RowCount - 1).Value = At(11).TextString
                                        DataGridView10.Item(25, DataGridView10.RowCount - 1).Value = val14
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        DataGridView10.Item(28, DataGridView10.RowCount - 1).Value = "0"
                                        DataGridView10.Item(29, DataGridView10.RowCount - 1).Value = DataGridView10.Item(12, DataGridView10.RowCount - 1).Value
                                    Catch ex As Exception
                                    End Try
                                    DataGridView10.Item(39, DataGridView10.RowCount - 1).Value = val14
                                    ' When attribute 14 cannot be read, column 40 is left empty.
                                    Try
                                        DataGridView10.Item(40, DataGridView10.RowCount - 1).Value = At(14).TextString
                                    Catch ex As Exception
                                        DataGridView10.Item(40, DataGridView10.RowCount - 1).Value = ""
                                    End Try
                                Catch ex As Exception

                                End Try
                            End If
                        Else
                            ' Hidden block references on the layer are erased from the drawing
                            ' rather than listed. A failed erase is ignored.
                            Try
                                Bl.Delete()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            ' The sort runs even when the loop above stopped early, over whatever rows were added.
            ' Rows are ordered by column 38 only.
            Try
                ' The sort is ascending by key. If comparing the Double and empty
                ' keys throws, the grid stays in selection-set order.
                DataGridView10.Sort(DataGridView10.Columns(38), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
