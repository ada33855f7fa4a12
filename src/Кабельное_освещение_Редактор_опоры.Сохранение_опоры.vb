' Writes the pole editor's choices back to every checked pole, both into the main lighting form's
' grids and into the pole blocks of the active AutoCAD drawing. The save only goes ahead after a
' Yes answer, a passing FunCADminus check, an activated drawing and a filled number, manual and
' type. The handler then packs the editor's materials, extra-equipment and wiring grids into "*"
' and "^" delimited strings and looks up the wire height and the block settings string. Each
' checked row of the editor's DataGridView3 is matched by index to the main form's DataGridView3,
' whose cell Tag leads to a row of its DataGridView100 and the block handle stored there. A block
' whose name already matches the settings is edited in place; otherwise a new block is inserted at
' the same point and filled from the old one, the old block is deleted, and the new block is
' removed again if that fails. Errors for each pole are swallowed and gathered into one warning,
' and only a run without them ends with a success toast.
Partial Class Кабельное_освещение_Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every stop before the number is copied into DataGridView3 leaves both forms and the drawing
    ''' untouched. The only later stop comes after the pole loop and just replaces the toast with a
    ''' warning.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try

            Dim msg1 As String = "СОХРАНИТЬ измения???" 'Объявляем переменную.
            Dim style1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title1 As String = "Сообщение" 'Объявляем переменную.
            Dim response1 As MsgBoxResult = MsgBox(msg1, style1 + MsgBoxStyle.Question + TopMostMsg, title1) 'Выводим сообщение.

            ' Any answer other than Yes leaves without changes.
            If response1 = MsgBoxResult.Cancel Or response1 = MsgBoxResult.Abort Or response1 = MsgBoxResult.Ignore Or response1 = MsgBoxResult.No Then GoTo ext
            Dim ret_CADminus As Integer = 0

            Кабель_основная.FunCADminus(ret_CADminus, Кабельное_освещение.AcadApp)
            ' FunCADminus sets ret_CADminus. A value of 1 stops the save.
            If ret_CADminus = 1 Then GoTo ext


            ' If the drawing cannot be activated, it is treated as closed and nothing is written.
            Try
                Кабельное_освещение.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Кабельное_освещение.ActName & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ext
            End Try
            ' If anything inside these checks throws, the empty Catch lets the save go on as if
            ' they had passed.
            Try
                ' The number needs at least one digit: "12а" passes, "а" does not.
                If Not TextBox1.Text.Any(Function(c As Char) Char.IsDigit(c)) Then
                    MsgBox("Установите номер опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ext
                End If
                ' In Visual Basic a string compared with = to Nothing is also equal when it is "",
                ' so an empty combo box text fails this check just like a missing one.
                If ComboBox1.Text = Nothing Then
                    MsgBox("Выберите пособие!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ext
                End If
                If ComboBox2.Text = Nothing Then
                    MsgBox("Выберите марку опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ext
                End If
            Catch ex As Exception

            End Try

            ' The editor's own row NOM gets the new number before any pole is touched. The pole
            ' loop later reads it back from here when it writes the number attribute of a
            ' replacement block.
            DataGridView3.Item(1, NOM).Value = TextBox1.Text

            ' Dval, heitTup and Dop, like blockSettings and provod below, are written as they are
            ' even when they end up empty, so an empty grid clears the stored list of every
            ' checked pole.
            Dim Dval As String = ""
            Dim heitTup As String = ""
            Dim Dop As String = ""

            ' Rows are joined by "^" and fields by "*". Check boxes in columns 2 and 6 become 1 or
            ' 0. A row of А, checked, x, y, z, unchecked, p, q, r, s gives "А*1*x*y*z*0*p*q*r*s".
            ' An empty grid leaves Dval as "".
            Try
                'МАТЕРИАЛЫ
                DataGridView100.CurrentCell = Nothing
                ' CurrentCell is cleared just before this so that an edit still open in the grid
                ' is committed before its cells are read. ClearSelection only removes the
                ' highlight.
                DataGridView100.ClearSelection()
                ' If any cell throws during the concatenation, the loop ends there and Dval keeps
                ' only the rows already joined, with no error shown.
                For ro1 As Integer = 0 To DataGridView100.RowCount - 1 Step 1
                    ' The first row starts the string and later rows add a "^" before their
                    ' fields, so there is no leading or trailing separator. The two branches
                    ' differ only in that prefix.
                    If ro1 = 0 Then
                        Dval = DataGridView100.Item(1, ro1).Value
                        If DataGridView100.Item(2, ro1).Value = True Then
                            Dval = Dval & "*1"
                        Else
                            Dval = Dval & "*0"
                        End If
                        Dval = Dval + "*" + DataGridView100.Item(3, ro1).Value + "*" + DataGridView100.Item(4, ro1).Value + "*" + DataGridView100.Item(5, ro1).Value
                        If DataGridView100.Item(6, ro1).Value = True Then
                            Dval = Dval & "*1"
                        Else
                            Dval = Dval & "*0"
                        End If
                        Dval = Dval + "*" + DataGridView100.Item(7, ro1).Value + "*" + DataGridView100.Item(8, ro1).Value + "*" + DataGridView100.Item(9, ro1).Value + "*" + DataGridView100.Item(DISTANCE, ro1).Value
                    Else
                        Dval = Dval + "^" + DataGridView100.Item(1, ro1).Value
                        If DataGridView100.Item(2, ro1).Value = True Then
                            Dval = Dval & "*1"
                        Else
                            Dval = Dval & "*0"
                        End If
                        Dval = Dval + "*" + DataGridView100.Item(3, ro1).Value + "*" + DataGridView100.Item(4, ro1).Value + "*" + DataGridView100.Item(5, ro1).Value
                        If DataGridView100.Item(6, ro1).Value = True Then
                            Dval = Dval & "*1"
                        Else
                            Dval = Dval & "*0"
                        End If
                        Dval = Dval + "*" + DataGridView100.Item(7, ro1).Value + "*" + DataGridView100.Item(8, ro1).Value + "*" + DataGridView100.Item(9, ro1).Value + "*" + DataGridView100.Item(DISTANCE, ro1).Value
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                'ДОП ОБОРУДОВАНИЕ
                DataGridView101.CurrentCell = Nothing
                ' As with the materials grid, the current cell is dropped first so an open edit is
                ' committed before reading.
                DataGridView101.ClearSelection()
                ' Gives "name*value^name*value". An empty grid leaves Dop as "".
                For ro As Integer = 0 To DataGridView101.RowCount - 1 Step 1
                    ' A throw on any row stops the loop and keeps the rows joined so far in Dop.
                    If ro = 0 Then
                        Dop = DataGridView101.Item(1, ro).Value + "*" + DataGridView101.Item(2, ro).Value
                    Else
                        Dop = Dop + "^" + DataGridView101.Item(1, ro).Value + "*" + DataGridView101.Item(2, ro).Value
                    End If
                Next
            Catch ex As Exception

            End Try

            Dim words() As String

            'Для получения высоты провода 
            Try
                ' Uses the first base row of type "Кабельное освещение" whose manual (field 0 of
                ' column 5) and pole type both match. The height is field 3. With no match heitTup
                ' stays "".
                For j1 As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1 Step 1
                    If Первоначальная_База.DataGridView8(2, j1).Value = "Кабельное освещение" Then

                        ' A row of the right type whose column 5 is Nothing makes ToString throw,
                        ' which ends the search at that row with heitTup still "".
                        Dim wordsTup() As String = Первоначальная_База.DataGridView8(5, j1).Value.ToString.Split("^")

                        If wordsTup(0) = ComboBox1.Text And Первоначальная_База.DataGridView8(1, j1).Value = ComboBox2.Text Then
                            ' If the matching row's column 5 has fewer than four "^" fields, this
                            ' read throws and heitTup stays "".
                            heitTup = wordsTup(3)
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            Dim blockSettings As String = ""

            ' When no row matches, blockSettings stays empty and words has one element. Reading words(1)
            ' then throws, so each pole's table cells are written but its block is left unchanged.
            Try
                ' The main form's DataGridView1 serves as a catalogue. Column 2 is compared with
                ' the type and column 3 with the manual, and the first match supplies the Tag of
                ' its column 2 cell as the settings string.
                For h As Integer = 0 To Кабельное_освещение.DataGridView1.RowCount - 1 Step 1

                    If Кабельное_освещение.DataGridView1.Item(2, h).Value = ComboBox2.Text And Кабельное_освещение.DataGridView1.Item(3, h).Value = ComboBox1.Text Then
                        blockSettings = Кабельное_освещение.DataGridView1.Item(2, h).Tag
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' words is the block settings string split by "^": 0 block name, 1 "value*index" for a
            ' dynamic property, 2 index of a dynamic property copied from the old block, 3
            ' attribute index for the pole number, 4 attribute index for the wire height, 5
            ' insertion scale, 6 a "*" list whose field 1 is an ARGB colour.
            words = blockSettings.Split("^")

            ' provod stays "" when no row of DataGridView4 is marked "+".
            Dim provod As String = ""

            Try
                ' Only rows marked "+" in column 4 go into the wiring list, as "c0*c1*c2*c3"
                ' joined by "^".
                For coco As Integer = 0 To DataGridView4.RowCount - 1 Step 1
                    If DataGridView4.Item(4, coco).Value = "+" Then
                        If provod = "" Then
                            provod = DataGridView4.Item(0, coco).Value + "*" + DataGridView4.Item(1, coco).Value + "*" + DataGridView4.Item(2, coco).Value + "*" + DataGridView4.Item(3, coco).Value
                        Else
                            provod = provod + "^" + DataGridView4.Item(0, coco).Value + "*" + DataGridView4.Item(1, coco).Value + "*" + DataGridView4.Item(2, coco).Value + "*" + DataGridView4.Item(3, coco).Value
                        End If

                    End If
                Next
            Catch ex As Exception

            End Try

            ' failed is set by any of the three nested Catch blocks below and only decides whether
            ' the final warning replaces the toast. A failed pole does not stop later poles.
            Dim failed As Boolean = False
            ' Every row checked in column 0 is updated, not only the current one.
            For i As Integer = 0 To DataGridView3.RowCount - 1 Step 1
                ' The editor's DataGridView3 and the main form's DataGridView3 are read with the
                ' same i, so both grids must list the poles in the same order and count.
                If DataGridView3.Item(0, i).Value = True Then
                    ' Moving the current cell to each checked row in turn leaves the last
                    ' processed row current when the loop ends.
                    DataGridView3.CurrentCell = DataGridView3.Item(0, i)
                    Try
                        ' The Tag of the main form's cell holds the row index into its
                        ' DataGridView100. Column 1 of that row holds the block handle.
                        Dim nomStroki As Integer = Кабельное_освещение.DataGridView3.Item(0, i).Tag
                        ' A failure here, or in reading the Tag, happens before any cell of this
                        ' row is written, so the row is only counted as failed.
                        Dim blokOpory = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView100(1, nomStroki).Value)

                        ' Only the current row takes the new number. The other checked poles take
                        ' type, manual and lists but keep their numbers.
                        If i = NOM Then
                            Кабельное_освещение.DataGridView100.Item(3, nomStroki).Value = TextBox1.Text
                            Кабельное_освещение.DataGridView3.Item(1, i).Value = TextBox1.Text
                        End If
                        ' Main DataGridView100 columns 3, 4, 5, 8, 9 and 11 line up with XML
                        ' properties 1, 2, 3, 6, 7 and 9, each column two above its property
                        ' position. Column 12 holds Dop, which is entry 10 in a new block's
                        ' description. All these grid writes happen before the block is touched.
                        Try
                            DataGridView3.Item(2, i).Value = ComboBox2.Text
                            DataGridView3.Item(2, i).ToolTipText = ComboBox1.Text
                            Кабельное_освещение.DataGridView3.Item(2, i).Value = ComboBox2.Text
                            Кабельное_освещение.DataGridView3.Item(2, i).ToolTipText = ComboBox1.Text
                            Кабельное_освещение.DataGridView100.Item(4, nomStroki).Value = ComboBox2.Text
                            Кабельное_освещение.DataGridView100.Item(5, nomStroki).Value = ComboBox1.Text
                            Кабельное_освещение.DataGridView100.Item(8, nomStroki).Value = Dval
                            Кабельное_освещение.DataGridView100.Item(9, nomStroki).Value = provod
                            Кабельное_освещение.DataGridView100.Item(11, nomStroki).Value = blockSettings
                            Кабельное_освещение.DataGridView100.Item(12, nomStroki).Value = Dop
                            ' Failures from here on set failed but do not undo the grid cells
                            ' written above, so grid and block can then disagree.
                            Try
                                ' Same block name: the block is edited in place. A different name:
                                ' a new block is inserted and the old one removed.
                                If blokOpory.EffectiveName = words(0) Then

                                    ' DynProps1 and atts1 are arrays indexed by the numbers stored
                                    ' in words. An index out of range throws only inside its own
                                    ' Try, so just that one value is skipped.
                                    Dim DynProps1 = blokOpory.GetDynamicBlockProperties
                                    Dim atts1 = blokOpory.GetAttributes


                                    ' For words(1) = "5*2", dynamic property 2 is set to "5".
                                    If words(1) <> "" Then
                                        Try

                                            Dim par As String() = words(1).Split("*")

                                            ' par(0) is the value and par(1) the property index.
                                            DynProps1(CInt(par(1))).value = par(0)

                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Try
                                        ' The other checked poles keep their number attribute,
                                        ' matching the rule for the grid cells.
                                        If i = NOM Then
                                            If words(3) <> "" Then
                                                Try

                                                    atts1(CInt(words(3))).TextString = TextBox1.Text

                                                Catch ex As Exception

                                                End Try
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' heitTup goes to every checked pole and is "" when no base
                                    ' row matched, which blanks the height attribute.
                                    If words(4) <> "" Then
                                        Try

                                            atts1(CInt(words(4))).TextString = heitTup

                                        Catch ex As Exception

                                        End Try
                                    End If
                                    ' Color.FromArgb gets field 1 converted to an Integer. For
                                    ' example, "-65536" is FFFF0000 and gives R 255, G 0, B 0.
                                    ' Alpha is dropped because only R, G and B reach SetRGB. If
                                    ' field 1 is missing, current(1) throws and the colour is left
                                    ' as it was.
                                    If words(6) <> "" Then
                                        Try
                                            Dim current() As String = words(6).Split("*")
                                            ' The main form's Button1 keeps the last applied
                                            ' colour as its ForeColor after the save.
                                            If current(1) <> "" Then
                                                Кабельное_освещение.Button1.ForeColor = Color.FromArgb(current(1))
                                                Dim tr As Object = blokOpory.TrueColor
                                                tr.SetRGB(Кабельное_освещение.Button1.ForeColor.R, Кабельное_освещение.Button1.ForeColor.G, Кабельное_освещение.Button1.ForeColor.B)
                                                blokOpory.TrueColor = tr

                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If

                                    Try
                                        ' Resbuf receives the group codes and XDataValues the
                                        ' values. Only the first value is used, as the XML text.
                                        Dim Resbuf As Object = Nothing
                                        Dim XDataValues As Object = Nothing
                                        Dim flag As Boolean
                                        ' Without an extension dictionary, attributes and
                                        ' properties are still set but no XML is rewritten.
                                        flag = blokOpory.HasExtensionDictionary()
                                        If flag Then
                                            Dim extdict4 = blokOpory.GetExtensionDictionary()
                                            ' The record is found by a fixed key in the extension
                                            ' dictionary, and the replacement branch creates its
                                            ' record under the same key. If the record is absent,
                                            ' GetObject throws and the empty Catch below skips the
                                            ' XML rewrite.
                                            Dim xrecord4 = extdict4.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                                            xrecord4.GetXRecordData(Resbuf, XDataValues)

                                            ' If the data is not an object array, TryCast gives
                                            ' Nothing and reading TValues(0) throws, which also
                                            ' skips the rewrite.
                                            Dim TValues As Object() = TryCast(XDataValues, Object())
                                            Dim TValue As Object = TValues(0)

                                            Dim xmlDocument = System.Xml.Linq.XDocument.Parse(TValue)
                                            Dim xmlInstance = xmlDocument.Element("Instance")
                                            Dim xmlDimensions = xmlInstance.Elements("Dimensions")
                                            ' Props is read by position with ElementAt, so the
                                            ' Property elements must keep the order in which a new
                                            ' block's description lists its Parametres.
                                            Dim Props = xmlDimensions.Elements("Property")

                                            ' All assignments run before SetXRecordData, so if any
                                            ' of them throws on a missing element or Value
                                            ' attribute, the stored record is left exactly as it
                                            ' was.
                                            Try
                                                If i = NOM Then
                                                    Props.ElementAt(1).Attribute("Value").Value = TextBox1.Text
                                                End If
                                                Props.ElementAt(2).Attribute("Value").Value = ComboBox2.Text
                                                Props.ElementAt(3).Attribute("Value").Value = ComboBox1.Text
                                                Props.ElementAt(6).Attribute("Value").Value = Dval
                                                Props.ElementAt(7).Attribute("Value").Value = provod
                                                Props.ElementAt(9).Attribute("Value").Value = blockSettings
                                                Props.ElementAt(DISTANCE).Attribute("Value").Value = Dop

                                                Dim XDataStr As String = xmlDocument.ToString
                                                ' Group code 1 stores the XML as a single text
                                                ' value.
                                                xrecord4.SetXRecordData(New Short() {1}, New Object() {XDataStr})
                                            Catch ex As Exception

                                            End Try

                                        End If

                                    Catch ex As Exception

                                    End Try

                                    ' Update redraws the block so the new attributes and colour
                                    ' show in the drawing.
                                    blokOpory.Update()
                                Else
                                    ' The old block's dynamic properties and attributes are read
                                    ' here, before it is deleted, so their values and label
                                    ' positions can be copied to the new block.
                                    Dim DynProps1 = blokOpory.GetDynamicBlockProperties

                                    Dim atts1 = blokOpory.GetAttributes


                                    Dim Resbuf As Object = Nothing
                                    Dim XDataValues As Object = Nothing

                                    Dim flag As Boolean
                                    flag = blokOpory.HasExtensionDictionary()
                                    ' Without an extension dictionary the whole replacement is
                                    ' skipped: no new block is inserted and the old one stays.
                                    If flag Then
                                        Dim extdict5 = blokOpory.GetExtensionDictionary()
                                        Dim xrecord5 = extdict5.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                                        xrecord5.GetXRecordData(Resbuf, XDataValues)

                                        Dim TValues As Object() = TryCast(XDataValues, Object())
                                        Dim TValue As Object = TValues(0)

                                        Dim xmlDocument = System.Xml.Linq.XDocument.Parse(TValue)

                                        Dim xmlInstance = xmlDocument.Element("Instance")
                                        Dim xmlDimensions = xmlInstance.Elements("Dimensions")
                                        Dim Props = xmlDimensions.Elements("Property")

                                        ' Block settings saved with the old block. Its fields 2, 3
                                        ' and 4 are indexes into the old block's properties and
                                        ' attributes, so values can be carried to the positions
                                        ' named by words.
                                        Dim atts As String() = Props.ElementAt(9).Attribute("Value").Value.Split("^")
                                        ' pt is replaced by the point array read from the old
                                        ' block; its declared size only gives the type. An error
                                        ' before the insertion, such as a missing Property 9,
                                        ' leaves the drawing unchanged and marks the pole failed.
                                        Dim pt(2) As Double
                                        pt = blokOpory.Insertionpoint
                                        ' The new block goes at the old insertion point with
                                        ' uniform scale words(5) and rotation 0. If words(5) is
                                        ' empty, CDbl throws before anything is inserted.
                                        Dim novyiBlok = Кабельное_освещение.Activdoc.ModelSpace.InsertBlock(pt, words(0), CDbl(words(5)), CDbl(words(5)), CDbl(words(5)), 0)
                                        ' Everything from here to the old block's deletion sits in
                                        ' one Try whose Catch removes the new block, restores the
                                        ' old handle in the grid and rethrows. Values wrapped in
                                        ' their own empty Try are skipped on error without that
                                        ' rollback: dynamic properties, attribute texts, colour
                                        ' and the XML record.
                                        Try
                                        ' If this assignment throws, the rollback removes the new
                                        ' block.
                                        novyiBlok.Layer = "Кабельное освещение"

                                        Dim DynProps = novyiBlok.GetDynamicBlockProperties
                                        Dim atts2 = novyiBlok.GetAttributes


                                        ' This uses the same "value*index" rule as the in-place
                                        ' branch, now applied to the new block.
                                        If words(1) <> "" Then
                                            Try

                                                Dim par As String() = words(1).Split("*")

                                                DynProps(CInt(par(1))).value = par(0)

                                            Catch ex As Exception

                                            End Try
                                        End If


                                        ' And evaluates both sides, so when the old settings have
                                        ' fewer than three fields, atts(2) throws outside the
                                        ' inner Try and the whole replacement is rolled back. The
                                        ' same holds below for atts(3) and atts(4) when the
                                        ' matching words field is not empty.
                                        If words(2) <> "" And atts(2) <> "" Then
                                            Try

                                                ' Carries a dynamic property value from the old
                                                ' block's index to the new block's index.
                                                DynProps(CInt(words(2))).value = DynProps1(CInt(atts(2))).value

                                            Catch ex As Exception

                                            End Try
                                        End If

                                        ' Unlike the in-place branch, every replaced pole gets its
                                        ' number attribute. The number comes from its row in the
                                        ' editor's DataGridView3, which holds the new number only
                                        ' for row NOM.
                                        If words(3) <> "" Then

                                            Try
                                                atts2(CInt(words(3))).TextString = DataGridView3.Item(1, i).Value
                                            Catch ex As Exception

                                            End Try
                                            If atts(3) <> "" Then
                                                Try

                                                    ' Keeps the number label where it was on the old
                                                    ' block.
                                                    atts2(CInt(words(3))).TextAlignmentPoint = atts1(CInt(atts(3))).TextAlignmentPoint

                                                Catch ex As Exception

                                                End Try
                                            End If
                                        End If
                                        ' The height text and its label position are carried over
                                        ' the same way as the number.
                                        If words(4) <> "" Then

                                            Try
                                                atts2(CInt(words(4))).TextString = heitTup
                                            Catch ex As Exception

                                            End Try
                                            If atts(4) <> "" Then
                                                Try

                                                    atts2(CInt(words(4))).TextAlignmentPoint = atts1(CInt(atts(4))).TextAlignmentPoint

                                                Catch ex As Exception

                                                End Try
                                            End If
                                        End If

                                        ' This uses the same colour rule as the in-place branch,
                                        ' applied to the new block.
                                        If words(6) <> "" Then
                                            Try
                                                Dim current() As String = words(6).Split("*")
                                                If current(1) <> "" Then
                                                    Кабельное_освещение.Button1.ForeColor = Color.FromArgb(current(1))
                                                    Dim tr As Object = novyiBlok.TrueColor
                                                    tr.SetRGB(Кабельное_освещение.Button1.ForeColor.R, Кабельное_освещение.Button1.ForeColor.G, Кабельное_освещение.Button1.ForeColor.B)
                                                    novyiBlok.TrueColor = tr

                                                End If
                                            Catch ex As Exception

                                            End Try

                                        End If

                                        ' The grid points at the new block from here on, and the
                                        ' rollback puts the old handle back.
                                        Dim blockHandle As String = novyiBlok.Handle
                                        Кабельное_освещение.DataGridView100.Item(1, nomStroki).Value = blockHandle


                                        ' Previous and next sections come from the old block's XML
                                        ' so the links survive the replacement.
                                        Dim previousSection As String = Props.ElementAt(4).Attribute("Value").Value
                                        Dim nextSection As String = Props.ElementAt(5).Attribute("Value").Value


                                        ' A failure while building or storing the description is
                                        ' swallowed, so the new block is kept without a
                                        ' description record rather than rolled back.
                                        Try
                                            ' With ii = 0, AttValues1(-1) is an empty array, so
                                            ' Materials is written empty.
                                            Dim ii As Integer = 0
                                            Dim AttValues1(ii - 1) As Object
                                            ' The order of Parametres fixes the positions read
                                            ' back by ElementAt: 0 line name, 1 number, 2 type, 3
                                            ' manual, 4 previous section, 5 next section, 6
                                            ' materials, 7 wiring, 9 block settings.
                                            Dim DescrOp = New With {.Name = "Опора", .Id = novyiBlok.Handle, .[Type] = "Кабельное освещение", .Materials = AttValues1,
                                                .Parametres = New Object() {
                                                    New With {.Name = "Имя линии", .Value = Кабельное_освещение.ToolStripComboBox3.Text, .MUnit = ""},
                                                    New With {.Name = "Номер опоры", .Value = DataGridView3.Item(1, i).Value, .MUnit = ""},
                                                    New With {.Name = "Марка опоры", .Value = DataGridView3.Item(2, i).Value, .MUnit = ""},
                                                    New With {.Name = "Пособие", .Value = DataGridView3.Item(2, i).ToolTipText, .MUnit = ""},
                                                    New With {.Name = "Предыдущий участок", .Value = previousSection, .MUnit = ""},
                                                    New With {.Name = "Следующий участок", .Value = nextSection, .MUnit = ""},
                                                    New With {.Name = "Спецификация", .Value = Dval, .MUnit = ""},
                                                    New With {.Name = "Электрика №1", .Value = provod, .MUnit = ""},
                                                    New With {.Name = "Электрика №2", .Value = "", .MUnit = ""},
                                                    New With {.Name = "Настройки блока", .Value = blockSettings, .MUnit = ""},
                                                    New With {.Name = "Дополнительное оборудование", .Value = Dop, .MUnit = ""}}}

                                            ' The Parametres order here is what later saves read
                                            ' back by position, both in the in-place branch and
                                            ' when this block is replaced again.
                                            Dim descrXml As String = Кабельное_освещение.GetXmlStringToObject(DescrOp)

                                            Try
                                                ' The record goes under the same key that both
                                                ' branches read and holds the XML as one text value,
                                                ' like the in-place rewrite.
                                                Dim extdict6 = novyiBlok.GetExtensionDictionary()
                                                Dim xrecord6 = extdict6.AddXRecord("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                                                xrecord6.SetXRecordData(New Short() {1}, New Object() {descrXml})
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try
                                        ' The new block is redrawn before the old one is removed.
                                        novyiBlok.Update()
                                        ' The old block is deleted last, after the new one holds
                                        ' its attributes and XML.
                                        blokOpory.Delete()
                                        Catch ex As Exception
                                            ' With the new block deleted and the old handle back,
                                            ' the row again points at the old block, which nothing
                                            ' above has changed.
                                            novyiBlok.Delete()
                                            Кабельное_освещение.DataGridView100.Item(1, nomStroki).Value = blokOpory.Handle
                                            ' Rethrowing sends the error on to the Catch that sets
                                            ' failed.
                                            Throw
                                        End Try
                                    End If


                                End If


                            Catch ex As Exception
                                ' Block errors for this pole end here. Its grid cells keep the new
                                ' values and the loop goes on to the next checked row.
                                failed = True
                            End Try

                        Catch ex As Exception
                            ' This is reached when a grid write above throws; the later grid
                            ' writes and all block changes for this pole are skipped.
                            failed = True
                        End Try
                    Catch ex As Exception
                        ' This is reached when reading the Tag, resolving the handle or writing
                        ' the new number throws, before any other change to this pole.
                        failed = True
                    End Try

                End If
            Next

            Кабельное_освещение.AcadApp.Update()
            ' A single failed pole is enough to show this warning instead of the toast. Changes
            ' already made to other poles stay.
            If failed Then
                MsgBox("Не все выбранные опоры обновлены!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ext
            End If
            ' This is only reached when every checked pole went through without a caught error,
            ' which includes the case where no row was checked at all.
            Try
                ' Random.Next with equal bounds returns that bound, so the toast lasts 2000 and is
                ' 100 high.
                Dim _toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                _toast.Height = rng.Next(100, 100)
                _toast.Show()
            Catch ex As Exception
            End Try


        Catch ex As Exception

        End Try
' Every early exit jumps here, and nothing runs after it.
ext:
    End Sub

End Class
