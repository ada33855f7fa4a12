' Edits and saves sixteen clearance values typed into text boxes and thirteen element colours
' picked on buttons. Both sets are kept in My.Settings as strings whose entries are joined with
' "^". ZAGRUZKA spreads such strings onto the controls, both on load and for the defaults, and
' Apply joins the controls back and saves them. A button left at SystemColors.Control means no
' colour and is stored as an empty entry. The numeric boxes accept only digits and separators, and
' every period is turned into a comma as the text changes.
Partial Public Class Кабель_настройки
    ' The 16 clearance values (My.Settings.НастройкиГабарит) and the colours of the route elements (НастройкиЦвет).
    Private Function GABARIT() As TextBox()
        Return {Text101, Text102, Text103, Text104, Text105, Text106, Text107, Text108, Text109, Text110, Text111, Text112, Text113, Text114, Text115, Text116}
    End Function

    Private Function CVET() As Button()
        Return {Button4K, Button5K, Button6K, Button7K, Button8K, Button9K, Button10K, Button11K, Button12K, Button13K, Button14K, Button15K, Button16K}
    End Function

    Private Sub Кабель_настройки_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rng = New Random
        ZAGRUZKA(My.Settings.НастройкиГабарит, My.Settings.НастройкиЦвет)
    End Sub

    Private Sub ZAGRUZKA(gab As String, cv As String)
        Dim g = gab.Split("^"c), c = cv.Split("^"c)
        ' Entries beyond those stored default to "1", so a shorter or empty saved string still
        ' fills all sixteen boxes.
        For i = 0 To 15 : GABARIT()(i).Text = If(i < g.Length, g(i), "1") : Next
        For i = 0 To 12
            ' An empty entry leaves the button at SystemColors.Control; this includes the single
            ' entry that Split returns for an empty string. Other entries are ARGB integers, so
            ' "-65536" gives opaque red.
            CVET()(i).BackColor = If(i < c.Length AndAlso c(i) <> "", Color.FromArgb(CInt(c(i))), SystemColors.Control)
        Next
    End Sub

    ' Применить
    Private Sub Button1K_Click(sender As Object, e As EventArgs) Handles Button1K.Click
        My.Settings.НастройкиГабарит = String.Join("^", GABARIT().Select(Function(t) t.Text))
        ' Buttons at the control colour are written as empty entries, so that ZAGRUZKA restores
        ' them as unset.
        My.Settings.НастройкиЦвет = String.Join("^", CVET().Select(Function(b) If(b.BackColor = SystemColors.Control, "", CStr(b.BackColor.ToArgb()))))
        My.Settings.Save()
        Dim f As New ToastForm(rng.Next(2000, 2000), "Настройки сохранены!!!") With {.Height = 100}
        f.Show()
    End Sub

    ' По умолчанию
    Private Sub Button2K_Click(sender As Object, e As EventArgs) Handles Button2K.Click
        ' This only fills the controls; nothing is saved until Apply is pressed.
        ZAGRUZKA("1^1^1^1^1^1^1^1^1^1^1^1^1^1^1^1", "")
    End Sub

    Private Sub Button3K_Click(sender As Object, e As EventArgs) Handles Button3K.Click
        Close()
    End Sub

    Private Sub CvetClick(sender As Object, e As EventArgs) Handles Button4K.Click, Button5K.Click, Button6K.Click, Button7K.Click, Button8K.Click, Button9K.Click, Button10K.Click, Button11K.Click, Button12K.Click, Button13K.Click, Button14K.Click, Button15K.Click, Button16K.Click
        ColorDialog1.Color = sender.BackColor
        ' The dialog opens on the button's current colour, and cancelling leaves that colour
        ' unchanged.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then sender.BackColor = ColorDialog1.Color
    End Sub

    ' Numbers only, with the decimal comma.
    Private Sub Chislo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text101.KeyPress, Text102.KeyPress, Text103.KeyPress, Text104.KeyPress, Text105.KeyPress, Text106.KeyPress, Text107.KeyPress, Text108.KeyPress, Text109.KeyPress, Text110.KeyPress, Text111.KeyPress, Text112.KeyPress, Text113.KeyPress, Text114.KeyPress, Text115.KeyPress, Text116.KeyPress, Text17.KeyPress, Text18.KeyPress, TextBox10.KeyPress, TextBox11.KeyPress
        ' Pasted text bypasses this filter, but Chislo_TextChanged still converts its periods.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub

    Private Sub Chislo_TextChanged(sender As Object, e As EventArgs) Handles Text101.TextChanged, Text102.TextChanged, Text103.TextChanged, Text104.TextChanged, Text105.TextChanged, Text106.TextChanged, Text107.TextChanged, Text108.TextChanged, Text109.TextChanged, Text110.TextChanged, Text111.TextChanged, Text112.TextChanged, Text113.TextChanged, Text114.TextChanged, Text115.TextChanged, Text116.TextChanged, Text17.TextChanged, Text18.TextChanged, TextBox10.TextChanged, TextBox11.TextChanged
        Dim t As TextBox = sender
        If t.Text.Contains(".") Then
            Dim p = t.SelectionStart
            ' Reassigning Text moves the caret and raises this event again. The replacement keeps
            ' the length, so p restores the caret, and the second pass finds no period and stops.
            t.Text = t.Text.Replace(".", ",") : t.SelectionStart = p
        End If
    End Sub
End Class
