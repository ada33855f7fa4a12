' Refreshes one row of DataGridView1 from the block reference whose handle is stored in that row's
' first column, reading its attributes, dynamic properties and insertion point again. The block's
' effective name picks the branch. Cable lines, couplings and trenchless crossings share one
' branch that has a column layout for each type, and pipe blocks have a branch of their own. Each
' branch writes display values, start and end coordinates, a "^"-joined property string in column
' 17 and a "#"-split limit pair in columns 18 and 24, and adds the parts of column 18 to ComboBox2
' without duplicates. Rows are then coloured by type, and an outer catch swallows every failure,
' so the method never throws to its caller.
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Processes row i once per call, and i is only read. udal is a counter owned by the caller: it
    ''' goes up by one only when the handle in column 0 cannot be resolved. Any later failure leaves
    ''' udal unchanged and ends or shortens the refresh instead.
    ''' </summary>
    Public Sub OBNOVLENIEVSE(ByRef i As Integer, ByRef udal As Integer)
        Dim Строка As String = ""
        Dim ID1 As Integer = 0
        ' Each array has three elements (indices 0 to 2). points holds the block's insertion point
        ' and points2 the computed far end, and both have Z forced to 0 before use.
        Dim points(2) As Double
        Dim points2(2) As Double
        ' Any exception not handled by an inner Try lands in the outer catch, which ends the
        ' refresh of this row without marking it and without changing udal.
        Try
            Dim ent As Object = Nothing
            Dim [Object] As Object = Nothing
            ' The progress bar advances before anything can fail, so each call moves it one step,
            ' including calls for rows that exit early.
            Me.ToolStripProgressBar1.PerformStep()
            ID1 = i
            Try
                ent = Activdoc.HandleToObject(Me.DataGridView1.Item(0, i).Value)
            Catch ex As Exception
                ' A black first cell marks a row whose handle could not be resolved. This is the
                ' only case counted in udal, and the rest of the row is left untouched.
                Me.DataGridView1.Item(0, i).Style.BackColor = Color.Black
                udal += 1
                Exit Sub
            End Try
            ' ob and obd are indexed by position throughout, so every number below depends on the
            ' block's attribute and property order. If the object lacks these members, the
            ' late-bound calls throw and the outer catch ends the method.
            Dim ob As Object = ent.GetAttributes
            Dim obd As Object = ent.GetDynamicBlockProperties
            Dim ins As Object = ent.Insertionpoint
            [Object] = ent
            ' For these three types the text of the first attribute drives columns 2 and 3. Pipes
            ' skip that split and never rewrite columns 0, 2 or 3.
            If ([Object].EffectiveName = "Кабельная линия" Or [Object].EffectiveName = "Муфта" Or [Object].EffectiveName = "ГНБ") Then
                Try
                    Строка = ob(0).TextString
                    Dim input As String = Строка 'Вставляем нашу строку
                    Dim pattern As String = "[0-9]+(\[0-9]+)?" 'Задаем шаблон для поиска.
                    Dim matches() As String = (From M As Match In Regex.Matches(input, pattern) Select M.Groups(0).Value).ToArray 'Извлекаем найденные совпадения в массив
                    ' The pattern needs at least one digit, so text with no digits yields no
                    ' matches and indexing matches(0) throws. The catch around this block then
                    ' skips all field filling, but the colouring step after it still runs with
                    ' whatever column 6 already holds.
                    If matches(0) = "" Then Exit Sub
                    ' The handle is written back only after the text is known to contain digits.
                    Me.DataGridView1.Item(0, i).Value = ent.Handle
                    Try
                        ' The prefix is everything before the first run of digits. For "КЛ-12/3",
                        ' IndexOf("12") is 3, so column 2 gets "КЛ-" and column 3 gets "12/3". A
                        ' failure here loses only these two columns.
                        Me.DataGridView1.Item(2, i).Value = Строка.Substring(0, Строка.IndexOf(matches(0)))
                        ' When the prefix is empty the whole text goes to column 3. Otherwise
                        ' only the leading prefix is cut off, and the rest of the text is kept.
                        Me.DataGridView1.Item(3, i).Value = Строка.Substring(Строка.IndexOf(matches(0)))
                        ' Each tooltip is built from the cell value just set, so it shows the text
                        ' as read from the block.
                        Me.DataGridView1.Item(2, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(2, i).Value)
                        Me.DataGridView1.Item(3, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(3, i).Value)
                    Catch ex As Exception
                    End Try
                    ' The layer and the fixed tooltips on columns 5 and 7 are set the same way for
                    ' all three types, before the columns specific to each type.
                    Me.DataGridView1.Item(4, i).Value = ent.Layer
                    Me.DataGridView1.Item(4, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(4, i).Value)
                    Me.DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                    Me.DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"

                    ' The three type checks are separate Ifs, but at most one can match because
                    ' each tests a different name.
                    If [Object].EffectiveName = "Кабельная линия" Then
                        Me.DataGridView1.Item(6, i).Value = [Object].EffectiveName
                        ' obd(3) is also the segment length used for the far end below. It is
                        ' shown with two decimals and any dot replaced by a comma, so 12.5 becomes
                        ' "12,50".
                        Me.DataGridView1.Item(8, i).Value = Format(obd(3).value, "0.00").Replace(".", ",")
                        Me.DataGridView1.Item(9, i).Value = ob(1).TextString

                        Me.DataGridView1.Item(9, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(9, i).Value)
                        ' "Z" in attributes 3 and 4 is shown as an empty cell, and any other text
                        ' is copied as it is.
                        If ob(3).TextString = "Z" Then
                            Me.DataGridView1.Item(10, i).Value = ""
                        Else
                            Me.DataGridView1.Item(10, i).Value = ob(3).TextString
                        End If
                        Me.DataGridView1.Item(10, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(10, i).Value)
                        If ob(4).TextString = "Z" Then
                            Me.DataGridView1.Item(11, i).Value = ""
                        Else
                            Me.DataGridView1.Item(11, i).Value = ob(4).TextString
                        End If
                        Me.DataGridView1.Item(11, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(11, i).Value)

                        ' The far end is the insertion point moved by length obd(3) along angle
                        ' obd(4), which Math.Cos and Math.Sin take in radians. From (100, 50) with
                        ' length 10 and angle 0 the end is (110, 50). Both points are shown with
                        ' four decimals and separated by "; ".
                        points = ent.Insertionpoint
                        points(2) = 0
                        points2(0) = points(0) + obd(3).value * Math.Cos(obd(4).value)
                        points2(1) = points(1) + obd(3).value * Math.Sin(obd(4).value)
                        points2(2) = 0
                        Me.DataGridView1.Item(12, i).Value = Format(points(0), "0.0000") + "; " + Format(points(1), "0.0000")
                        Me.DataGridView1.Item(13, i).Value = Format(points2(0), "0.0000") + "; " + Format(points2(1), "0.0000")

                        Try
                            Dim sta As String = ""
                            ' Column 17 gets nine "^"-separated fields in a fixed order: six
                            ' property values, with dots turned into commas in the last five,
                            ' followed by three 0/1 flags from properties 40, 15 and 41. Only a
                            ' value equal to 1 gives "1". If any property is missing, the whole
                            ' string is skipped and column 17 keeps its earlier value.
                            sta = CStr(obd(8).value) + "^" + CStr(obd(24).value).Replace(".", ",") + "^" + CStr(obd(26).value).Replace(".", ",")
                            sta = sta + "^" + CStr(obd(32).value).Replace(".", ",") + "^" + CStr(obd(13).value).Replace(".", ",") + "^" + CStr(obd(38).value).Replace(".", ",")
                            If obd(40).value = 1 Then
                                sta += "^1"
                            Else
                                sta += "^0"
                            End If
                            If obd(15).value = 1 Then
                                sta += "^1"
                            Else
                                sta += "^0"
                            End If
                            If obd(41).value = 1 Then
                                sta += "^1"
                            Else
                                sta += "^0"
                            End If
                            Me.DataGridView1.Item(17, i).Value = sta
                        Catch ex As Exception

                        End Try

                        ' Column 17 is read here. If it was never filled, it reads as empty text and
                        ' the rest of this block still runs.
                        If Convert.ToString(Me.DataGridView1.Item(17, i).Value).Contains("15) Точка") Then
                            ' When column 17 contains this text, the length in column 8 is
                            ' blanked, overriding the value written above.
                            Me.DataGridView1.Item(8, i).Value = ""
                        End If

                        Me.DataGridView1.Item(17, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(17, i).Value)
                        Dim max As String = ""
                        Dim min As String = ""
                        ' Attribute 5 holds "min#max", and max is everything after the first "#".
                        ' With no "#", IndexOf returns -1, so Remove(0, 0) keeps the whole text as
                        ' max and min stays empty. For "3#5*2^7*1", min is "3" and max is
                        ' "5*2^7*1".
                        max = ob(5).TextString
                        max = max.Remove(0, max.IndexOf("#") + 1)
                        If ob(5).TextString.ToString.Contains("#") Then
                            min = CStr(ob(5).TextString.Substring(0, ob(5).TextString.IndexOf("#")))
                        Else
                            min = ""
                        End If


                        ' Columns 18 and 24 are overwritten even when attribute 5 has no "#", and
                        ' in that case column 24 becomes empty.
                        Me.DataGridView1.Item(18, i).Value = max
                        Me.DataGridView1.Item(18, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(18, i).Value)

                        Me.DataGridView1.Item(24, i).Value = min
                        Me.DataGridView1.Item(24, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(24, i).Value)

                        Try
                            ' Column 18 is split into "^" parts, and the text of each part before
                            ' its first "*" is added to ComboBox2 unless it is already listed. For
                            ' "5*2^7*1^5*4" only "5" and "7" are added, once each. Errors here are
                            ' ignored, so the row still finishes.
                            If Me.DataGridView1.Item(18, i).Value <> "" And Me.DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim a() As String = Me.DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For j = 0 To a.Length - 1
                                    Dim b() As String = a(j).Split("*")
                                    If Me.ComboBox2.Items.Contains(CStr(b(0))) = False Then
                                        Me.ComboBox2.Items.Add(CStr(b(0)))
                                    End If

                                Next

                            End If
                        Catch ex As Exception

                        End Try
                        ' For cable lines column 14 is made read-only and never written. The other
                        ' types leave its ReadOnly flag alone here.
                        Me.DataGridView1.Item(14, i).ReadOnly = True
                    End If
                    ' Coupling rows fill the same columns as cable lines, but read their limits
                    ' from attribute 20 and also fill columns 14, 15, 23 and 25.
                    If [Object].EffectiveName = "Муфта" Then
                        Me.DataGridView1.Item(6, i).Value = [Object].EffectiveName
                        Me.DataGridView1.Item(8, i).Value = Format(obd(3).value, "0.00").Replace(".", ",")
                        Me.DataGridView1.Item(9, i).Value = ob(1).TextString
                        Me.DataGridView1.Item(9, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(9, i).Value)
                        If ob(3).TextString = "Z" Then
                            Me.DataGridView1.Item(10, i).Value = ""
                        Else
                            Me.DataGridView1.Item(10, i).Value = ob(3).TextString
                        End If
                        Me.DataGridView1.Item(10, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(10, i).Value)
                        If ob(4).TextString = "Z" Then
                            Me.DataGridView1.Item(11, i).Value = ""
                        Else
                            Me.DataGridView1.Item(11, i).Value = ob(4).TextString
                        End If
                        Me.DataGridView1.Item(11, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(11, i).Value)

                        ' The far end uses the same formula as for cable lines, with length obd(3)
                        ' and angle obd(4).
                        points = ent.Insertionpoint
                        points(2) = 0
                        points2(0) = points(0) + obd(3).value * Math.Cos(obd(4).value)
                        points2(1) = points(1) + obd(3).value * Math.Sin(obd(4).value)
                        points2(2) = 0
                        Me.DataGridView1.Item(12, i).Value = Format(points(0), "0.0000") + "; " + Format(points(1), "0.0000")
                        Me.DataGridView1.Item(13, i).Value = Format(points2(0), "0.0000") + "; " + Format(points2(1), "0.0000")

                        Try
                            Dim sta As String = ""
                            ' This string is built exactly as for cable lines, so both types share
                            ' the nine-field layout of column 17.
                            sta = CStr(obd(8).value) + "^" + CStr(obd(24).value).Replace(".", ",") + "^" + CStr(obd(26).value).Replace(".", ",")
                            sta = sta + "^" + CStr(obd(32).value).Replace(".", ",") + "^" + CStr(obd(13).value).Replace(".", ",") + "^" + CStr(obd(38).value).Replace(".", ",")
                            If obd(40).value = 1 Then
                                sta += "^1"
                            Else
                                sta += "^0"
                            End If
                            If obd(15).value = 1 Then
                                sta += "^1"
                            Else
                                sta += "^0"
                            End If
                            If obd(41).value = 1 Then
                                sta += "^1"
                            Else
                                sta += "^0"
                            End If
                            Me.DataGridView1.Item(17, i).Value = sta
                        Catch ex As Exception

                        End Try

                        If Convert.ToString(Me.DataGridView1.Item(17, i).Value).Contains("15) Точка") Then
                            Me.DataGridView1.Item(8, i).Value = ""
                        End If

                        Me.DataGridView1.Item(17, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(17, i).Value)

                        Try
                            Dim max As String = ""
                            Dim min As String = ""
                            Dim klim As String = ""
                            ' Unlike the other types, this limit split has its own Try, so a
                            ' missing attribute 20 leaves columns 18, 24 and 25 unchanged and the
                            ' row continues.
                            max = ob(20).TextString
                            max = max.Remove(0, max.IndexOf("#") + 1)

                            If ob(20).TextString.ToString.Contains("#") Then
                                min = CStr(ob(20).TextString.Substring(0, ob(20).TextString.IndexOf("#")))
                            Else
                                min = ""
                            End If
                            ' The min part of a coupling holds "min^klim". With no "^", klim
                            ' stays empty.
                            Dim a() As String = min.Split("^")
                            ' For "2^4#6*1", min becomes "2", klim becomes "4" and max becomes
                            ' "6*1".
                            min = a(0)
                            If a.Length > 1 Then klim = a(1)

                            Me.DataGridView1.Item(18, i).Value = max
                            Me.DataGridView1.Item(18, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(18, i).Value)

                            Me.DataGridView1.Item(24, i).Value = min
                            Me.DataGridView1.Item(24, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(24, i).Value)

                            Me.DataGridView1.Item(25, i).Value = klim
                            Me.DataGridView1.Item(25, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(25, i).Value)
                        Catch ex As Exception

                        End Try


                        Try
                            If Me.DataGridView1.Item(18, i).Value <> "" And Me.DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim a() As String = Me.DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For j = 0 To a.Length - 1
                                    Dim b() As String = a(j).Split("*")
                                    If Me.ComboBox2.Items.Contains(CStr(b(0))) = False Then
                                        Me.ComboBox2.Items.Add(CStr(b(0)))
                                    End If

                                Next

                            End If
                        Catch ex As Exception

                        End Try
                        ' Attribute 5 goes straight into column 14 here, whereas cable lines leave
                        ' column 14 unwritten.
                        Me.DataGridView1.Item(14, i).Value = ob(5).TextString
                        Me.DataGridView1.Item(14, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(14, i).Value)

                        ' Twelve attributes, 6 through 17, are joined with "^" in order, so an
                        ' empty attribute still keeps its position as an empty field.
                        Me.DataGridView1.Item(23, i).Value = ob(6).TextString + "^" + ob(7).TextString + "^" + ob(8).TextString _
                            + "^" + ob(9).TextString + "^" + ob(10).TextString + "^" + ob(11).TextString + "^" + ob(12).TextString _
                            + "^" + ob(13).TextString + "^" + ob(14).TextString + "^" + ob(15).TextString + "^" + ob(16).TextString + "^" + ob(17).TextString
                        ' Column 15 holds a boolean that is True only when property 58 equals "С
                        ' колодцем" exactly. Any other value, including one in a different case,
                        ' gives False, and the tooltip then follows the boolean.
                        If obd(58).value = "С колодцем" Then
                            Me.DataGridView1.Item(15, i).Value = True
                        Else
                            Me.DataGridView1.Item(15, i).Value = False
                        End If
                        If Me.DataGridView1.Item(15, i).Value = True Then
                            Me.DataGridView1.Item(15, i).ToolTipText = "На трассе: C колодцем"
                        Else
                            Me.DataGridView1.Item(15, i).ToolTipText = "На трассе: Без колодца"
                        End If
                        Me.DataGridView1.Item(23, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(23, i).Value)
                    End If
                    ' Trenchless crossings get a fixed type label in column 6. Their length and
                    ' angle sit one position later than for the other two types, in obd(4) and
                    ' obd(5).
                    If [Object].EffectiveName = "ГНБ" Then
                        Me.DataGridView1.Item(6, i).Value = "Закрытый переход"
                        Me.DataGridView1.Item(8, i).Value = Format(obd(4).value, "0.00").Replace(".", ",")
                        Me.DataGridView1.Item(9, i).Value = ob(1).TextString
                        Me.DataGridView1.Item(9, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(9, i).Value)
                        If ob(3).TextString = "Z" Then
                            Me.DataGridView1.Item(10, i).Value = ""
                        Else
                            Me.DataGridView1.Item(10, i).Value = ob(3).TextString
                        End If
                        Me.DataGridView1.Item(10, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(10, i).Value)
                        If ob(4).TextString = "Z" Then
                            Me.DataGridView1.Item(11, i).Value = ""
                        Else
                            Me.DataGridView1.Item(11, i).Value = ob(4).TextString
                        End If
                        Me.DataGridView1.Item(11, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(11, i).Value)

                        points = ent.Insertionpoint
                        points(2) = 0
                        ' Here obd(4) is the length and obd(5) the angle in radians. Z is cleared
                        ' as in the other branches.
                        points2(0) = points(0) + obd(4).value * Math.Cos(obd(5).value)
                        points2(1) = points(1) + obd(4).value * Math.Sin(obd(5).value)
                        points2(2) = 0
                        Me.DataGridView1.Item(12, i).Value = Format(points(0), "0.0000") + "; " + Format(points(1), "0.0000")
                        Me.DataGridView1.Item(13, i).Value = Format(points2(0), "0.0000") + "; " + Format(points2(1), "0.0000")
                        Try
                            Dim sta As String = ""
                            ' Column 17 has six fields here: three property values as text, then
                            ' properties 26, 28 and 30 multiplied by 1000 and rounded, so 0.25
                            ' becomes "250". Math.Round sends midpoints to the even neighbour.
                            sta = CStr(obd(13).value) + "^" + CStr(obd(32).value) + "^" + CStr(obd(34).value)
                            sta = sta + "^" + CStr(Math.Round(obd(26).value * 1000)) + "^" + CStr(Math.Round(obd(28).value * 1000)) + "^" + CStr(Math.Round(obd(30).value * 1000))
                            Me.DataGridView1.Item(17, i).Value = sta
                        Catch ex As Exception

                        End Try

                        Me.DataGridView1.Item(17, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(17, i).Value)
                        Dim max As String = ""
                        Dim min As String = ""
                        ' Limits for crossings come from attribute 7 and are split on "#" the same
                        ' way.
                        max = ob(7).TextString
                        max = max.Remove(0, max.IndexOf("#") + 1)
                        If ob(7).TextString.ToString.Contains("#") Then
                            min = CStr(ob(7).TextString.Substring(0, ob(7).TextString.IndexOf("#")))
                        Else
                            min = ""
                        End If
                        Me.DataGridView1.Item(18, i).Value = max
                        Me.DataGridView1.Item(18, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(18, i).Value)

                        Me.DataGridView1.Item(24, i).Value = min
                        Me.DataGridView1.Item(24, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(24, i).Value)
                        Try
                            If Me.DataGridView1.Item(18, i).Value <> "" And Me.DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim a() As String = Me.DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For j = 0 To a.Length - 1
                                    Dim b() As String = a(j).Split("*")
                                    If Me.ComboBox2.Items.Contains(CStr(b(0))) = False Then
                                        Me.ComboBox2.Items.Add(CStr(b(0)))
                                    End If

                                Next

                            End If
                        Catch ex As Exception

                        End Try

                        ' For a crossing whose property 13 equals "7) Кривое ГНБ", column 14 takes
                        ' attribute 5 with "\W0.8000;" removed and each "\P" turned into a line
                        ' break. Otherwise it takes attribute 6 as it is.
                        If obd(13).value = "7) Кривое ГНБ" Then
                            Me.DataGridView1.Item(14, i).Value = ob(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", ControlChars.NewLine)
                        Else
                            Me.DataGridView1.Item(14, i).Value = ob(6).TextString
                        End If
                        Me.DataGridView1.Item(14, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(14, i).Value)

                    End If
                Catch ex As Exception

                End Try
                ' Colouring sits outside the field-filling Try, so it runs even when that step
                ' failed. It keys off column 6 as it stands now, so a failed refresh is still
                ' coloured by the earlier value in column 6.
                Try
                    ' Crossings get a blue background with white text, couplings red with white
                    ' text, and cable lines light pink. Only cable lines keep their existing text
                    ' colour.
                    If Me.DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                        For Each column As DataGridViewCell In Me.DataGridView1.Rows(i).Cells
                            column.Style.BackColor = Color.Blue
                            column.Style.ForeColor = Color.White
                        Next
                    End If
                    If Me.DataGridView1.Item(6, i).Value = "Муфта" Then
                        For Each column As DataGridViewCell In Me.DataGridView1.Rows(i).Cells
                            column.Style.BackColor = Color.Red
                            column.Style.ForeColor = Color.White
                        Next
                    End If
                    If Me.DataGridView1.Item(6, i).Value = "Кабельная линия" Then
                        For Each column As DataGridViewCell In Me.DataGridView1.Rows(i).Cells
                            column.Style.BackColor = Color.FromArgb(255, 192, 192)
                        Next
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Outside its two small Try blocks, the pipe branch has no local catch. A missing
            ' attribute or property ends the whole method through the outer catch and skips the
            ' colouring below.
            If [Object].EffectiveName = "Труба" Then
                points = [Object].Insertionpoint
                Me.DataGridView1.Item(4, i).Value = ent.Layer
                ' Column 6 is set only for the choices of property 5 listed here. Any other choice
                ' leaves the previous label in place.
                If obd(5).value = "1) На 1 ЛИНИЮ" Or obd(5).value = "2) На 2 ЛИНИИ" Or obd(5).value = "3) На 3 ЛИНИИ" Then
                    Me.DataGridView1.Item(6, i).Value = "Трубный блок"
                End If
                If obd(5).value = "6) Под дорогой 1 Линия" Or obd(5).value = "7) Под дорогой 2 Линии" Or obd(5).value = "8) Под дорогой 3 Линии" Then
                    Me.DataGridView1.Item(6, i).Value = "Труба под дорогой"
                End If
                If obd(5).value = "4) С футляром d710" Then
                    Me.DataGridView1.Item(6, i).Value = "Труба с футляром"
                End If
                ' "%%C" in attribute 3 is replaced with the "Ø" sign before display.
                Me.DataGridView1.Item(14, i).Value = ob(3).TextString.ToString.Replace("%%C", "Ø")
                ' Pipes take their length and angle from obd(0) and obd(1), and their label from
                ' attribute 0 rather than attribute 1.
                Me.DataGridView1.Item(8, i).Value = Format(obd(0).value, "0.00").Replace(".", ",")
                Me.DataGridView1.Item(9, i).Value = ob(0).TextString
                Me.DataGridView1.Item(9, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(9, i).Value)
                ' Z is cleared on the insertion point before the far end is computed, and the Z of
                ' the end is always 0.
                points(2) = 0
                points2(0) = points(0) + obd(0).value * Math.Cos(obd(1).value)
                points2(1) = points(1) + obd(0).value * Math.Sin(obd(1).value)
                points2(2) = 0
                Me.DataGridView1.Item(12, i).Value = Format(points(0), "0.0000") + "; " + Format(points(1), "0.0000")
                Me.DataGridView1.Item(13, i).Value = Format(points2(0), "0.0000") + "; " + Format(points2(1), "0.0000")

                Dim max As String = ""
                Dim min As String = ""
                ' Attribute 6 is split into min and max exactly as in the cable line branch.
                max = ob(6).TextString
                max = max.Remove(0, max.IndexOf("#") + 1)
                If ob(6).TextString.Contains("#") = True Then
                    min = CStr(ob(6).TextString.Substring(0, ob(6).TextString.IndexOf("#")))
                Else
                    min = ""
                End If


                Me.DataGridView1.Item(18, i).Value = max
                Me.DataGridView1.Item(18, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(18, i).Value)

                Me.DataGridView1.Item(24, i).Value = min
                Me.DataGridView1.Item(24, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(24, i).Value)
                Try
                    If Me.DataGridView1.Item(18, i).Value <> "" And Me.DataGridView1.Item(18, i).Value <> Nothing Then
                        Dim a() As String = Me.DataGridView1.Item(18, i).Value.ToString.Split("^")
                        For j = 0 To a.Length - 1
                            Dim b() As String = a(j).Split("*")
                            If Me.ComboBox2.Items.Contains(CStr(b(0))) = False Then
                                Me.ComboBox2.Items.Add(CStr(b(0)))
                            End If

                        Next

                    End If
                Catch ex As Exception

                End Try

                Try
                    Dim sta As String = ""
                    ' For pipes column 17 holds nine fields in order: the text of property 5;
                    ' properties 15, 19 and 21 times 1000, rounded; property 29 with two decimals;
                    ' attribute 4; property 6 with two decimals; attribute 1; and the sum of
                    ' properties 23 and 25 times 1000, so 0.1 and 0.05 give "150". A failure
                    ' anywhere leaves column 17 as it was.
                    sta = CStr(obd(5).value) + "^" + CStr(Math.Round(obd(15).value * 1000)) + "^" + CStr(Math.Round(obd(19).value * 1000)) _
                       + "^" + CStr(Math.Round(obd(21).value * 1000))
                    sta = sta + "^" + Format(obd(29).value, "0.00").Replace(".", ",") + "^" + ob(4).TextString
                    sta = sta + "^" + Format(obd(6).value, "0.00").Replace(".", ",") + "^" + ob(1).TextString _
                       + "^" + CStr(Math.Round((obd(23).value + obd(25).value) * 1000))
                    Me.DataGridView1.Item(17, i).Value = sta
                Catch ex As Exception

                End Try

                ' Tooltips are set after the values, so they show the values from this call, or
                ' the earlier ones where a step failed.
                Me.DataGridView1.Item(4, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(4, i).Value)
                Me.DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                Me.DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"
                Me.DataGridView1.Item(14, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(14, i).Value)
                Me.DataGridView1.Item(17, i).ToolTipText = "На трассе: " + CStr(Me.DataGridView1.Item(17, i).Value)
                Try
                    ' Pipe rows get a light cyan background. Columns 2 and 3 get white text,
                    ' although this method never fills them for pipes.
                    For Each column As DataGridViewCell In Me.DataGridView1.Rows(i).Cells
                        column.Style.BackColor = Color.FromArgb(192, 255, 255)
                    Next
                    Me.DataGridView1.Item(2, i).Style.ForeColor = Color.White
                    Me.DataGridView1.Item(3, i).Style.ForeColor = Color.White
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try


    End Sub


End Class
