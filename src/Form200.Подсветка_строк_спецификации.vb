' Gives DataGridView500 row hover highlighting, coloured by the Первоначальная.STILLEPRPO theme
' value of 0, 1 or 2. When the pointer moves over a data cell, the row's cells are painted in a
' strong hover colour with white text. When it leaves, they are repainted in their resting
' colours. Cells whose back colour is Yellow, Green, (255,192,192), (64,64,64) or Maroon count as
' marked and are never touched by either handler. The hover colours are not in that marked set, so
' the leave handler can always undo them.
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Microsoft.VisualBasic.CallType
Imports System.Management
Imports System.Security.Cryptography
Imports System.Data.SQLite
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the resting colours of the row just left. Columns 0–12 return to white with black
    ''' text; the remaining columns take the theme's light colour.
    ''' </summary>
    Private Sub DataGridView500_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView500.CellMouseLeave
        ' Any exception is swallowed, so a colouring failure leaves the row as it is instead of
        ' raising an error.
        Try
            ' An index of -1 means a header cell, and header cells are never recoloured.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For J = 0 To 12
                    ' A cell already holding one of the five marker colours keeps it.
                    If DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Green And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        DataGridView500.Item(J, e.RowIndex).Style.BackColor = Color.White
                        DataGridView500.Item(J, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
                ' Example: with STILLEPRPO = 1, an unmarked cell in column 15 becomes
                ' (224,224,224), while column 5 becomes white. With a theme value outside 0–2,
                ' these columns keep their hover colour.
                For J = 13 To DataGridView500.ColumnCount - 1
                    If DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Green And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        If Первоначальная.STILLEPRPO = 0 Then
                            DataGridView500.Item(J, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView500.Item(J, e.RowIndex).Style.ForeColor = Color.Black
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            DataGridView500.Item(J, e.RowIndex).Style.BackColor = Color.FromArgb(224, 224, 224)
                            DataGridView500.Item(J, e.RowIndex).Style.ForeColor = Color.Black
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            DataGridView500.Item(J, e.RowIndex).Style.BackColor = Color.MistyRose
                            DataGridView500.Item(J, e.RowIndex).Style.ForeColor = Color.Black
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' CellMouseMove fires repeatedly while the pointer is over a cell, so every unmarked cell in
    ''' the row is repainted each time. Unlike the leave handler, all columns get the same hover
    ''' colour here.
    ''' </summary>
    Private Sub DataGridView500_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView500.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For J = 0 To DataGridView500.ColumnCount - 1
                    ' Only unmarked cells change: ForestGreen, Gray or Red for themes 0, 1 or 2.
                    ' Any other theme value leaves the row unhighlighted.
                    If DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Green And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView500.Item(J, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        If Первоначальная.STILLEPRPO = 0 Then
                            DataGridView500.Item(J, e.RowIndex).Style.BackColor = Color.ForestGreen
                            DataGridView500.Item(J, e.RowIndex).Style.ForeColor = Color.White
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            DataGridView500.Item(J, e.RowIndex).Style.BackColor = Color.Gray
                            DataGridView500.Item(J, e.RowIndex).Style.ForeColor = Color.White
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            DataGridView500.Item(J, e.RowIndex).Style.BackColor = Color.Red
                            DataGridView500.Item(J, e.RowIndex).Style.ForeColor = Color.White
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
