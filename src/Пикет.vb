''' <summary>
''' Picket settings asked before pickets/chainage are drawn. It sets the caller's PICKET, PICKETAZH
''' ("1"/"0"), PICKETL (interval, m), TEKST (prefix), NACH (start chainage) and MOZHNO ("1" OK, "0" cancel).
''' </summary>
Public Class Пикет
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Button1 As Button
    ''' <summary>
    ''' Typed as Object, so every property read and write on k below is late-bound and resolved only
    ''' at run time. A missing member throws, and the surrounding Try blocks swallow that.
    ''' </summary>
    Private k As Object = Цель()

    Public Sub New()
        CheckBox1 = New CheckBox() With {.Text = "Расставить пикеты", .Location = New Point(12, 10), .AutoSize = True}
        CheckBox2 = New CheckBox() With {.Text = "Расставить пикетаж", .Location = New Point(12, 35), .AutoSize = True}
        TextBox1 = New TextBox() With {.Location = New Point(200, 60)}
        TextBox2 = New TextBox() With {.Location = New Point(200, 86)}
        TextBox3 = New TextBox() With {.Location = New Point(200, 112)}
        ' The button's DialogResult sets the form's DialogResult when clicked, which FormClosed
        ' reads. When the form is shown modally, the click also closes it.
        Button1 = New Button() With {.Text = "OK", .Location = New Point(225, 142), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {CheckBox1, CheckBox2, New Label() With {.Text = "Расстояние между пикетами, м", .Location = New Point(12, 63), .AutoSize = True},
            New Label() With {.Text = "Обозначение пикета", .Location = New Point(12, 89), .AutoSize = True},
            New Label() With {.Text = "Начальный пикетаж, м", .Location = New Point(12, 115), .AutoSize = True}, TextBox1, TextBox2, TextBox3, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(312, 175)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Пикет"
        ' If any read throws, the controls set before it keep their values and the rest stay empty
        ' or unchecked.
        Try
            ' The second = is a comparison, so the box is checked only when the value is exactly
            ' "1". Any other value leaves it unchecked.
            CheckBox1.Checked = k.PICKET = "1"
            CheckBox2.Checked = k.PICKETAZH = "1"
            TextBox1.Text = k.PICKETL
            TextBox2.Text = k.TEKST
            TextBox3.Text = k.NACH
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Пикет_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' MOZHNO is written before the early exit, so a cancel or a title-bar close still
            ' records "0". The other settings then keep their previous values.
            k.MOZHNO = If(DialogResult = DialogResult.OK, "1", "0")
            If DialogResult <> DialogResult.OK Then Exit Sub
            k.PICKET = If(CheckBox1.Checked, "1", "0")
            k.PICKETAZH = If(CheckBox2.Checked, "1", "0")
            ' The texts are stored exactly as typed, with no check that the interval or start
            ' chainage is numeric.
            k.PICKETL = TextBox1.Text
            k.TEKST = TextBox2.Text
            k.NACH = TextBox3.Text
        Catch ex As Exception
        End Try
    End Sub
End Class
