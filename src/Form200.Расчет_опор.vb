' Runs the pole calculation for a power-line project form. Button5_Click first checks the selected
' project rows, route length, average span, pole-count inputs and wire grades, then asks for
' confirmation. It then derives pole counts by category and writes each count to the first
' matching row of DataGridView2. It also sets item flags in the encoded list in column 6, totals
' the quantities into a header, and clears the dependent result grids and shared fields. pred is 1
' while the calculation runs and is reset to 0 at the end. The two DataGridView3 handlers record
' the clicked cell in rr1 and colum1 and end cell edits as soon as they start.
Imports System.Drawing.Imaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports DocumentFormat
Imports DocumentFormat.OpenXml

Partial Public Class Form200
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Every early exit uses Exit Try, and every exception is caught by an empty Catch, so control
    ''' always reaches the final pred = 0 line. The steps must run in this order: the reset pass
    ''' makes unmatched rows read "0", and the flag pass skips rows whose quantity is still "0".
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        pred = 1
        Try
            If DataGridView2.RowCount = 0 Then
                MsgBox("Выберите типовой проект!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If
            ' An empty field, the literal "0" or text that is not a number is rejected here.
            If Me.TextBox101.Text = "" Or Me.TextBox101.Text = "0" Or Not IsNumeric(Me.TextBox101.Text) Then
                MsgBox("Установите длину трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If
            If Me.TextBox102.Text = "" Or Me.TextBox102.Text = "0" Or Not IsNumeric(Me.TextBox102.Text) Then
                MsgBox("Установите среднюю длину пролета!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If
            ' Only numeric text is required here, so zero is accepted. TextBox104 becomes OUA, and
            ' TextBox105 is doubled to make OPE.
            If Not IsNumeric(Me.TextBox104.Text) Or Not IsNumeric(Me.TextBox105.Text) Then
                MsgBox("Установите количество опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Try
            End If
            ' Each row of DataGridView3 must have a value in column 0, or the whole calculation
            ' stops before any grid is changed.
            For ch = 0 To Me.DataGridView3.RowCount - 1
                If Me.DataGridView3.Rows(ch).Cells(0).Value = "" Or Me.DataGridView3.Rows(ch).Cells(0).Value = Nothing Then
                    MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Try
                End If
            Next

            Dim otv1 As String = "Вы уверены, что хотите выполнить РАСЧЕТ???"
            Dim sty1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim tit1 As String = "Сообщение"
            ' Only a Yes answer goes on. TopMostMsg is added to the style so the question stays
            ' above other windows.
            Dim otvet As MsgBoxResult = MsgBox(otv1, sty1 + MsgBoxStyle.Question + TopMostMsg, tit1)
            If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
                Exit Try
            End If

            Try
                Try
                    ' Sets the quantity in column 2 to "0" on every named row first, so a row that
                    ' no type matches below shows zero instead of an old count.
                    For i = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(1, i).Value <> "" Then
                            DataGridView2.Item(2, i).Value = "0"
                        End If
                    Next
                Catch ex As Exception

                End Try

                Try
                    For i = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(1, i).Value <> "" Then
                            ' Column 6 holds groups split by "#", items within a group split by
                            ' "^", and fields within an item split by "*". Field 0 of each item
                            ' with more than one field is reset to "0", and the string is rebuilt
                            ' with the same separators. For example, "1*A*x^2*B#3*C" becomes
                            ' "0*A*x^0*B#0*C". A null cell here raises an exception, which
                            ' silently ends this pass for the remaining rows.
                            Dim BAS21 As String = DataGridView2.Rows(i).Cells(6).Value.ToString
                            Dim BAS4111 As String() = BAS21.Split("#")
                            For i44 = 0 To BAS4111.Length - 1
                                Dim BAS7111 As String() = BAS4111(i44).Split("^")
                                Dim BAS8111 As String()
                                For i555 = 0 To BAS7111.Length - 1
                                    If BAS7111(i555) <> "" Then
                                        BAS8111 = BAS7111(i555).Split("*")
                                        If BAS8111.Length > 1 Then
                                            BAS8111(0) = "0"
                                            Dim punktStroka As String = ""
                                            For i666 = 0 To BAS8111.Length - 1
                                                If i666 = 0 Then
                                                    punktStroka = BAS8111(i666)
                                                Else
                                                    punktStroka = punktStroka + "*" + BAS8111(i666)
                                                End If
                                            Next
                                            BAS7111(i555) = punktStroka
                                        End If
                                    End If
                                Next
                                Dim gruppaStroka As String = ""
                                For i777 = 0 To BAS7111.Length - 1
                                    If i777 = 0 Then
                                        gruppaStroka = BAS7111(i777)
                                    Else
                                        gruppaStroka = gruppaStroka + "^" + BAS7111(i777)
                                    End If
                                Next
                                BAS4111(i44) = gruppaStroka

                            Next
                            Dim spisokStroka As String = ""
                            For i888 = 0 To BAS4111.Length - 1
                                If i888 = 0 Then
                                    spisokStroka = BAS4111(i888)
                                Else
                                    spisokStroka = spisokStroka + "#" + BAS4111(i888)
                                End If
                            Next
                            DataGridView2.Rows(i).Cells(6).Value = spisokStroka
                        End If
                    Next
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            Dim SOS As Integer = 0
            Dim ANKER As Integer = 0
            Dim UGL As Integer = 0
            Dim OA As Integer = 0
            Dim OUA As Integer = 0
            Dim OPE As Integer = 0
            Try

                ' Total poles is the number of spans plus one. For example, 1000 / 40 gives 25
                ' spans, so 26 poles. The checks above let only numbers reach here.
                SOS = Fix(Me.TextBox101.Text / Me.TextBox102.Text) + 1
                ' OUA is converted implicitly from the text. OA is always 2.
                OUA = TextBox104.Text
                OPE = CInt(TextBox105.Text) * 2
                OA = 2

                ' UGL is a truncated share of the poles left after OUA, OPE and OA: 0.1, 0.2 or
                ' 0.3 depending on the complexity option. For example, with SOS 26, OUA 3, OPE 2
                ' and OA 2, the remainder is 19, and "Средняя" gives Fix(3.8) = 3. Any other combo
                ' text leaves UGL at 0.
                If ComboBox103.Text = "Простая" Then UGL = CInt(Fix(System.Math.Max(0, SOS - (OUA + OPE + OA)) * 0.1))
                If ComboBox103.Text = "Средняя" Then UGL = CInt(Fix(System.Math.Max(0, SOS - (OUA + OPE + OA)) * 0.2))
                If ComboBox103.Text = "Сложная" Then UGL = CInt(Fix(System.Math.Max(0, SOS - (OUA + OPE + OA)) * 0.3))

                ' Anchor poles take the rest, never below zero, so the counts add up to SOS when the
                ' route is long enough. In the example: 26 - (3 + 2 + 2 + 3) = 16.
                ANKER = System.Math.Max(0, SOS - (OUA + OPE + OA + UGL))
                Dim flag As Integer = 0
                Dim flagugl As Integer = 0
                Dim flaganker As Integer = 0
                Dim flagoa As Integer = 0
                Dim flagoua As Integer = 0
                Dim flagoup As Integer = 0
                Dim flagouz As Integer = 0
                Dim flaganul As Integer = 0
                Try
                    ' For each named project row, the first Опора table row is found whose column
                    ' 1 equals grid column 0 and whose column 11 equals the cell's tooltip text.
                    ' The Exit For stops at that first match. The type code in column 14 of that
                    ' row decides which count goes into the quantity column.
                    For i = 0 To DataGridView2.RowCount - 1
                        If DataGridView2.Item(1, i).Value <> "" Then
                            For ih = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows.Count - 1
                                If DataGridView2.Item(0, i).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(ih).Item(1) And DataGridView2.Item(0, i).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(ih).Item(11).ToString Then

                                    ' Each type is written to only the first project row of that
                                    ' type. flaganul keeps the anchor row; with none, flag stays 0
                                    ' and no row takes the folded shares below.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(ih).Item(14) = "ОП" And flag = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(ANKER)
                                        flag = 1
                                        flaganul = i
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(ih).Item(14) = "ОУП" And flagugl = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(UGL)
                                        ' flaganker is set only by an "ОУП" row. It records
                                        ' whether UGL found a row, and the folding step below
                                        ' reads it.
                                        flaganker = 1
                                        flagugl = 1
                                    End If

                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(ih).Item(14) = "ОА" And flagoa = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(OA)
                                        flagoa = 1
                                    End If

                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(ih).Item(14) = "ОУА" And flagoua = 0 Then
                                        DataGridView2.Item(2, i).Value = CStr(OUA)
                                        flagoua = 1
                                    End If
                                    Exit For
                                End If
                            Next
                            ' This check runs apart from the table lookup. The first row whose
                            ' name contains "переходная" or "Переходная" takes OPE and may
                            ' overwrite a count written just above.
                            If (DataGridView2.Item(1, i).Value.ToString.Contains("переходная") Or DataGridView2.Item(1, i).Value.ToString.Contains("Переходная")) And flagouz = 0 Then
                                DataGridView2.Item(2, i).Value = CStr(OPE)
                                flagouz = 1
                            End If
                        End If
                    Next
                    ' Counts that found no row are added to ANKER so the total is not lost. With
                    ' the example numbers and no "ОУП" row, ANKER becomes 16 + 3 = 19. The anchor
                    ' row is rewritten only if one was found (flag = 1).
                    If flagouz = 0 Then
                        ANKER = ANKER + OPE
                        OPE = 0
                        If flag = 1 Then DataGridView2.Item(2, flaganul).Value = CStr(ANKER)
                    End If
                    If flaganker = 0 Then
                        ANKER = ANKER + UGL
                        UGL = 0
                        If flag = 1 Then DataGridView2.Item(2, flaganul).Value = CStr(ANKER)
                    End If

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
            ' This pass changes only rows that received a non-zero quantity. It sets field 0 of
            ' certain items, named in field 1, to "1". A 1-phase subscriber item is set only for
            ' "Сложная", and a 3-phase item for "Средняя" or "Сложная". Other items keep the "0"
            ' set by the reset pass.
            Try
                For i0 = 0 To DataGridView2.RowCount - 1
                    If DataGridView2.Item(1, i0).Value <> "" And DataGridView2.Item(2, i0).Value <> "0" Then
                        Dim BAS2 As String = DataGridView2.Rows(i0).Cells(6).Value.ToString
                        Dim BAS411 As String() = BAS2.Split("#")
                        For i4 = 0 To BAS411.Length - 1
                            Dim BAS711 As String() = BAS411(i4).Split("^")
                            Dim BAS811 As String()
                            For i5 = 0 To BAS711.Length - 1
                                If BAS711(i5) <> "" Then
                                    BAS811 = BAS711(i5).Split("*")
                                    If BAS811.Length > 1 Then
                                        If BAS811(1) = "Абонентское ответвление (1-фазное)" Or BAS811(1) = "Спецификация (абонент-1 ф.)" Then
                                            If ComboBox103.Text = "Простая" Then BAS811(0) = "0"
                                            If ComboBox103.Text = "Средняя" Then BAS811(0) = "0"
                                            If ComboBox103.Text = "Сложная" Then BAS811(0) = "1"
                                        End If

                                        If BAS811(1) = "Абонентское ответвление (3-фазное)" Or BAS811(1) = "Спецификация (абонент-3 ф.)" Then
                                            If ComboBox103.Text = "Простая" Then BAS811(0) = "0"
                                            If ComboBox103.Text = "Средняя" Then BAS811(0) = "1"
                                            If ComboBox103.Text = "Сложная" Then BAS811(0) = "1"
                                        End If

                                        ' In rows whose name contains "анкерная" or "концевая",
                                        ' the loop-joint specification item is always flagged,
                                        ' whatever the complexity.
                                        If DataGridView2.Item(1, i0).Value.ToString.Contains("анкерная") Or DataGridView2.Item(1, i0).Value.ToString.Contains("концевая") Then
                                            If BAS811(1) = "Спецификация (соединение в шлейфе)" Then
                                                BAS811(0) = "1"
                                            End If
                                        End If

                                        Dim punktStroka As String = ""
                                        For i6 = 0 To BAS811.Length - 1
                                            If i6 = 0 Then
                                                punktStroka = BAS811(i6)
                                            Else
                                                punktStroka = punktStroka + "*" + BAS811(i6)
                                            End If
                                        Next
                                        BAS711(i5) = punktStroka
                                    End If
                                End If
                            Next
                            ' Empty items after the first are dropped when the group is rebuilt,
                            ' so "a^^b" becomes "a^b". A leading empty item still leaves a leading
                            ' "^".
                            Dim gruppaStroka As String = ""
                            For i7 = 0 To BAS711.Length - 1
                                If BAS711(i7) <> "" Then
                                    If i7 = 0 Then
                                        gruppaStroka = BAS711(i7)
                                    Else
                                        gruppaStroka = gruppaStroka + "^" + BAS711(i7)
                                    End If
                                End If
                            Next
                            BAS411(i4) = gruppaStroka
                        Next
                        Dim spisokStroka As String = ""
                        For i8 = 0 To BAS411.Length - 1
                            If i8 = 0 Then
                                spisokStroka = BAS411(i8)
                            Else
                                spisokStroka = spisokStroka + "#" + BAS411(i8)
                            End If
                        Next
                        DataGridView2.Rows(i0).Cells(6).Value = spisokStroka
                    End If
                Next
            Catch ex As Exception

            End Try


            Try
                Try
                    ' Sums all non-zero quantities. With every type present in the example, the
                    ' counts add up to 26, and the header becomes "Опоры ВЛ (всего - 26 шт.)". A
                    ' non-numeric quantity makes CInt throw, which leaves the header unchanged.
                    Dim kolop As Integer = 0
                    For i = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                            kolop = kolop + CInt(DataGridView2.Item(2, i).Value)
                        End If
                    Next

                    If kolop = 0 Then
                        TextBox14.Text = "Опоры ВЛ"
                    Else
                        TextBox14.Text = "Опоры ВЛ (всего - " + CStr(kolop) + " шт.)"
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            Try
                ' Clears the results built from the previous calculation and resets their header
                ' texts and the shared PRAZDEL and PSORT fields, so old outputs do not stay next
                ' to the new counts.
                Me.DataGridView4.Rows.Clear()
                Me.DataGridView60.Rows.Clear()
                Me.DataGridView40.Rows.Clear()
                Me.DataGridView400.Rows.Clear()

                Me.TextBox22.Text = "Спецификация"
                Me.TextBox220.Text = "Дополнительное оборудование"
                Me.TextBox7.Text = "Ведомость объёмов работ"
                Me.ToolStripLabel3.Text = ""
                Me.ToolStripComboBox2.Text = Nothing
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()

                ' These grids are hidden only when they had rows. An empty grid keeps its current
                ' visibility.
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If

                Try
                    PRAZDEL = ""
                    PRAZDELV = ""
                    PRAZDELgot = "" : PRAZDELVgot = ""
                    PSORT2 = "0" : PSORTV2 = "0"
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            ' This message appears even if an inner step failed, because the inner Catch blocks
            ' swallow their exceptions.
            MsgBox("Расчет выполнен!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

        Catch ex As Exception

        End Try
        pred = 0
    End Sub

    ''' <summary>
    ''' rr1 and colum1 are set before the current cell changes. A header click gives an index of -1,
    ''' so they still store -1, and the Item call then throws and is ignored.
    ''' </summary>
    Private Sub DataGridView3_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        Try
            rr1 = e.RowIndex
            colum1 = e.ColumnIndex
            DataGridView3.CurrentCell = DataGridView3.Item(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing the current cell as soon as it becomes dirty ends the edit, so a change such as a
    ''' combo box pick is committed at once instead of when focus moves.
    ''' </summary>
    Private Sub DataGridView3_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView3.CurrentCellDirtyStateChanged
        Try
            DataGridView3.ClearSelection()
            DataGridView3.CurrentCell = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
