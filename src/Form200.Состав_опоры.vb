' Keeps the rows of DataGridView4, which list the components of one entry, in step with the
' delimited strings stored in row stroka of DataGridView2. CellValueChanged does most of the work.
' Column 3 edits are joined into column 7, and other edits rebuild the "*"-joined list in column
' 5. A change to the first row's column 0 also re-resolves Form1.marcaOPOR and swaps components
' that do not fit it, both in the grid and in the "#"/"^"/"*" string in column 6. The shared flag
' pred keeps that handler from reacting to cell writes it makes itself, while the click and key
' handlers change cells or remove rows and rebuild the same strings. Each change also resets the
' PRAZDEL and PSORT fields and empties DataGridView5, DataGridView500 and DataGridView330.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Management
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every committed cell change in DataGridView4, including changes made by code, which
    ''' is why the pred guard and the pred = 1 step below matter.
    ''' </summary>
    Private Sub DataGridView4_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellValueChanged

        ' pred is nonzero while this form is writing grid cells itself, so nested change events
        ' fall through here and do nothing.
        If pred = 0 Then

            Try
                ' Column 3 is handled without setting pred because its branch only writes to
                ' DataGridView2, not back into DataGridView4.
                If e.ColumnIndex = 3 Then
                    Dim k As String = ""
                    ' Joins column 3 of every row with "*" in row order; for three rows holding a,
                    ' b, c the result is "a*b*c", and with no rows it stays "".
                    For i = 0 To DataGridView4.Rows.Count - 1 Step +1
                        If i = 0 Then
                            k = DataGridView4.Item(3, i).Value
                        Else
                            k = k + "*" + DataGridView4.Item(3, i).Value
                        End If
                    Next
                    DataGridView2.Item(7, stroka).Value = k
                Else
                    ' Set before any writes to DataGridView4 so the nested CellValueChanged events
                    ' they raise are ignored; it is cleared again at the end of this branch.
                    pred = 1
                    ' Only a change to the first row's column 0 re-resolves the mark and re-checks
                    ' the other rows; any other column 0, 1 or 2 edit just rebuilds column 5.
                    If e.RowIndex = 0 And e.ColumnIndex = 0 Then
                        Try
                            For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows.Count - 1 Step +1
                                ' The displayed value is Item(1) and Item(11) joined by one space;
                                ' only Item(1) is kept as the mark, and the first matching row
                                ' wins.
                                If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(i).Item(11) = DataGridView4.Item(0, 0).Value Then
                                    Form1.marcaOPOR = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(i).Item(1)
                                    Exit For
                                End If
                            Next
                            Dim g As Integer
                            g = 0
                            ' Starts at 1 because row 0 holds the entry that defines the mark, and
                            ' only the rows after it are checked against that mark.
                            For i = 1 To DataGridView4.RowCount - 1 Step +1
                                Try

                                    Dim hh As String = DataGridView4.Item(0, i).Value
                                    For g1 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1 Step +1
                                        ' A catalog row matches a grid value when Item(1) and
                                        ' Item(10) joined by one space equal it; only the first
                                        ' such row is examined, because of the Exit For after this
                                        ' block.
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g1).Item(10) = hh Then
                                            ' A null or empty Item(22) is treated as fitting any
                                            ' mark, so such components are never swapped.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g1).Item(22) IsNot DBNull.Value Then
                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g1).Item(22) <> "" Then
                                                    Dim markaPodhodit As Integer = 0
                                                    ' Item(22) is a "^"-separated list of marks; a
                                                    ' component fits only on an exact element match, so
                                                    ' "M1^M2" fits mark "M2" but "M10" does not fit
                                                    ' "M1".
                                                    Dim d() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g1).Item(22).ToString().Split("^")
                                                    For a = 0 To d.Length - 1
                                                        If d(a) = Form1.marcaOPOR Then
                                                            markaPodhodit = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' When the current component does not fit, the other
                                                    ' choices offered by that row's combo box cell are
                                                    ' searched for one that does.
                                                    If markaPodhodit = 0 Then
                                                        Try
                                                            ' The cast fails if column 0 of this row is not a
                                                            ' combo box cell; the surrounding Catch then skips
                                                            ' the row unchanged.
                                                            Dim ComboBoxColumn As DataGridViewComboBoxCell = DirectCast(Me.DataGridView4.Item(0, i), DataGridViewComboBoxCell)

                                                            ' Items are tried in combo box order, so the first
                                                            ' item whose catalog row lists the mark is chosen.
                                                            For h = 0 To ComboBoxColumn.Items.Count - 1
                                                                For g2 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1 Step +1
                                                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g2).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g2).Item(10) = ComboBoxColumn.Items(h).ToString() Then
                                                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g2).Item(22) IsNot DBNull.Value Then
                                                                            ' Contains is only a quick prefilter; the exact
                                                                            ' split comparison below still rejects partial
                                                                            ' matches such as "M10" for "M1".
                                                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g2).Item(22).ToString().Contains(Form1.marcaOPOR) Then
                                                                                Dim d1() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(g2).Item(22).ToString().Split("^")
                                                                                For i1 = 0 To d1.Length - 1
                                                                                    If Form1.marcaOPOR = d1(i1) Then
                                                                                        ' This write raises CellValueChanged again, but pred
                                                                                        ' is 1 so that nested call does nothing.
                                                                                        DataGridView4.Item(0, i).Value = ComboBoxColumn.Items(h).ToString()
                                                                                        g = 1
                                                                                        ' Jumps to iik, which ends the search for this row
                                                                                        ' and moves on to the next grid row.
                                                                                        GoTo iik
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                        End If
                                                                        ' Stops after the first catalog row with this
                                                                        ' display name, whether or not it listed the mark.
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Next
                                                        Catch

                                                        End Try
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                Catch

                                End Try
iik:
                            Next
                            Dim k As Integer
                            k = 0
                            Try
                                DataGridView40.Rows.Clear()
                                ' Column 6 holds groups separated by "#", each group holds items
                                ' separated by "^", and each item holds fields separated by "*".
                                Dim pp() As String = DataGridView2.Rows(stroka).Cells(6).Value.ToString().Split("#")
                                For pp1 = 0 To pp.Length - 1
                                    Dim sp() As String = pp(pp1).Split("^")
                                    For sp1 = 0 To sp.Length - 1
                                        Dim pk() As String = sp(sp1).Split("*")
                                        ' Each item has two leading fields and then fields in
                                        ' threes whose first member is a component name. For 8
                                        ' fields, (8 - 2) / 3 - 1 = 1, so pg runs 0 and 1 and
                                        ' names are read at indices 2 and 5. Two or fewer fields
                                        ' give a negative bound and no passes.
                                        Dim pd As Double = (pk.Length - 2) / 3 - 1

                                        For pg = 0 To pd Step +1
                                            ' pg * 3 + 2 steps past the two leading fields to the
                                            ' name in the pg-th triple.
                                            Dim pg1 = pk(pg * 3 + 2)
                                            For pgl = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1 Step +1
                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(10) = pg1 Then
                                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(22) IsNot DBNull.Value Then
                                                        ' As with the grid rows, an empty Item(22) counts as
                                                        ' fitting, and only a component whose list lacks the
                                                        ' exact mark goes on to a replacement search.
                                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(22) <> "" Then
                                                            Dim markaPodhodit As Integer = 0
                                                            Dim d() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(22).ToString().Split("^")
                                                            For a = 0 To d.Length - 1
                                                                If d(a) = Form1.marcaOPOR Then
                                                                    markaPodhodit = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If markaPodhodit = 0 Then
                                                                Try
                                                                    ' Item(14) of the catalog row is a "^"-separated
                                                                    ' list of replacement names, tried in order.
                                                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(14) <> "" And Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(14) <> Nothing Then
                                                                        Dim ps() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pgl).Item(14).ToString().Split("^")
                                                                        For pk1 = 0 To ps.Length - 1
                                                                            For pm1 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1 Step +1
                                                                                ' Each replacement is looked up by the same Item(1)
                                                                                ' + " " + Item(10) name, and only the first catalog
                                                                                ' row with that name is checked.
                                                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pm1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pm1).Item(10) = ps(pk1) Then
                                                                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pm1).Item(22) IsNot DBNull.Value Then
                                                                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pm1).Item(22).ToString().Contains(Form1.marcaOPOR) Then
                                                                                            Dim d1() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(pm1).Item(22).ToString().Split("^")
                                                                                            For li = 0 To d1.Length - 1
                                                                                                If Form1.marcaOPOR = d1(li) Then
                                                                                                    ' Overwrites the name inside the split fields, and k
                                                                                                    ' records that at least one replacement happened
                                                                                                    ' anywhere in column 6.
                                                                                                    pk(pg * 3 + 2) = ps(pk1)
                                                                                                    k = 1
                                                                                                    ' Jumps to iil to continue with the next triple of
                                                                                                    ' the same item.
                                                                                                    GoTo iil

                                                                                                End If
                                                                                            Next
                                                                                        End If
                                                                                    End If
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                        Next
                                                                    End If
                                                                Catch
                                                                End Try
                                                            End If
                                                        End If
                                                    End If
                                                    ' Only the first catalog row whose name matches the
                                                    ' field is considered.
                                                    Exit For
                                                End If
                                            Next
iil:
                                        Next
                                        ' k is not reset per item or group, so after the first
                                        ' replacement every later part is also rejoined. Rejoining
                                        ' an unchanged split gives back the same text, so only
                                        ' changed parts differ.
                                        If k = 1 Then
                                            Dim sobrannayaStroka As String = ""
                                            For a = 0 To pk.Length - 1
                                                If a = 0 Then
                                                    sobrannayaStroka = pk(a)
                                                Else
                                                    sobrannayaStroka = sobrannayaStroka & "*" & pk(a)
                                                End If
                                            Next
                                            ' Rejoins the fields with "*" into the item, then the
                                            ' items with "^" below, then the groups with "#",
                                            ' undoing the three splits in reverse order.
                                            sp(sp1) = sobrannayaStroka
                                        End If
                                    Next
                                    If k = 1 Then
                                        Dim sobrannayaStroka As String = ""
                                        For a = 0 To sp.Length - 1
                                            If a = 0 Then
                                                sobrannayaStroka = sp(a)
                                            Else
                                                sobrannayaStroka = sobrannayaStroka & "^" & sp(a)
                                            End If
                                        Next
                                        pp(pp1) = sobrannayaStroka
                                    End If
                                Next
                                ' Column 6 is written back only if some replacement was made,
                                ' leaving it untouched otherwise.
                                If k = 1 Then
                                    Dim pkas As String = ""
                                    For pk As Integer = 0 To pp.Length - 1
                                        If pk = 0 Then
                                            pkas = pp(pk)
                                        Else
                                            pkas = pkas & "#" & pp(pk)
                                        End If
                                    Next
                                    DataGridView2.Rows(stroka).Cells(6).Value = pkas
                                End If
                            Catch
                            End Try
                        Catch
                        End Try
                    End If
                    ' Rebuilds column 5 from the grid for any non-column-3 edit, not just row 0
                    ' changes, so edits to columns 1 and 2 are stored too.
                    Try
                        Dim y As String = ""
                        For k As Integer = 0 To DataGridView4.Rows.Count - 1 Step +1
                            If k = 0 Then
                                ' Column 9 holds "^"-separated raw entries whose parts are joined
                                ' by "*"; the grid shows them with spaces instead. Row 0 is stored
                                ' in that raw form, so an entry "A*B" shown as "A B" is written as
                                ' "A*B*x*y".
                                Dim zapisiOpor() As String = DataGridView2.Item(9, stroka).Value.ToString.Split("^")
                                For u = 0 To zapisiOpor.Length - 1
                                    ' If no raw entry matches the row 0 display text, row 0
                                    ' contributes nothing to the string.
                                    If zapisiOpor(u).Replace("*", " ") = DataGridView4.Item(0, k).Value Then
                                        ' Every row adds its own fields plus a trailing "*" except
                                        ' the last. Rows 0 and 1 with fields (r, x, y) and (c, p,
                                        ' q) give "r*x*y*c*p*q".
                                        If k = DataGridView4.Rows.Count - 1 Then
                                            y = y + zapisiOpor(u) + "*" + DataGridView4.Item(1, k).Value + "*" + DataGridView4.Item(2, k).Value
                                        Else
                                            y = y + zapisiOpor(u) + "*" + DataGridView4.Item(1, k).Value + "*" + DataGridView4.Item(2, k).Value + "*"
                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                If k = DataGridView4.Rows.Count - 1 Then
                                    y = y + DataGridView4.Item(0, k).Value + "*" + DataGridView4.Item(1, k).Value + "*" + DataGridView4.Item(2, k).Value
                                Else
                                    y = y + DataGridView4.Item(0, k).Value + "*" + DataGridView4.Item(1, k).Value + "*" + DataGridView4.Item(2, k).Value + "*"
                                End If
                            End If

                        Next
                        ' Written even when empty, so a grid with no rows clears column 5.
                        DataGridView2.Item(5, stroka).Value = y
                    Catch
                    End Try

                    ' Re-enables handling of user edits; this line is skipped only if something
                    ' outside the inner Try blocks throws, which would leave pred at 1.
                    pred = 0
                End If
                ' Each processed edit resets these fields and clears and hides the three grids.
                ' The same reset is repeated in the click and key handlers, so all three kinds of
                ' change drop that state alike.
                Try
                    PRAZDEL = ""
                    PRAZDELV = ""
                    PRAZDELgot = ""
                    PRAZDELVgot = ""
                    PSORT2 = "0"
                    PSORTV2 = "0"

                    ' Grids that are already empty are left as they are, including their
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
                Catch
                End Try
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles CellClick, so it runs for a click anywhere in a cell, not
    ''' only on its content.
    ''' </summary>
    Private Sub DataGridView4_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            ' Column 4 acts as a button that passes the current row's column 0 value to
            ' INFOKATALOG.
            If e.ColumnIndex = 4 Then
                Совместная_работа_ZENTATIX.INFOKATALOG(DataGridView4.Item(0, DataGridView4.CurrentCell.RowIndex).Value)
            End If
        Catch

        End Try
        Try
            If e.ColumnIndex = 5 Then
                ' Row 0 holds the entry that defines the mark and cannot be removed; a click on
                ' its column 5 does nothing.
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
                    Catch
                    End Try
                    ' Guards against change events raised while rows are removed and strings
                    ' rebuilt; it is cleared at the end of this method even if a step throws,
                    ' since every Catch here swallows the error.
                    pred = 1
                    DataGridView4.Rows.RemoveAt(e.RowIndex)
                    ' Same column 5 format as in CellValueChanged: row 0 in its raw "*" form from
                    ' column 9, the other rows as name*value*value, joined by "*".
                    Dim sostavOpory As String = ""
                    For cik As Integer = 0 To DataGridView4.Rows.Count - 1
                        If cik = 0 Then
                            Dim zapisiOpor() As String = DataGridView2.Item(9, stroka).Value.ToString.Split("^")
                            For bnm1 = 0 To zapisiOpor.Length - 1
                                If zapisiOpor(bnm1).Replace("*", " ") = DataGridView4.Item(0, cik).Value Then

                                    If cik = DataGridView4.Rows.Count - 1 Then
                                        sostavOpory = sostavOpory + zapisiOpor(bnm1) + "*" + DataGridView4.Item(1, cik).Value + "*" + DataGridView4.Item(2, cik).Value
                                    Else
                                        sostavOpory = sostavOpory + zapisiOpor(bnm1) + "*" + DataGridView4.Item(1, cik).Value + "*" + DataGridView4.Item(2, cik).Value + "*"
                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            If cik = DataGridView4.Rows.Count - 1 Then
                                sostavOpory = sostavOpory + DataGridView4.Item(0, cik).Value + "*" + DataGridView4.Item(1, cik).Value + "*" + DataGridView4.Item(2, cik).Value
                            Else
                                sostavOpory = sostavOpory + DataGridView4.Item(0, cik).Value + "*" + DataGridView4.Item(1, cik).Value + "*" + DataGridView4.Item(2, cik).Value + "*"
                            End If
                        End If

                    Next
                    ' Column 5 and column 7 are both rebuilt after a removal because the rows
                    ' shift and every later row's fields move up.
                    DataGridView2.Item(5, stroka).Value = sostavOpory

                    ' Column 7 is the "*"-joined list of column 3 values, rebuilt as in
                    ' CellValueChanged.
                    Dim y1 As String = ""
                    For k As Integer = 0 To DataGridView4.Rows.Count - 1 Step +1
                        If k = 0 Then
                            y1 = DataGridView4.Item(3, k).Value
                        Else
                            y1 = y1 + "*" + DataGridView4.Item(3, k).Value
                        End If
                    Next
                    DataGridView2.Item(7, stroka).Value = y1
                    Try

                        ' Random.Next with equal bounds returns that bound, so the duration
                        ' argument is always 2000 and the height below is always 100.
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch
                    End Try
                End If
            End If
        Catch

        End Try

        Try
            ' A click on column 0 enters edit mode at once, and sending F4 opens the combo box
            ' drop-down, so one click shows the list.
            If e.ColumnIndex = 0 Then
                DataGridView4.CurrentCell = DataGridView4(e.ColumnIndex, e.RowIndex)
                ' BeginEdit is skipped when the cell is already editing, so a second click does
                ' not send F4 again and close the list.
                If DataGridView4.CurrentCell.IsInEditMode = False Then
                    DataGridView4.BeginEdit(True)
                    System.Windows.Forms.SendKeys.Send("{F4}")
                End If
            End If
        Catch
        End Try
        ' Clears pred on every exit from this handler.
        pred = 0
    End Sub

    ''' <summary>
    ''' Makes a combo box choice in column 0 take effect immediately instead of when the user leaves
    ''' the cell.
    ''' </summary>
    Private Sub DataGridView4_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged
        Try
            If DataGridView4.CurrentCell.ColumnIndex = 0 Then
                DataGridView4.ClearSelection()
                ' Clearing the current cell ends editing and commits the pending value, which
                ' raises CellValueChanged for the new choice.
                DataGridView4.CurrentCell = Nothing
            End If
        Catch
        End Try
    End Sub

    Private Sub DataGridView4_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView4.KeyDown
        Try
            ' Delete clears only column 3 cells among the selection, and other columns keep their
            ' values.
            If e.KeyCode = Keys.Delete Then
                For k As Integer = 0 To DataGridView4.SelectedCells.Count - 1 Step +1
                    ' Each cleared cell raises CellValueChanged for column 3, which rebuilds
                    ' column 7 from all rows.
                    If DataGridView4.SelectedCells.Item(k).ColumnIndex = 3 Then
                        DataGridView4.SelectedCells.Item(k).Value = ""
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
                        Catch
                        End Try
                    End If
                Next
            End If
            ' Ctrl+V pastes the whole clipboard text into every selected column 3 cell, with no
            ' splitting across rows; empty clipboard text sets "".
            If e.KeyCode = Keys.V And e.Control = True Then
                For k As Integer = 0 To DataGridView4.SelectedCells.Count - 1 Step +1
                    If DataGridView4.SelectedCells.Item(k).ColumnIndex = 3 Then
                        DataGridView4.SelectedCells.Item(k).Value = Clipboard.GetText()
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
                        Catch
                        End Try
                    End If
                Next
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses its editing control across cells, so the handler is removed first and
    ''' re-added only for column 1. This keeps CellEditing23 attached at most once and only while a
    ''' column 1 cell is being edited.
    ''' </summary>
    Public Sub editStart23(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing
        Try
            If DataGridView4.RowCount > 0 Then
                ' RemoveHandler on a delegate that is not attached does nothing, so this is
                ' harmless on the first edit.
                RemoveHandler DataGridView4.EditingControl.TextChanged, AddressOf CellEditing23
                If DataGridView4.CurrentCell.ColumnIndex = 1 Then
                    AddHandler DataGridView4.EditingControl.TextChanged, AddressOf CellEditing23
                End If
            End If
        Catch

        End Try
    End Sub
End Class
