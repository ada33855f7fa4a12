' Keeps the rows of DataGridView4 in step with the encoded strings in row stroka of DataGridView2.
' Every edit, paste, clear or row removal in DataGridView4 is written back as "*"-joined text into
' DataGridView2 columns 5 and 7. Choosing a new entry in row 0 sets Form1.marcaOPOR. It then swaps
' each item whose Каталог column 22 does not list that value for a compatible alternative, both in
' the grid and in the "#"/"^"/"*" string in column 6. The shared flag pred is 1 while the code
' itself writes into DataGridView4, so the nested CellValueChanged events do nothing. After a
' change, the PRAZDEL/PSORT values and the DataGridView5, DataGridView500 and DataGridView330
' results are cleared and hidden, so they have to be produced again.
Imports System
Imports System.Windows.Forms
Imports System.Management
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Net.Mime
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Row index in DataGridView2 whose encoded columns 5, 6, 7 and 9 are edited through
    ''' DataGridView4. Some loops below declare a local String with the same name, which hides this
    ''' field inside those loops.
    ''' </summary>
    Public stroka As Integer

    ''' <summary>
    ''' Writes any change in DataGridView4 back to DataGridView2. A column 3 edit only rebuilds
    ''' column 7. Any other column rebuilds column 5. A change to row 0, column 0 first makes the
    ''' other rows and column 6 compatible with the newly chosen entry.
    ''' </summary>
    Private Sub DataGridView4_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellValueChanged
        ' pred is 1 while this form changes DataGridView4 cells or rows itself, so those nested
        ' events are ignored here.
        If pred = 0 Then
            Try
                ' Column 3 values of all rows are joined with "*". For example, rows holding "a",
                ' "", "c" give "a**c", which is stored in DataGridView2 column 7.
                If e.ColumnIndex = 3 Then
                    Dim strr As String = ""
                    For i As Integer = 0 To DataGridView4.Rows.Count - 1
                        If i = 0 Then
                            strr = DataGridView4.Item(3, i).Value
                        Else
                            strr = strr + "*" + DataGridView4.Item(3, i).Value
                        End If
                    Next
                    Me.DataGridView2.Item(7, stroka).Value = strr
                Else
                    ' Blocks re-entry while the value is written into DataGridView4 cells below.
                    ' It is reset to 0 once column 5 has been rebuilt.
                    pred = 1
                    ' Row 0, column 0 holds the entry that all other rows must match. Its text is
                    ' compared with _Стойка_ж_б column 1 + " " + column 11.
                    If e.RowIndex = 0 And e.ColumnIndex = 0 Then
                        Try
                            Dim r, r1 As Integer

                            For i As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                If (Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(11)) = DataGridView4.Item(0, 0).Value Then
                                    ' Only column 1 of the first matching row is kept. If nothing
                                    ' matches, marcaOPOR keeps its previous value.
                                    Form1.marcaOPOR = Form1.Database1DataSet1._Стойка_ж_б.Rows(i)(1)
                                    Exit For
                                End If
                            Next
                            r = 0
                            ' Row 0 is the entry itself, so only the rows after it are checked for
                            ' compatibility.
                            For i = 1 To DataGridView4.RowCount - 1
                                Try
                                    ' Local String that hides the Integer field stroka until the
                                    ' end of this loop body.
                                    Dim stroka As String = DataGridView4.Item(0, i).Value
                                    For ii As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                        If (Form1.Database1DataSet1.Каталог.Rows(ii)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(ii)(10)) = stroka Then
                                            ' A null or empty column 22 is treated as "no
                                            ' restriction", and the row is left unchanged.
                                            If Form1.Database1DataSet1.Каталог.Rows(ii)(22) Is System.DBNull.Value Then
                                            Else
                                                If Form1.Database1DataSet1.Каталог.Rows(ii)(22) <> "" Then
                                                    r1 = 0
                                                    ' Column 22 is a "^"-separated list. An exact
                                                    ' element match is required, so "X1" does not match
                                                    ' a list "X10^X2".
                                                    Dim lab As String() = Form1.Database1DataSet1.Каталог.Rows(ii)(22).ToString().Split("^")
                                                    For j As Integer = 0 To lab.Length - 1
                                                        If lab(j) = Form1.marcaOPOR Then
                                                            r1 = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' The item does not list marcaOPOR. The other
                                                    ' choices of the same combo box cell are searched
                                                    ' for one that does.
                                                    If r1 = 0 Then
                                                        Try
                                                            ' If the cell is not a combo box cell, the cast
                                                            ' throws, the Catch swallows it and the row keeps
                                                            ' its value.
                                                            Dim cell = CType(DataGridView4.Item(0, i), DataGridViewComboBoxCell)
                                                            For j As Integer = 0 To cell.Items.Count - 1
                                                                For iii As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                                                    ' Each combo item is looked up by the same column 1
                                                                    ' + " " + column 10 text. Only the first catalog row
                                                                    ' with that text is examined, because of the Exit
                                                                    ' For below.
                                                                    If (Form1.Database1DataSet1.Каталог.Rows(iii)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(iii)(10)) = cell.Items(j).ToString() Then
                                                                        If Not Form1.Database1DataSet1.Каталог.Rows(iii)(22) Is System.DBNull.Value Then
                                                                            ' Contains is a cheap pre-filter. The Split below
                                                                            ' then confirms an exact "^" element, so a substring
                                                                            ' hit alone never selects an item.
                                                                            If Form1.Database1DataSet1.Каталог.Rows(iii)(22).ToString.Contains(Form1.marcaOPOR) Then
                                                                                Dim lab1 As String() = Form1.Database1DataSet1.Каталог.Rows(iii)(22).ToString().Split("^")
                                                                                For iiii As Integer = 0 To lab1.Length - 1
                                                                                    If Form1.marcaOPOR = lab1(iiii) Then
                                                                                        ' The first compatible item in the combo order wins.
                                                                                        ' This write raises CellValueChanged again, which
                                                                                        ' exits at once because pred is 1.
                                                                                        DataGridView4.Item(0, i).Value = cell.Items(j).ToString()
                                                                                        r = 1
                                                                                        ' Jumps to the label before Next, so the search
                                                                                        ' stops and the next grid row is checked.
                                                                                        GoTo 11
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                        End If
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                End If
                                            End If
                                        End If

                                    Next
                                Catch ex As Exception
                                End Try
11:
                            Next
                            ' r now records whether any part of DataGridView2 column 6 was
                            ' changed, which decides whether it is written back.
                            r = 0
                            Try
                                DataGridView40.Rows.Clear()

                                ' Column 6 is split three levels deep: groups by "#", subgroups by
                                ' "^", fields by "*". The field stroka (Integer) is used here,
                                ' because the local String is out of scope.
                                Dim stroka1 As String() = Me.DataGridView2.Rows(stroka).Cells(6).Value.ToString.Split("#")

                                For jii As Integer = 0 To stroka1.Length - 1
                                    Dim str2 As String() = stroka1(jii).Split("^")
                                    For jjjii As Integer = 0 To str2.Length - 1
                                        Dim str3 As String() = str2(jjjii).Split("*")
                                        ' Names sit at field indexes 2, 5, 8… of each "*" list.
                                        ' With 8 fields the bound is (8-2)/3-1 = 1, giving indexes
                                        ' 2 and 5. With 6 fields the bound is 0.33, giving only
                                        ' index 2.
                                        For jjjjii As Double = 0 To (str3.Length - 2) / 3 - 1
                                            ' Local String that hides the field stroka inside this
                                            ' loop only.
                                            Dim stroka As String = str3((jjjjii * 3) + 2)
                                            For oi As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                                If (Form1.Database1DataSet1.Каталог.Rows(oi)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(oi)(10)) = stroka Then
                                                    If Form1.Database1DataSet1.Каталог.Rows(oi)(22) Is System.DBNull.Value Then
                                                    Else
                                                        ' As above, an empty column 22 means the name is
                                                        ' accepted without change.
                                                        If Form1.Database1DataSet1.Каталог.Rows(oi)(22) <> "" Then
                                                            r1 = 0
                                                            Dim lab As String() = Form1.Database1DataSet1.Каталог.Rows(oi)(22).ToString().Split("^")
                                                            For iiii As Integer = 0 To lab.Length - 1


                                                                If lab(iiii) = Form1.marcaOPOR Then
                                                                    r1 = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If r1 = 0 Then
                                                                Try
                                                                    ' Column 14 of the incompatible catalog row holds
                                                                    ' "^"-separated alternative names. These are tried
                                                                    ' in order.
                                                                    If Form1.Database1DataSet1.Каталог.Rows(oi)(14) <> "" And Form1.Database1DataSet1.Каталог.Rows(oi)(14) <> Nothing Then
                                                                        Dim lab2 As String() = Form1.Database1DataSet1.Каталог.Rows(oi)(14).ToString().Split("^")


                                                                        For iiiii As Integer = 0 To lab2.Length - 1


                                                                            For kkk1 As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                                                                ' Each alternative is looked up by column 1 + " " +
                                                                                ' column 10. Only the first matching catalog row is
                                                                                ' checked, because of the Exit For below.
                                                                                If Form1.Database1DataSet1.Каталог.Rows(kkk1)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(kkk1)(10) = lab2(iiiii) Then


                                                                                    If Form1.Database1DataSet1.Каталог.Rows(kkk1)(22) Is System.DBNull.Value Then

                                                                                    Else
                                                                                        If Form1.Database1DataSet1.Каталог.Rows(kkk1)(22).ToString.Contains(Form1.marcaOPOR) Then
                                                                                            Dim lab11 As String() = Form1.Database1DataSet1.Каталог.Rows(kkk1)(22).ToString().Split("^")
                                                                                            For iiiiii As Integer = 0 To lab11.Length - 1
                                                                                                If Form1.marcaOPOR = lab11(iiiiii) Then
                                                                                                    ' Replaces the name in the field array in place. The
                                                                                                    ' other fields of the triplet are left as they were.
                                                                                                    str3((jjjjii * 3) + 2) = lab2(iiiii)
                                                                                                    r = 1
                                                                                                    ' Moves on to the next name in this "*" list after
                                                                                                    ' the first compatible alternative.
                                                                                                    GoTo 1
                                                                                                End If
                                                                                            Next
                                                                                        End If
                                                                                    End If
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                        Next
                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                            End If
                                                        End If
                                                    End If
                                                    Exit For
                                                End If
                                            Next
1:
                                        Next
                                        ' Re-joining with the same separator rebuilds the original
                                        ' text when nothing was replaced. Because r is not reset
                                        ' between lists, it only decides whether column 6 is
                                        ' finally written.
                                        If r = 1 Then
                                            Dim lab3 As String = ""
                                            For iiiii As Integer = 0 To str3.Length - 1
                                                If iiiii = 0 Then
                                                    lab3 = str3(iiiii)
                                                Else
                                                    lab3 = lab3 + "*" + str3(iiiii)
                                                End If
                                            Next
                                            str2(jjjii) = lab3
                                        End If
                                    Next
                                    ' The rebuilt "*" lists are joined back with "^" into their
                                    ' "#" group.
                                    If r = 1 Then
                                        Dim lab3 As String = ""
                                        For iiiii As Integer = 0 To str2.Length - 1
                                            If iiiii = 0 Then
                                                lab3 = str2(iiiii)
                                            Else
                                                lab3 = lab3 + "^" + str2(iiiii)
                                            End If
                                        Next
                                        stroka1(jii) = lab3
                                    End If
                                Next
                                ' The column is written only when at least one name was replaced
                                ' somewhere.
                                If r = 1 Then
                                    Dim lab3 As String = ""
                                    For iiiii As Integer = 0 To stroka1.Length - 1
                                        If iiiii = 0 Then
                                            lab3 = stroka1(iiiii)
                                        Else
                                            lab3 = lab3 + "#" + stroka1(iiiii)
                                        End If
                                    Next
                                    Me.DataGridView2.Rows(stroka).Cells(6).Value = lab3
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If
                    ' Rebuilds DataGridView2 column 5 as one flat "*" list: row 0's raw code, then
                    ' column 1 and column 2 of every row, with no trailing "*".
                    Try
                        Dim strr As String = ""
                        For i As Integer = 0 To DataGridView4.Rows.Count - 1
                            If i = 0 Then
                                ' Column 9 of DataGridView2 holds "^"-separated codes in their
                                ' stored "*" form.
                                Dim str1 As String() = Me.DataGridView2.Item(9, stroka).Value.ToString.Split("^")
                                For ii As Integer = 0 To str1.Length - 1
                                    ' A code matches when its "*" shown as spaces equals row 0's
                                    ' text. For example, "A*7" matches "A 7" and is written as
                                    ' "A*7". If no code matches, row 0 adds nothing to the string.
                                    If str1(ii).Replace("*", " ") = DataGridView4.Item(0, i).Value Then
                                        If i = DataGridView4.Rows.Count - 1 Then
                                            strr = strr + str1(ii) + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value
                                        Else
                                            strr = strr + str1(ii) + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value + "*"
                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                ' Only the last row omits the closing "*". For example, two rows
                                ' give "A*7*1*x*B 2*3*y".
                                If i = DataGridView4.Rows.Count - 1 Then
                                    strr = strr + DataGridView4.Item(0, i).Value + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value
                                Else
                                    strr = strr + DataGridView4.Item(0, i).Value + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value + "*"
                                End If
                            End If
                        Next
                        Me.DataGridView2.Item(5, stroka).Value = strr
                    Catch ex As Exception

                    End Try
                    ' Re-enables change handling once all programmatic writes to DataGridView4 are
                    ' done.
                    pred = 0
                End If
                ' Any change makes earlier results out of date. The PRAZDEL/PSORT values are
                ' reset, and the three result grids are emptied and hidden.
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

            Catch ex As Exception

            End Try
        End If

    End Sub



    ''' <summary>
    ''' Handles CellClick despite its name. Column 4 shows catalog info, column 5 removes a row,
    ''' column 0 opens the drop-down. pred is cleared at the end in every case.
    ''' </summary>
    Private Sub DataGridView4_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            If e.ColumnIndex = 4 Then
                ' Uses the current cell's row, not e.RowIndex. CellClick sets the current cell
                ' first, so these are normally the same row.
                Form1.INFOKATALOG(DataGridView4.Item(0, DataGridView4.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
        Try
            If e.ColumnIndex = 5 Then
                ' Row 0 is the entry that the other rows depend on, so clicking column 5 there
                ' does nothing.
                If e.RowIndex = 0 Then
                Else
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
                    ' Suppresses CellValueChanged while the row is removed and the encoded columns
                    ' are rebuilt.
                    pred = 1
                    DataGridView4.Rows.RemoveAt(e.RowIndex)
                    Dim strr As String = ""
                    ' Same serialisation as in CellValueChanged. Row 0 uses its raw code from
                    ' column 9, and column 5 is rebuilt for the remaining rows.
                    For i As Integer = 0 To DataGridView4.Rows.Count - 1
                        If i = 0 Then
                            Dim str1 As String() = Me.DataGridView2.Item(9, stroka).Value.ToString.Split("^")
                            For ii As Integer = 0 To str1.Length - 1
                                If str1(ii).Replace("*", " ") = DataGridView4.Item(0, i).Value Then
                                    If i = DataGridView4.Rows.Count - 1 Then
                                        strr = strr + str1(ii) + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value
                                    Else
                                        strr = strr + str1(ii) + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value + "*"
                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            If i = DataGridView4.Rows.Count - 1 Then
                                strr = strr + DataGridView4.Item(0, i).Value + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value
                            Else
                                strr = strr + DataGridView4.Item(0, i).Value + "*" + DataGridView4.Item(1, i).Value + "*" + DataGridView4.Item(2, i).Value + "*"
                            End If
                        End If
                    Next
                    Me.DataGridView2.Item(5, stroka).Value = strr

                    ' Column 7 is rebuilt from column 3 of the remaining rows, joined with "*".
                    Dim strr1 As String = ""
                    For i As Integer = 0 To DataGridView4.Rows.Count - 1
                        If i = 0 Then
                            strr1 = DataGridView4.Item(3, i).Value
                        Else
                            strr1 = strr1 + "*" + DataGridView4.Item(3, i).Value
                        End If
                    Next
                    Me.DataGridView2.Item(7, stroka).Value = strr1
                    Try
                        ' Next(2000, 2000) always returns 2000 because the lower and upper bounds
                        ' are equal. The same holds for the height of 100.
                        Dim frmToast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frmToast.Height = rng.Next(100, 100)

                        'Show the toast
                        frmToast.Show()
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            ' Clicking the item column starts editing and sends F4, which opens the combo box list
            ' with one click.
            If e.ColumnIndex = 0 Then
                Me.DataGridView4.CurrentCell = Me.DataGridView4(e.ColumnIndex, e.RowIndex)
                If Not Me.DataGridView4.CurrentCell.IsInEditMode Then
                    Me.DataGridView4.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
        ' Cleared here even when no row was removed, so the next user edit is handled again.
        pred = 0

    End Sub

    ''' <summary>
    ''' When a column 0 choice makes the cell dirty, removing the current cell ends the edit. The
    ''' value is then committed and CellValueChanged runs at once instead of waiting for focus to
    ''' leave the cell.
    ''' </summary>
    Private Sub DataGridView4_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 0 Then
                DataGridView4.ClearSelection()
                DataGridView4.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delete and Ctrl+V act only on selected cells in column 3. Every affected cell also resets
    ''' the computed results.
    ''' </summary>
    Private Sub DataGridView4_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView4.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For i As Integer = 0 To DataGridView4.SelectedCells.Count - 1
                    If DataGridView4.SelectedCells(i).ColumnIndex = 3 Then
                        ' Setting the value raises CellValueChanged for column 3, which rebuilds
                        ' DataGridView2 column 7.
                        DataGridView4.SelectedCells(i).Value = ""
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
                Next
            End If
            If e.KeyCode = Keys.V And e.Control Then
                For i As Integer = 0 To DataGridView4.SelectedCells.Count - 1
                    If DataGridView4.SelectedCells(i).ColumnIndex = 3 Then
                        ' Every selected column 3 cell receives the whole clipboard text, and no
                        ' splitting across cells is done.
                        DataGridView4.SelectedCells(i).Value = Clipboard.GetText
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
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Editing controls are reused between cells. The handler is removed first so that
    ''' CellEditing23 stays attached at most once, and only while a column 1 cell is edited.
    ''' </summary>
    Sub editStart23(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing
        Try
            If DataGridView4.RowCount > 0 Then
                ' RemoveHandler does nothing when the handler is not attached, so this is harmless
                ' on the first edit.
                RemoveHandler DataGridView4.EditingControl.TextChanged, AddressOf CellEditing23
                If DataGridView4.CurrentCell.ColumnIndex = 1 Then
                    AddHandler DataGridView4.EditingControl.TextChanged, AddressOf CellEditing23
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
