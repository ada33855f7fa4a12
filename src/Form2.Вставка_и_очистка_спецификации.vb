' Gives two grids keyboard editing: Delete blanks each selected cell and Ctrl+V writes clipboard
' text into each selected cell, skipping columns 8, 11 and 12. The handlers share no state and
' differ only in their grid, so changes belong in both.
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Windows.Forms.DataGridViewColumn
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports System.Management


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

 ''' <summary>
 ''' Any exception while setting values is swallowed, so a failed assignment silently ends the loop
 ''' and cells already changed keep their new value.
 ''' </summary>
 Private Sub DataGridView13_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView13.KeyDown
        Try

            If e.KeyCode = Keys.Delete Then

                For i = 0 To DataGridView13.SelectedCells.Count - 1

                    If DataGridView13.SelectedCells(i).ColumnIndex <> 12 And DataGridView13.SelectedCells(i).ColumnIndex <> 8 And DataGridView13.SelectedCells(i).ColumnIndex <> 11 Then DataGridView13.SelectedCells(i).Value = ""
                Next
            End If

            If e.KeyCode = Keys.V And e.Control Then

                For i = 0 To DataGridView13.SelectedCells.Count - 1

                    ' The whole clipboard string goes into every selected cell unsplit, so pasting
                    ' with three cells selected gives three identical values.
                    If DataGridView13.SelectedCells(i).ColumnIndex <> 12 And DataGridView13.SelectedCells(i).ColumnIndex <> 8 And DataGridView13.SelectedCells(i).ColumnIndex <> 11 Then DataGridView13.SelectedCells(i).Value = Clipboard.GetText
                Next

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Mirrors the handler above for the second grid, including the protected columns.
    ''' </summary>
    Private Sub DataGridView130_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView130.KeyDown
        Try

            If e.KeyCode = Keys.Delete Then

                For i = 0 To DataGridView130.SelectedCells.Count - 1

                    If DataGridView130.SelectedCells(i).ColumnIndex <> 12 And DataGridView130.SelectedCells(i).ColumnIndex <> 8 And DataGridView130.SelectedCells(i).ColumnIndex <> 11 Then DataGridView130.SelectedCells(i).Value = ""
                Next
            End If

            If e.KeyCode = Keys.V And e.Control Then

                For i = 0 To DataGridView130.SelectedCells.Count - 1

                    If DataGridView130.SelectedCells(i).ColumnIndex <> 12 And DataGridView130.SelectedCells(i).ColumnIndex <> 8 And DataGridView130.SelectedCells(i).ColumnIndex <> 11 Then DataGridView130.SelectedCells(i).Value = Clipboard.GetText
                Next

            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
