' Filters keystrokes in the length box so that only digits, comma, period and Backspace are typed;
' any other key is marked handled and dropped.
Imports System.Data.SQLite
Imports System.Data.SqlServerCe

Partial Public Class Кабель_редактор11
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripTextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        ' Both separators pass, so 1,5 and 1.5 can each be typed.
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then

            If e.KeyChar <> Chr(8) Then 'игнорируется Backspace
                e.Handled = True
            End If

        End If
    End Sub

End Class
