' Reorders the rows of DataGridView10 so that each row's column-12 point matches the next row's
' column-11 point. It also expands a semicolon-separated attribute text into a list whose entries
' repeat according to wire rows in Database1DataSet1. SORTIROVCA0 runs four phases in a fixed
' order on the same grid: pick a chain head, lift it to the top, pull each row's successor
' directly beneath it, then place rows marked "Отв. №" under a nearby row or by column 38. Every
' row move selects a cell in column 3 and shifts that row up one place at a time. OBRVIN parses
' the text, matches entries against the wire table filtered by the project equal to the combo
' value, and writes the joined result to its ByRef argument.
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cells in columns 11 and 12 must hold Double arrays with X at index 0 and Y at index 1;
    ''' anything else throws. Each phase has its own Try, so such a failure ends only that phase,
    ''' and the next phase still runs on the grid as it was left.
    ''' </summary>
    Sub SORTIROVCA0()


        Try
            ' Index of the chain head. It stays 0 when no visible row qualifies or the search
            ' throws, and the next phase then does nothing because row 0 is skipped.
            Dim row3 As Integer = 0
            Try
                ' A head is the first visible row whose column-11 point equals no other visible
                ' row's column-12 point, so no row leads into it.
                For i = 0 To DataGridView10.RowCount - 1
                    If DataGridView10.Rows(i).Visible = True Then
                        Dim vc As Integer = 0


                        Dim First1 As Double() = DataGridView10.Item(11, i).Value
                        Dim X_st As Double = First1(0)
                        Dim Y_st As Double = First1(1)
                        For k = 0 To DataGridView10.RowCount - 1
                            If Not (i = k) And DataGridView10.Rows(k).Visible = True Then
                                Dim First1k As Double() = DataGridView10.Item(12, k).Value
                                Dim X_stk As Double = First1k(0)
                                Dim Y_stk As Double = First1k(1)
                                ' Exact Double equality is used here, unlike the two-decimal
                                ' comparison in the third phase.
                                If X_st = X_stk And Y_st = Y_stk Then
                                    vc = 1
                                    Exit For
                                End If
                            End If
                        Next
                        If vc = 0 Then
                            row3 = i
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try


            Try
                ' Moves row3 to index 0. Each pass moves the row at m up by one, and the next
                ' pass, at m-1, moves that same row again. With row3 = 3 the head goes 3→2→1→0,
                ' and the former rows 0 to 2 end up at 1 to 3.
                For m = row3 To 0 Step -1

                    DataGridView10.ClearSelection()
                    ' Selecting this cell and reading back SelectedCells(0) gives p = m, and
                    ' keeping the column lets the moved row be reselected afterwards.
                    DataGridView10.CurrentCell = Me.DataGridView10(3, m)
                    DataGridView10.Item(3, m).Selected = True


                    Try
                        With Me.DataGridView10
                            Dim r As Integer
                            Dim p As Integer
                            r = .Rows.Count
                            p = .SelectedCells(0).OwningRow.Index
                            Dim i As Integer = 1


                            ' Row 0 cannot move up, and Continue For here resumes the enclosing
                            ' For m loop.
                            If p = 0 Then Continue For


                            Dim c1 As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim row As DataGridViewRow = .Rows(p)


                            ' Remove followed by Insert at p-1 pushes the former row p-1 down to
                            ' p, so only those two rows change places.
                            .Rows.Remove(row)
                            .Rows.Insert(p - i, row)


                            .ClearSelection()
                            .Rows(p - i).Cells(c1).Selected = True
                        End With
                    Catch
                    End Try
                Next
            Catch ex As Exception

            End Try


            Try
                Dim First1 As Double()
                Dim X_ish As Double = 0
                Dim Y_ish As Double = 0
                ' Builds the chain top-down. For row i, the first later visible row whose
                ' column-11 point equals row i's column-12 point is pulled to i+1, and the next i
                ' continues from that row. Rows marked "Отв. №" in column 2 are neither chained
                ' from nor pulled here; the last phase places them.
                For i = 0 To DataGridView10.RowCount - 1
                    If DataGridView10.Item(2, i).Value <> "Отв. №" Then
                        First1 = DataGridView10.Item(12, i).Value
                        X_ish = First1(0)
                        Y_ish = First1(1)
                        For k = i To DataGridView10.RowCount - 1
                            If Not (i = k) And DataGridView10.Rows(k).Visible = True Then
                                Dim First1k As Double() = DataGridView10.Item(11, k).Value
                                Dim X_stk As Double = First1k(0)
                                Dim Y_stk As Double = First1k(1)
                                ' Formatting with "0.00" compares both values at two decimals, so
                                ' 10.004 and 10.001 match ("10.00") while 10.004 and 10.006 do not
                                ' ("10.01").
                                If Format(X_stk, "0.00") = Format(X_ish, "0.00") And Format(Y_stk, "0.00") = Format(Y_ish, "0.00") And DataGridView10.Item(2, k).Value <> "Отв. №" Then
                                    Dim row_k As Integer = k

                                    Try
                                        ' Moves row k up to i+1. betw runs from k down to i+2
                                        ' because betw = i+1 is skipped, and each visible step
                                        ' moves the row now at betw up one. For i = 0 and k = 3
                                        ' the matched row goes 3→2→1, and the former rows 1 and 2
                                        ' move to 2 and 3.
                                        For betw = row_k To i + 1 Step -1
                                            If DataGridView10.Rows(betw).Visible = True And Not (betw = i + 1) Then
                                                DataGridView10.ClearSelection()
                                                DataGridView10.CurrentCell = Me.DataGridView10(3, betw)
                                                DataGridView10.Item(3, betw).Selected = True


                                                Try
                                                    With Me.DataGridView10
                                                        Dim r As Integer
                                                        Dim p As Integer
                                                        r = .Rows.Count
                                                        p = .SelectedCells(0).OwningRow.Index
                                                        Dim row_for As Integer = 1


                                                        If p = 0 Then Continue For


                                                        Dim c1 As Integer = .SelectedCells(0).OwningColumn.Index
                                                        Dim row As DataGridViewRow = .Rows(p)


                                                        .Rows.Remove(row)
                                                        .Rows.Insert(p - row_for, row)


                                                        .ClearSelection()
                                                        .Rows(p - row_for).Cells(c1).Selected = True
                                                    End With
                                                Catch
                                                End Try
                                            End If
                                        Next
                                    Catch
                                    End Try
                                    ' Only the first match is pulled in, so when several rows
                                    ' start at the same point, just one ends up directly below row
                                    ' i.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception

            End Try


            Try
                Dim First1 As Double()
                Dim X_out As Double = 0
                Dim Y_out As Double = 0


                ' The last phase moves each visible row marked "Отв. №" under the row whose
                ' column-11 point lies within 2 units of its own column-11 point on both axes.
                For i = 0 To DataGridView10.RowCount - 1
                    If DataGridView10.Rows(i).Visible = True Then
                        If DataGridView10.Item(2, i).Value = "Отв. №" Then
                            First1 = DataGridView10.Item(11, i).Value
                            X_out = First1(0)
                            Y_out = First1(1)


                            Dim Flag As Integer = 0

                            For j = 0 To DataGridView10.RowCount - 1
                                If Not (i = j) Then
                                    Dim First1j As Double() = DataGridView10.Item(11, j).Value
                                    Dim X_stj As Double = First1j(0)
                                    Dim Y_stj As Double = First1j(1)
                                    ' The tolerance is strict and applies to each axis:
                                    ' differences of 1.9 in X and 0.5 in Y match, but 2.0 in
                                    ' either axis does not. The first such row j in grid order
                                    ' wins.
                                    If Math.Abs(X_stj - X_out) < 2 And Math.Abs(Y_stj - Y_out) < 2 Then
                                        Dim row_for As Integer = j

                                        Flag = 1

                                        Try
                                            ' Moves row i up to j+1, directly below row j, with
                                            ' the same one-step shifts. With j below i the For
                                            ' range is empty and row i stays. With j = i-1 the
                                            ' only betw equals j+1 and is skipped, because the row
                                            ' is already in place.
                                            For betw = i To row_for + 1 Step -1
                                                If Not (betw = row_for + 1) Then
                                                    DataGridView10.ClearSelection()
                                                    DataGridView10.CurrentCell = Me.DataGridView10(3, betw)
                                                    DataGridView10.Item(3, betw).Selected = True


                                                    Try
                                                        With Me.DataGridView10
                                                            Dim r As Integer
                                                            Dim p As Integer
                                                            r = .Rows.Count
                                                            p = .SelectedCells(0).OwningRow.Index
                                                            Dim i_loc As Integer = 1


                                                            If p = 0 Then Continue For


                                                            Dim c1 As Integer = .SelectedCells(0).OwningColumn.Index
                                                            Dim row As DataGridViewRow = .Rows(p)


                                                            .Rows.Remove(row)
                                                            .Rows.Insert(p - i_loc, row)


                                                            .ClearSelection()
                                                            .Rows(p - i_loc).Cells(c1).Selected = True
                                                        End With
                                                    Catch
                                                    End Try
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        Exit For
                                    End If
                                End If
                            Next
                            ' With no nearby row, row i goes before the first row j whose
                            ' column-38 value is larger; row_for = j-1 makes the target index j.
                            ' For i = 5 and j = 2, betw runs 5, 4, 3, so row i ends at 2 and the
                            ' former row 2 moves to 3.
                            If Flag = 0 Then
                                For j = 0 To DataGridView10.RowCount - 1
                                    If Not (i = j) Then
                                        ' Column-38 cells are compared as Object through late
                                        ' binding, so the result follows the values' runtime
                                        ' types.
                                        If DataGridView10.Item(38, i).Value < DataGridView10.Item(38, j).Value Then
                                            Dim row_for As Integer = j - 1
                                            Try
                                                For betw = i To row_for + 1 Step -1
                                                    If Not (betw = row_for + 1) Then
                                                        DataGridView10.ClearSelection()
                                                        DataGridView10.CurrentCell = Me.DataGridView10(3, betw)
                                                        DataGridView10.Item(3, betw).Selected = True


                                                        Try
                                                            With Me.DataGridView10
                                                                Dim r As Integer
                                                                Dim p As Integer
                                                                r = .Rows.Count
                                                                p = .SelectedCells(0).OwningRow.Index
                                                                Dim i_loc As Integer = 1


                                                                If p = 0 Then Continue For


                                                                Dim c1 As Integer = .SelectedCells(0).OwningColumn.Index
                                                                Dim row As DataGridViewRow = .Rows(p)


                                                                .Rows.Remove(row)
                                                                .Rows.Insert(p - i_loc, row)


                                                                .ClearSelection()
                                                                .Rows(p - i_loc).Cells(c1).Selected = True
                                                            End With
                                                        Catch
                                                        End Try
                                                    End If
                                                Next
                                            Catch
                                            End Try
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try



        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Expands the text of the first element of varAttributesBl into rezult. An entry is repeated
    ''' by its count, or by a third of it for wires whose column 21 is "1". rezult is appended to
    ''' and not cleared, so a caller wanting only this text must pass it empty.
    ''' </summary>
    Sub OBRVIN(ByRef varAttributesBl As Object, ComboBox As Object, ByRef rezult As String)
        Try
            ' Empty text sets rezult to an empty string. Any failure that reaches the outer Catch
            ' leaves rezult as it was passed in.
            If varAttributesBl(0).TextString.ToString() <> "" Then
                ' Rows are (name, count, repeat, found flag). An entry beyond index 100 throws,
                ' and it is dropped.
                Dim vitiMas(100, 3)
                ' z counts the rows parsed so far and bounds every later loop over vitiMas.
                Dim z As Integer = 0
                Dim vitistring = ""
                ' Split(";") keeps the space that follows each separator; the next step removes
                ' just one leading space.
                Dim vitiMas_string() = varAttributesBl(0).TextString.ToString().Split(";")
                Try
                    If vitiMas_string.Length > 0 Then
                        For i = 0 To vitiMas_string.Length - 1
                          Try
                            vitistring = vitiMas_string(i)
                            ' An empty entry, for example after a trailing ";", makes Substring
                            ' throw. That entry is skipped, and the other entries are kept.
                            If vitistring.Substring(0, 1) = " " Then
                                vitistring = vitistring.Remove(0, 1)
                            End If
                            If vitistring.Contains("х(") Then
                                Dim index11 As Integer = vitistring.IndexOf("х(")
                                ' "2х(A B)" gives name "A B" and count 2. A non-numeric prefix
                                ' makes CInt throw before z advances, so that entry is
                                ' dropped.
                                vitiMas(z, 0) = vitistring.Remove(0, index11).Replace("х(", "").Replace(")", "")
                                vitiMas(z, 1) = CInt(vitistring.Substring(0, index11))
                                ' The repeat starts at 1, so a plain entry, or an entry matching
                                ' no wire, appears once in the result.
                                vitiMas(z, 2) = 1
                                vitiMas(z, 3) = 0
                            Else
                                vitiMas(z, 0) = vitistring
                                vitiMas(z, 1) = 0
                                vitiMas(z, 2) = 1
                                vitiMas(z, 3) = 0
                            End If
                            z += 1
                          Catch
                          End Try
                        Next
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Finds the project whose column 1 equals the ComboBox value; wires are then
                    ' matched only when they are flagged for that project.
                    For i = 0 To Database1DataSet1.Проект.Rows.Count - 1                           'Цикл по проектам
                        If ComboBox = Database1DataSet1.Проект.Rows(i).Item(1) Then
                            For j = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1       'Цикл по всем проводам
                                Try
                                    ' The DISTANCE column holds "^"-separated flags, and the
                                    ' element at the project's row index i decides the match. A
                                    ' shorter list throws, and the Catch skips this wire.
                                    Dim arr_cores() As String = Database1DataSet1.Провода_Ункомтех.Rows(j).Item(DISTANCE).ToString().Split("^")
                                    For k = 0 To arr_cores.Length - 1                                         'Цикл по проектам провода
                                        If arr_cores(i) = "1" Then
                                            Try
                                                For w = 0 To z - 1
                                                    ' A wire matches an entry when its columns 1 and 2,
                                                    ' joined by one space, equal the parsed name
                                                    ' exactly.
                                                    If (Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1).ToString() & " " & Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2).ToString()) = vitiMas(w, 0) Then
                                                        vitiMas(w, 3) = 1
                                                        If Not vitiMas(w, 1) = 0 Then
                                                            If Database1DataSet1.Провода_Ункомтех.Rows(j).Item(21).ToString() = "1" Then
                                                                ' "6х(A B)" on a wire with column 21 = "1" gives
                                                                ' repeat 2, so "A B" appears twice; otherwise the
                                                                ' count itself is the repeat. A count of 0 keeps the
                                                                ' repeat at 1.
                                                                vitiMas(w, 2) = vitiMas(w, 1) / 3
                                                            Else
                                                                vitiMas(w, 2) = vitiMas(w, 1)
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Next
                            ' Stops after the first matching project, so the fallback branch below
                            ' runs only when no project matched.
                            Exit For
                        ElseIf i = Database1DataSet1.Проект.Rows.Count - 1 Then
                            Try
                                For j = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1       'Цикл по всем проводам
                                    Try
                                        For w = 0 To z - 1
                                            If (Database1DataSet1.Провода_Ункомтех.Rows(j).Item(1).ToString() & " " & Database1DataSet1.Провода_Ункомтех.Rows(j).Item(2).ToString()) = vitiMas(w, 0) Then
                                                vitiMas(w, 3) = 1
                                                If Not vitiMas(w, 1) = 0 Then
                                                    If Database1DataSet1.Провода_Ункомтех.Rows(j).Item(21).ToString() = "1" Then
                                                        vitiMas(w, 2) = vitiMas(w, 1) / 3
                                                    Else
                                                        vitiMas(w, 2) = vitiMas(w, 1)
                                                    End If
                                                End If

                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                Next
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                Catch ex As Exception

                End Try

                Try
                    Dim l = 0
                    For k = 0 To z - 1
                        ' Appends each name as many times as its repeat, each time followed by ";
                        ' ". Entries with repeats 2 and 1 give "A; A; B; " before trimming.
                        For q = 1 To vitiMas(k, 2)
                            rezult = rezult + vitiMas(k, 0) + "; "
                        Next
                    Next
                    ' Cuts the final "; ". If nothing was appended to an empty rezult, Substring
                    ' with length -2 throws, and the Catch leaves rezult empty.
                    rezult = rezult.Substring(0, rezult.Length - 2)
                Catch ex As Exception

                End Try
            Else
                rezult = ""
            End If
        Catch ex As Exception

        End Try


    End Sub

End Class
