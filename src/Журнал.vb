''' <summary>
''' Cable journal settings: the caller's KABZAP and KABZAPTR (cable reserves, %) and KABMOZHNO
''' ("1" when confirmed; the caller resets it to "0" before showing this).
''' </summary>
Public Class Журнал
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Button1 As Button
    ''' <summary>
    ''' k is fixed once, before the constructor body runs, and its KABZAP, KABZAPTR and KABMOZHNO
    ''' members are reached late-bound, so a missing member throws only at run time.
    ''' </summary>
    Private k As Object = Цель()

    Public Sub New()
        TextBox1 = New TextBox() With {.Location = New Point(230, 10)}
        TextBox2 = New TextBox() With {.Location = New Point(230, 36)}
        Button1 = New Button() With {.Text = "OK", .Location = New Point(255, 66), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {New Label() With {.Text = "Запас кабеля, %", .Location = New Point(12, 13), .AutoSize = True},
            New Label() With {.Text = "Запас кабеля на участке в трубе, %", .Location = New Point(12, 39), .AutoSize = True}, TextBox1, TextBox2, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(342, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Кабельный журнал"
        ' If reading either reserve fails, the exception is swallowed and the remaining box stays
        ' empty.
        Try
            TextBox1.Text = k.KABZAP
            TextBox2.Text = k.KABZAPTR
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Журнал_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing any way other than through the OK button leaves k untouched.
        If DialogResult <> DialogResult.OK Then Exit Sub
        Try
            ' An empty box is stored as "0"; other text is stored as typed, unchecked.
            k.KABZAP = If(TextBox1.Text = "", "0", TextBox1.Text)
            k.KABZAPTR = If(TextBox2.Text = "", "0", TextBox2.Text)
            ' Reached only when both reserve assignments succeed.
            k.KABMOZHNO = "1"
        Catch ex As Exception
        End Try
    End Sub
End Class
