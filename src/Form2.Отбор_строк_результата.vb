' Fills DataGridView104 with the parts of the selected ComboBox12 entry and manages the check
' column of DataGridView100. ComboBox12's index is looked up first among the "^"-separated groups
' of specif, then, past those, among the groups of dopol. If neither yields rows, groups of
' dopliniy are matched by name against the combo text. CellMouseDown records the row clicked in
' column 0 in stroka1, which the "only this row" menu handler later reads. The three menu handlers
' set column 0 and recolor cells, white for checked and green for unchecked, leaving red or yellow
' cells untouched.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups separated by "^", each split by "*" into triples; the parser skips the first triple
    ''' of every group.
    ''' </summary>
    Public specif As String
    Public dopol As String
    ''' <summary>
    ''' Groups whose first "*" field is a line name, followed by triples; matched against
    ''' ComboBox12.Text with the "Дополнительная линия - " prefix.
    ''' </summary>
    Public dopliniy As String
    ''' <summary>
    ''' Row index last clicked in column 0 of DataGridView100; stays 0 until such a click happens.
    ''' </summary>
    Public stroka1 As Integer

    Private Sub ComboBox12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox12.SelectedIndexChanged
        Try
            DataGridView104.Rows.Clear()
            ' Set to 1 once specif or dopol supplied rows; while it is 0 the dopliniy search below
            ' runs.
            Dim zagruzheno As Integer = 0
            Try
                If specif <> "0" And specif <> "" Then
                    Dim mas() As String = specif.ToString.Split("^")
                    If ComboBox12.SelectedIndex < mas.Length Then
                        ' Combo items list the specif groups first, so an index below mas.Length
                        ' is a specif group.
                        Dim mas1() As String = mas(ComboBox12.SelectedIndex).Split("*")
                        ' VB "/" gives a Double that is rounded into the Integer: 9 fields give 3,
                        ' so i runs 1..2 and reads fields 3..8, skipping fields 0..2.
                        Dim byte1 As Integer = mas1.Length / 3
                        For i = 1 To byte1 - 1
                            DataGridView104.Rows.Add()
                            DataGridView104(0, DataGridView104.Rows.Count - 1).Value = mas1(i * 3 + 0)
                            DataGridView104(1, DataGridView104.Rows.Count - 1).Value = mas1(i * 3 + 1)
                            ' Turns "м2"/"м3" into the superscript forms for display; column 3
                            ' records which combo entry produced the row.
                            DataGridView104(2, DataGridView104.Rows.Count - 1).Value = mas1(i * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                            DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                        Next
                        zagruzheno = 1
                    Else
                        If dopol <> "0" And dopol <> "" Then
                            Dim masrez() As String = dopol.ToString.Split("^")
                            ' Indexes past the specif groups map into dopol: with 3 specif groups,
                            ' SelectedIndex 4 picks dopol group 1.
                            Dim masrez1() As String = masrez(ComboBox12.SelectedIndex - mas.Length).Split("*")
                            ' Field 0 is a leading field, so triples start at index 1: 7 fields
                            ' give 2 rows from fields 1–3 and 4–6.
                            Dim byte1 As Integer = (masrez1.Length - 1) / 3
                            For p = 0 To byte1 - 1
                                DataGridView104.Rows.Add()
                                DataGridView104(0, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 1)
                                DataGridView104(1, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 2)
                                DataGridView104(2, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                            Next
                            zagruzheno = 1
                        End If
                    End If

                Else
                    ' With no specif data the combo index maps straight into dopol.
                    If dopol <> "0" And dopol <> "" Then
                        Dim masrez() As String = dopol.ToString.Split("^")
                        Dim masrez1() As String = masrez(ComboBox12.SelectedIndex).Split("*")
                        Dim byte1 As Integer = (masrez1.Length - 1) / 3
                        For p = 0 To byte1 - 1
                            DataGridView104.Rows.Add()
                            DataGridView104(0, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 1)
                            DataGridView104(1, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 2)
                            DataGridView104(2, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                            DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                        Next
                        zagruzheno = 1
                    End If
                End If


            Catch ex As Exception

            End Try

            If zagruzheno = 0 Then
                If dopliniy <> "0" And dopliniy <> "" Then
                    Dim masrez() As String = dopliniy.ToString.Split("^")
                    For j = 0 To masrez.Length - 1
                        Dim masrez1() As String = masrez(j).Split("*")
                        ' Every group whose prefixed name equals the combo text appends its rows,
                        ' so duplicate names add rows twice.
                        If "Дополнительная линия - " & masrez1(0) = ComboBox12.Text Then
                            Dim byte1 As Integer = (masrez1.Length - 1) / 3
                            For p = 0 To byte1 - 1
                                DataGridView104.Rows.Add()
                                DataGridView104(0, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 1)
                                DataGridView104(1, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 2)
                                DataGridView104(2, DataGridView104.Rows.Count - 1).Value = masrez1(p * 3 + 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView104(3, DataGridView104.Rows.Count - 1).Value = ComboBox12.Text
                            Next
                        End If
                    Next
                End If
            End If
            ' Clearing the current cell and selection keeps the reloaded grid from showing a
            ' highlighted row.
            DataGridView104.CurrentCell = Nothing
            DataGridView104.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        Try
            ' Checks every row; the per-row Try lets a recoloring failure on one row leave the
            ' other rows still processed.
            For i = 0 To DataGridView100.Rows.Count - 1
                DataGridView100(0, i).Value = True
                Try
                    For j = 0 To DataGridView100.Columns.Count - 1
                        ' Red and yellow cells keep their color; every other cell turns white to
                        ' mark the row as checked.
                        If DataGridView100(j, i).Style.BackColor <> Color.Red And DataGridView100(j, i).Style.BackColor <> Color.Yellow Then
                            DataGridView100(j, i).Style.BackColor = Color.White
                        End If
                    Next
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        Try
            ' Mirror of the check-all handler: unchecks every row and paints non-red, non-yellow
            ' cells green.
            For i = 0 To DataGridView100.Rows.Count - 1
                DataGridView100(0, i).Value = False
                Try
                    For j = 0 To DataGridView100.Columns.Count - 1
                        If DataGridView100(j, i).Style.BackColor <> Color.Red And DataGridView100(j, i).Style.BackColor <> Color.Yellow Then
                            DataGridView100(j, i).Style.BackColor = Color.Green
                        End If
                    Next
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click
        Try
            For i = 0 To DataGridView100.Rows.Count - 1
                ' Only the row recorded by CellMouseDown stays checked; with no prior click
                ' stroka1 is 0, so the first row is kept.
                If i = stroka1 Then
                    DataGridView100(0, i).Value = True
                    Try
                        For j = 0 To DataGridView100.Columns.Count - 1
                            If DataGridView100(j, i).Style.BackColor <> Color.Red And DataGridView100(j, i).Style.BackColor <> Color.Yellow Then
                                DataGridView100(j, i).Style.BackColor = Color.White
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    DataGridView100(0, i).Value = False
                    Try
                        For j = 0 To DataGridView100.Columns.Count - 1
                            If DataGridView100(j, i).Style.BackColor <> Color.Red And DataGridView100(j, i).Style.BackColor <> Color.Yellow Then
                                DataGridView100(j, i).Style.BackColor = Color.Green
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView100_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView100.CellMouseDown
        Try
            ' Selection is cleared on any click, but stroka1 changes only for clicks in column 0.
            Me.DataGridView100.ClearSelection()
            If e.ColumnIndex = 0 Then
                ' A header click has RowIndex -1, so this indexer throws and the Catch leaves
                ' stroka1 unchanged.
                Me.DataGridView100(e.ColumnIndex, e.RowIndex).Selected = True
                stroka1 = e.RowIndex
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView103_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView103.CellContentClick
        Try
            ' Reacts only to clicks in column 4 of rows whose column 0 is not empty, using
            ' CurrentCell rather than the event arguments.
            If DataGridView103.CurrentCell.ColumnIndex = 4 And DataGridView103.Rows(DataGridView103.CurrentRow.Index).Cells(0).Value <> "" Then
                ' Passes the column 0 value of the current row to Form1.INFOKATALOG.
                Form1.INFOKATALOG(DataGridView103(0, DataGridView103.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView104_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView104.CellContentClick
        Try
            ' Same rule for DataGridView104, where column 0 holds the first field of each parsed
            ' triple.
            If DataGridView104.CurrentCell.ColumnIndex = 4 And DataGridView104.Rows(DataGridView104.CurrentRow.Index).Cells(0).Value <> "" Then
                Form1.INFOKATALOG(DataGridView104(0, DataGridView104.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
