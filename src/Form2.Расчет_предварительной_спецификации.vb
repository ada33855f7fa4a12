' Runs a preliminary specification calculation for an overhead line when Button5 is clicked. The
' click handler checks the inputs and asks for confirmation, then zeroes the support counts and
' equipment quantities in DataGridView2. It computes the counts of each support kind from the
' route length and average span, and writes each count to the first grid row whose catalogue entry
' in Form1's Опора table carries the matching type code. It then sets equipment quantities by
' terrain, totals the supports into a header, and clears the downstream result grids and shared
' section state. Two DataGridView3 handlers record the clicked cell in rr1 and colum1 and drop the
' current cell once an edit starts.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of the last mouse-down in DataGridView3, set before the cell is made current, so
    ''' it can hold -1 for a header click.
    ''' </summary>
    Public rr1 As Integer
    ''' <summary>
    ''' Column index of that same mouse-down, stored in step with rr1.
    ''' </summary>
    Public colum1 As Integer

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' pred stays 1 while the calculation runs, and label 1 resets it to 0. Validation
        ' failures, a declined prompt and the outer catch all end at label 1.
        pred = 1
        Try
            ' Each failed check shows an error and jumps to label 1, so later checks and the
            ' calculation are skipped.
            If DataGridView2.RowCount = 0 Then MsgBox("Выберите типовой проект!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
            ' The route length must be non-empty, not the literal "0" and numeric, because it is
            ' the dividend for the support count below.
            If TextBox101.Text = "" Or TextBox101.Text = "0" Or Not IsNumeric(TextBox101.Text) Then MsgBox("Установите длину трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
            If TextBox102.Text = "" Or TextBox102.Text = "0" Or Not IsNumeric(TextBox102.Text) Then MsgBox("Установите среднюю длину пролета!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
            If Not IsNumeric(TextBox104.Text) Or Not IsNumeric(TextBox105.Text) Then MsgBox("Установите количество опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
            ' Every row of DataGridView3 needs a wire brand in column 0. The first empty one
            ' aborts the calculation.
            For c As Integer = 0 To DataGridView3.RowCount - 1
                If DataGridView3.Rows(c).Cells(0).Value = "" Or DataGridView3.Rows(c).Cells(0).Value = Nothing Then MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo 1
            Next

            'Задаем вопрос
            Dim Otvet As String
            Dim Buttons As MsgBoxStyle
            Dim Title As String
            Dim Otvet2 As MsgBoxResult
            Otvet = "Вы уверены, что хотите выполнить РАСЧЕТ???"
            Buttons = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"
            Otvet2 = MsgBox(Otvet, Buttons + MsgBoxStyle.Question + TopMostMsg, Title)

            ' Only three buttons are offered, so only Yes lets the calculation go on.
            If Otvet2 = vbNo Or Otvet2 = vbCancel Or Otvet2 = vbAbort Or Otvet2 = vbIgnore Then GoTo 1

            Try
                Try
                    ' Every row with a name in column 1 has its support count reset to "0" before
                    ' new counts are assigned. Rows left out of the assignment below therefore end
                    ' at zero.
                    For i As Integer = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(1, i).Value <> "" Then
                            DataGridView2.Item(2, i).Value = "0"
                        End If
                    Next
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(1, i).Value <> "" Then
                            ' Column 6 holds the equipment as nested lists: segments split on "#",
                            ' items on "^", fields on "*". This pass sets the first field of every
                            ' item with more than one field to "0" and rejoins with the same
                            ' separators. Single-field and empty items come back unchanged.
                            Dim oborudPoLiniyam As String() = DataGridView2.Rows(i).Cells(6).Value.ToString.Split("#")
                            Dim rebuiltText As String = ""
                            For k As Integer = 0 To oborudPoLiniyam.Length - 1
                                Dim oborudLinii As String() = oborudPoLiniyam(k).Split("^")
                                For t As Integer = 0 To oborudLinii.Length - 1
                                    If oborudLinii(t) <> "" Then
                                        Dim polyaOborud As String() = oborudLinii(t).Split("*")
                                        If polyaOborud.Length > 1 Then
                                            polyaOborud(0) = "0"
                                            Dim rebuiltItem As String = ""
                                            For t1 As Integer = 0 To polyaOborud.Length - 1
                                                If t1 = 0 Then
                                                    rebuiltItem = polyaOborud(t1)
                                                Else
                                                    rebuiltItem = rebuiltItem & "*" & polyaOborud(t1)
                                                End If
                                            Next
                                            oborudLinii(t) = rebuiltItem
                                        End If
                                    End If
                                Next
                                Dim rebuiltSegment As String = ""
                                For t2 As Integer = 0 To oborudLinii.Length - 1
                                    If t2 = 0 Then
                                        rebuiltSegment = oborudLinii(t2)
                                    Else
                                        rebuiltSegment = rebuiltSegment & "^" & oborudLinii(t2)
                                    End If
                                Next

                                oborudPoLiniyam(k) = rebuiltSegment
                            Next

                            For f As Integer = 0 To oborudPoLiniyam.Length - 1
                                If f = 0 Then
                                    rebuiltText = oborudPoLiniyam(f)
                                Else
                                    rebuiltText = rebuiltText & "#" & oborudPoLiniyam(f)
                                End If
                            Next
                            DataGridView2.Rows(i).Cells(6).Value = rebuiltText
                        End If
                    Next
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

            Dim f1 As Integer = 0
            Dim f2 As Integer = 0
            Dim f3 As Integer = 0
            Dim f4 As Integer = 0
            Dim f5 As Integer = 0
            Dim f6 As Integer = 0

            'проверяем новый вариант
            Try
                ' The support total is the spans plus one. Worked: length 1000 and span 45 give
                ' 22.22, truncated to 22, plus 1 makes f1 = 23.
                f1 = Math.Truncate(CDbl(TextBox101.Text) / CDbl(TextBox102.Text)) + 1
                ' f5 is taken as typed from TextBox104 and goes to the ОУА row. f6 is twice
                ' TextBox105 and goes to the transition row. f4 is a fixed 2 for the ОА row.
                f5 = TextBox104.Text
                f6 = CInt(TextBox105.Text) * 2
                f4 = 2
                ' f3 takes 10, 20 or 30 percent of what is left after the fixed counts, depending
                ' on terrain. Worked: f1 = 23, f5 = 3, f6 = 2, f4 = 2 on "Средняя" gives (23 - 7)
                ' * 0.2 = 3.2, truncated to 3; f2 then gets 23 - 10 = 13. Any other terrain text
                ' leaves f3 at 0. Neither count goes below zero on a short route.
                If ComboBox103.Text = "Простая" Then f3 = Math.Truncate(Math.Max(0, f1 - (f5 + f6 + f4)) * 0.1)
                If ComboBox103.Text = "Средняя" Then f3 = Math.Truncate(Math.Max(0, f1 - (f5 + f6 + f4)) * 0.2)
                If ComboBox103.Text = "Сложная" Then f3 = Math.Truncate(Math.Max(0, f1 - (f5 + f6 + f4)) * 0.3)
                ' f2 takes whatever is left after the other counts, which makes it the count for
                ' the ОП row.
                f2 = Math.Max(0, f1 - (f5 + f6 + f4 + f3))

                Dim pp As Integer = 0
                Dim pp2 As Integer = 0
                Dim pp21 As Integer = 0
                Dim pp3 As Integer = 0
                Dim pp4 As Integer = 0
                Dim pp5 As Integer = 0
                Dim pp6 As Integer = 0
                Dim pp7 As Integer = 0
                Try
                    For i As Integer = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(1, i).Value <> "" Then
                            ' A grid row matches a catalogue row when column 0 equals catalogue
                            ' item 1 and the cell's tooltip equals item 11. Only the first match
                            ' is used, because of Exit For.
                            For u As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                If DataGridView2.Item(0, i).Value = Form1.Database1DataSet1.Опора.Rows(u).Item(1) And DataGridView2.Item(0, i).ToolTipText = Form1.Database1DataSet1.Опора.Rows(u).Item(11).ToString Then
                                    ' Each type code fills only the first grid row that carries
                                    ' it, guarded by the pp flags. pp2 keeps the ОП row's index so
                                    ' totals can be folded into it later.
                                    If Form1.Database1DataSet1.Опора.Rows(u).Item(14) = "ОП" And pp3 = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(f2)
                                        pp3 = 1
                                        pp2 = i
                                    End If
                                    ' pp21 records that some row takes the ОУП count. If none
                                    ' does, that count is folded into the ОП row below.
                                    If Form1.Database1DataSet1.Опора.Rows(u).Item(14) = "ОУП" And pp5 = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(f3)
                                        pp21 = 1
                                        pp5 = 1
                                    End If
                                    If Form1.Database1DataSet1.Опора.Rows(u).Item(14) = "ОА" And pp7 = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(f4)
                                        pp7 = 1
                                    End If
                                    If Form1.Database1DataSet1.Опора.Rows(u).Item(14) = "ОУА" And pp6 = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(f5)
                                        pp6 = 1
                                    End If
                                    Exit For
                                End If
                            Next
                            ' This check runs after the catalogue match, so a row whose name
                            ' contains "переходная" gets f6 even if an earlier match already gave
                            ' it another count. Only the first such row is filled.
                            If (DataGridView2.Item(1, i).Value.ToString.Contains("переходная") Or DataGridView2.Item(1, i).Value.ToString.Contains("Переходная")) And pp = 0 Then
                                DataGridView2.Item(2, i).Value = CStr(f6)
                                pp = 1
                            End If
                        End If
                    Next
                    'если перехода нет
                    If pp = 0 Then
                        ' With no transition row, its supports become ordinary ОП supports.
                        ' Worked: f2 = 13 and f6 = 2 give f2 = 15.
                        f2 = f2 + f6
                        f6 = 0
                        ' When no ОП row matched there is no row to take the folded total.
                        If pp3 = 1 Then DataGridView2.Item(2, pp2).Value = CStr(f2)
                    End If
                    'если не нужна опора с 3 отпайками
                    If pp21 = 0 Then
                        ' With no ОУП row, f3 is folded in the same way. Continuing the example,
                        ' f3 = 3 raises f2 to 18.
                        f2 = f2 + f3
                        f3 = 0
                        If pp3 = 1 Then DataGridView2.Item(2, pp2).Value = CStr(f2)
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

            Try
                For i As Integer = 0 To DataGridView2.RowCount - 1
                    ' The second equipment pass touches only named rows whose support count is now
                    ' non-zero.
                    If DataGridView2.Item(1, i).Value <> "" And DataGridView2.Item(2, i).Value <> "0" Then
                        Dim oborudPoLiniyam As String() = DataGridView2.Rows(i).Cells(6).Value.ToString.Split("#")
                        Dim rebuiltText As String = ""
                        For k As Integer = 0 To oborudPoLiniyam.Length - 1
                            Dim oborudLinii As String() = oborudPoLiniyam(k).Split("^")
                            For t As Integer = 0 To oborudLinii.Length - 1
                                If oborudLinii(t) <> "" Then
                                    Dim polyaOborud As String() = oborudLinii(t).Split("*")
                                    If polyaOborud.Length > 1 Then
                                        ' One-phase subscriber branch items get quantity 1 only on
                                        ' "Сложная" terrain. Three-phase items get 1 on "Средняя"
                                        ' or "Сложная". Any other terrain text keeps the "0" set
                                        ' by the first pass.
                                        If polyaOborud(1) = "Абонентское ответвление (1-фазное)" Or polyaOborud(1) = "Спецификация (абонент-1 ф.)" Then
                                            If ComboBox103.Text = "Простая" Then polyaOborud(0) = "0"
                                            If ComboBox103.Text = "Средняя" Then polyaOborud(0) = "0"
                                            If ComboBox103.Text = "Сложная" Then polyaOborud(0) = "1"
                                        End If
                                        If polyaOborud(1) = "Абонентское ответвление (3-фазное)" Or polyaOborud(1) = "Спецификация (абонент-3 ф.)" Then
                                            If ComboBox103.Text = "Простая" Then polyaOborud(0) = "0"
                                            If ComboBox103.Text = "Средняя" Then polyaOborud(0) = "1"
                                            If ComboBox103.Text = "Сложная" Then polyaOborud(0) = "1"
                                        End If
                                        ' On rows whose name mentions "анкерная" or "концевая",
                                        ' the loop-connection item is set to 1 whatever the
                                        ' terrain.
                                        If DataGridView2.Item(1, i).Value.ToString.Contains("анкерная") Or DataGridView2.Item(1, i).Value.ToString.Contains("концевая") Then
                                            If polyaOborud(1) = "Спецификация (соединение в шлейфе)" Then polyaOborud(0) = "1"
                                        End If
                                        Dim rebuiltItem As String = ""
                                        For t1 As Integer = 0 To polyaOborud.Length - 1
                                            If t1 = 0 Then
                                                rebuiltItem = polyaOborud(t1)
                                            Else
                                                rebuiltItem = rebuiltItem & "*" & polyaOborud(t1)
                                            End If
                                        Next
                                        oborudLinii(t) = rebuiltItem
                                    End If
                                End If
                            Next
                            Dim rebuiltSegment As String = ""
                            For t2 As Integer = 0 To oborudLinii.Length - 1
                                ' Unlike the first pass, empty items are dropped when a segment is
                                ' rejoined.
                                If oborudLinii(t2) <> "" Then
                                    If t2 = 0 Then
                                        rebuiltSegment = oborudLinii(t2)
                                    Else
                                        rebuiltSegment = rebuiltSegment & "^" & oborudLinii(t2)
                                    End If
                                End If
                            Next

                            oborudPoLiniyam(k) = rebuiltSegment
                        Next

                        For f As Integer = 0 To oborudPoLiniyam.Length - 1
                            If f = 0 Then
                                rebuiltText = oborudPoLiniyam(f)
                            Else
                                rebuiltText = rebuiltText & "#" & oborudPoLiniyam(f)
                            End If
                        Next
                        DataGridView2.Rows(i).Cells(6).Value = rebuiltText
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                Try
                    Dim r As Integer = 0
                    ' Sums every non-empty, non-zero count. When f1 covers the fixed counts, the
                    ' parts add back to f1: 13 + 3 + 2 + 3 + 2 = 23 gives "всего - 23 шт.".
                    For i As Integer = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                            r = r + CInt(DataGridView2.Item(2, i).Value)
                        End If
                    Next
                    ' A zero total keeps the plain header without a count.
                    If r = 0 Then
                        TextBox14.Text = "Опоры ВЛ"
                    Else
                        TextBox14.Text = "Опоры ВЛ (всего - " & CStr(r) & " шт.)"
                    End If

                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

            Try
                ' The specification, additional equipment and work-volume grids are emptied and
                ' their headers reset. Output built from earlier counts does not remain beside the
                ' new ones.
                DataGridView4.Rows.Clear()
                DataGridView60.Rows.Clear()
                DataGridView40.Rows.Clear()
                DataGridView400.Rows.Clear()
                TextBox22.Text = "Спецификация"
                TextBox220.Text = "Дополнительное оборудование"
                TextBox7.Text = "Ведомость объёмов работ"
                ToolStripLabel3.Text = ""
                ToolStripComboBox2.Text = Nothing
                ' Clearing the current cell and selection in DataGridView2 leaves no row chosen
                ' after the recalculation.
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()

                ' Each of these grids is hidden only when it had rows to clear. An empty grid
                ' keeps its current visibility.
                If DataGridView5.RowCount <> 0 Then DataGridView5.Rows.Clear() : DataGridView5.Visible = False
                If DataGridView500.RowCount <> 0 Then DataGridView500.Rows.Clear() : DataGridView500.Visible = False
                If DataGridView330.RowCount <> 0 Then DataGridView330.Rows.Clear() : DataGridView330.Visible = False

                Try
                    ' The shared section names are reset to empty and their sort markers to "0" in
                    ' a guarded block. A failure here does not stop the confirmation message.
                    PRAZDEL = ""
                    PRAZDELV = ""
                    PRAZDELgot = ""
                    PRAZDELVgot = ""
                    PSORT2 = "0"
                    PSORTV2 = "0"
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

            MsgBox("Расчет выполнен!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
        End Try
1:
        pred = 0
    End Sub

    ''' <summary>
    ''' The clicked row and column are stored before the lookup. A header click gives -1, so the
    ''' Item call throws and is swallowed, with rr1 and colum1 still holding -1.
    ''' </summary>
    Private Sub DataGridView3_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        Try
            rr1 = e.RowIndex
            colum1 = e.ColumnIndex
            ' Making the pressed cell current selects the right-clicked cell as well as the
            ' left-clicked one.
            DataGridView3.CurrentCell = DataGridView3.Item(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Once an edit marks the current cell dirty, the selection and current cell are cleared, which
    ''' takes the grid out of that cell's edit.
    ''' </summary>
    Private Sub DataGridView3_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView3.CurrentCellDirtyStateChanged
        Try
            DataGridView3.ClearSelection()
            DataGridView3.CurrentCell = Nothing
        Catch ex As Exception
        End Try
    End Sub
End Class
