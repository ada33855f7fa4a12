' Makes the form's indicators blink. Timer1 scans the visible grid rows for a yellow cell in
' column index 3, then starts or stops Timer2. Timer2 alternates ToolStripTextBox9 between a
' yellow background with black text and a green background with white text. Timer4 separately
' toggles ToolStripButton19 while ToolStripButton18 is shown, and closing the form disables all
' four timers. Every handler silently ignores exceptions.
Imports System.Windows
Imports System.Windows.Forms.Clipboard
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Threading
Imports System.Data.Odbc
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Public Sub IZMENENIE1(ByRef i As Object)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' The flag stays 0 only if no visible row has a yellow cell; hidden rows are skipped,
            ' so yellow rows that are filtered out do not keep the blinking going.
            Dim estZheltye As Integer = 0
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible = True Then
                    'Проверка На Чужую документацию к выдаче
                    If DataGridView1.Item(3, i).Style.BackColor = Color.Yellow Then
                        If Timer2.Enabled = False Then Timer2.Enabled = True
                        ' Any single match sets estZheltye, and nothing in the loop resets it.
                        estZheltye = 1
                    End If
                End If
            Next
            ' Stopping the blink also forces green with white text, so the box is never left
            ' yellow after Timer2 stops.
            If estZheltye = 0 Then
                Timer2.Enabled = False
                ToolStripTextBox9.BackColor = Color.Green
                ToolStripTextBox9.ForeColor = Color.White
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            'Проверка На Чужую документацию к выдаче
            If ToolStripTextBox9.BackColor = Color.Green Then
                ' Each tick flips between the two colour pairs; any background other than green
                ' turns green.
                ToolStripTextBox9.BackColor = Color.Yellow
                ToolStripTextBox9.ForeColor = Color.Black
            Else
                ToolStripTextBox9.BackColor = Color.Green
                ToolStripTextBox9.ForeColor = Color.White
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Try
            ' ToolStripButton19 blinks only while ToolStripButton18 is visible; otherwise it keeps
            ' its current visibility.
            If ToolStripButton18.Visible Then
                If ToolStripButton19.Visible Then
                    ToolStripButton19.Visible = False
                Else
                    ToolStripButton19.Visible = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Редактор_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Редактор_спецификация.Close()
            ' Disabling the timers stops their tick handlers from firing while the form closes.
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer3.Enabled = False
            Timer4.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
End Class
