' Builds a read-only card in the shared Редактор_БАЗЫ_Info window for one pole row of
' DataGridView3. When DataGridView30 holds a reference row with the same mark and standard design,
' the card also shows a side-by-side comparison with it. Stored cell strings pack sections with
' "^" and fields with "*", and the handler unpacks them into display text or multi-line tooltips.
' The info form is reused between clicks, so its grids, comparison column, split panel and size
' are reset before each fill and widened only when a match is found. Every exception is swallowed,
' so a failed step ends the handler silently.
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports System.Management
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every cell click but acts only on column 28. It fills rows 0–19 of the info grid in
    ''' a fixed order, and the comparison loop later relies on that order, since row i in both grids
    ''' must hold the same field.
    ''' </summary>
    Private Sub DataGridView3_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        ' The outer Catch discards any error, so an exception between the reset and the Show call
        ' leaves the info form cleared or half-filled and not brought forward.
        Try
            ' Setting RowCount to 0 and then to 20 discards the previous rows together with their
            ' values, tooltips and red styles, so nothing from an earlier click lingers. A click
            ' on this column's header arrives with e.RowIndex = -1, so the first DataGridView3(…,
            ' e.RowIndex) read throws right after the reset and the outer Catch ends the handler.
            If e.ColumnIndex = 28 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512
                Редактор_БАЗЫ_Info.DataGridView1(0, 0).Value = "Марка опоры"
                Редактор_БАЗЫ_Info.DataGridView1(1, 0).Value = DataGridView3(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 1).Value = "Описание опоры"
                Редактор_БАЗЫ_Info.DataGridView1(1, 1).Value = DataGridView3(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 2).Value = "Коичество цепей, шт."
                Редактор_БАЗЫ_Info.DataGridView1(1, 2).Value = DataGridView3(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 3).Value = "Варианты стоек"
                Редактор_БАЗЫ_Info.DataGridView1(1, 3).Value = DataGridView3(5, e.RowIndex).Value.ToString().Replace("*", " ").Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 4).Value = "Количество стоек, шт."
                Редактор_БАЗЫ_Info.DataGridView1(1, 4).Value = DataGridView3(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 5).Value = "Высота подвеса нижнего провода"
                Редактор_БАЗЫ_Info.DataGridView1(1, 5).Value = DataGridView3(7, e.RowIndex).Value.ToString().Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 6).Value = "Заглубление стойки, мм"
                Редактор_БАЗЫ_Info.DataGridView1(1, 6).Value = DataGridView3(8, e.RowIndex).Value.ToString().Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 7).Value = "Расстояние между стойками, мм"
                Редактор_БАЗЫ_Info.DataGridView1(1, 7).Value = DataGridView3(9, e.RowIndex).Value.ToString().Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 8).Value = "Максимальный угол, гр."
                Редактор_БАЗЫ_Info.DataGridView1(1, 8).Value = DataGridView3(10, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 9).Value = "Типовой проект"
                Редактор_БАЗЫ_Info.DataGridView1(1, 9).Value = DataGridView3(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 10).Value = "Основная спецификация"
                Редактор_БАЗЫ_Info.DataGridView1(1, 10).Value = "наведите на ячейку мышь..."
                ' Builds the main-specification tooltip. The inner Try per section keeps a failed
                ' section from dropping later lines. This outer Try protects the rest of the card
                ' when the cell cannot be turned into text, for instance when its value is Nothing
                ' and ToString throws.
                Try
                    ' vbCr separates tooltip lines. The header is always added, so podskazka is
                    ' never empty, and emptiness is judged from the raw cell further down.
                    Dim podskazka As String = "Основная спецификация:" & vbCr
                    ' Sections are split on "^". Section 0 is the base list, sections 1 to 3 each
                    ' get a branch header, and any further sections are listed without a header.
                    Dim mas() As String = DataGridView3(13, e.RowIndex).Value.ToString().Split("^")
                    For n As Integer = 0 To mas.Length - 1
                        If n = 1 Then podskazka += "1ф. абонентское ответвление:" & vbCr
                        If n = 2 Then podskazka += "3ф. абонентское ответвление:" & vbCr
                        If n = 3 Then podskazka += "Магистральное ответвление:" & vbCr
                        ' Each section is a flat "*" list read in triples of name, quantity and
                        ' unit. For "A*1*шт.^B*2*шт." the tooltip reads the header, "A =1 шт.",
                        ' the single-phase branch header, then "B =2 шт.".
                        Dim mas2() As String = mas(n).Split("*")
                        Try
                            ' The bound is computed in Double: 7 items give 7/3 - 1 ≈ 1.33, so i
                            ' takes 0 and 1 and the seventh item is ignored. Fewer than 3 items
                            ' give a negative bound and add no lines. Integral Double values index
                            ' the array through implicit conversion to Integer.
                            For i As Double = 0 To mas2.Length / 3 - 1
                                podskazka += mas2(i * 3) & " =" & mas2(i * 3 + 1) & " " & mas2(i * 3 + 2) & vbCr
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    ' An empty cell still produced a header-only podskazka, so the raw cell text
                    ' decides between the placeholder message and the built tooltip.
                    If DataGridView3(13, e.RowIndex).Value.ToString() = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 10).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 10).ToolTipText = podskazka
                    End If
                Catch ex As Exception
                End Try
                Редактор_БАЗЫ_Info.DataGridView1(0, 11).Value = "Картинка опоры"
                Редактор_БАЗЫ_Info.DataGridView1(1, 11).Value = DataGridView3(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 12).Value = "Выбор опоры для построения"
                Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = DataGridView3(15, e.RowIndex).Value
                ' The four abbreviations are replaced by full names; any other value keeps the raw
                ' text written just above.
                If DataGridView3(15, e.RowIndex).Value = "ОП" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора промежуточная"
                End If
                If DataGridView3(15, e.RowIndex).Value = "ОУП" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора угловая промежуточная"
                End If
                If DataGridView3(15, e.RowIndex).Value = "ОА" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора анкерная"
                End If
                If DataGridView3(15, e.RowIndex).Value = "ОУА" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора угловая анкерная"
                End If
                Редактор_БАЗЫ_Info.DataGridView1(0, 13).Value = "Наличие оттяжки"
                ' "count*length" is rewritten in place, so "2*3000" becomes "2шт.; L=3000 мм". An
                ' empty value leaves the cell blank because the rows were just recreated.
                If DataGridView3(16, e.RowIndex).Value <> "" Then Редактор_БАЗЫ_Info.DataGridView1(1, 13).Value = DataGridView3(16, e.RowIndex).Value.ToString().Replace("*", "шт.; L=") & " мм"
                Редактор_БАЗЫ_Info.DataGridView1(0, 14).Value = "Дополнительная спецификация"
                Редактор_БАЗЫ_Info.DataGridView1(1, 14).Value = "наведите на ячейку мышь..."
                ' The additional specification differs from the main one: each "^" section starts
                ' with its own heading item, and the triples begin at index 1.
                Try
                    Dim podskazka As String = "Дополнительная спецификация:" & vbCr
                    Dim mas() As String = DataGridView3(17, e.RowIndex).Value.ToString().Split("^")
                    For n As Integer = 0 To mas.Length - 1
                        Dim mas2() As String = mas(n).Split("*")
                        Try
                            ' A heading may carry a prefix ending in "]". Remove deletes
                            ' everything through the first "]", so "X]Крепёж" is shown as
                            ' "Крепёж:".
                            If Not mas2(0).Contains("]") Then
                                podskazka += mas2(0) & ":" & vbCr
                            Else
                                podskazka += mas2(0).Remove(0, mas2(0).IndexOf("]") + 1) & ":" & vbCr
                            End If
                            ' With the heading at index 0, the triple count is (Length - 1) / 3.
                            ' "H*A*1*шт." has 4 items and a bound of 0, so one line "A =1 шт." is
                            ' added under "H:".
                            For i As Double = 0 To (mas2.Length - 1) / 3 - 1
                                podskazka += mas2(i * 3 + 1) & " =" & mas2(i * 3 + 2) & " " & mas2(i * 3 + 3) & vbCr
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    ' An empty cell splits into one empty section that adds a lone ":" heading, so
                    ' the raw text again selects the placeholder instead.
                    If DataGridView3(17, e.RowIndex).Value.ToString() = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = podskazka
                    End If
                Catch ex As Exception
                End Try
                Редактор_БАЗЫ_Info.DataGridView1(0, 15).Value = "Расположение провода"
                Редактор_БАЗЫ_Info.DataGridView1(1, 15).Value = "наведите на ячейку мышь..."
                ' Wire layout: section 0 is the left side and section 1 the right side; later
                ' sections add lines without a side header.
                Try
                    Dim podskazka As String = ""
                    ' An empty cell skips parsing and leaves podskazka empty. That is the only
                    ' case giving the "НЕ заполнено!" tooltip, because any non-empty cell adds the
                    ' left header at n = 0.
                    If DataGridView3(18, e.RowIndex).Value <> "" Then
                        Dim mas() As String = DataGridView3(18, e.RowIndex).Value.ToString().Split("^")
                        For n As Integer = 0 To mas.Length - 1
                            If n = 0 Then podskazka += "Расположение слево:" & vbCr
                            If n = 1 Then podskazka += "Расположение справо:" & vbCr
                            Dim mas2() As String = mas(n).Split("*")
                            Try
                                For i As Double = 0 To mas2.Length / 3 - 1
                                    ' Triples are name, H and S, both in millimetres, so
                                    ' "A*8000*400" gives "A H=8000 мм; S=400 мм". The same Double
                                    ' bound as in the main specification drops incomplete trailing
                                    ' items.
                                    podskazka += mas2(i * 3) & " H=" & mas2(i * 3 + 1) & " мм; S=" & mas2(i * 3 + 2) & " мм" & vbCr
                                Next
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    If podskazka = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 15).ToolTipText = "НЕ заполнено!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 15).ToolTipText = podskazka
                    End If
                Catch ex As Exception
                End Try
                Редактор_БАЗЫ_Info.DataGridView1(0, 16).Value = "Дополнительно:"
                ' The extra element is stored as "kind*length". Kinds 0, 1 and 2 pick brace,
                ' lighting console or cross-arm; other kinds leave the cell blank. This parse has
                ' no inner Try, so a kind of 0–2 without a "*" part makes mas(1) throw, and the
                ' outer Catch ends the handler before the window is shown.
                If DataGridView3(19, e.RowIndex).Value <> "" Then
                    Dim mas() As String = DataGridView3(19, e.RowIndex).Value.ToString().Split("*")
                    If mas(0) = "0" Then Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = "Подкос (отличный от стойки), L=" & mas(1) & " мм"
                    If mas(0) = "1" Then Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = "Консоль (освещение), L=" & mas(1) & " мм"
                    If mas(0) = "2" Then Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = "Траверса, L=" & mas(1) & " мм"
                End If
                Редактор_БАЗЫ_Info.DataGridView1(0, 17).Value = "Вид опоры"
                ' Pole shape: empty means square and "1" means round, both with L=1000. Any other
                ' value is read as "kind*length".
                If DataGridView3(20, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Квадратная, L=1000 мм"
                Else
                    If DataGridView3(20, e.RowIndex).Value = "1" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Круглая, L=1000 мм"
                    Else
                        ' Kind "0" gives square and every other kind gives round, so "0*1200"
                        ' becomes "Квадратная, L=1200 мм". A value lacking "*" has no mas(1), so
                        ' the read throws and the outer Catch ends the handler.
                        Dim mas() As String = DataGridView3(20, e.RowIndex).Value.ToString().Split("*")
                        If mas(0) = "0" Then
                            Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Квадратная, L=" & mas(1) & " мм"
                        Else
                            Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Круглая, L=" & mas(1) & " мм"
                        End If
                    End If
                End If
                Редактор_БАЗЫ_Info.DataGridView1(0, 18).Value = "Дополнительная линия (перспектива)"
                Редактор_БАЗЫ_Info.DataGridView1(1, 18).Value = DataGridView3(21, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 19).Value = "Наличие файла dwg"
                ' Only presence is reported: any non-empty value shows "ДА".
                If DataGridView3(22, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 19).Value = "НЕТ"
                Else
                    Редактор_БАЗЫ_Info.DataGridView1(1, 19).Value = "ДА"
                End If


                ' An empty reference grid skips the search entirely, leaving DataGridView2 with
                ' the blank rows created by the reset.
                If DataGridView30.RowCount <> 0 Then
                    ' DataGridView2 is mirrored: labels go to column 1 and values to column 0. Row
                    ' i there therefore pairs with row i of DataGridView1 when the rows are
                    ' compared below.
                    For p As Integer = 0 To DataGridView30.RowCount - 1
                        ' A reference row matches when column 2 and column 12, each compared on
                        ' its own, are equal in both grids. These are the pole mark and the standard
                        ' design. If nothing matches, the comparison column stays hidden, the
                        ' second panel stays collapsed and the width stays 600.
                        If РавныЗначения(DataGridView3(2, e.RowIndex).Value, DataGridView30(2, p).Value) AndAlso _
                        РавныЗначения(DataGridView3(12, e.RowIndex).Value, DataGridView30(12, p).Value) Then
                            Редактор_БАЗЫ_Info.DataGridView2(1, 0).Value = "Марка опоры"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 0).Value = DataGridView30(2, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 1).Value = "Описание опоры"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 1).Value = DataGridView30(3, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 2).Value = "Коичество цепей, шт."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 2).Value = DataGridView30(4, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 3).Value = "Варианты стоек"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 3).Value = DataGridView30(5, p).Value.ToString().Replace("*", " ").Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 4).Value = "Количество стоек, шт."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 4).Value = DataGridView30(6, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 5).Value = "Высота подвеса нижнего провода"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 5).Value = DataGridView30(7, p).Value.ToString().Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 6).Value = "Заглубление стойки, мм"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 6).Value = DataGridView30(8, p).Value.ToString().Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 7).Value = "Расстояние между стойками, мм"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 7).Value = DataGridView30(9, p).Value.ToString().Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 8).Value = "Максимальный угол, гр."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 8).Value = DataGridView30(10, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 9).Value = "Типовой проект"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 9).Value = DataGridView30(12, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 10).Value = "Основная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 10).Value = "наведите на ячейку мышь..."
                            ' The reference main-specification tooltip uses the same headers and
                            ' triple rule, so equal source strings give identical text for the
                            ' tooltip comparison at row 10.
                            Try
                                Dim podskazka As String = "Основная спецификация:" & vbCr
                                Dim mas() As String = DataGridView30(13, p).Value.ToString().Split("^")
                                For n As Integer = 0 To mas.Length - 1
                                    If n = 1 Then podskazka += "1ф. абонентское ответвление:" & vbCr
                                    If n = 2 Then podskazka += "3ф. абонентское ответвление:" & vbCr
                                    If n = 3 Then podskazka += "Магистральное ответвление:" & vbCr
                                    Dim mas2() As String = mas(n).Split("*")
                                    Try
                                        For i As Double = 0 To mas2.Length / 3 - 1
                                            podskazka += mas2(i * 3) & " =" & mas2(i * 3 + 1) & " " & mas2(i * 3 + 2) & vbCr
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Next
                                If DataGridView30(13, p).Value.ToString() = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 10).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 10).ToolTipText = podskazka
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2(1, 11).Value = "Картинка опоры"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 11).Value = DataGridView30(14, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 12).Value = "Выбор опоры для построения"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = DataGridView30(15, p).Value
                            ' This uses the same abbreviation mapping as the clicked row, so both
                            ' sides compare full names rather than codes.
                            If DataGridView30(15, p).Value = "ОП" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора промежуточная"
                            End If
                            If DataGridView30(15, p).Value = "ОУП" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора угловая промежуточная"
                            End If
                            If DataGridView30(15, p).Value = "ОА" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора анкерная"
                            End If
                            If DataGridView30(15, p).Value = "ОУА" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора угловая анкерная"
                            End If
                            Редактор_БАЗЫ_Info.DataGridView2(1, 13).Value = "Наличие оттяжки"
                            ' As on the clicked side, an empty value leaves the cell blank.
                            If DataGridView30(16, p).Value <> "" Then Редактор_БАЗЫ_Info.DataGridView2(0, 13).Value = DataGridView30(16, p).Value.ToString().Replace("*", "шт.; L=") & " мм"
                            Редактор_БАЗЫ_Info.DataGridView2(1, 14).Value = "Дополнительная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 14).Value = "наведите на ячейку мышь..."
                            ' The reference additional specification is parsed with the
                            ' heading-then-triples rule, and its tooltip is compared at row 14.
                            Try
                                Dim podskazka As String = "Дополнительная спецификация:" & vbCr
                                Dim mas() As String = DataGridView30(17, p).Value.ToString().Split("^")
                                For n As Integer = 0 To mas.Length - 1
                                    Dim mas2() As String = mas(n).Split("*")
                                    Try
                                        If Not mas2(0).Contains("]") Then
                                            podskazka += mas2(0) & ":" & vbCr
                                        Else
                                            podskazka += mas2(0).Remove(0, mas2(0).IndexOf("]") + 1) & ":" & vbCr
                                        End If
                                        For i As Double = 0 To (mas2.Length - 1) / 3 - 1
                                            podskazka += mas2(i * 3 + 1) & " =" & mas2(i * 3 + 2) & " " & mas2(i * 3 + 3) & vbCr
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Next
                                If DataGridView30(17, p).Value.ToString() = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText = podskazka
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2(1, 15).Value = "Расположение провода"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 15).Value = "наведите на ячейку мышь..."
                            ' The reference wire-layout tooltip, including the "НЕ заполнено!"
                            ' case, is compared at row 15.
                            Try
                                Dim podskazka As String = ""
                                If DataGridView30(18, p).Value <> "" Then
                                    Dim mas() As String = DataGridView30(18, p).Value.ToString().Split("^")
                                    For n As Integer = 0 To mas.Length - 1
                                        If n = 0 Then podskazka += "Расположение слево:" & vbCr
                                        If n = 1 Then podskazka += "Расположение справо:" & vbCr
                                        Dim mas2() As String = mas(n).Split("*")
                                        Try
                                            For i As Double = 0 To mas2.Length / 3 - 1
                                                podskazka += mas2(i * 3) & " H=" & mas2(i * 3 + 1) & " мм; S=" & mas2(i * 3 + 2) & " мм" & vbCr
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                End If
                                If podskazka = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 15).ToolTipText = "НЕ заполнено!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 15).ToolTipText = podskazka
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2(1, 16).Value = "Дополнительно:"
                            ' As on the clicked side, a kind of 0–2 without a length throws here,
                            ' and the outer Catch then skips the comparison, the panel expansion
                            ' and Show.
                            If DataGridView30(19, p).Value <> "" Then
                                Dim mas() As String = DataGridView30(19, p).Value.ToString().Split("*")
                                If mas(0) = "0" Then Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = "Подкос (отличный от стойки), L=" & mas(1) & " мм"
                                If mas(0) = "1" Then Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = "Консоль (освещение), L=" & mas(1) & " мм"
                                If mas(0) = "2" Then Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = "Траверса, L=" & mas(1) & " мм"
                            End If
                            Редактор_БАЗЫ_Info.DataGridView2(1, 17).Value = "Вид опоры"
                            ' Shape decoding matches the clicked side, including the 1000 mm
                            ' default for an empty value and for "1".
                            If DataGridView30(20, p).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Квадратная, L=1000 мм"
                            Else
                                If DataGridView30(20, p).Value = "1" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Круглая, L=1000 мм"
                                Else
                                    Dim mas() As String = DataGridView30(20, p).Value.ToString().Split("*")
                                    If mas(0) = "0" Then
                                        Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Квадратная, L=" & mas(1) & " мм"
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Круглая, L=" & mas(1) & " мм"
                                    End If
                                End If
                            End If
                            Редактор_БАЗЫ_Info.DataGridView2(1, 18).Value = "Дополнительная линия (перспектива)"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 18).Value = DataGridView30(21, p).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 19).Value = "Наличие файла dwg"
                            If DataGridView30(22, p).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 19).Value = "НЕТ"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2(0, 19).Value = "ДА"
                            End If


                            ' Marks each row equal or unequal in column 2 of DataGridView1 and
                            ' paints both differing values red. Red is never cleared here, so it
                            ' depends on the row recreation at the start of the handler.
                            Try
                                ' Rows 0 to 19 match the 20 rows created at the start. If a
                                ' comparison throws, the remaining icons are skipped, but the
                                ' column and panel are still shown below.
                                For i As Integer = 0 To 19
                                    ' Values are compared as Objects. Rows 10, 14 and 15 hold the
                                    ' same hover hint on both sides, so they always pass this
                                    ' test, and the tooltip checks below set their final icons.
                                    If Редактор_БАЗЫ_Info.DataGridView1(1, i).Value = Редактор_БАЗЫ_Info.DataGridView2(0, i).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1(2, i).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1(2, i).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1(1, i).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2(0, i).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' The specification rows differ only in tooltip text, so their
                                ' real comparison is against the full generated tooltip string.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 10).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 10).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 10).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 10).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 10).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 10).Style.ForeColor = Color.Red
                                End If
                                ' The additional specification is compared by tooltip, so any
                                ' difference in a heading or a triple marks the row red.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 14).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 14).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 14).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 14).Style.ForeColor = Color.Red
                                End If
                                ' The wire layout is compared by tooltip; two empty layouts both
                                ' carry "НЕ заполнено!" and count as equal.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 15).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 15).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 15).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 15).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 15).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 15).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' The comparison column, the second panel and the 1200 width are
                            ' applied only for a match, and Exit For keeps the first matching
                            ' reference row.
                            Exit For
                        End If
                    Next
                End If
                Редактор_БАЗЫ_Info.Text = "Информация по опоре"
                ' An info window that is already open is only activated; otherwise it is shown
                ' with this form as owner. Clearing CurrentCell and the selection afterwards
                ' removes the default first-cell highlight the grids show once displayed, so no
                ' value appears selected.
                If Редактор_БАЗЫ_Info.Visible Then Редактор_БАЗЫ_Info.Activate() Else Редактор_БАЗЫ_Info.Show(Me)
                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()
                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
