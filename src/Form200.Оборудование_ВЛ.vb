' Event handlers on Form200 edit overhead-line equipment held as one encoded string in column 6 of
' row stroka of DataGridView2. In that string "#" separates lines, chosen by ToolStripComboBox2;
' "^" separates records, listed in DataGridView60; "*" separates fields. Each record's first two
' fields are its numeric value and its label, and the remaining fields form name*value*unit
' triples shown in DataGridView40. Every edit splits the string, replaces one piece, joins it back
' and writes it to the cell, then clears the derived PRAZDEL/PSORT values and the DataGridView5,
' 500 and 330 grids so they must be rebuilt. The pred flag is set to 1 while grids are filled by
' code, so the CellValueChanged handlers ignore those writes; strokaDOP holds the open record, or
' -1 when none is open.
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Runtime.InteropServices.ComTypes
Imports Microsoft

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters typing in column 1 of DataGridView4, where sender must be the text box editing
    ''' control. Rows whose unit in column 2 is "шт." accept digits only; every other row also
    ''' accepts commas. Any exception, including a failed cast of sender, is swallowed.
    ''' </summary>
    Public Sub CellEditing23(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Me.DataGridView4.CurrentCell.ColumnIndex = 1 Then
                Dim Edit As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' The unit in column 2 of the row being edited decides whether fractional input
                ' with a comma is allowed.
                If Me.DataGridView4.Item(2, Me.DataGridView4.CurrentCell.RowIndex).Value = "шт." Then
                    Dim pattern As String = "[^0-9]"
                    If System.Text.RegularExpressions.Regex.IsMatch(Edit.Text, pattern) Then
                        ' Only the text before the caret is filtered to find the new caret
                        ' position. For example, with "12a3" and the caret after "a" (position 3),
                        ' the prefix "12a" becomes "12", so the caret lands at 2, just before "3".
                        Dim CaretPos As Integer = System.Text.RegularExpressions.Regex.Replace(Edit.Text.Substring(0, Edit.SelectionStart), pattern, "").Length
                        Edit.Text = System.Text.RegularExpressions.Regex.Replace(Edit.Text, pattern, "")
                        ' The caret moves back by the number of rejected characters that stood
                        ' before it.
                        Edit.SelectionStart = CaretPos
                        ' Half the form's size puts the tooltip near the middle of the form; it
                        ' stays visible for 3000 ms.
                        Dim HoBr As Integer = Me.Height / 2
                        Dim woBr As Integer = Me.Width / 2
                        Me.Tt.ForeColor = Color.White
                        Me.Tt.ToolTipIcon = ToolTipIcon.Info
                        Me.Tt.ToolTipTitle = "Ошибка!"
                        Me.Tt.BackColor = Color.DarkRed
                        Me.Tt.Show("Введите целое число!!!", Me, woBr, HoBr, 3000)
                    End If
                Else
                    Dim pattern As String = "[^0-9,]" 'разрешаем только цифры
                    If System.Text.RegularExpressions.Regex.IsMatch(Edit.Text, pattern) Then
                        Dim CaretPos As Integer = System.Text.RegularExpressions.Regex.Replace(Edit.Text.Substring(0, Edit.SelectionStart), pattern, "").Length
                        Edit.Text = System.Text.RegularExpressions.Regex.Replace(Edit.Text, pattern, "")
                        Edit.SelectionStart = CaretPos
                        Dim HoBr As Integer = Me.Height / 2
                        Dim woBr As Integer = Me.Width / 2
                        Me.Tt.ForeColor = Color.White
                        Me.Tt.ToolTipIcon = ToolTipIcon.Info
                        Me.Tt.ToolTipTitle = "Ошибка!"
                        Me.Tt.BackColor = Color.DarkRed
                        Me.Tt.Show("Введите целое число (с запятой)!!!", Me, woBr, HoBr, 3000)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the Добавить dialog in mode 21 when DataGridView4 has rows; with an empty grid nothing
    ''' happens.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        Try
            If Me.DataGridView4.Rows.Count <> 0 Then
                If MOZHNO = 0 Then 'Добавление строк запрещено 0-запрещено, 1-разрешено 
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                    ' ShowDialog blocks, so the flag changes only after the dialog has closed.
                    ' Both branches open the same dialog, and the only difference is this flag
                    ' update.
                    MOZHNO = 1 'Добавление строк разрешено 0-запрещено, 1-разрешено
                Else
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does exactly the same as ToolStripMenuItem30_Click: it opens Добавить in mode 21 when
    ''' DataGridView4 is not empty.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Try
            If Me.DataGridView4.Rows.Count <> 0 Then
                If MOZHNO = 0 Then 'Добавление строк запрещено 0-запрещено, 1-разрешено 
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1 'Добавление строк разрешено 0-запрещено, 1-разрешено
                Else
                    Добавить.dobavit = 21
                    Добавить.ShowDialog(Me)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the total in column 2 of DataGridView2 and shows it in the TextBox14 heading
    ''' whenever a value in that column changes.
    ''' </summary>
    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        Try
            ' Header-row events and changes made while pred is 1 are ignored.
            If Not e.RowIndex = -1 And Me.pred = 0 Then
                Try
                    If e.ColumnIndex = 2 Then
                        Dim KOLOK As Integer = 0
                        For i As Integer = 0 To DataGridView2.Rows.Count - 1
                            ' Cells holding "0" or "" are skipped, and every other value must
                            ' convert with CInt. If one does not convert, the inner Catch leaves
                            ' the heading and the derived data unchanged.
                            If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                                KOLOK += CInt(DataGridView2.Item(2, i).Value)
                            End If
                        Next
                        ' For example, column values "3", "" and "5" give KOLOK = 8 and the
                        ' heading "Опоры ВЛ (всего - 8 шт.)"; a total of 0 shows the bare heading.
                        If KOLOK = 0 Then
                            TextBox14.Text = "Опоры ВЛ"
                        Else
                            TextBox14.Text = "Опоры ВЛ" & " (всего - " & KOLOK & " шт.)"
                        End If
                        ' The totals changed, so the cached PRAZDEL/PSORT values and the three
                        ' result grids are discarded and hidden, to be rebuilt later.
                        Try
                            PRAZDEL = ""
                            PRAZDELV = ""
                            PRAZDELgot = ""
                            PRAZDELVgot = ""
                            PSORT2 = "0"
                            PSORTV2 = "0"
                            If Me.DataGridView5.RowCount <> 0 Then
                                Me.DataGridView5.Rows.Clear()
                                Me.DataGridView5.Visible = False
                            End If
                            If Me.DataGridView500.RowCount <> 0 Then
                                Me.DataGridView500.Rows.Clear()
                                Me.DataGridView500.Visible = False
                            End If
                            If Me.DataGridView330.RowCount <> 0 Then
                                Me.DataGridView330.Rows.Clear()
                                Me.DataGridView330.Visible = False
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
    ''' Loads the records of the selected line into DataGridView60. pred stays 1 while the grid
    ''' fills, so DataGridView60_CellValueChanged does not write these values back.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        Try
            If Me.pred = 0 And Me.DataGridView4.RowCount <> 0 Then
                Me.pred = 1
                Try
                    Me.DataGridView60.Rows.Clear()
                    ' Segment index = combo index: the n-th "#" piece of the cell belongs to the
                    ' n-th combo entry, and an index past the last piece throws and is swallowed.
                    Dim KOLD() As String = Me.DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim STR() As String = KOLD(Me.ToolStripComboBox2.SelectedIndex).Split("^") ' деление строки 
                    For j As Integer = 0 To STR.Length - 1
                        If STR(j) <> "" Then
                            Dim STRP() As String = STR(j).Split("*")
                            ' Records with fewer than two "*" fields are not listed. Other
                            ' handlers use the grid row index directly as the record index within
                            ' the segment.
                            If STRP.Length > 1 Then
                                Me.DataGridView60.Rows.Add()
                                ' The fields are shown swapped: field 1 (the label) goes to column
                                ' 0 and field 0 (the number) goes to the editable column 1.
                                Me.DataGridView60.Item(0, Me.DataGridView60.RowCount - 1).Value = STRP(1)
                                Me.DataGridView60.Item(1, Me.DataGridView60.RowCount - 1).Value = STRP(0)
                            End If
                        End If
                    Next
                    Me.DataGridView60.CurrentCell = Nothing
                    Me.DataGridView60.ClearSelection()
                    Me.DataGridView40.Rows.Clear()
                    ' Switching lines closes any open record, so DataGridView40 is emptied and
                    ' Button28 stays inactive until a record is opened again.
                    Me.strokaDOP = -1
                    ' + binds tighter than &, so a SelectedIndex of 0 gives "- линия №1".
                    Me.ToolStripLabel3.Text = "- линия №" & Me.ToolStripComboBox2.SelectedIndex + 1
                Catch ex As Exception

                End Try
                ' Reset outside the inner Try, so the guard is lowered even when loading fails.
                Me.pred = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes an edited number from column 1 of DataGridView60 back into field 0 of the matching
    ''' record, then rebuilds the whole cell string.
    ''' </summary>
    Private Sub DataGridView60_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView60.CellValueChanged
        If Me.pred = 0 Then
            Try
                If e.ColumnIndex = 1 Then
                    Dim KOLD() As String = Me.DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim STR() As String = KOLD(Me.ToolStripComboBox2.SelectedIndex).Split("^") ' деление строки 
                    ' e.RowIndex is used as the record index inside the current segment, which
                    ' assumes the grid rows match the "^" pieces one to one.
                    Dim STRP() As String = STR(e.RowIndex).Split("*") ' деление строки 
                    STRP(0) = Me.DataGridView60.Item(1, e.RowIndex).Value
                    Dim PUT As String = "" ' собираем в пути 
                    ' These three join loops act like String.Join with "*", "^" and "#". Empty
                    ' pieces are kept, so the layout of all other records and lines comes back
                    ' unchanged. For example, "5*П1*Провод*2*м" with 7 entered becomes
                    ' "7*П1*Провод*2*м".
                    For j As Integer = 0 To STRP.Length - 1
                        If j = 0 Then
                            PUT = STRP(j)
                        Else
                            PUT = PUT & "*" & STRP(j)
                        End If
                    Next
                    STR(e.RowIndex) = PUT 'сохраняем изменение столбцов с разделителем кавычки (*)
                    PUT = "" ' собираем в пути 
                    For j As Integer = 0 To STR.Length - 1
                        If j = 0 Then
                            PUT = STR(j)
                        Else
                            PUT = PUT & "^" & STR(j)
                        End If
                    Next
                    KOLD(Me.ToolStripComboBox2.SelectedIndex) = PUT 'сохраняем изменение линии
                    PUT = "" ' собираем в пути 
                    For j As Integer = 0 To KOLD.Length - 1
                        If j = 0 Then
                            PUT = KOLD(j)
                        Else
                            PUT = PUT & "#" & KOLD(j)
                        End If
                    Next
                    Me.DataGridView2.Rows(stroka).Cells(6).Value = PUT 'сохраняем изменение строки
                    ' The record's number changed, so all derived data is reset, just as in
                    ' DataGridView2_CellValueChanged.
                    Try
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""
                        PSORT2 = "0"
                        PSORTV2 = "0"
                        If Me.DataGridView5.RowCount <> 0 Then
                            Me.DataGridView5.Rows.Clear()
                            Me.DataGridView5.Visible = False
                        End If
                        If Me.DataGridView500.RowCount <> 0 Then
                            Me.DataGridView500.Rows.Clear()
                            Me.DataGridView500.Visible = False
                        End If
                        If Me.DataGridView330.RowCount <> 0 Then
                            Me.DataGridView330.Rows.Clear()
                            Me.DataGridView330.Visible = False
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hooks digit-only filtering onto the editor of column 1 in DataGridView60 each time an
    ''' editing control is shown.
    ''' </summary>
    Public Sub editStart60(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView60.EditingControlShowing
        Try
            If Me.DataGridView60.RowCount > 0 Then
                If Me.DataGridView60.CurrentCell.ColumnIndex = 1 Then
                    ' The grid can show the same editing control again, so removing the handler
                    ' before adding it keeps at most one subscription from this method. The
                    ' handler also stays attached while other columns are edited, which is why
                    ' CellEditing60 checks the column itself.
                    RemoveHandler DataGridView60.EditingControl.TextChanged, AddressOf CellEditing60
                    AddHandler DataGridView60.EditingControl.TextChanged, AddressOf CellEditing60
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Strips every non-digit from column 1 of DataGridView60 as the user types, keeps the caret
    ''' after the surviving characters and shows an error tooltip.
    ''' </summary>
    Public Sub CellEditing60(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Me.DataGridView60.CurrentCell.ColumnIndex = 1 Then
                Dim Edit As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]" 'разрешаем только цифры
                If System.Text.RegularExpressions.Regex.IsMatch(Edit.Text, pattern) Then
                    Dim CaretPos As Integer = System.Text.RegularExpressions.Regex.Replace(Edit.Text.Substring(0, Edit.SelectionStart), pattern, "").Length
                    Edit.Text = System.Text.RegularExpressions.Regex.Replace(Edit.Text, pattern, "")
                    Edit.SelectionStart = CaretPos
                    Dim HoBr As Integer = Me.Height / 2
                    Dim woBr As Integer = Me.Width / 2
                    Me.Tt.ForeColor = Color.White
                    Me.Tt.ToolTipIcon = ToolTipIcon.Info
                    Me.Tt.ToolTipTitle = "Ошибка!"
                    Me.Tt.BackColor = Color.DarkRed
                    Me.Tt.Show("Введите целое число!!!", Me, woBr, HoBr, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' A click in column 2 of DataGridView60 opens that record: its triples fill DataGridView40 and
    ''' its row index becomes strokaDOP, which later write-backs use.
    ''' </summary>
    Private Sub DataGridView60_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView60.CellClick
        ' Raised for the whole method, so filling DataGridView40 does not trigger
        ' DataGridView40_CellValueChanged.
        Me.pred = 1
        Try
            If e.ColumnIndex = 2 Then 'листаем вперед
                'заполняем строку
                Me.strokaDOP = e.RowIndex
                Try
                    Me.DataGridView40.Rows.Clear()
                    Me.DataGridView40.Visible = True
                    Dim KOLD() As String = Me.DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim STR() As String = KOLD(Me.ToolStripComboBox2.SelectedIndex).Split("^") ' деление строки 
                    ' When the clicked row has no matching record, DataGridView40 is left empty
                    ' but visible.
                    If Not (STR.Length - 1) < e.RowIndex Then
                        Dim STROK As String = STR(e.RowIndex)
                        ' Each Remove drops everything up to and including the next "*", so the
                        ' record number and label are stripped. For example,
                        ' "7*П1*Провод*2*м*Изолятор*6*шт." becomes "Провод*2*м*Изолятор*6*шт.".
                        ' With no "*", IndexOf gives -1 and Remove(0, 0) changes nothing.
                        STROK = STROK.Remove(0, STROK.IndexOf("*") + 1)
                        STROK = STROK.Remove(0, STROK.IndexOf("*") + 1)
                        Dim STRP() As String = STROK.ToString.Split("*")
                        ' Each triple is one row, so 6 fields give 2 rows. The Double result is
                        ' rounded when it is assigned to the Integer row count.
                        Me.DataGridView40.RowCount = (STRP.Length) / 3
                        Me.DataGridView40.Refresh()
                        For i As Integer = 0 To Me.DataGridView40.RowCount - 1
                            Try
                                Dim List11 As DataGridViewComboBoxCell = CType(Me.DataGridView40.Item(0, i), DataGridViewComboBoxCell)
                                Try
                                    ' The catalog row whose column 1 plus a space plus column 10
                                    ' equals the stored name supplies its "^"-separated column 14
                                    ' as combo choices. Only the first match is used.
                                    For n As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1
                                        If (Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(n).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(n).Item(10)) = STRP(i * 3 + 0) Then
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(n).Item(14) <> Nothing Then
                                                Dim CHENUM() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(n).Item(14).ToString.Split("^")
                                                For m As Integer = 0 To CHENUM.Length - 1
                                                    List11.Items.Add(CHENUM(m))
                                                Next
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' A combo cell can only show a value that is among its items, so
                                ' the stored name is added when the catalog did not supply it.
                                If Not ((List11).Items.Contains(STRP(i * 3 + 0))) Then
                                    List11.Items.Add(STRP(i * 3 + 0))
                                End If
                                Me.DataGridView40.Item(0, i).Value = STRP(i * 3 + 0)
                            Catch ex As Exception
                            End Try
                            Me.DataGridView40.Item(1, i).Value = STRP(i * 3 + 1)
                            ' The units "м2" and "м3" are shown with superscripts. Later
                            ' write-backs read this column, so the saved text then holds "м²" and
                            ' "м³".
                            Me.DataGridView40.Item(2, i).Value = STRP(i * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                            ' Every row repeats the label of the open DataGridView60 record in
                            ' column 3.
                            Me.DataGridView40.Item(3, i).Value = Me.DataGridView60.Item(0, Me.strokaDOP).Value
                        Next
                        Me.DataGridView40.CurrentCell = Nothing
                        Me.DataGridView40.ClearSelection()
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' Lowered in every path, because both Try blocks swallow their exceptions.
        Me.pred = 0
    End Sub

    ''' <summary>
    ''' Clearing the current cell ends the edit as soon as a combo value in column 0 is picked. That
    ''' commits the choice at once, so DataGridView40_CellValueChanged saves it without the user
    ''' leaving the cell.
    ''' </summary>
    Private Sub DataGridView40_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView40.CurrentCellDirtyStateChanged
        Try
            If Me.DataGridView40.CurrentCell.ColumnIndex = 0 Then
                Me.DataGridView40.ClearSelection()
                Me.DataGridView40.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on any cell click: column 4 opens catalog info for the current row's name, column 5
    ''' deletes the row, and column 0 opens the dropdown.
    ''' </summary>
    Private Sub DataGridView40_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView40.CellClick
        Try
            If e.ColumnIndex = 4 Then
                Совместная_работа_ZENTATIX.INFOKATALOG(Me.DataGridView40.Item(0, Me.DataGridView40.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try

        Try
            ' Deletion rebuilds the open record from the remaining rows; pred = 1 keeps the row
            ' removal from triggering the value-changed save.
            If e.ColumnIndex = 5 Then
                Me.pred = 1
                Me.DataGridView40.Rows.RemoveAt(e.RowIndex)
                Dim PUT As String = "" ' собираем в пути после удаления
                ' The triples are joined with "*" with no trailing separator. If no rows remain,
                ' the record becomes the number and label followed by an empty triple part.
                For j As Integer = 0 To Me.DataGridView40.Rows.Count - 1
                    If j = Me.DataGridView40.Rows.Count - 1 Then
                        PUT = PUT & Me.DataGridView40.Item(0, j).Value & "*" & Me.DataGridView40.Item(1, j).Value & "*" & Me.DataGridView40.Item(2, j).Value
                    Else
                        PUT = PUT & Me.DataGridView40.Item(0, j).Value & "*" & Me.DataGridView40.Item(1, j).Value & "*" & Me.DataGridView40.Item(2, j).Value & "*"
                    End If
                Next

                Dim KOLD() As String = Me.DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                Dim STR() As String = KOLD(Me.ToolStripComboBox2.SelectedIndex).Split("^") ' деление строки 
                Dim STRP() As String = STR(Me.strokaDOP).Split("*") ' деление строки 
                ' The record prefix is rebuilt from DataGridView60 in stored order: column 1 (the
                ' number) first, then column 0 (the label).
                STR(Me.strokaDOP) = Me.DataGridView60.Item(1, Me.strokaDOP).Value & "*" & Me.DataGridView60.Item(0, Me.strokaDOP).Value & "*" & PUT
                PUT = "" ' собираем в пути сохраняем изменение столбцов с разделителем кавычки (*)
                For j As Integer = 0 To STR.Length - 1
                    If j = 0 Then
                        PUT = STR(j)
                    Else
                        PUT = PUT & "^" & STR(j)
                    End If
                Next
                KOLD(Me.ToolStripComboBox2.SelectedIndex) = PUT 'сохраняем изменение линии
                PUT = "" ' собираем в пути 
                For j As Integer = 0 To KOLD.Length - 1
                    If j = 0 Then
                        PUT = KOLD(j)
                    Else
                        PUT = PUT & "#" & KOLD(j)
                    End If
                Next
                Me.DataGridView2.Rows(stroka).Cells(6).Value = PUT 'сохраняем изменение строки


                Try
                    Dim tryst As ToastForm
                    ' Random.Next with equal bounds returns that bound, so the toast always uses
                    ' 2000 and a height of 100.
                    tryst = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                    tryst.Show()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
        Try
            ' A click in the combo column selects the cell, starts editing and sends F4, which
            ' opens the dropdown list in a single click.
            If e.ColumnIndex = 0 Then
                Me.DataGridView40.CurrentCell = Me.DataGridView40.Item(e.ColumnIndex, e.RowIndex)
                If Not Me.DataGridView40.CurrentCell.IsInEditMode Then
                    Me.DataGridView40.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
        ' pred goes back to 0 here, even when a branch above failed.
        Me.pred = 0
    End Sub

    ''' <summary>
    ''' Saves edits to the name or value columns of DataGridView40 into the open record strokaDOP.
    ''' The method rebuilds the record from every row, the same way the deletion path does.
    ''' </summary>
    Private Sub DataGridView40_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView40.CellValueChanged
        If Me.pred = 0 Then
            Try
                ' Column 2 (the unit) and the other columns are not saved from here.
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                    Dim PUT As String = "" ' собираем в пути
                    For j As Integer = 0 To Me.DataGridView40.Rows.Count - 1
                        If j = Me.DataGridView40.Rows.Count - 1 Then
                            PUT = PUT & Me.DataGridView40.Item(0, j).Value & "*" & Me.DataGridView40.Item(1, j).Value & "*" & Me.DataGridView40.Item(2, j).Value
                        Else
                            PUT = PUT & Me.DataGridView40.Item(0, j).Value & "*" & Me.DataGridView40.Item(1, j).Value & "*" & Me.DataGridView40.Item(2, j).Value & "*"
                        End If
                    Next
                    Dim KOLD() As String = Me.DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")
                    Dim STR() As String = KOLD(Me.ToolStripComboBox2.SelectedIndex).Split("^") ' деление строки 
                    Dim STRP() As String = STR(Me.strokaDOP).Split("*") ' деление строки 
                    STR(Me.strokaDOP) = Me.DataGridView60.Item(1, Me.strokaDOP).Value & "*" & Me.DataGridView60.Item(0, Me.strokaDOP).Value & "*" & PUT
                    PUT = "" ' собираем в пути сохраняем изменение столбцов с разделителем кавычки (*)
                    For j As Integer = 0 To STR.Length - 1
                        If j = 0 Then
                            PUT = STR(j)
                        Else
                            PUT = PUT & "^" & STR(j)
                        End If
                    Next
                    KOLD(Me.ToolStripComboBox2.SelectedIndex) = PUT 'сохраняем изменение линии
                    PUT = "" ' собираем в пути 
                    For j As Integer = 0 To KOLD.Length - 1
                        If j = 0 Then
                            PUT = KOLD(j)
                        Else
                            PUT = PUT & "#" & KOLD(j)
                        End If
                    Next
                    Me.DataGridView2.Rows(stroka).Cells(6).Value = PUT 'сохраняем изменение строки
                    ' Only the V-suffixed cached values are reset here; PRAZDEL, PRAZDELgot and
                    ' PSORT2 are kept, and the three result grids are still cleared.
                    Try
                        PRAZDELV = ""
                        PRAZDELVgot = ""
                        PSORTV2 = "0"
                        If Me.DataGridView5.RowCount <> 0 Then
                            Me.DataGridView5.Rows.Clear()
                            Me.DataGridView5.Visible = False
                        End If
                        If Me.DataGridView500.RowCount <> 0 Then
                            Me.DataGridView500.Rows.Clear()
                            Me.DataGridView500.Visible = False
                        End If
                        If Me.DataGridView330.RowCount <> 0 Then
                            Me.DataGridView330.Rows.Clear()
                            Me.DataGridView330.Visible = False
                        End If
                    Catch ex As Exception

                    End Try

                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens Добавить in mode 210 only while a record is open in DataGridView40 (strokaDOP is not
    ''' -1).
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Try
            If Me.strokaDOP <> -1 Then
                If MOZHNO = 0 Then 'Добавление строк запрещено 0-запрещено, 1-разрешено 
                    Добавить.dobavit = 210
                    Добавить.ShowDialog(Me)
                    MOZHNO = 1 'Добавление строк разрешено 0-запрещено, 1-разрешено
                Else
                    Добавить.dobavit = 210
                    Добавить.ShowDialog(Me)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like DataGridView40_CurrentCellDirtyStateChanged: clearing the current cell commits a
    ''' change in column 2 of DataGridView400 at once.
    ''' </summary>
    Private Sub DataGridView400_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView400.CurrentCellDirtyStateChanged
        Try
            If Me.DataGridView400.CurrentCell.ColumnIndex = 2 Then
                Me.DataGridView400.ClearSelection()
                Me.DataGridView400.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
