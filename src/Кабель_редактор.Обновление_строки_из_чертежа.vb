' Refreshes one row of the cable-route editor grid from the drawing entity whose handle is stored
' in that row's first column. OBNOVLENIE first checks that the grid has rows, runs
' Кабель_основная.FunCADminus, activates Activdoc and, unless Obnkof is nonzero, asks the user to
' confirm. It then branches on the type text in column 6. The block types read block attributes
' and dynamic block properties, while the polyline type reads extended data and vertex
' coordinates. If a handle no longer resolves, the row is marked black and, when column 1 is
' checked, removed, and a toast reports the outcome. The class-level flag koff is set to 1 when
' the method starts and reset to 0 at the Konec label.
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Console
Imports System.Text.ASCIIEncoding

Partial Public Class Кабель_редактор
    Inherits Form

    ''' <summary>
    ''' Reads entity i back from the drawing and overwrites the cells of row i with its current
    ''' values. Each value is also copied into a "На трассе: " tooltip, so the tooltip shows what
    ''' the drawing held at refresh time. Almost every step sits in a Try with an empty Catch, so a
    ''' missing attribute or property index stops only its own block and leaves later cells with
    ''' their old values. i is passed ByRef but never reassigned here.
    ''' </summary>
    Public Sub OBNOVLENIE(ByRef i As Integer)
        'Обновление_трассы'

        koff = 1
        Dim er As Integer = 0
        Dim er2 As Integer = 0
        Dim polil As String = ""
        Dim polil_ras As Integer = 0
        Dim xpr As String = ""
        Dim rgb(2) As Double
        Dim rgb_2(2) As Double
        Try
            ' An empty grid has no row i to refresh, so the method shows an error and jumps to
            ' Konec, which resets koff.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End If
        Catch ex As Exception

        End Try
        ' FunCADminus sets ras to 1 to stop the refresh. Exit Sub leaves before Konec, so on this
        ' path koff keeps the value 1 set at the start.
        Dim ras = 0
        Кабель_основная.FunCADminus(ras, AcadApp)
        If ras = 1 Then Exit Sub

        Try
            ' Activdoc must be open for HandleToObject below. If activation throws, the document
            ' name is taken from the form title by removing the fixed caption prefix, and the
            ' method ends.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Me.Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Konec
        End Try
        ' When Obnkof is nonzero the confirmation is skipped and the refresh runs at once.
        If Obnkof = 0 Then
            Dim prompt As String = "Вы уверены, что хотите" + Chr(13) + "ОБНОВИТЬ элемент трассы??"
            Dim title As String = "Сообщение"
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim response As MsgBoxResult
            response = MsgBox(prompt, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' Only a Yes answer continues; every other result of the Yes/No/Cancel box jumps to
            ' Konec.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                GoTo Konec
            End If
        End If
        Try
            Dim NewBlock_OBNOV = Nothing
            ' The progress bar advances once per call, whether or not the entity is found.
            ToolStripProgressBar1.PerformStep()
            Dim p As Integer = i
            Try
                ' Column 0 holds the entity handle. If HandleToObject throws, the entity is gone
                ' from the drawing: column 0 turns black, er counts the failure, and control jumps
                ' to Udalenie, which removes the row and chooses the "removed" toast.
                NewBlock_OBNOV = Activdoc.HandleToObject(DataGridView1(0, i).Value)
            Catch ex As Exception
                DataGridView1(0, i).Style.BackColor = Drawing.Color.Black
                er = er + 1
                GoTo Udalenie
            End Try
            ' zap is the type text in column 6 before this refresh. The first three types share
            ' the label parsing below; "Труба" and "Кабельная полилиния" are handled in separate
            ' blocks further down.
            Dim zap As String = DataGridView1(6, i).Value
            If zap = "Кабельная линия" Or zap = "Муфта" Or zap = "ГНБ" Then
                Try
                    ' att and att_dyn are indexed by fixed position from here on. The positions
                    ' differ between cable line, coupling and HDD blocks, so a block with fewer
                    ' attributes or properties throws into the Catch that ends this section.
                    Dim att = NewBlock_OBNOV.GetAttributes
                    Dim att_dyn = NewBlock_OBNOV.GetDynamicBlockProperties
                    Dim point = NewBlock_OBNOV.Insertionpoint
                    polil = att(0).TextString
                    xpr = polil
                    ' Collects every run of digits in the label text taken from attribute 0. Only
                    ' the first run, matches(0), is used: it marks where the label's number
                    ' begins.
                    Dim matches() As String = Regex.Matches(xpr,
                                                      "[0-9]+(\[0-9]+)?").Cast(Of Object)() _
                                                      .Select(Function(M) DirectCast(M, Match)) _
                                                      .Select(Function(M As Match) M.Groups(0).Value) _
                                                      .ToArray()


                    ' If the label has no digits, matches is empty, so indexing it throws and
                    ' control goes to the Catch below. Row colouring still runs afterwards.
                    If matches(0) = "" Then GoTo Konec_bloka
                    ' Rewrites column 0 with the entity's own handle, so the row keeps pointing at
                    ' the object that was just read.
                    DataGridView1(0, i).Value = NewBlock_OBNOV.Handle
                    Try
                        ' Splits the label at the first digit run. For example, "КЛ-12а" gives
                        ' "КЛ-" in column 2 and "12а" in column 3.
                        DataGridView1(2, i).Value = polil.Substring(0, polil.IndexOf(matches(0)))
                        ' Only the leading prefix is cut off, and the rest of the text is kept.
                        DataGridView1(3, i).Value = polil.Substring(polil.IndexOf(matches(0)))
                        ' These tooltips store the drawing's values next to the cells. The user
                        ' can edit a cell later and still see what the drawing holds.
                        DataGridView1(2, i).ToolTipText = "На трассе: " & DataGridView1(2, i).Value
                        DataGridView1(3, i).ToolTipText = "На трассе: " & DataGridView1(3, i).Value
                    Catch ex As Exception

                    End Try
                    DataGridView1(4, i).Value = NewBlock_OBNOV.Layer
                    DataGridView1(4, i).ToolTipText = "На трассе: " & DataGridView1(4, i).Value
                    ' Columns 5 and 7 are not read from the drawing; only their tooltips are reset
                    ' to the "matches" text.
                    DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(7, i).ToolTipText = "Соответствует!!!"

                    ''''Точка на трассе Для КЛЁВ''''

                    If zap = "Кабельная линия" Then
                        DataGridView1(6, i).Value = zap

                        ' Dynamic property 3 is the length shown in column 8. It is formatted to
                        ' two decimals and any period is replaced by a comma, so 12.5 becomes
                        ' "12,50".
                        DataGridView1(8, i).Value = Format(att_dyn(3).value, "0.00").Replace(".", ",")
                        DataGridView1(9, i).Value = att(1).TextString
                        DataGridView1(9, i).ToolTipText = "На трассе: " & DataGridView1(9, i).Value

                        ' A text of "Z" in attributes 3 and 4 is shown as an empty cell. The
                        ' polyline branch below writes "Z" into these same columns.
                        If att(3).TextString = "Z" Then
                            DataGridView1(10, i).Value = ""
                        Else
                            DataGridView1(10, i).Value = att(3).TextString
                        End If
                        DataGridView1(10, i).ToolTipText = "На трассе: " & DataGridView1(10, i).Value
                        If att(4).TextString = "Z" Then
                            DataGridView1(11, i).Value = ""
                        Else
                            DataGridView1(11, i).Value = att(4).TextString
                        End If
                        DataGridView1(11, i).ToolTipText = "На трассе: " & DataGridView1(11, i).Value
                        ' The end point is the insertion point moved by the length (property 3)
                        ' along the angle (property 4, in radians, as Math.Cos and Math.Sin
                        ' expect). For example, start (10, 20) with length 5 and angle 0 gives end
                        ' (15, 20). Z is forced to 0.
                        rgb = NewBlock_OBNOV.Insertionpoint
                        rgb(2) = 0
                        rgb_2(0) = rgb(0) + att_dyn(3).value * Math.Cos(att_dyn(4).value)
                        rgb_2(1) = rgb(1) + att_dyn(3).value * Math.Sin(att_dyn(4).value)
                        rgb_2(2) = 0
                        ' Start and end are written as "X; Y" with four decimals. Unlike column 8,
                        ' no comma replacement is done here, so the separator follows the current
                        ' culture.
                        DataGridView1(12, i).Value = (Format(rgb(0), "0.0000") & "; " & Format(rgb(1), "0.0000"))
                        DataGridView1(13, i).Value = (Format(rgb_2(0), "0.0000") & "; " & Format(rgb_2(1), "0.0000"))
                        Try
                            Dim zapom_name = ""
                            ' Column 17 packs the block's settings into one "^"-separated string.
                            ' It holds six property values (8, 24, 26, 32, 13, 38) with periods
                            ' turned into commas, then three flag fields. If any index is missing,
                            ' the Catch leaves column 17 with its previous text.
                            zapom_name = CStr(att_dyn(8).value) & "^" & CStr(att_dyn(24).value).Replace(".", ",") & "^" & CStr(att_dyn(26).value).Replace(".", ",")
                            zapom_name = zapom_name & "^" & CStr(att_dyn(32).value).Replace(".", ",") & "^" & CStr(att_dyn(13).value).Replace(".", ",") & "^" & CStr(att_dyn(38).value).Replace(".", ",")
                            ' Properties 40, 15 and 41 each become one field: "1" when the
                            ' property equals 1, otherwise "0". This gives nine fields in total.
                            If att_dyn(40).value = 1 Then
                                zapom_name = zapom_name & "^" & "1"
                            Else
                                zapom_name = zapom_name & "^" & "0"
                            End If
                            If att_dyn(15).value = 1 Then
                                zapom_name = zapom_name & "^" & "1"
                            Else
                                zapom_name = zapom_name & "^" & "0"
                            End If
                            If att_dyn(41).value = 1 Then
                                zapom_name = zapom_name & "^" & "1"
                            Else
                                zapom_name = zapom_name & "^" & "0"
                            End If
                            DataGridView1(17, i).Value = zapom_name

                        Catch ex As Exception

                        End Try
                        ' When the packed settings contain "15) Точка", the length cell is
                        ' blanked. The tooltip written above for column 8 is left as it was.
                        If System.Convert.ToString(DataGridView1(17, i).Value).Contains("15) Точка") Then DataGridView1(8, i).Value = ""

                        DataGridView1(17, i).ToolTipText = "На трассе: " & DataGridView1(17, i).Value
                        Dim zapom_name1 = ""
                        Dim zapom_name2 = ""
                        zapom_name1 = att(5).TextString
                        ' The text after the first "#" goes to column 18, and the text before it
                        ' goes to column 24. If there is no "#", IndexOf returns -1, so Remove(0,
                        ' 0) keeps the whole text for column 18 and column 24 becomes empty. For
                        ' example, "A#X*1^Y*2" gives "A" and "X*1^Y*2".
                        zapom_name1 = zapom_name1.Remove(0, zapom_name1.IndexOf("#") + 1)
                        If att(5).TextString.ToString.Contains("#") Then
                            zapom_name2 = att(5).TextString.Substring(0, att(5).TextString.IndexOf("#"))
                        Else
                            zapom_name2 = ""
                        End If
                        DataGridView1(18, i).Value = zapom_name1
                        DataGridView1(18, i).ToolTipText = "На трассе: " & DataGridView1(18, i).Value
                        DataGridView1(24, i).Value = zapom_name2
                        DataGridView1(24, i).ToolTipText = "На трассе: " & DataGridView1(24, i).Value
                        Try
                            ' Splits column 18 into "^" tokens and adds the part of each token
                            ' before the first "*" to ComboBox2, skipping items it already holds.
                            ' "X*1^Y*2" adds "X" and "Y".
                            If DataGridView1(18, i).Value <> "" And DataGridView1(18, i).Value IsNot Nothing Then
                                Dim toks() As String = DataGridView1(18, i).Value.ToString.Split("^")
                                For jk = 0 To toks.Length - 1
                                    Dim toks_split() As String = toks(jk).Split("*")
                                    If ComboBox2.Items.Contains(toks_split(0)) Then
                                    Else
                                        ComboBox2.Items.Add(toks_split(0))
                                    End If
                                Next
                            End If

                        Catch ex As Exception

                        End Try
                        ' Column 14 is locked for cable lines; couplings and HDD rows fill it from
                        ' attributes instead.
                        DataGridView1(14, i).ReadOnly = True


                    End If
                    ''''Точка на трассе Для МУФТЫ''''
                    If zap = "Муфта" Then
                        DataGridView1(6, i).Value = zap

                        DataGridView1(8, i).Value = Format(att_dyn(3).value, "0.00").Replace(".", ",")
                        DataGridView1(9, i).Value = att(1).TextString
                        DataGridView1(9, i).ToolTipText = "На трассе: " & DataGridView1(9, i).Value
                        If att(3).TextString = "Z" Then
                            DataGridView1(10, i).Value = ""
                        Else
                            DataGridView1(10, i).Value = att(3).TextString
                        End If
                        DataGridView1(10, i).ToolTipText = "На трассе: " & DataGridView1(10, i).Value
                        If att(4).TextString = "Z" Then
                            DataGridView1(11, i).Value = ""
                        Else
                            DataGridView1(11, i).Value = att(4).TextString
                        End If
                        DataGridView1(11, i).ToolTipText = "На трассе: " & DataGridView1(11, i).Value
                        ' Couplings use the same property positions as cable lines for length,
                        ' angle and the packed settings in column 17. Only the attribute holding
                        ' the "#" text and the extra columns differ.
                        rgb = NewBlock_OBNOV.Insertionpoint
                        rgb(2) = 0
                        rgb_2(0) = rgb(0) + att_dyn(3).value * Math.Cos(att_dyn(4).value)
                        rgb_2(1) = rgb(1) + att_dyn(3).value * Math.Sin(att_dyn(4).value)
                        rgb_2(2) = 0
                        DataGridView1(12, i).Value = (Format(rgb(0), "0.0000") & "; " & Format(rgb(1), "0.0000"))
                        DataGridView1(13, i).Value = (Format(rgb_2(0), "0.0000") & "; " & Format(rgb_2(1), "0.0000"))
                        Try
                            Dim zapom_name = ""
                            zapom_name = CStr(att_dyn(8).value) & "^" & CStr(att_dyn(24).value).Replace(".", ",") & "^" & CStr(att_dyn(26).value).Replace(".", ",")
                            zapom_name = zapom_name & "^" & CStr(att_dyn(32).value).Replace(".", ",") & "^" & CStr(att_dyn(13).value).Replace(".", ",") & "^" & CStr(att_dyn(38).value).Replace(".", ",")
                            If att_dyn(40).value = 1 Then
                                zapom_name = zapom_name & "^" & "1"
                            Else
                                zapom_name = zapom_name & "^" & "0"
                            End If
                            If att_dyn(15).value = 1 Then
                                zapom_name = zapom_name & "^" & "1"
                            Else
                                zapom_name = zapom_name & "^" & "0"
                            End If
                            If att_dyn(41).value = 1 Then
                                zapom_name = zapom_name & "^" & "1"
                            Else
                                zapom_name = zapom_name & "^" & "0"
                            End If
                            DataGridView1(17, i).Value = zapom_name

                        Catch ex As Exception

                        End Try
                        If System.Convert.ToString(DataGridView1(17, i).Value).Contains("15) Точка") Then DataGridView1(8, i).Value = ""

                        DataGridView1(17, i).ToolTipText = "На трассе: " & DataGridView1(17, i).Value

                        Try

                            Dim zapom_name1 = ""
                            Dim zapom_name2 = ""
                            Dim zapom_name3 = ""
                            ' For a coupling the "#"-split text is in attribute 20, and its part
                            ' before "#" holds two '^'-separated values for columns 24 and 25. If
                            ' the second value is missing, column 25 is left empty.
                            zapom_name1 = att(20).TextString
                            ' The same "#" split as for cable lines, read from attribute 20
                            ' instead of attribute 5.
                            zapom_name1 = zapom_name1.Remove(0, zapom_name1.IndexOf("#") + 1)
                            If att(20).TextString.ToString.Contains("#") Then
                                zapom_name2 = att(20).TextString.Substring(0, att(20).TextString.IndexOf("#"))
                            Else
                                zapom_name2 = ""
                            End If
                            Dim toks() As String = zapom_name2.Split("^")
                            zapom_name2 = toks(0)
                            If toks.Length > 1 Then zapom_name3 = toks(1)
                            DataGridView1(18, i).Value = zapom_name1
                            DataGridView1(18, i).ToolTipText = "На трассе: " & DataGridView1(18, i).Value
                            DataGridView1(24, i).Value = zapom_name2
                            DataGridView1(24, i).ToolTipText = "На трассе: " & DataGridView1(24, i).Value
                            DataGridView1(25, i).Value = zapom_name3
                            DataGridView1(25, i).ToolTipText = "На трассе: " & DataGridView1(25, i).Value
                        Catch ex As Exception

                        End Try
                        Try
                            If DataGridView1(18, i).Value <> "" And DataGridView1(18, i).Value IsNot Nothing Then
                                Dim toks() As String = DataGridView1(18, i).Value.ToString.Split("^")
                                For jk = 0 To toks.Length - 1
                                    Dim toks_split() As String = toks(jk).Split("*")
                                    If ComboBox2.Items.Contains(toks_split(0)) Then
                                    Else
                                        ComboBox2.Items.Add(toks_split(0))
                                    End If
                                Next
                            End If

                        Catch ex As Exception

                        End Try

                        ' Column 14 gets attribute 5 here, while cable lines lock this column.
                        DataGridView1(14, i).Value = att(5).TextString 'название муфты
                        DataGridView1(14, i).ToolTipText = "На трассе: " & DataGridView1(14, i).Value
                        ' Column 23 joins the twelve attributes 6 through 17 with "^", in that
                        ' order, so any code reading it back relies on that order.
                        DataGridView1(23, i).Value = att(6).TextString + "^" + att(7).TextString + "^" + att(8).TextString + "^" +
                        att(9).TextString + "^" + att(10).TextString + "^" + att(11).TextString + "^" + att(12).TextString + "^" +
                        att(13).TextString + "^" + att(14).TextString + "^" + att(15).TextString + "^" + att(16).TextString + "^" +
                        att(17).TextString
                        ' The checkbox in column 15 is set only when property 58 is exactly "С
                        ' колодцем"; any other value clears it.
                        If att_dyn(58).value = "С колодцем" Then
                            DataGridView1(15, i).Value = True
                        Else
                            DataGridView1(15, i).Value = False
                        End If
                        If DataGridView1(15, i).Value = True Then
                            DataGridView1(15, i).ToolTipText = "На трассе: C колодцем"
                        Else
                            DataGridView1(15, i).ToolTipText = "На трассе: Без колодца"
                        End If
                        DataGridView1(23, i).ToolTipText = "На трассе: " & DataGridView1(23, i).Value
                    End If
                    If zap = "ГНБ" Then
                        ' HDD rows are relabelled in column 6 with the closed-crossing name. The
                        ' colouring below tests for that name, not "ГНБ".
                        DataGridView1(6, i).Value = "Закрытый переход"

                        ' For HDD blocks, the length and angle are properties 4 and 5, one
                        ' position later than for cable lines and couplings.
                        DataGridView1(8, i).Value = Format(att_dyn(4).value, "0.00").Replace(".", ",")
                        DataGridView1(9, i).Value = att(1).TextString
                        DataGridView1(9, i).ToolTipText = "На трассе: " & DataGridView1(9, i).Value
                        If att(3).TextString = "Z" Then
                            DataGridView1(10, i).Value = ""
                        Else
                            DataGridView1(10, i).Value = att(3).TextString
                        End If
                        DataGridView1(10, i).ToolTipText = "На трассе: " & DataGridView1(10, i).Value
                        If att(4).TextString = "Z" Then
                            DataGridView1(11, i).Value = ""
                        Else
                            DataGridView1(11, i).Value = att(4).TextString
                        End If
                        DataGridView1(11, i).ToolTipText = "На трассе: " & DataGridView1(11, i).Value
                        rgb = NewBlock_OBNOV.Insertionpoint
                        rgb(2) = 0
                        rgb_2(0) = rgb(0) + att_dyn(4).value * Math.Cos(att_dyn(5).value)
                        rgb_2(1) = rgb(1) + att_dyn(4).value * Math.Sin(att_dyn(5).value)
                        rgb_2(2) = 0
                        DataGridView1(12, i).Value = (Format(rgb(0), "0.0000") & "; " & Format(rgb(1), "0.0000"))
                        DataGridView1(13, i).Value = (Format(rgb_2(0), "0.0000") & "; " & Format(rgb_2(1), "0.0000"))
                        Try
                            Dim zapom_name = ""
                            ' The HDD packing has six fields: properties 13, 32 and 34 as they
                            ' are, then 26, 28 and 30 multiplied by 1000 and rounded. Math.Round
                            ' rounds halves to even, so 0.0125 gives 12 and 0.25 gives 250.
                            zapom_name = att_dyn(13).value & "^" & att_dyn(32).value & "^" & att_dyn(34).value
                            zapom_name = zapom_name & "^" & Math.Round(att_dyn(26).value * 1000) & "^" & Math.Round(att_dyn(28).value * 1000) & "^" & Math.Round(att_dyn(30).value * 1000)
                            DataGridView1(17, i).Value = zapom_name

                        Catch ex As Exception

                        End Try
                        DataGridView1(17, i).ToolTipText = "На трассе: " & DataGridView1(17, i).Value
                        Dim zapom_name1 = ""
                        Dim zapom_name2 = ""
                        ' For HDD blocks the "#"-split text is in attribute 7.
                        zapom_name1 = att(7).TextString
                        zapom_name1 = zapom_name1.Remove(0, zapom_name1.IndexOf("#") + 1)
                        If att(7).TextString.ToString.Contains("#") Then
                            zapom_name2 = att(7).TextString.Substring(0, att(7).TextString.IndexOf("#"))
                        Else
                            zapom_name2 = ""
                        End If
                        DataGridView1(18, i).Value = zapom_name1
                        DataGridView1(18, i).ToolTipText = "На трассе: " & DataGridView1(18, i).Value
                        DataGridView1(24, i).Value = zapom_name2
                        DataGridView1(24, i).ToolTipText = "На трассе: " & DataGridView1(24, i).Value
                        Try
                            If DataGridView1(18, i).Value <> "" And DataGridView1(18, i).Value IsNot Nothing Then
                                Dim toks() As String = DataGridView1(18, i).Value.ToString.Split("^")
                                For jk = 0 To toks.Length - 1
                                    Dim toks_split() As String = toks(jk).Split("*")
                                    If ComboBox2.Items.Contains(toks_split(0)) Then
                                    Else
                                        ComboBox2.Items.Add(toks_split(0))
                                    End If
                                Next
                            End If

                        Catch ex As Exception

                        End Try

                        ' For the curved variant, column 14 comes from attribute 5 with the MText
                        ' width code "\W0.8000;" removed and each "\P" paragraph code turned into
                        ' a line break. Other variants use attribute 6 as it is.
                        If att_dyn(13).value = "7) Кривое ГНБ" Then
                            DataGridView1(14, i).Value = att(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbCrLf)
                        Else
                            DataGridView1(14, i).Value = att(6).TextString
                        End If
                        DataGridView1(14, i).ToolTipText = "На трассе: " & DataGridView1(14, i).Value
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' Colours the whole row by its type name in column 6. This runs after the
                    ' parsing Try above, even if that Try stopped early.
                    If DataGridView1(6, i).Value = "Закрытый переход" Then
                        'Блок HDD - автоподсвет
                        For Each cell In DataGridView1.Rows(i).Cells
                            cell.Style.BackColor = Drawing.Color.Blue
                            cell.Style.ForeColor = Drawing.Color.White

                        Next
                    End If

                    If DataGridView1(6, i).Value = "Муфта" Then
                        For Each cell In DataGridView1.Rows(i).Cells
                            cell.Style.BackColor = Drawing.Color.Red
                            cell.Style.ForeColor = Drawing.Color.White

                        Next
                    End If

                    If DataGridView1(6, i).Value = "Кабельная линия" Then
                        For Each cell In DataGridView1.Rows(i).Cells
                            ' Cable lines get a light pink background and keep the default text
                            ' colour.
                            cell.Style.BackColor = Drawing.Color.FromArgb(255, 192, 192)
                        Next

                    End If
                Catch ex As Exception

                End Try
Konec_bloka:
            End If


            ' The pipe branch has no Try of its own. An error here goes to the outer Catch, which
            ' skips Udalenie and the toast.
            If zap = "Труба" Then
                Dim att = NewBlock_OBNOV.GetAttributes
                Dim att_dyn = NewBlock_OBNOV.GetDynamicBlockProperties
                Dim point = NewBlock_OBNOV.Insertionpoint
                ' rgb is set to the insertion-point array itself, so setting rgb(2) below also
                ' changes point.
                rgb = point
                DataGridView1(4, i).Value = NewBlock_OBNOV.Layer

                ' Property 5 picks the name written to column 6. For a variant not listed here,
                ' column 6 keeps "Труба".
                If att_dyn(5).value = "1) На 1 ЛИНИЮ" Or att_dyn(5).value = "2) На 2 ЛИНИИ" Or att_dyn(5).value = "3) На 3 ЛИНИИ" Then
                    DataGridView1(6, i).Value = "Трубный блок"
                End If
                If att_dyn(5).value = "6) Под дорогой 1 Линия" Or att_dyn(5).value = "7) Под дорогой 2 Линии" Or att_dyn(5).value = "8) Под дорогой 3 Линии" Then
                    DataGridView1(6, i).Value = "Труба под дорогой"
                End If
                If att_dyn(5).value = "4) С футляром d710" Then
                    DataGridView1(6, i).Value = "Труба с футляром"
                End If


                ' "%%C" is the AutoCAD diameter control code, and it is shown as "Ø".
                DataGridView1(14, i).Value = att(3).TextString.ToString.Replace("%%C", "Ø")
                ' For pipes, the length is property 0 and the angle is property 1.
                DataGridView1(8, i).Value = Format(att_dyn(0).value, "0.00").Replace(".", ",")
                DataGridView1(9, i).Value = att(0).TextString
                DataGridView1(9, i).ToolTipText = "На трассе: " & DataGridView1(9, i).Value
                rgb(2) = 0
                rgb_2(0) = rgb(0) + att_dyn(0).value * Math.Cos(att_dyn(1).value)
                rgb_2(1) = rgb(1) + att_dyn(0).value * Math.Sin(att_dyn(1).value)
                rgb_2(2) = 0
                DataGridView1(12, i).Value = (Format(rgb(0), "0.0000") & "; " & Format(rgb(1), "0.0000"))
                DataGridView1(13, i).Value = (Format(rgb_2(0), "0.0000") & "; " & Format(rgb_2(1), "0.0000"))
                Dim zapom_name1 = ""
                Dim zapom_name2 = ""
                ' The same "#" split as the other block types, read from attribute 6.
                zapom_name1 = att(6).TextString
                zapom_name1 = zapom_name1.Remove(0, zapom_name1.IndexOf("#") + 1)
                If att(6).TextString.Contains("#") = True Then
                    zapom_name2 = att(6).TextString.Substring(0, att(6).TextString.IndexOf("#"))
                Else
                    zapom_name2 = ""
                End If
                DataGridView1(18, i).Value = zapom_name1
                DataGridView1(18, i).ToolTipText = "На трассе: " & DataGridView1(18, i).Value
                DataGridView1(24, i).Value = zapom_name2
                DataGridView1(24, i).ToolTipText = "На трассе: " & DataGridView1(24, i).Value

                Try
                    If DataGridView1(18, i).Value <> "" And DataGridView1(18, i).Value IsNot Nothing Then
                        Dim toks() As String = DataGridView1(18, i).Value.ToString.Split("^")
                        For jk = 0 To toks.Length - 1
                            Dim toks_split() As String = toks(jk).Split("*")
                            If ComboBox2.Items.Contains(toks_split(0)) Then
                            Else
                                ComboBox2.Items.Add(toks_split(0))
                            End If
                        Next
                    End If

                Catch ex As Exception

                End Try
                Try

                    Dim zapom_name = ""

                    ' The pipe packing has nine fields: property 5; properties 15, 19 and 21
                    ' multiplied by 1000 and rounded; property 29 formatted to two decimals;
                    ' attribute 4; property 6 formatted; attribute 1; and the sum of properties 23
                    ' and 25 multiplied by 1000 and rounded.
                    zapom_name = att_dyn(5).value & "^" & Math.Round(att_dyn(15).value * 1000) & "^" & Math.Round(att_dyn(19).value * 1000) & "^" & Math.Round(att_dyn(21).value * 1000)
                    zapom_name = zapom_name & "^" & Format(att_dyn(29).value, "0.00").Replace(".", ",") & "^" & att(4).TextString
                    zapom_name = zapom_name & "^" & Format(att_dyn(6).value, "0.00").Replace(".", ",") & "^" & att(1).TextString

                    zapom_name = zapom_name & "^" & Math.Round((att_dyn(23).value + att_dyn(25).value) * 1000)


                    DataGridView1(17, i).Value = zapom_name
                Catch ex As Exception

                End Try
                DataGridView1(4, i).ToolTipText = "На трассе: " & DataGridView1(4, i).Value
                DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                DataGridView1(14, i).ToolTipText = "На трассе: " & DataGridView1(14, i).Value
                DataGridView1(17, i).ToolTipText = "На трассе: " & DataGridView1(17, i).Value
                Try
                    ' Pipe rows get a light cyan background. Columns 2 and 3 get white text; this
                    ' branch does not refresh those two columns or column 0.
                    For Each cell In DataGridView1.Rows(i).Cells
                        cell.Style.BackColor = Drawing.Color.FromArgb(192, 255, 255)

                    Next

                    DataGridView1(2, i).Style.ForeColor = Drawing.Color.White
                    DataGridView1(3, i).Style.ForeColor = Drawing.Color.White
                Catch ex As Exception

                End Try

            End If

            ' Cable polylines store their data as extended data, not as attributes. Their length
            ' comes from the entity's Length, and their end points come from Coordinates.
            If zap = "Кабельная полилиния" Then
                Try
                    Dim id_pokaz = Nothing
                    Dim reb_pokaz = Nothing

                    ' GetXData fills reb_pokaz with type codes and id_pokaz with values for the
                    ' application "KVL_proekt". In the value array, index 0 holds the application
                    ' name, so the data starts at index 1.
                    NewBlock_OBNOV.GetXData("KVL_proekt", reb_pokaz, id_pokaz)
                    ' Index 1 is the label, 2 is the "k*b" length coefficients, 3 is the column 9
                    ' value, and 4 is the "#"-separated text.
                    Dim polil_new As String = id_pokaz(4)
                    polil_new = polil_new.Remove(0, polil_new.IndexOf("#") + 1)
                    polil = id_pokaz(1)

                    xpr = polil
                    Dim matches() As String = Regex.Matches(xpr,
                                                      "[0-9]+(\[0-9]+)?").Cast(Of Object)() _
                                                      .Select(Function(M) DirectCast(M, Match)) _
                                                      .Select(Function(M As Match) M.Groups(0).Value) _
                                                      .ToArray()

                    DataGridView1(0, i).Value = NewBlock_OBNOV.Handle
                    Try
                        ' The same label split as the block types. If the label has no digits,
                        ' matches(0) throws, this inner Catch skips columns 2 and 3, and the rest
                        ' of the branch continues.
                        DataGridView1(2, i).Value = polil.Substring(0, polil.IndexOf(matches(0)))
                        DataGridView1(3, i).Value = polil.Substring(polil.IndexOf(matches(0)))
                        DataGridView1(2, i).ToolTipText = "На трассе: " & DataGridView1(2, i).Value
                        DataGridView1(3, i).ToolTipText = "На трассе: " & DataGridView1(3, i).Value
                    Catch ex As Exception

                    End Try

                    DataGridView1(4, i).Value = NewBlock_OBNOV.Layer
                    DataGridView1(4, i).ToolTipText = "На трассе: " & DataGridView1(4, i).Value
                    DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(6, i).Value = "Кабельная полилиния"
                    Dim polil_koef() As String = id_pokaz(2).ToString.Split("*")


                    ' Output length = k × polyline length + b. With "1.02*5" and length 100 it is
                    ' 107, shown as "107,00". This and the writes below go to row i of
                    ' DataGridView1.
                    DataGridView1(8, i).Value = Format(((polil_koef(0) * NewBlock_OBNOV.Length) + polil_koef(1)), "0.00").Replace(".", ",")

                    ' A value of "0" in index 3 is shown as an empty cell, the same as an empty
                    ' value.
                    If id_pokaz(3) <> "" And id_pokaz(3) <> "0" Then
                        DataGridView1(9, i).Value = id_pokaz(3)
                    Else
                        DataGridView1(9, i).Value = ""
                    End If

                    Dim zapom_name2 = ""
                    If id_pokaz(4).Contains("#") = True Then
                        zapom_name2 = id_pokaz(4).Substring(0, id_pokaz(4).IndexOf("#"))
                    Else
                        zapom_name2 = ""
                    End If

                    DataGridView1(18, i).Value = polil_new
                    DataGridView1(24, i).Value = zapom_name2
                    ' Polylines have no values for columns 10 and 11, so these hold "Z". Their Tag
                    ' fields carry the vertex array and its length instead.
                    DataGridView1(10, i).Value = "Z"
                    DataGridView1(11, i).Value = "Z"

                    DataGridView1(4, i).Value = NewBlock_OBNOV.Layer

                    Try
                        DataGridView1(10, i).Tag = NewBlock_OBNOV.Coordinates
                        DataGridView1(11, i).Tag = NewBlock_OBNOV.Coordinates.Length
                        Dim koord() As Double = NewBlock_OBNOV.Coordinates
                        Dim koord_len As Double = NewBlock_OBNOV.Coordinates.Length
                        Dim Rgb_0(2) As Double
                        Dim Rgb_1(2) As Double
                        ' Coordinates is a flat list of X, Y pairs. The first pair is the start
                        ' and the last pair is the end. For example, {0,0, 10,0, 10,5} has length
                        ' 6, so the end is koord(4), koord(5) = (10, 5).
                        Rgb_0(0) = koord(0)
                        Rgb_0(1) = koord(1)
                        Rgb_0(2) = 0
                        Rgb_1(0) = koord(koord_len - 2)
                        Rgb_1(1) = koord(koord_len - 1)
                        Rgb_1(2) = 0

                        DataGridView1(12, i).Value = (Format(Rgb_0(0), "0.0000") & "; " & Format(Rgb_0(1), "0.0000"))
                        DataGridView1(13, i).Value = (Format(Rgb_1(0), "0.0000") & "; " & Format(Rgb_1(1), "0.0000"))
                    Catch ex As Exception
                    End Try
                Catch ex As Exception

                End Try

            End If
Udalenie:
            ' A row is deleted only when its handle failed (column 0 black), its column 1 checkbox
            ' is ticked and it is visible. After the removal, index i points at the next row, and
            ' i is not adjusted here.
            If DataGridView1.Rows(i).Cells(1).Value = True And DataGridView1.Rows(i).Visible = True Then
                If DataGridView1(0, i).Style.BackColor = Drawing.Color.Black Then
                    DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                End If
            End If
            ' er is nonzero only when the handle lookup failed. The "removed from file" toast is
            ' shown then, even if the row was kept because column 1 was not ticked.
            If er = 0 Then

                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim Message1 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Элемент трассы обновлен!!!")
                    Message1.Height = rng.Next(100, 100)
                    Message1.Show()

                Catch ex As Exception

                End Try

            Else
                Try
                    Dim Message1 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Элемент трассы удален из файла!!!")
                    Message1.Height = rng.Next(100, 100)
                    Message1.Show()

                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

' Every path except the early Exit Sub ends here and resets koff to 0.
Konec:
        koff = 0
    End Sub
End Class
