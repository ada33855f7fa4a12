' Adds and removes rows in DataGridView100, keyed to the row selected in Кабель_редактор's
' DataGridView1, and shows columns 2 and 3 only while rows exist. Closing re-enables
' Кабель_редактор; every handler silently swallows errors.
Partial Public Class Кабель_редактор1
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView100 As DataGridView

    Private Sub Кабель_редактор1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            My.Forms.Кабель_редактор.Enabled = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataGridView100_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView100.CellMouseDown
        Try
            ' Makes a right-clicked cell current so deletion targets its row; header clicks give
            ' index -1 and throw.
            DataGridView100.CurrentCell = DataGridView100(e.ColumnIndex, e.RowIndex)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Try

        
        DataGridView100.Rows.Add()
        DataGridView100.Item(1, DataGridView100.RowCount - 1).Value = ""
        DataGridView100.Item(2, DataGridView100.RowCount - 1).Value = ""


            ' Column 6 of the parent's current row decides whether column 3 is prefilled and
            ' shown.
            If My.Forms.Кабель_редактор.DataGridView1.Rows(My.Forms.Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Муфта" Then
                DataGridView100.Item(3, DataGridView100.RowCount - 1).Value = "Соед."
                DataGridView100.Columns(2).Visible = True
                DataGridView100.Columns(3).Visible = True
            Else
                DataGridView100.Columns(2).Visible = True

            End If


        ' Opens the new row's column 1 for editing right away.
        DataGridView100.CurrentCell = DataGridView100.Rows(DataGridView100.Rows.Count - 1).Cells(1)
        DataGridView100.BeginEdit(False)


        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Try
            ' Removing the last row clears the grid and hides the columns that adding revealed.
            If DataGridView100.Rows.Count = 1 Then
                DataGridView100.Rows.Clear()
                DataGridView100.Columns(2).Visible = False
                DataGridView100.Columns(3).Visible = False
            End If
            ' Runs after the clear, so a single row is never removed twice.
            If DataGridView100.Rows.Count > 1 Then DataGridView100.Rows.RemoveAt(DataGridView100.CurrentRow.Index)


        Catch ex As Exception

        End Try

    End Sub
End Class
