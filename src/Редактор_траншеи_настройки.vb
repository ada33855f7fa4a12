''' <summary>Hatching of a layer in the trench section: My.Settings.Штриховка holds "layer*code" entries joined by "^" (code 0 = default, n+1 = HatchStyle n).</summary>
Public Class Редактор_траншеи_настройки
    Inherits System.Windows.Forms.Form
    Friend WithEvents ComboBox1 As New ComboBox() With {.Location = New Point(12, 12), .Width = 300, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents ComboBox2 As New ComboBox() With {.Location = New Point(12, 40), .Width = 150, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents Button1 As New Button() With {.Text = "Применить", .Location = New Point(212, 38), .Width = 100}

    Public Sub New()
        Controls.AddRange(New Control() {ComboBox1, ComboBox2, Button1})
        ClientSize = New Size(324, 72)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Text = "Штриховка слоёв"
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Starting from index 0 means a layer with no stored entry shows the first item. If
        ' several entries name the layer, the last one wins.
        ComboBox2.SelectedIndex = 0
        ' Appending "" turns an unset setting into an empty string, so Split still works. Entries
        ' without exactly one "*" are skipped.
        For Each z In (My.Settings.Штриховка & "").Split("^")
            Dim m() As String = z.Split("*")
            If m.Length = 2 AndAlso m(0) = ComboBox1.Text Then ComboBox2.SelectedIndex = CInt(m(1))
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ComboBox1.Text = "" Then Exit Sub
        ' Empty pieces and any old entry for this layer are dropped, so after saving the layer has
        ' one entry, placed last.
        Dim r = (My.Settings.Штриховка & "").Split("^").Where(Function(z) z <> "" AndAlso z.Split("*")(0) <> ComboBox1.Text).ToList()
        ' The stored code is the list index, so index 3 gives an entry ending in "*3".
        r.Add(ComboBox1.Text & "*" & ComboBox2.SelectedIndex)
        My.Settings.Штриховка = String.Join("^", r)
        My.Settings.Save()
        Редактор_траншеи_и_скважины.PERERISOVKA()
    End Sub
End Class
