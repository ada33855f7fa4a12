' Reorders the rows of DataGridView2 in place by pairing the two-element Double arrays held in
' columns 11, 12 and 13. SORTIROVCA first finds the first visible row whose column 11 pair matches
' no other visible row's column 13 pair, and lifts that row to the top one position at a time. It
' then walks the rows and, for each, pulls the first later visible row whose column 12 pair equals
' its column 13 pair up to sit directly below it. Every move selects column 3 of the row, removes
' the row and reinserts it one index earlier, and empty Catch blocks swallow all failures.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO.Ports
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Public Sub SORTIROVCA()
        Try
            ' Stays 0 when every visible row finds a match, when the grid is empty or when reading
            ' a cell throws; the lifting pass then moves nothing.
            Dim POS_red = 0

            Try
                For i = 0 To DataGridView2.RowCount - 1
                    If DataGridView2.Rows(i).Visible = True Then
                        Dim PRED_NAIDEN = 0

                        ' These cells must hold Double arrays of at least two items, read as a
                        ' start and an end; any other value throws, which ends this search with
                        ' POS_red as it stood.
                        Dim PODDIAP17 As Double() = DataGridView2.Item(11, i).Value
                        Dim PDN7 = PODDIAP17(0)
                        Dim PDK7 = PODDIAP17(1)

                        For j = 0 To DataGridView2.RowCount - 1
                            If i <> j And DataGridView2.Rows(j).Visible = True Then
                                Dim PODDIAP18 As Double() = DataGridView2.Item(13, j).Value
                                Dim PDN8 = PODDIAP18(0)
                                Dim PDK8 = PODDIAP18(1)

                                ' Both ends must be exactly equal here, with none of the
                                ' two-decimal rounding used in the third pass.
                                If (PDN7 = PDN8 And PDK7 = PDK8) Then
                                    PRED_NAIDEN = 1
                                    Exit For
                                End If
                            End If
                        Next

                        If PRED_NAIDEN = 0 Then
                            POS_red = i
                            Exit For
                        End If
                    End If
                Next

            Catch ex As Exception
            End Try

            Try
                ' Each step moves the row now at index i up by one, so the row found at POS_red
                ' rises to the top while the rows above it keep their order: with POS_red = 2 and
                ' rows A, B, C, the order becomes A, C, B and then C, A, B.
                For i = POS_red To 0 Step -1

                    DataGridView2.ClearSelection()
                    ' The move below takes its position from the selection, so this cell must be
                    ' current and the only selected one.
                    DataGridView2.CurrentCell = DataGridView2(3, i)
                    DataGridView2(3, i).Selected = True

                    Try

                        With DataGridView2
                            Dim S_row = .Rows.Count
                            Dim StartPosition = .SelectedCells(0).OwningRow.Index

                            'определяем сколько строк сдвинуть вверх относительно текущей строки
                            Dim RowStep = 1
                            'проверяем сдвиг выше 0 строки
                            If StartPosition = 0 Then
                                ' Row 0 cannot go higher; the loop goes on to the next i, and
                                ' since 0 is the last value the pass ends.
                                Continue For
                            End If
                            Dim StartColumn = .SelectedCells(0).OwningColumn.Index
                            Dim selectedRow As DataGridViewRow
                            selectedRow = .Rows(StartPosition)
                            ' The same row object is reinserted, so its cell values move with it.
                            .Rows.Remove(selectedRow)
                            .Rows.Insert(StartPosition - RowStep, selectedRow)
                            .ClearSelection()
                            .Rows(StartPosition - RowStep).Cells(StartColumn).Selected = True
                        End With
                    Catch

                    End Try

                Next

            Catch ex As Exception
            End Try

            '3 проверка на дубликаты в группах с одиночным замером в начале после удаление предыдущих проходов
            ' если найдены такие строки строка, то поднять все строки в группе с дубликатами вверх под строку найденного дубликата
            Try
                Dim PODDIAP2 As Double()
                Dim PDN9 As Double = 0
                Dim PDK9 As Double = 0

                ' Hidden rows can still serve as the anchor i, but only visible rows can be the
                ' match j.
                For i = 0 To DataGridView2.RowCount - 1
                    PODDIAP2 = DataGridView2.Item(13, i).Value
                    PDN9 = PODDIAP2(0)
                    PDK9 = PODDIAP2(1)

                    For j = i To DataGridView2.RowCount - 1
                        If i <> j And DataGridView2.Rows(j).Visible = True Then
                            Dim PODDIAP3 As Double() = DataGridView2.Item(12, j).Value
                            Dim PDN5 = PODDIAP3(0)
                            Dim PDK5 = PODDIAP3(1)

                            ' Values are compared as text rounded to two decimals, so 1.004 and
                            ' 1.001 both match as 1.00.
                            If (Format(PDN5, "0.00") = Format(PDN9, "0.00") And Format(PDK5, "0.00") = Format(PDK9, "0.00")) Then
                                Dim ZZ = j
                                Try
                                    ' Each move carries the matched row up one place, so it ends
                                    ' at index i + 1: i = 0 and j = 3 turn A, B, C, D into A, B,
                                    ' D, C and then A, D, B, C.
                                    For HZZ = ZZ To i + 1 Step -1
                                        ' Visibility is tested on whatever row sits at HZZ after
                                        ' earlier moves, and index i + 1 is skipped because moving
                                        ' it would put a row above row i.
                                        If DataGridView2.Rows(HZZ).Visible = True And HZZ <> i + 1 Then

                                            DataGridView2.ClearSelection()
                                            DataGridView2.CurrentCell = DataGridView2(3, HZZ)
                                            DataGridView2(3, HZZ).Selected = True

                                            Try

                                                With DataGridView2
                                                    Dim S_row = .Rows.Count

                                                    Dim StartPosition = .SelectedCells(0).OwningRow.Index

                                                    'определяем сколько строк сдвинуть вверх относительно текущей строки
                                                    Dim RowStep = 1
                                                    'проверяем сдвиг выше 0 строки
                                                    If StartPosition = 0 Then
                                                        ' This continues the HZZ loop, not the loop over i.
                                                        Continue For
                                                    End If
                                                    Dim StartColumn = .SelectedCells(0).OwningColumn.Index
                                                    Dim selectedRow As DataGridViewRow
                                                    selectedRow = .Rows(StartPosition)
                                                    .Rows.Remove(selectedRow)
                                                    .Rows.Insert(StartPosition - RowStep, selectedRow)
                                                    .ClearSelection()
                                                    .Rows(StartPosition - RowStep).Cells(StartColumn).Selected = True

                                                End With
                                            Catch

                                            End Try

                                        End If
                                    Next
                                Catch

                                End Try

                                ' Only the first match for row i is pulled up; the next i then
                                ' starts from the row just moved.
                                Exit For
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub


End Class
