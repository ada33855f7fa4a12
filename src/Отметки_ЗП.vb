''' <summary>
''' Settings asked before the marks along a closed crossing (ГНБ) are placed: Кабель_основная.RAST
''' (step, m), OSTRUB (0 top, 1 axis, 2 bottom of the pipe) and MOZHNO ("1" OK, "0" cancel).
''' </summary>
Public Class Отметки_ЗП
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    ''' <summary>
    ''' k is resolved once, when the form is created, so the target stays whichever form was active
    ''' at that moment.
    ''' </summary>
    Private k As Object = Цель()

    Public Sub New()
        TextBox1 = New TextBox() With {.Location = New Point(150, 10)}
        ComboBox1 = New ComboBox() With {.Location = New Point(150, 36), .DropDownStyle = ComboBoxStyle.DropDownList}
        ComboBox1.Items.AddRange({"Верх трубы", "Ось трубы", "Низ трубы"})
        Button1 = New Button() With {.Text = "OK", .Location = New Point(175, 66), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {New Label() With {.Text = "Шаг отметок, м", .Location = New Point(12, 13), .AutoSize = True},
            New Label() With {.Text = "Отметка", .Location = New Point(12, 39), .AutoSize = True}, TextBox1, ComboBox1, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(262, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Отметки"
        ' The target's current values prefill the dialog; if one cannot be applied, such as an
        ' OSTRUB outside 0–2 for the three items, the exception is swallowed.
        Try
            TextBox1.Text = k.RAST
            ComboBox1.SelectedIndex = k.OSTRUB
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Отметки_ЗП_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' MOZHNO is set to "0" first, so any close that is not a valid OK reports cancel,
            ' including the close box.
            k.MOZHNO = "0"
            ' Val reads only a dot as the decimal sign, so "2,5" becomes 2.5; text that is not a
            ' number gives 0, which counts as cancel.
            If DialogResult <> DialogResult.OK OrElse Val(TextBox1.Text.Replace(",", ".")) <= 0 Then Exit Sub
            k.RAST = Val(TextBox1.Text.Replace(",", "."))
            ' Math.Max turns an unselected combo (-1) into 0, the top of the pipe.
            k.OSTRUB = Math.Max(ComboBox1.SelectedIndex, 0)
            k.MOZHNO = "1"
        Catch ex As Exception
        End Try
    End Sub
End Class
