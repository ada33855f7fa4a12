' Restricts the quantity box to digits, comma, period and Backspace, turns periods into commas,
' and makes Enter act as a click on Button1. KeyPress filters keystrokes, TextChanged normalizes
' the separator, and KeyDown forwards Enter.
Option Explicit On
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Globalization.CultureInfo

Partial Public Class Добавить_КЛ
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

#Region "textbox5 цифры,точка"

    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Runs Button1's Click handlers as if clicked; any exception here is swallowed.
                Button1.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If Not e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then
                        ' Marking the key handled drops the character, so letters and other
                        ' symbols never reach the box.
                        e.Handled = True
                    End If
                End If
            End If

        End If
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Try
            Dim i As Integer = TextBox5.SelectionStart   'меняем точку на запятую
            If TextBox5.Text.Contains(".") = True Then
                ' This assignment raises TextChanged again, but the new text has no period, so
                ' that pass changes nothing.
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                ' Each period is swapped for one comma, so the length is unchanged and the saved
                ' caret position still fits.
                TextBox5.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
