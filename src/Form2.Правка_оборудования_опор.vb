' Lets the user edit the equipment fitted on a support and the materials of each item, all held as
' one delimited string in cell 6 of DataGridView2 row stroka. In that string, lines are separated
' by '#', the items in a line by '^', and an item's fields by '*'. An item's fields are its count,
' its name, then repeating triples of material name, amount and unit. Choosing a line in
' ToolStripComboBox2 fills DataGridView60 with that line's items; clicking column 2 of an item
' sets strokaDOP and fills DataGridView40 with its materials. Edits and deletions split the
' string, swap in the changed part, rejoin all three levels and write it back, and value edits
' also reset the PRAZDEL/PSORT fields and hide DataGridView5, DataGridView500 and DataGridView330.
' The shared flag pred is 1 while code fills grids or removes rows, so the CellValueChanged
' handlers skip those changes.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 the first time a Добавить dialog is opened from here; both branches of each opener
    ''' show the same dialog, so the field only records that it was opened once.
    ''' </summary>
    Dim MOZHNO As Integer

    ''' <summary>
    ''' Keystroke filter for the editing control of DataGridView4 column 1. When that row's unit in
    ''' column 2 is "шт." only digits are kept; for any other unit digits and commas are kept.
    ''' Rejected characters are stripped at once, and a red tooltip shows for 3000 ms. Exceptions,
    ''' such as having no current cell, are swallowed.
    ''' </summary>
    Sub CellEditing23(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 1 Then
                Dim tb As DataGridViewTextBoxEditingControl = sender

                If DataGridView4(2, DataGridView4.CurrentCell.RowIndex).Value = "шт." Then
                    Dim pattern As String = "[^0-9]"
                    If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                        ' The caret goes to the length of the text before it once rejected
                        ' characters are removed. For example, "12a3" with the caret after "a"
                        ' gives the prefix "12a", which is cleaned to "12", so the caret lands at
                        ' 2, between "2" and "3".
                        Dim position As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                        tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                        ' Moves the caret back by the number of rejected characters that stood
                        ' before it.
                        tb.SelectionStart = position
                        ' Using / gives a Double that is rounded on assignment; the pair is the
                        ' centre of the form, passed to ToolTip.Show as coordinates relative to
                        ' the form.
                        Dim my1 As Integer = Me.Height / 2
                        Dim mx1 As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число!!!", Me, mx1, my1, 3000)

                    End If
                Else
                    ' Units other than pieces also accept a comma as the decimal separator; only
                    ' the set of characters is checked, not the number's shape.
                    Dim pattern As String = "[^0-9,]"
                    If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                        Dim position As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                        tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                        tb.SelectionStart = position
                        Dim my1 As Integer = Me.Height / 2
                        Dim mx1 As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, mx1, my1, 3000)

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' With at least one row in DataGridView4, opens Добавить modally in mode 21; an empty grid
    ''' does nothing. Button27_Click does exactly the same.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click
        Try
            If DataGridView4.Rows.Count <> 0 Then
                If MOZHNO = 0 Then
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1
                Else
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same action as ToolStripMenuItem30_Click; keep the two in step when changing either.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Try
            If DataGridView4.Rows.Count <> 0 Then
                If MOZHNO = 0 Then
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1
                Else
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the total support count in the TextBox14 caption in step with column 2 of
    ''' DataGridView2. It runs only for data rows (the header has RowIndex -1) and only while pred
    ''' is 0, so fills made by code are ignored.
    ''' </summary>
    Private Sub DataGridView2_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        Try
            If e.RowIndex <> -1 And pred = 0 Then
                Try
                    If e.ColumnIndex = 2 Then
                        Dim q As Integer = 0
                        For v = 0 To DataGridView2.Rows.Count - 1
                            ' Empty and "0" cells are skipped; any other text goes through CInt. A
                            ' non-numeric value therefore throws, which leaves the caption and the
                            ' derived results untouched. For example, the values "2", "0" and "3"
                            ' give q = 5 and the caption "Опоры ВЛ (всего - 5 шт.)".
                            If DataGridView2(2, v).Value <> "0" And DataGridView2(2, v).Value <> "" Then
                                q = q + CInt(DataGridView2(2, v).Value)
                            End If
                        Next

                        If q = 0 Then
                            TextBox14.Text = "Опоры ВЛ"
                        Else
                            TextBox14.Text = "Опоры ВЛ (всего - " & q & " шт.)"
                        End If
                        Try
                            ' A change in counts invalidates derived results: the PRAZDEL fields
                            ' go back to "", the PSORT fields go back to "0", and the result grids
                            ' are emptied and hidden.
                            PRAZDEL = ""
                            PRAZDELV = ""
                            PRAZDELgot = ""
                            PRAZDELVgot = ""
                            PSORT2 = "0"
                            PSORTV2 = "0"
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
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the equipment of the chosen line into DataGridView60, using SelectedIndex as the
    ''' 0-based index into the '#' segments. Column 0 gets the item name (field 1) and column 1 gets
    ''' the count (field 0). pred is 1 during the fill so DataGridView60_CellValueChanged does not
    ''' write the rows back. The handler runs only while pred is 0 and DataGridView4 has rows.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        Try
            If pred = 0 And DataGridView4.RowCount <> 0 Then
                pred = 1
                Try
                    DataGridView60.Rows.Clear()
                    Dim oborudPoLiniyam As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim oborudLinii As String() = oborudPoLiniyam(ToolStripComboBox2.SelectedIndex).Split("^")
                    For i = 0 To oborudLinii.Length - 1
                        ' Empty items and items with fewer than two fields get no grid row. The
                        ' other handlers index the '^' list with the grid row index, so rows and
                        ' items line up one-to-one only when no item is skipped here.
                        If oborudLinii(i) <> "" Then
                            Dim polyaOborud As String() = oborudLinii(i).Split("*")
                            If polyaOborud.Length > 1 Then
                                DataGridView60.Rows.Add()
                                DataGridView60(0, DataGridView60.RowCount - 1).Value = polyaOborud(1)
                                DataGridView60(1, DataGridView60.RowCount - 1).Value = polyaOborud(0)
                            End If
                        End If
                    Next
                    ' After the fill there is no current cell or selection, DataGridView40 is
                    ' emptied and strokaDOP is -1. No item counts as picked, so Button28 does
                    ' nothing until an item is clicked again.
                    DataGridView60.CurrentCell = Nothing
                    DataGridView60.ClearSelection()
                    DataGridView40.Rows.Clear()
                    strokaDOP = -1
                    ' The line number is shown 1-based: SelectedIndex 0 reads "- линия №1".
                    ToolStripLabel3.Text = "- линия №" + CType(ToolStripComboBox2.SelectedIndex + 1, String)
                Catch ex As Exception

                End Try
                ' Reset outside the inner Try, so an exception during the fill still leaves pred
                ' at 0.
                pred = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes an edited count (column 1) into field 0 of the item at the same index, then rejoins
    ''' the fields with '*', the items with '^' and the lines with '#', replacing cell 6. For
    ''' example, the item "2*A*m*4*шт." edited to 3 becomes "3*A*m*4*шт.", and the other items and
    ''' lines are rejoined unchanged. Skipped while pred is 1.
    ''' </summary>
    Private Sub DataGridView60_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView60.CellValueChanged
        If pred = 0 Then
            Try
                If e.ColumnIndex = 1 Then
                    Dim oborudPoLiniyam As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim oborudLinii As String() = oborudPoLiniyam(ToolStripComboBox2.SelectedIndex).Split("^")
                    Dim polyaOborud As String() = oborudLinii(e.RowIndex).Split("*")
                    polyaOborud(0) = DataGridView60(1, e.RowIndex).Value

                    Dim SKLEI As String = ""
                    For j = 0 To polyaOborud.Length - 1
                        If j = 0 Then
                            SKLEI = polyaOborud(j)
                        Else
                            SKLEI = SKLEI + "*" + polyaOborud(j)
                        End If
                    Next
                    oborudLinii(e.RowIndex) = SKLEI
                    SKLEI = ""
                    For j = 0 To oborudLinii.Length - 1
                        If j = 0 Then
                            SKLEI = oborudLinii(j)
                        Else
                            SKLEI = SKLEI + "^" + oborudLinii(j)
                        End If
                    Next
                    oborudPoLiniyam(ToolStripComboBox2.SelectedIndex) = SKLEI
                    SKLEI = ""
                    For j = 0 To oborudPoLiniyam.Length - 1
                        If j = 0 Then
                            SKLEI = oborudPoLiniyam(j)
                        Else
                            SKLEI = SKLEI + "#" + oborudPoLiniyam(j)
                        End If
                    Next
                    DataGridView2.Rows(stroka).Cells(6).Value = SKLEI

                    ' As in DataGridView2_CellValueChanged, a count change invalidates all derived
                    ' results.
                    Try
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""
                        PSORT2 = "0"
                        PSORTV2 = "0"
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
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' The grid reuses one editing control across edits, so the handler is removed before it is
    ''' added. Otherwise every new edit of column 1 would attach another copy, and the filter would
    ''' run several times per keystroke.
    ''' </summary>
    Public Sub editStart60(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView60.EditingControlShowing
        Try
            If DataGridView60.RowCount > 0 Then
                If DataGridView60.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView60.EditingControl.TextChanged, AddressOf CellEditing60
                    AddHandler DataGridView60.EditingControl.TextChanged, AddressOf CellEditing60
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Digits-only filter for counts in DataGridView60, with the same caret handling and tooltip as
    ''' CellEditing23 and no comma option.
    ''' </summary>
    Public Sub CellEditing60(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView60.CurrentCell.ColumnIndex = 1 Then
                Dim tb As DataGridViewTextBoxEditingControl = sender

                Dim pattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                    Dim position As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                    tb.SelectionStart = position
                    Dim my1 As Integer = Me.Height / 2
                    Dim mx1 As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, mx1, my1, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' pred stays 1 for the whole handler, so filling DataGridView40 does not trigger its
    ''' write-back. A click in column 2 stores the item's row in strokaDOP and lists that item's
    ''' materials, one row per name/amount/unit triple.
    ''' </summary>
    Private Sub DataGridView60_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView60.CellClick
        pred = 1
        Try
            If e.ColumnIndex = 2 Then
                strokaDOP = e.RowIndex
                Try
                    DataGridView40.Rows.Clear()
                    DataGridView40.Visible = True
                    Dim oborudPoLiniyam As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim oborudLinii As String() = oborudPoLiniyam(ToolStripComboBox2.SelectedIndex).Split("^")

                    ' If the clicked row lies beyond the item list, DataGridView40 stays empty but
                    ' visible.
                    If oborudLinii.Length - 1 >= e.RowIndex Then
                        ' Drops the first two fields (count and name) by cutting through the first
                        ' '*' twice. For example, "3*A*m1*4*шт.*m2*1*м2" becomes
                        ' "m1*4*шт.*m2*1*м2": six fields, two rows. An item reduced to "3*A*"
                        ' after its last material was deleted ends as "", which splits into one
                        ' empty field.
                        Dim materialy As String = oborudLinii(e.RowIndex).Remove(0, oborudLinii(e.RowIndex).IndexOf("*") + 1)
                        materialy = materialy.Remove(0, materialy.IndexOf("*") + 1)
                        Dim polyaMaterialov As String() = materialy.ToString.Split("*")

                        ' Length / 3 is a Double rounded to Integer on assignment. Six fields give
                        ' 2 rows, while one empty field gives 1/3, which rounds to 0 rows.
                        DataGridView40.RowCount = (polyaMaterialov.Length) / 3
                        DataGridView40.Refresh()
                        For j = 0 To DataGridView40.RowCount - 1
                            Try

                                ' Column 0 is a combo cell. Its choices come from the first
                                ' catalog row whose columns 1 and 10, joined by a space, equal the
                                ' material name; that row's column 14, split on '^', gives the
                                ' alternatives.
                                Dim CBC As DataGridViewComboBoxCell = DataGridView40.Item(0, j)
                                Try

                                    For q = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                        If Form1.Database1DataSet1.Каталог.Rows(q).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(q).Item(10) = polyaMaterialov(j * 3 + 0) Then
                                            If Form1.Database1DataSet1.Каталог.Rows(q).Item(14) <> Nothing Then

                                                Dim MAS60170 As String() = Form1.Database1DataSet1.Каталог.Rows(q).Item(14).ToString.Split("^")

                                                For y = 0 To MAS60170.Length - 1
                                                    CBC.Items.Add(MAS60170(y))
                                                Next

                                            End If
                                            Exit For

                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' The current name is added when the catalog did not supply it,
                                ' because a combo cell whose value is missing from its Items
                                ' raises a DataError when displayed.
                                If Not CBC.Items.Contains(polyaMaterialov(j * 3 + 0)) Then
                                    CBC.Items.Add(polyaMaterialov(j * 3 + 0))
                                End If
                                DataGridView40(0, j).Value = polyaMaterialov(j * 3 + 0)
                            Catch ex As Exception

                            End Try
                            ' Amount and unit are set outside the inner Try, so they still appear
                            ' if the combo setup fails; units м2 and м3 are shown with
                            ' superscripts.
                            DataGridView40(1, j).Value = polyaMaterialov(j * 3 + 1)
                            DataGridView40(2, j).Value = polyaMaterialov(j * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                            ' Every material row repeats, in column 3, the equipment name from
                            ' DataGridView60 column 0.
                            DataGridView40(3, j).Value = DataGridView60(0, strokaDOP).Value
                        Next

                        DataGridView40.CurrentCell = Nothing
                        DataGridView40.ClearSelection()
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        pred = 0
    End Sub

    ''' <summary>
    ''' Clearing the current cell as soon as the column 0 combo turns dirty ends the edit and
    ''' commits the choice. CellValueChanged then fires on selection rather than when the user
    ''' leaves the cell.
    ''' </summary>
    Private Sub DataGridView40_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView40.CurrentCellDirtyStateChanged
        Try
            If DataGridView40.CurrentCell.ColumnIndex = 0 Then
                DataGridView40.ClearSelection()
                DataGridView40.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles CellClick for three columns in turn: 4 shows catalog information for the row's
    ''' material through Form1.INFOKATALOG, 5 deletes the material row, and 0 opens the combo list.
    ''' Each part has its own Try, so a failure in one does not stop the rest.
    ''' </summary>
    Private Sub DataGridView40_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView40.CellClick

        Try
            If e.ColumnIndex = 4 Then
                Form1.INFOKATALOG(DataGridView40(0, DataGridView40.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
        Try
            If e.ColumnIndex = 5 Then
                ' pred = 1 keeps the row removal and the rewrite that follows from triggering
                ' DataGridView40_CellValueChanged.
                pred = 1
                DataGridView40.Rows.RemoveAt(e.RowIndex)

                ' Rebuilds the material list from the remaining rows as name*amount*unit triples,
                ' taking the unit as displayed in column 2. With no rows left the list is "" and
                ' the item becomes "count*name*".
                Dim SKLEI As String = ""
                For j = 0 To DataGridView40.Rows.Count - 1
                    If j = DataGridView40.Rows.Count - 1 Then
                        SKLEI = SKLEI + DataGridView40(0, j).Value + "*" + DataGridView40(1, j).Value + "*" + DataGridView40(2, j).Value
                    Else
                        SKLEI = SKLEI + DataGridView40(0, j).Value + "*" + DataGridView40(1, j).Value + "*" + DataGridView40(2, j).Value + "*"
                    End If
                Next
                Dim oborudPoLiniyam As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                Dim oborudLinii As String() = oborudPoLiniyam(ToolStripComboBox2.SelectedIndex).Split("^")
                Dim polyaOborud As String() = oborudLinii(strokaDOP).Split("*")
                ' The item is rebuilt as count (DataGridView60 column 1), then name (column 0),
                ' then materials, the order the loaders read. strokaDOP must still point at the
                ' item clicked in DataGridView60.
                oborudLinii(strokaDOP) = DataGridView60(1, strokaDOP).Value + "*" + DataGridView60(0, strokaDOP).Value + "*" + SKLEI
                SKLEI = ""
                For j = 0 To oborudLinii.Length - 1
                    If j = 0 Then
                        SKLEI = oborudLinii(j)
                    Else
                        SKLEI = SKLEI + "^" + oborudLinii(j)
                    End If
                Next
                oborudPoLiniyam(ToolStripComboBox2.SelectedIndex) = SKLEI
                SKLEI = ""
                For j = 0 To oborudPoLiniyam.Length - 1
                    If j = 0 Then
                        SKLEI = oborudPoLiniyam(j)
                    Else
                        SKLEI = SKLEI + "#" + oborudPoLiniyam(j)
                    End If
                Next
                DataGridView2.Rows(stroka).Cells(6).Value = SKLEI
                Try
                    ' rng.Next with equal bounds returns that bound, so the toast always gets 2000
                    ' and a height of 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    toast.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        Try
            ' Clicking the name column makes the cell current, starts editing and sends F4, which
            ' drops down the combo list, so a single click shows the choices.
            If e.ColumnIndex = 0 Then
                DataGridView40.CurrentCell = DataGridView40(e.ColumnIndex, e.RowIndex)
                If DataGridView40.CurrentCell.IsInEditMode = False Then
                    DataGridView40.BeginEdit(True)
                    SendKeys.Send("{F4}")

                End If
            End If
        Catch ex As Exception

        End Try
        pred = 0
    End Sub

    ''' <summary>
    ''' Writes edits to a material name (column 0) or amount (column 1) back to the item at
    ''' strokaDOP, rebuilding the string the same way as a deletion. Changes to the unit or column 3
    ''' are ignored, as are changes made while pred is 1 (loading, deleting).
    ''' </summary>
    Private Sub DataGridView40_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView40.CellValueChanged
        If pred = 0 Then
            Try
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                    Dim SKLEI As String = ""
                    For j = 0 To DataGridView40.Rows.Count - 1
                        If j = DataGridView40.Rows.Count - 1 Then
                            SKLEI = SKLEI + DataGridView40(0, j).Value + "*" + DataGridView40(1, j).Value + "*" + DataGridView40(2, j).Value
                        Else
                            SKLEI = SKLEI + DataGridView40(0, j).Value + "*" + DataGridView40(1, j).Value + "*" + DataGridView40(2, j).Value + "*"
                        End If
                    Next

                    Dim oborudPoLiniyam As String() = DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim oborudLinii As String() = oborudPoLiniyam(ToolStripComboBox2.SelectedIndex).Split("^")
                    Dim polyaOborud As String() = oborudLinii(strokaDOP).Split("*")
                    oborudLinii(strokaDOP) = DataGridView60(1, strokaDOP).Value + "*" + DataGridView60(0, strokaDOP).Value + "*" + SKLEI
                    SKLEI = ""
                    For j = 0 To oborudLinii.Length - 1
                        If j = 0 Then
                            SKLEI = oborudLinii(j)
                        Else
                            SKLEI = SKLEI + "^" + oborudLinii(j)
                        End If
                    Next
                    oborudPoLiniyam(ToolStripComboBox2.SelectedIndex) = SKLEI
                    SKLEI = ""
                    For j = 0 To oborudPoLiniyam.Length - 1
                        If j = 0 Then
                            SKLEI = oborudPoLiniyam(j)
                        Else
                            SKLEI = SKLEI + "#" + oborudPoLiniyam(j)
                        End If
                    Next
                    DataGridView2.Rows(stroka).Cells(6).Value = SKLEI
                    Try
                        ' Only PRAZDELV, PRAZDELVgot and PSORTV2 are reset here, whereas count
                        ' edits also reset PRAZDEL, PRAZDELgot and PSORT2. The result grids are
                        ' cleared as in the other handlers.
                        PRAZDELV = ""
                        PRAZDELVgot = ""
                        PSORTV2 = "0"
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
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens Добавить in mode 210, but only once an item has been picked in DataGridView60
    ''' (strokaDOP is not -1).
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        Try
            If strokaDOP <> -1 Then
                If MOZHNO = 0 Then
                    Добавить.dobavit = 210
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1
                Else
                    Добавить.dobavit = 210
                    Добавить.ShowDialog(Me)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same commit-on-change device as for DataGridView40, applied to column 2 of DataGridView400.
    ''' </summary>
    Private Sub DataGridView400_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView400.CurrentCellDirtyStateChanged
        Try
            If DataGridView400.CurrentCell.ColumnIndex = 2 Then
                DataGridView400.ClearSelection()
                DataGridView400.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
