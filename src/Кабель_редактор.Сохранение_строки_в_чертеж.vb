' Writes one edited row of the trace grid back into its block reference in the open drawing, then
' marks the row in the grid as matching the drawing. SOHRANENIE first gets the CAD application and
' document through Кабель_основная.FunCAD, checks the document is still open and asks for
' confirmation. It then finds the block by the handle in column 0 and uses the element type in
' column 6 to pick one of three branches: cable line or coupling, closed crossing, or pipe. Each
' branch writes attribute texts, the layer and dynamic block properties, the last parsed from
' caret-separated strings in the grid. The shared fields koff, AcadApp, activdoc, rng and
' DataGridView1 carry state between this method and the rest of the form, and koff is reset to 0
' on every way out of the method.
Partial Public Class Кабель_редактор
    Inherits Form

    ''' <summary>
    ''' i is the grid row index. The method never reassigns it, but if the row is removed at the
    ''' end, the caller's index i then points to the row that followed it.
    ''' </summary>
    Public Sub SOHRANENIE(ByRef i As Integer)
        ' koff stays 1 while the save runs. Each early exit below sets it back to 0 itself, and
        ' the normal path resets it at the very end after the outer Try.
        koff = 1
        Dim rez As Integer
        Dim koll As Integer = 0
        ' FunCAD fills rez, AcadApp and activdoc by reference. A result of 1 ends the save before
        ' the user is asked anything and before the grid is touched.
        Call Кабель_основная.FunCAD(rez, AcadApp, activdoc)
        If rez = 1 Then
            koff = 0
            Exit Sub
        End If

        Try
            ' Activate throws once the drawing has been closed. The message names the file by
            ' stripping the editor prefix from the form caption.
            activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            koff = 0
            Exit Sub
        End Try

        Dim t1 = "Вы уверены, что хотите сохранить" & Chr(13) & "изменения в элементе трассы???"
        Dim bt1 As MsgBoxStyle
        bt1 = MsgBoxStyle.YesNoCancel
        Dim title1 = "Сообщение"
        ' Chr(13) splits the question over two lines. TopMostMsg is added to the style flags so
        ' the box is shown with them.
        Dim response1 As MsgBoxResult = MsgBox(t1, bt1 + MsgBoxStyle.Question + TopMostMsg, title1)

        ' Only a Yes answer goes on; No or Cancel leaves both the drawing and the grid unchanged.
        If response1 = vbNo Or response1 = vbCancel Or response1 = vbAbort Or response1 = vbIgnore Then
            koff = 0
            Exit Sub
        End If

        Try
            Dim acadObj = Nothing
            ' Both the column 1 flag and row visibility must hold. If either fails, nothing is
            ' written, nothing is removed at Dalee, koll stays 0 and the "saved" toast is still
            ' shown.
            If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                Dim acadObjAttr
                Dim acadObjProp
                Try
                    ' Column 0 holds the block's handle string. If the handle cannot be resolved,
                    ' the cell is blackened and koll counted, and the jump to Dalee removes the
                    ' row and switches the toast to the "removed" text.
                    acadObj = activdoc.HandleToObject(DataGridView1(0, i).Value)
                Catch ex As Exception
                    DataGridView1(0, i).Style.BackColor = Color.Black
                    koll = koll + 1
                    GoTo Dalee
                End Try

                ' Attributes and dynamic properties come back as arrays, so every fixed index
                ' below depends on the order of attributes and properties in the block definition.
                acadObjAttr = acadObj.GetAttributes
                acadObjProp = acadObj.GetDynamicBlockProperties

                ' Cable lines and couplings share this branch. The inner checks on column 6 split
                ' off the parts that differ between them.
                If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Or DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then

                    ' Attribute 0 gets columns 2 and 3 joined with no separator, e.g. "КЛ" and
                    ' "-12" give "КЛ-12".
                    acadObjAttr(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value

                    'добавление слоя если его нет
                    Try
                        ' Setting a layer that does not exist throws. The handler then creates it,
                        ' copying colour and lineweight from layer "Кабель_КЛ", and retries. If
                        ' "Кабель_КЛ" is absent, no layer is added, the retry fails quietly and
                        ' the block keeps its old layer.
                        acadObj.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch ex As Exception
                        Try
                            Dim layer
                            Dim ic As Integer
                            For ic = 0 To activdoc.Layers.count - 1
                                If activdoc.Layers.Item(ic).Name = "Кабель_КЛ" Then
                                    layer = activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                    layer.TrueColor = activdoc.Layers.Item(ic).truecolor
                                    layer.Linetype = "Continuous"
                                    layer.Lineweight = activdoc.Layers.Item(ic).Lineweight
                                    Exit For
                                End If
                            Next

                            acadObj.Layer = DataGridView1.Rows(i).Cells(4).Value
                        Catch

                        End Try
                    End Try

                    ' A cable line stores columns 24 and 18 as "24#18" in attribute 5. A coupling
                    ' stores "24^25#18" in attribute 20 and leaves attribute 5 for column 14
                    ' further down.
                    If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Then
                        acadObjAttr(5).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                    Else
                        acadObjAttr(20).TextString = DataGridView1.Rows(i).Cells(24).Value + "^" + DataGridView1.Rows(i).Cells(25).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                    End If

                    Try
                        Dim mas As String()
                        ' Column 17 is a caret-separated list: field 0 names the variant and goes
                        ' to property 8, and fields 1–8 hold sizes and flags. A missing field
                        ' throws IndexOutOfRange, which the empty Catch swallows; the property
                        ' writes after that point are skipped, while the attribute writes that
                        ' follow this Try still run.
                        mas = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                        acadObjProp(8).value = mas(0)

                        ' One-line variants use only field 7 as a flag and field 4 as a number.
                        ' Example: fields "1) 1 Линия", …, "1,5", …, "0" set property 15 to 0 and
                        ' property 13 to 1.5.
                        If mas(0) = "1) 1 Линия" Or mas(0) = "2) 1 Линия с ВОЛС" Then
                            If mas(7) = "0" Then
                                acadObjProp(15).value = CShort(0)
                            Else
                                acadObjProp(15).value = CShort(1)
                            End If
                            ' CDbl parses with the current culture, so a dot or comma is swapped for the
                            ' culture's decimal separator first. With a comma culture, "2.5" becomes "2,5" and then 2.5.
                            ' The fractional fields of the branches below are read the same way.
                            acadObjProp(13).value = CDbl(mas(4).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        End If

                        ' Two-line variants write fields 1, 2, 3 and 5 as numbers into properties
                        ' 24, 26, 32 and 38. Fields 6 and 8 become Short flags in properties 40
                        ' and 41, where exactly "0" gives 0 and any other text, including an empty
                        ' one, gives 1.
                        If mas(0) = "3) 2 Линии" Or mas(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or mas(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Or mas(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                            acadObjProp(24).value = CDbl(mas(1).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                            acadObjProp(26).value = CDbl(mas(2).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                            acadObjProp(32).value = CDbl(mas(3).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                            acadObjProp(38).value = CDbl(mas(5).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))

                            If mas(6) = "0" Then
                                acadObjProp(40).value = CShort(0)
                            Else
                                acadObjProp(40).value = CShort(1)
                            End If

                            If mas(8) = "0" Then
                                acadObjProp(41).value = CShort(0)
                            Else
                                acadObjProp(41).value = CShort(1)
                            End If
                        End If

                        ' Three-line variants write every field from 1 to 8: the numbers go into
                        ' properties 24, 26, 32, 13 and 38, and the three flags go into properties
                        ' 40, 15 and 41.
                        If mas(0) = "7) 3 Линии" Or mas(0) = "8) 3 Линии с ВОЛС" Or mas(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or mas(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or mas(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or mas(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or mas(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or mas(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                            acadObjProp(24).value = CDbl(mas(1).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                            acadObjProp(26).value = CDbl(mas(2).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                            acadObjProp(32).value = CDbl(mas(3).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                            acadObjProp(13).value = CDbl(mas(4).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                            acadObjProp(38).value = CDbl(mas(5).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))

                            If mas(6) = "0" Then
                                acadObjProp(40).value = CShort(0)
                            Else
                                acadObjProp(40).value = CShort(1)
                            End If

                            If mas(7) = "0" Then
                                acadObjProp(15).value = CShort(0)
                            Else
                                acadObjProp(15).value = CShort(1)
                            End If

                            If mas(8) = "0" Then
                                acadObjProp(41).value = CShort(0)
                            Else
                                acadObjProp(41).value = CShort(1)
                            End If
                        End If
                    Catch ex As Exception

                    End Try


                    ' These attribute writes sit outside any inner Try. If one throws, the outer
                    ' empty Catch ends the save silently: no colouring, tooltips, Update, row
                    ' removal or toast follow.
                    acadObjAttr(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                    acadObjAttr(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                    acadObjAttr(4).TextString = DataGridView1.Rows(i).Cells(11).Value

                    ' A coupling takes attribute 5 from column 14. The Boolean in column 15
                    ' chooses between the two text values of property 58.
                    If DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then
                        acadObjAttr(5).TextString = DataGridView1.Rows(i).Cells(14).Value

                        If DataGridView1.Rows(i).Cells(15).Value = True Then
                            acadObjProp(58).value = "С колодцем"
                        Else
                            acadObjProp(58).value = "Без колодца"
                        End If

                        Try
                            Dim mas As String()
                            ' Column 23 must split into twelve caret fields, which fill attributes
                            ' 6 to 17 in order. With fewer fields, attributes up to the last
                            ' present field are written, and the exception stops the rest.
                            mas = DataGridView1.Rows(i).Cells(23).Value.ToString.Split("^")
                            acadObjAttr(6).TextString = mas(0)
                            acadObjAttr(7).TextString = mas(1)
                            acadObjAttr(8).TextString = mas(2)
                            acadObjAttr(9).TextString = mas(3)
                            acadObjAttr(10).TextString = mas(4)
                            acadObjAttr(11).TextString = mas(5)
                            acadObjAttr(12).TextString = mas(6)
                            acadObjAttr(13).TextString = mas(7)
                            acadObjAttr(14).TextString = mas(8)
                            acadObjAttr(15).TextString = mas(9)
                            acadObjAttr(16).TextString = mas(10)
                            acadObjAttr(17).TextString = mas(11)
                        Catch ex As Exception

                        End Try

                        Try
                            Dim mas As String()
                            ' Columns 12 and 13 are semicolon lists, and only their first fields
                            ' are compared as numbers. Example: "10;…" in column 12 and "12;…" in
                            ' column 13 give 12 >= 10, so property 76 becomes 0; the reverse gives
                            ' 1.
                            mas = DataGridView1(12, i).Value.ToString.Split(";")
                            Dim mas2 As String()
                            mas2 = DataGridView1(13, i).Value.ToString.Split(";")
                            If CDbl(mas2(0)) >= CDbl(mas(0)) Then
                                acadObjProp(76).value = CShort(0)
                            Else
                                acadObjProp(76).value = CShort(1)
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    Try
                        ' Moving the current cell to column 3 selects the saved row. The colour
                        ' shows the saved element type: red with white text for a coupling, pink
                        ' for a cable line.
                        DataGridView1.CurrentCell = DataGridView1(3, i)
                        If DataGridView1(6, i).Value = "Муфта" Then
                            DataGridView1(3, i).Style.BackColor = Color.Red
                            DataGridView1(3, i).Style.ForeColor = Color.White
                        End If
                        If DataGridView1(6, i).Value = "Кабельная линия" Then
                            DataGridView1(3, i).Style.BackColor = Color.FromArgb(255, 192, 192)
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        ' Each tooltip records the value just written to the drawing as "На
                        ' трассе: …", and columns 5 and 7 are marked as matching. Column 15 is
                        ' shown as text because it holds a Boolean.
                        DataGridView1(2, i).ToolTipText = "На трассе: " + DataGridView1(2, i).Value
                        DataGridView1(3, i).ToolTipText = "На трассе: " + DataGridView1(3, i).Value
                        DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                        DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                        DataGridView1(10, i).ToolTipText = "На трассе: " + DataGridView1(10, i).Value
                        DataGridView1(11, i).ToolTipText = "На трассе: " + DataGridView1(11, i).Value
                        DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                        DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                        DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                        DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                        DataGridView1(25, i).ToolTipText = "На трассе: " + DataGridView1(25, i).Value

                        If DataGridView1(15, i).Value = True Then
                            DataGridView1(15, i).ToolTipText = "На трассе: C колодцем"
                        Else
                            DataGridView1(15, i).ToolTipText = "На трассе: Без колодца"
                        End If
                        DataGridView1(23, i).ToolTipText = "На трассе: " + DataGridView1(23, i).Value
                    Catch ex As Exception

                    End Try
                    Try

                        ' Update redraws the block so the new attribute and property values show
                        ' in the drawing.
                        acadObj.Update()

                    Catch ex As Exception

                    End Try

                End If

                ' Closed crossings have their own attribute layout. Here the "24#18" text goes to
                ' attribute 7, and the column 14 text goes to attribute 6 or 5.
                If DataGridView1.Rows(i).Cells(6).Value = "Закрытый переход" Then
                    acadObjAttr(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value

                    'добавление слоя если его нет
                    Try
                        ' This is the same create-and-retry layer logic as the cable branch, again
                        ' copying from layer "Кабель_КЛ".
                        acadObj.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch ex As Exception
                        Try
                            Dim layer
                            Dim ic As Integer
                            For ic = 0 To activdoc.Layers.count - 1
                                If activdoc.Layers.Item(ic).Name = "Кабель_КЛ" Then
                                    layer = activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                    layer.TrueColor = activdoc.Layers.Item(ic).truecolor
                                    layer.Linetype = "Continuous"
                                    layer.Lineweight = activdoc.Layers.Item(ic).Lineweight
                                    Exit For
                                End If
                            Next

                            acadObj.Layer = DataGridView1.Rows(i).Cells(4).Value
                        Catch

                        End Try
                    End Try


                    acadObjAttr(7).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value

                    Try
                        Dim mas As String()
                        ' Here the variant name goes to property 13. Fields 3–5 are divided by
                        ' 1000 (e.g. "1500" gives 1.5), while fields 1 and 2 are written as they
                        ' are. Unlike the cable branch, the text is passed to CDbl without
                        ' swapping the separator, so it must already use the current culture's
                        ' decimal mark.
                        mas = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                        acadObjProp(13).value = mas(0)

                        If mas(0) = "1) ГНБ 1 прокол" Or mas(0) = "4) ГШБ 1 прокол" Then

                            acadObjProp(28).value = CDbl(mas(4)) / 1000
                        End If
                        If mas(0) = "2) ГНБ 2 прокола" Or mas(0) = "5) ГШБ 2 прокола" Then
                            acadObjProp(32).value = CDbl(mas(1))
                            acadObjProp(34).value = CDbl(mas(2))
                            acadObjProp(26).value = CDbl(mas(3)) / 1000
                            acadObjProp(30).value = CDbl(mas(5)) / 1000
                        End If
                        If mas(0) = "3) ГНБ 3 прокола" Or mas(0) = "6) ГШБ 3 прокола" Then
                            acadObjProp(32).value = CDbl(mas(1))
                            acadObjProp(34).value = CDbl(mas(2))
                            acadObjProp(26).value = CDbl(mas(3)) / 1000
                            acadObjProp(28).value = CDbl(mas(4)) / 1000
                            acadObjProp(30).value = CDbl(mas(5)) / 1000
                        End If

                        Try
                            ' The blue marking sits inside the property Try, so a failed parse
                            ' above also leaves the cell uncoloured.
                            DataGridView1(3, i).Style.BackColor = Color.Blue
                            DataGridView1(3, i).Style.ForeColor = Color.White
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try

                    acadObjAttr(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                    acadObjAttr(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                    acadObjAttr(4).TextString = DataGridView1.Rows(i).Cells(11).Value

                    Try
                        Dim tekstNadpisi As String = ""
                        ' Property 13 now holds the variant name written above. For "7) Кривое
                        ' ГНБ", column 14 goes to attribute 5 with each CR LF turned into "\P",
                        ' the multiline-attribute paragraph break. tekstNadpisi then drops
                        ' "\W0.8000;" and keeps the text before the first "\P"; if there is no
                        ' "\P", IndexOf returns -1, Substring throws and the empty Catch ends this
                        ' step.
                        If acadObjProp(13).value <> "7) Кривое ГНБ" Then
                            acadObjAttr(6).TextString = DataGridView1.Rows(i).Cells(14).Value
                            tekstNadpisi = DataGridView1.Rows(i).Cells(14).Value
                        Else
                            acadObjAttr(5).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace(Chr(13) + Chr(10), "\P")
                            tekstNadpisi = acadObjAttr(5).TextString.ToString.Replace("\W0.8000;", "")
                            tekstNadpisi = tekstNadpisi.Substring(0, tekstNadpisi.IndexOf("\P"))
                        End If
                    Catch ex As Exception

                    End Try

                    ' Property 14 is saved and set to 0 before the text is measured. It is
                    ' restored only as the last step of the measuring Try, so if that Try fails
                    ' earlier, property 14 stays 0.
                    Dim sohrSvoistvo As Double = 0
                    Try
                        sohrSvoistvo = acadObjProp(14).value
                        acadObjProp(14).value = 0.0
                    Catch ex As Exception

                    End Try

                    Try
                        ' RAZgnb on the main form is converted with CDbl and used as the height
                        ' for five attributes. A text that does not parse makes CDbl throw, and
                        ' the remaining heights are skipped.
                        acadObjAttr(5).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                        acadObjAttr(6).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                        acadObjAttr(8).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                        acadObjAttr(9).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                        acadObjAttr(10).Height = CDbl(My.Forms.Кабель_основная.RAZgnb)
                    Catch ex As Exception

                    End Try

                    Try
                        If acadObjProp(13).value = "1) ГНБ 1 прокол" Or acadObjProp(13).value = "4) ГШБ 1 прокол" Then
                            ' Each delta is the X distance between an attribute's insertion point
                            ' and its alignment point. Property 60 gets twice the larger delta,
                            ' and property 62 gets half of 60. Example: delt6 = 3 and delt8 = 4.5
                            ' give 60 = 9 and 62 = 4.5.
                            Dim delt6 As Double = Math.Abs(acadObjAttr(6).InsertionPoint(0) - acadObjAttr(6).TextAlignmentPoint(0))
                            Dim delt8 As Double = Math.Abs(acadObjAttr(8).InsertionPoint(0) - acadObjAttr(8).TextAlignmentPoint(0))
                            If delt6 > delt8 Then
                                acadObjProp(60).value = delt6 * 2
                                acadObjProp(62).value = acadObjProp(60).value / 2
                            Else
                                acadObjProp(60).value = delt8 * 2
                                acadObjProp(62).value = acadObjProp(60).value / 2
                            End If
                        End If

                        ' Two-bore variants compare attribute 6 with attribute 9 instead of
                        ' attribute 8.
                        If acadObjProp(13).value = "2) ГНБ 2 прокола" Or acadObjProp(13).value = "5) ГШБ 2 прокола" Then
                            Dim delt6 As Double = Math.Abs(acadObjAttr(6).InsertionPoint(0) - acadObjAttr(6).TextAlignmentPoint(0))
                            Dim delt9 As Double = Math.Abs(acadObjAttr(9).InsertionPoint(0) - acadObjAttr(9).TextAlignmentPoint(0))

                            If delt6 > delt9 Then
                                acadObjProp(60).value = delt6 * 2
                                acadObjProp(62).value = acadObjProp(60).value / 2
                            Else
                                acadObjProp(60).value = delt9 * 2
                                acadObjProp(62).value = acadObjProp(60).value / 2
                            End If
                        End If

                        ' Three-bore variants compare attribute 6 with attribute 10.
                        If acadObjProp(13).value = "3) ГНБ 3 прокола" Or acadObjProp(13).value = "6) ГШБ 3 прокола" Then
                            Dim delt6 As Double = Math.Abs(acadObjAttr(6).InsertionPoint(0) - acadObjAttr(6).TextAlignmentPoint(0))
                            Dim delt10 As Double = Math.Abs(acadObjAttr(10).InsertionPoint(0) - acadObjAttr(10).TextAlignmentPoint(0))

                            If delt6 > delt10 Then
                                acadObjProp(60).value = delt6 * 2
                                acadObjProp(62).value = acadObjProp(60).value / 2
                            Else
                                acadObjProp(60).value = delt10 * 2
                                acadObjProp(62).value = acadObjProp(60).value / 2
                            End If
                        End If

                        ' The curved variant measures attribute 6 alone.
                        If acadObjProp(13).value = "7) Кривое ГНБ" Then
                            Dim delt6 As Double = Math.Abs(acadObjAttr(6).InsertionPoint(0) - acadObjAttr(6).TextAlignmentPoint(0))

                            acadObjProp(60).value = delt6 * 2
                            acadObjProp(62).value = acadObjProp(60).value / 2
                        End If

                        acadObjProp(14).value = sohrSvoistvo

                    Catch ex As Exception

                    End Try


                    Try
                        ' This branch sets no tooltip for columns 15, 23 or 25; the cable branch
                        ' does set them.
                        DataGridView1(2, i).ToolTipText = "На трассе: " + DataGridView1(2, i).Value
                        DataGridView1(3, i).ToolTipText = "На трассе: " + DataGridView1(3, i).Value
                        DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                        DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                        DataGridView1(10, i).ToolTipText = "На трассе: " + DataGridView1(10, i).Value
                        DataGridView1(11, i).ToolTipText = "На трассе: " + DataGridView1(11, i).Value
                        DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                        DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                        DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                        DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                    Catch ex As Exception

                    End Try
                    Try

                        ' The block is redrawn after the width properties change.
                        acadObj.Update()

                    Catch ex As Exception

                    End Try

                End If

                ' Three pipe types share this branch. Here the variant name goes to property 5,
                ' and property 13 is the one saved and restored around the measuring.
                If DataGridView1.Rows(i).Cells(6).Value = "Трубный блок" Or DataGridView1.Rows(i).Cells(6).Value = "Труба под дорогой" Or DataGridView1.Rows(i).Cells(6).Value = "Труба с футляром" Then

                    'добавление слоя если его нет
                    Try
                        acadObj.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch ex As Exception
                        Try
                            Dim layer
                            Dim ic As Integer
                            For ic = 0 To activdoc.Layers.count - 1
                                If activdoc.Layers.Item(ic).Name = "Кабель_КЛ" Then
                                    layer = activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                    layer.TrueColor = activdoc.Layers.Item(ic).truecolor
                                    layer.Linetype = "Continuous"
                                    layer.Lineweight = activdoc.Layers.Item(ic).Lineweight
                                    Exit For
                                End If
                            Next

                            acadObj.Layer = DataGridView1.Rows(i).Cells(4).Value
                        Catch

                        End Try
                    End Try


                    ' Attribute 6 gets the "24#18" text in this branch.
                    acadObjAttr(6).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value

                    Try
                        Dim mas As String()
                        ' Fields 1–3 are millimetres, and dividing by 1000 gives metres. For two
                        ' lines, property 17 is field 1 plus field 2; for three lines, it is field
                        ' 1 plus field 3. Example with two lines: fields 200 and 300 give 15 =
                        ' 0.2, 17 = 0.5 and 19 = 0.3.
                        mas = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                        acadObjProp(5).value = mas(0)

                        If mas(0) = "1) На 1 ЛИНИЮ" Or mas(0) = "6) Под дорогой 1 Линия" Then
                            acadObjProp(15).value = CDbl(mas(1)) / 1000
                            acadObjProp(17).value = CDbl(mas(1)) / 1000
                        End If

                        If mas(0) = "2) На 2 ЛИНИИ" Or mas(0) = "7) Под дорогой 2 Линии" Then
                            acadObjProp(15).value = CDbl(mas(1)) / 1000
                            acadObjProp(17).value = CDbl(mas(1)) / 1000 + CDbl(mas(2)) / 1000
                            acadObjProp(19).value = CDbl(mas(2)) / 1000
                            acadObjProp(21).value = CDbl(mas(3)) / 1000
                        End If

                        If mas(0) = "3) На 3 ЛИНИИ" Or mas(0) = "8) Под дорогой 3 Линии" Then
                            acadObjProp(15).value = CDbl(mas(1)) / 1000
                            acadObjProp(17).value = CDbl(mas(1)) / 1000 + CDbl(mas(3)) / 1000
                            acadObjProp(19).value = CDbl(mas(2)) / 1000
                            acadObjProp(21).value = CDbl(mas(3)) / 1000
                        End If


                        ' Only the under-road variants write field 5 into attribute 4.
                        If mas(0) = "6) Под дорогой 1 Линия" Or mas(0) = "7) Под дорогой 2 Линии" Or mas(0) = "8) Под дорогой 3 Линии" Then
                            acadObjAttr(4).TextString = mas(5)
                        End If


                        ' The casing variant puts field 7 into attribute 1. Field 8 is divided by
                        ' 2000, i.e. halved and converted to metres, so 710 gives 0.355 for both
                        ' properties 23 and 25.
                        If mas(0) = "4) С футляром d710" Then
                            acadObjProp(15).value = CDbl(mas(1)) / 1000
                            acadObjProp(17).value = CDbl(mas(1)) / 1000
                            acadObjAttr(1).TextString = mas(7)
                            acadObjProp(23).value = CDbl(mas(8)) / 2000
                            acadObjProp(25).value = CDbl(mas(8)) / 2000
                        End If

                    Catch ex As Exception

                    End Try

                    Try
                        Dim acadObjEve = acadObj
                        Dim str0012 As String = "_UPDATEFIELD "
                        ' The command line receives _UPDATEFIELD followed by a (handent "…")
                        ' expression that selects this block by its handle. The trailing carriage
                        ' returns end the selection and the command.
                        Dim str0013 As String = "(handent " + Chr(34) + acadObjEve.Handle + Chr(34) + ")"
                        str0012 = str0012 & str0013 & Chr(13)
                        activdoc.SendCommand(str0012 + Chr(13))
                    Catch ex As Exception

                    End Try

                    Try

                        ' Property 13 is saved and zeroed before measuring, as in the
                        ' closed-crossing branch. If the measuring below fails, it stays 0.
                        Dim sohrSvoistvo As Double = 0
                        Try
                            sohrSvoistvo = acadObjProp(13).value
                            acadObjProp(13).value = 0.0
                        Catch ex As Exception

                        End Try


                        ' The Ø character in column 14 is replaced with %%C, the AutoCAD control
                        ' code that draws the diameter symbol.
                        acadObjAttr(3).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace("Ø", "%%C")

                        'ШИРИНА ТРОТУАРА ТОЛЩИНА ОТСЫПКИ
                        Try
                            ' The non-casing variants compare attribute 3 with attribute 5, and
                            ' the casing variant compares attribute 3 with attribute 7. The second
                            ' attribute is measured only when progIDstr is "AutoCAD.Application";
                            ' with any other host its delta stays 0, so attribute 3 alone sets
                            ' property 27, and property 33 is half of it.
                            If acadObjProp(5).value <> "4) С футляром d710" Then
                                Dim delt3 As Double = Math.Abs(acadObjAttr(3).InsertionPoint(0) - acadObjAttr(3).TextAlignmentPoint(0))
                                Dim delt5 As Double = 0

                                If My.Forms.Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                    delt5 = Math.Abs(acadObjAttr(5).InsertionPoint(0) - acadObjAttr(5).TextAlignmentPoint(0))
                                End If

                                If delt3 > delt5 Then
                                    acadObjProp(27).value = delt3 * 2
                                    acadObjProp(33).value = acadObjProp(27).value / 2
                                Else
                                    acadObjProp(27).value = delt5 * 2
                                    acadObjProp(33).value = acadObjProp(27).value / 2
                                End If

                            Else
                                'ШИРИНА ТРОТУАРА Если сделали переход под дорогой, а заполнили сначала в шаблон как Под дорогой, потом сделали отладку, а ширину тротуара забыли заполнить
                                Dim delt3 As Double = Math.Abs(acadObjAttr(3).InsertionPoint(0) - acadObjAttr(3).TextAlignmentPoint(0))
                                Dim delt7 As Double = 0

                                If My.Forms.Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                    delt7 = Math.Abs(acadObjAttr(7).InsertionPoint(0) - acadObjAttr(7).TextAlignmentPoint(0))
                                End If

                                If delt3 > delt7 Then
                                    acadObjProp(27).value = delt3 * 2
                                    acadObjProp(33).value = acadObjProp(27).value / 2
                                Else
                                    acadObjProp(27).value = delt7 * 2
                                    acadObjProp(33).value = acadObjProp(27).value / 2
                                End If

                            End If


                            ' Restoring property 13 happens only if every width write above
                            ' succeeded.
                            acadObjProp(13).value = sohrSvoistvo
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try

                    Try
                        ' Light cyan marks a saved pipe row.
                        DataGridView1(3, i).Style.BackColor = Color.FromArgb(192, 255, 255)
                        DataGridView1(3, i).Style.ForeColor = Color.White
                    Catch ex As Exception

                    End Try

                    Try
                        ' Pipe rows update only the tooltips of the columns this branch reads.
                        DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                        DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                        DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                        DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                        DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                        DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                    Catch ex As Exception

                    End Try
                    Try

                        ' The block is redrawn after the widths are set.
                        acadObj.Update()

                    Catch ex As Exception

                    End Try
                End If
            End If

' The normal path and the failed-handle jump both reach this point. A row is removed only if it is
' still flagged and visible and its handle cell was blackened.
Dalee:
            Try
                If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    If DataGridView1(0, i).Style.BackColor = Color.Black Then
                        DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                    End If

                End If
            Catch ex As Exception

            End Try

            ' koll is 0 unless the handle lookup failed, which selects between the "saved" and
            ' "removed" toasts. rng.Next(2000, 2000) returns 2000 because Random.Next returns the
            ' lower bound when both bounds are equal, and the height likewise comes out as 100.
            If koll = 0 Then
                Try
                    Dim f1 As New ToastForm(rng.Next(2000, 2000), "Элемент трассы сохранен!!!")
                    f1.Height = rng.Next(100, 100)
                    f1.Show()
                Catch
                End Try
            Else
                Try
                    Dim f1 As New ToastForm(rng.Next(2000, 2000), "Элемент трассы удален из файла!!!")
                    f1.Height = rng.Next(100, 100)
                    f1.Show()
                Catch
                End Try

            End If

        Catch
        End Try
        ' Reached after the outer Try whether or not it threw, so koff always returns to 0.
        koff = 0
    End Sub


End Class
