' Shows the sheets held in the shared two-dimensional array massiv (kolvo rows) in DataGridView1
' and lets the user choose which rows to print. The menu handlers select every row, deselect every
' row, or select only rows whose loaded kind is "Документ" or "Чертеж" and deselect the rest. A
' selected row is ticked in CHECK, turned white, has its editable columns unlocked, and has each
' changed field highlighted yellow against the original values still in massiv. A deselected row
' is greyed, locked, unticked and has its print settings cleared. Every handler reads massiv by
' grid row index, so the grid must keep the row order Form40_Load gives it.
Imports System.Data.SqlServerCe
Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    ' Lists the sheets held in massiv (kolvo rows; columns 0-9 are the grid's columns 1-10).
    Private Sub Form40_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Clearing first means that loading again does not append duplicate rows, and it keeps
        ' grid row i matched to massiv row i, which every handler's massiv(r.Index, …) lookup
        ' depends on.
        DataGridView1.Rows.Clear()
        For i = 0 To kolvo - 1
            Dim n = DataGridView1.Rows.Add()
            For c = 0 To 9
                ' The grid is offset by one, so cell 0 is never filled here. It is still within
                ' the 0 to 16 range that the handlers recolour.
                DataGridView1.Rows(n).Cells(c + 1).Value = massiv(i, c)
            Next
            ' The Tag keeps the kind as loaded. The filters in ToolStripMenuItem29 and
            ' ToolStripMenuItem100 read this Tag rather than the cell's Value, so editing the
            ' visible cell does not change which filter picks the row.
            DataGridView1.Rows(n).Cells("Вид").Tag = massiv(i, 1)
            ' Each row starts with "Печать" in the print column. Only the deselect paths clear it,
            ' and no select handler puts it back.
            DataGridView1.Rows(n).Cells("СтолбецПечать").Value = "Печать"
        Next
    End Sub

    Private Sub Form40_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the current cell ends any edit in progress, so the typed value is committed to
        ' the cell before the form closes.
        DataGridView1.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Selects every row: all cells are reset to white, the editable columns are unlocked,
    ''' placeholder fields are relocked, edited fields are highlighted against massiv, and the row
    ''' is ticked.
    ''' </summary>
    Private Sub ToolStripMenuItem27_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem27.Click
        Try
            ' Ending the current edit first commits a value still being typed, so the comparisons
            ' below see it.
            DataGridView1.CurrentCell = Nothing
            For Each r As DataGridViewRow In DataGridView1.Rows
                ' Cells 0 to 16 are addressed by position, so the grid needs at least 17 columns.
                ' An index error would jump to the outer Catch and leave the remaining rows and
                ' ClearSelection undone.
                For cc = 0 To 16
                    DataGridView1.Rows(r.Index).Cells(cc).Style.BackColor = Color.White
                    DataGridView1.Rows(r.Index).Cells(cc).Style.SelectionBackColor = Color.FromArgb(224, 224, 224)
                Next

                ' Only columns 4 to 7 and 10 to 15 are unlocked here. The ReadOnly state of the
                ' other columns is left as it is.
                DataGridView1.Rows(r.Index).Cells(4).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(5).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(6).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(7).ReadOnly = False

                DataGridView1.Rows(r.Index).Cells(10).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(11).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(12).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(13).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(14).ReadOnly = False
                DataGridView1.Rows(r.Index).Cells(15).ReadOnly = False

                ' massiv column 12 is never copied into the grid (Form40_Load copies only columns
                ' 0 to 9), so this red flag comes only from the array. It is set after the white
                ' reset so that the reset does not erase it.
                If massiv(r.Index, 12) = "Обновить" Then DataGridView1.Rows(r.Index).Cells(1).Style.BackColor = Color.Red

                ' These locks are decided from the original massiv values, not from what the cell
                ' now shows. They run after the blanket unlock above so that a "-----" placeholder
                ' stays locked even if its column is among those just unlocked.
                If massiv(r.Index, 7) = "-----" Then
                    r.Cells("Титул").ReadOnly = True
                End If
                If massiv(r.Index, 8) = "-----" Then
                    r.Cells("Том").ReadOnly = True
                End If
                If massiv(r.Index, 6) = "-----" Then r.Cells("Шифр").ReadOnly = True
                If massiv(r.Index, 9) = "-----" Then
                    r.Cells("Стадия").ReadOnly = True
                End If


                ' Unlike the checks above, this one reads the current grid value. A "-----" sheet
                ' number locks both the sheet number and the page number cells.
                If Convert.ToString(r.Cells("НомерЛиста").Value) = "-----" Then
                    r.Cells("НомерЛиста").ReadOnly = True
                    r.Cells("НомерСтраницы").ReadOnly = True

                End If

                If Convert.ToString(r.Cells("Приложение").Value) = "-----" Then
                    r.Cells("Приложение").ReadOnly = True
                End If
                ' An exception here skips the rest of this row's highlighting but not the other
                ' rows, nor the CHECK tick after it.
                Try

                    ' Yellow marks a value that differs from the loaded one. For example, if
                    ' massiv(r, 3) is "12" and the cell now shows "13", the cell turns yellow; set
                    ' it back to "12" and it turns white. Colours change only when a select
                    ' handler runs, not while editing.
                    If r.Cells("НомерЛиста").Value = massiv(r.Index, 3) Then
                        r.Cells("НомерЛиста").Style.BackColor = Color.White
                    Else
                        r.Cells("НомерЛиста").Style.BackColor = Color.Yellow
                    End If
                    If r.Cells("НомерСтраницы").Value = massiv(r.Index, 4) Then
                        r.Cells("НомерСтраницы").Style.BackColor = Color.White
                    Else
                        ' A page number that differs from massiv is still shown white when the
                        ' sheet number is the "-----" placeholder, matching the lock applied to
                        ' both cells above.
                        If r.Cells("НомерЛиста").Value <> "-----" Then
                            r.Cells("НомерСтраницы").Style.BackColor = Color.Yellow
                        Else
                            r.Cells("НомерСтраницы").Style.BackColor = Color.White
                        End If
                    End If
                    If r.Cells("Приложение").Value = massiv(r.Index, 5) Then
                        r.Cells("Приложение").Style.BackColor = Color.White
                    Else
                        r.Cells("Приложение").Style.BackColor = Color.Yellow
                    End If

                    ' Титул and Том are not compared with massiv. They turn yellow only when their
                    ' value is exactly "Замена".
                    If r.Cells("Титул").Value <> "Замена" Then
                        r.Cells("Титул").Style.BackColor = Color.White
                    Else
                        r.Cells("Титул").Style.BackColor = Color.Yellow
                    End If
                    If r.Cells("Том").Value <> "Замена" Then
                        r.Cells("Том").Style.BackColor = Color.White
                    Else
                        r.Cells("Том").Style.BackColor = Color.Yellow
                    End If
                    ' Стадия is checked against massiv column 9 and Шифр against column 6, the
                    ' same columns whose "-----" value locked them above.
                    If r.Cells("Стадия").Value = massiv(r.Index, 9) Then
                        r.Cells("Стадия").Style.BackColor = Color.White
                    Else
                        r.Cells("Стадия").Style.BackColor = Color.Yellow
                    End If
                    If r.Cells("Шифр").Value = massiv(r.Index, 6) Then
                        r.Cells("Шифр").Style.BackColor = Color.White
                    Else
                        r.Cells("Шифр").Style.BackColor = Color.Yellow
                    End If

                Catch ex As Exception

                End Try
                ' Ticked last, also on a row whose comparison throws.
                r.Cells("CHECK").Value = True

            Next


            ' Runs once after all rows, so no cell is left looking selected. An exception caught
            ' by the outer Catch skips this call.
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deselects every row: greys all 17 cells, locks the same columns the select handlers unlock,
    ''' clears the print settings and unticks CHECK.
    ''' </summary>
    Private Sub ToolStripMenuItem28_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem28.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each r As DataGridViewRow In DataGridView1.Rows


                ' The selection colour is set to grey as well, so a clicked cell looks the same as
                ' the rest of the greyed row.
                For cc = 0 To 16
                    DataGridView1.Rows(r.Index).Cells(cc).Style.BackColor = Color.Gray
                    DataGridView1.Rows(r.Index).Cells(cc).Style.SelectionBackColor = Color.Gray
                Next

                ' This locks only the columns that the select paths unlock as a block. The
                ' per-field "-----" locks set there are not reversed here.
                DataGridView1.Rows(r.Index).Cells(4).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(5).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(6).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(7).ReadOnly = True

                DataGridView1.Rows(r.Index).Cells(10).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(11).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(12).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(13).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(14).ReadOnly = True
                DataGridView1.Rows(r.Index).Cells(15).ReadOnly = True

                ' Of these cells, only СтолбецПечать is ever set anywhere in this file, by
                ' Form40_Load. Once cleared here, none of them is refilled by the select handlers.
                r.Cells("Принтер").Value = ""
                r.Cells("СтолбецПечать").Value = ""
                r.Cells("Кол").Value = ""
                r.Cells("Подпись").Value = ""
                r.Cells("Монохром").Value = ""
                r.Cells("CHECK").Value = False
            Next

            DataGridView1.ClearSelection()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Leaves only rows whose loaded kind is "Документ" selected. Matching rows get the same
    ''' treatment as ToolStripMenuItem27 and all other rows the same as ToolStripMenuItem28, so
    ''' running it after select-all narrows the choice to documents.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem29.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each r As DataGridViewRow In DataGridView1.Rows
                ' This is an exact comparison with the Tag stored by Form40_Load. A row whose Tag
                ' holds any other value, including a differently spelled kind, falls into the
                ' deselect branch.
                If r.Cells("Вид").Tag = "Документ" Then
                    ' Here the tick is set before styling, whereas ToolStripMenuItem27 sets it
                    ' after. If the styling loop throws, the outer Catch ends the run with this
                    ' row ticked but not restyled.
                    r.Cells("CHECK").Value = True


                    For cc = 0 To 16
                        DataGridView1.Rows(r.Index).Cells(cc).Style.BackColor = Color.White
                        DataGridView1.Rows(r.Index).Cells(cc).Style.SelectionBackColor = Color.FromArgb(224, 224, 224)
                    Next

                    DataGridView1.Rows(r.Index).Cells(4).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(5).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(6).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(7).ReadOnly = False

                    DataGridView1.Rows(r.Index).Cells(10).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(11).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(12).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(13).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(14).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(15).ReadOnly = False

                    ' The red flag from massiv column 12 is reapplied after the white reset,
                    ' exactly as in the select-all path.
                    If massiv(r.Index, 12) = "Обновить" Then DataGridView1.Rows(r.Index).Cells(1).Style.BackColor = Color.Red

                    If massiv(r.Index, 7) = "-----" Then
                        r.Cells("Титул").ReadOnly = True
                    End If
                    If massiv(r.Index, 8) = "-----" Then
                        r.Cells("Том").ReadOnly = True
                    End If
                    If massiv(r.Index, 6) = "-----" Then r.Cells("Шифр").ReadOnly = True
                    If massiv(r.Index, 9) = "-----" Then
                        r.Cells("Стадия").ReadOnly = True
                    End If


                    If Convert.ToString(r.Cells("НомерЛиста").Value) = "-----" Then
                        r.Cells("НомерЛиста").ReadOnly = True
                        r.Cells("НомерСтраницы").ReadOnly = True

                    End If

                    If Convert.ToString(r.Cells("Приложение").Value) = "-----" Then
                        r.Cells("Приложение").ReadOnly = True
                    End If
                    ' As in ToolStripMenuItem27, a failing comparison stops only the highlighting
                    ' of this row and the loop moves on to the next row.
                    Try

                        If r.Cells("НомерЛиста").Value = massiv(r.Index, 3) Then
                            r.Cells("НомерЛиста").Style.BackColor = Color.White
                        Else
                            r.Cells("НомерЛиста").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("НомерСтраницы").Value = massiv(r.Index, 4) Then
                            r.Cells("НомерСтраницы").Style.BackColor = Color.White
                        Else
                            If r.Cells("НомерЛиста").Value <> "-----" Then
                                r.Cells("НомерСтраницы").Style.BackColor = Color.Yellow
                            Else
                                r.Cells("НомерСтраницы").Style.BackColor = Color.White
                            End If
                        End If
                        If r.Cells("Приложение").Value = massiv(r.Index, 5) Then
                            r.Cells("Приложение").Style.BackColor = Color.White
                        Else
                            r.Cells("Приложение").Style.BackColor = Color.Yellow
                        End If

                        If r.Cells("Титул").Value <> "Замена" Then
                            r.Cells("Титул").Style.BackColor = Color.White
                        Else
                            r.Cells("Титул").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("Том").Value <> "Замена" Then
                            r.Cells("Том").Style.BackColor = Color.White
                        Else
                            r.Cells("Том").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("Стадия").Value = massiv(r.Index, 9) Then
                            r.Cells("Стадия").Style.BackColor = Color.White
                        Else
                            r.Cells("Стадия").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("Шифр").Value = massiv(r.Index, 6) Then
                            r.Cells("Шифр").Style.BackColor = Color.White
                        Else
                            r.Cells("Шифр").Style.BackColor = Color.Yellow
                        End If

                    Catch ex As Exception

                    End Try

                Else

                    ' Rows of any other kind are unticked, greyed, locked and have their print
                    ' settings cleared, the same as in ToolStripMenuItem28.
                    r.Cells("CHECK").Value = False
                    For cc = 0 To 16
                        DataGridView1.Rows(r.Index).Cells(cc).Style.BackColor = Color.Gray
                        DataGridView1.Rows(r.Index).Cells(cc).Style.SelectionBackColor = Color.Gray
                    Next
                    DataGridView1.Rows(r.Index).Cells(4).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(5).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(6).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(7).ReadOnly = True

                    DataGridView1.Rows(r.Index).Cells(10).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(11).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(12).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(13).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(14).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(15).ReadOnly = True

                    r.Cells("Принтер").Value = ""
                    r.Cells("СтолбецПечать").Value = ""
                    r.Cells("Кол").Value = ""
                    r.Cells("Подпись").Value = ""
                    r.Cells("Монохром").Value = ""
                End If

            Next

            DataGridView1.ClearSelection()
        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Works like ToolStripMenuItem29 but keeps only rows whose loaded kind Tag is "Чертеж"
    ''' selected; every other row is deselected.
    ''' </summary>
    Private Sub ToolStripMenuItem100_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem100.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each r As DataGridViewRow In DataGridView1.Rows
                ' The same exact Tag comparison as in ToolStripMenuItem29, so only the two kinds
                ' "Документ" and "Чертеж" have a dedicated filter in this file.
                If r.Cells("Вид").Tag = "Чертеж" Then
                    r.Cells("CHECK").Value = True


                    For cc = 0 To 16
                        DataGridView1.Rows(r.Index).Cells(cc).Style.BackColor = Color.White
                        DataGridView1.Rows(r.Index).Cells(cc).Style.SelectionBackColor = Color.FromArgb(224, 224, 224)
                    Next

                    DataGridView1.Rows(r.Index).Cells(4).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(5).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(6).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(7).ReadOnly = False

                    DataGridView1.Rows(r.Index).Cells(10).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(11).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(12).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(13).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(14).ReadOnly = False
                    DataGridView1.Rows(r.Index).Cells(15).ReadOnly = False

                    If massiv(r.Index, 12) = "Обновить" Then DataGridView1.Rows(r.Index).Cells(1).Style.BackColor = Color.Red

                    If massiv(r.Index, 7) = "-----" Then
                        r.Cells("Титул").ReadOnly = True
                    End If
                    If massiv(r.Index, 8) = "-----" Then
                        r.Cells("Том").ReadOnly = True
                    End If
                    If massiv(r.Index, 6) = "-----" Then r.Cells("Шифр").ReadOnly = True
                    If massiv(r.Index, 9) = "-----" Then
                        r.Cells("Стадия").ReadOnly = True
                    End If


                    If Convert.ToString(r.Cells("НомерЛиста").Value) = "-----" Then
                        r.Cells("НомерЛиста").ReadOnly = True
                        r.Cells("НомерСтраницы").ReadOnly = True

                    End If

                    If Convert.ToString(r.Cells("Приложение").Value) = "-----" Then
                        r.Cells("Приложение").ReadOnly = True
                    End If
                    Try

                        If r.Cells("НомерЛиста").Value = massiv(r.Index, 3) Then
                            r.Cells("НомерЛиста").Style.BackColor = Color.White
                        Else
                            r.Cells("НомерЛиста").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("НомерСтраницы").Value = massiv(r.Index, 4) Then
                            r.Cells("НомерСтраницы").Style.BackColor = Color.White
                        Else
                            If r.Cells("НомерЛиста").Value <> "-----" Then
                                r.Cells("НомерСтраницы").Style.BackColor = Color.Yellow
                            Else
                                r.Cells("НомерСтраницы").Style.BackColor = Color.White
                            End If
                        End If
                        If r.Cells("Приложение").Value = massiv(r.Index, 5) Then
                            r.Cells("Приложение").Style.BackColor = Color.White
                        Else
                            r.Cells("Приложение").Style.BackColor = Color.Yellow
                        End If

                        If r.Cells("Титул").Value <> "Замена" Then
                            r.Cells("Титул").Style.BackColor = Color.White
                        Else
                            r.Cells("Титул").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("Том").Value <> "Замена" Then
                            r.Cells("Том").Style.BackColor = Color.White
                        Else
                            r.Cells("Том").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("Стадия").Value = massiv(r.Index, 9) Then
                            r.Cells("Стадия").Style.BackColor = Color.White
                        Else
                            r.Cells("Стадия").Style.BackColor = Color.Yellow
                        End If
                        If r.Cells("Шифр").Value = massiv(r.Index, 6) Then
                            r.Cells("Шифр").Style.BackColor = Color.White
                        Else
                            r.Cells("Шифр").Style.BackColor = Color.Yellow
                        End If

                    Catch ex As Exception

                    End Try

                Else

                    ' Unticking and clearing in this branch means that switching from the
                    ' "Документ" filter to this one deselects the documents chosen before.
                    r.Cells("CHECK").Value = False
                    For cc = 0 To 16
                        DataGridView1.Rows(r.Index).Cells(cc).Style.BackColor = Color.Gray
                        DataGridView1.Rows(r.Index).Cells(cc).Style.SelectionBackColor = Color.Gray
                    Next
                    DataGridView1.Rows(r.Index).Cells(4).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(5).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(6).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(7).ReadOnly = True

                    DataGridView1.Rows(r.Index).Cells(10).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(11).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(12).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(13).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(14).ReadOnly = True
                    DataGridView1.Rows(r.Index).Cells(15).ReadOnly = True

                    r.Cells("Принтер").Value = ""
                    r.Cells("СтолбецПечать").Value = ""
                    r.Cells("Кол").Value = ""
                    r.Cells("Подпись").Value = ""
                    r.Cells("Монохром").Value = ""

                End If

            Next

            ' Clears the selection after the loop, as in the other handlers. The empty Catch below
            ' swallows any error, so a failed run leaves some rows restyled and others not.
            DataGridView1.ClearSelection()
        Catch

        End Try
    End Sub

End Class
