Partial Public Class Добавить_КЛ
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents ComboBox6 As ComboBox
    Public Varint As Integer
    Public NomPoz As Integer
    Dim rng As New Random

    Public Sub New()
        ComboBox1 = New ComboBox() With {.Location = New Point(90, 10), .Width = 380, .DropDownStyle = ComboBoxStyle.DropDownList}
        ComboBox3 = New ComboBox() With {.Location = New Point(90, 38), .Width = 380}
        ComboBox6 = New ComboBox() With {.Location = New Point(90, 66), .Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
        TextBox5 = New TextBox() With {.Location = New Point(200, 66), .Text = "1"}
        Button1 = New Button() With {.Text = "Добавить", .Location = New Point(370, 64), .Width = 100}
        Controls.AddRange(New Control() {New Label() With {.Text = "Группа", .Location = New Point(12, 13), .AutoSize = True}, ComboBox1,
            New Label() With {.Text = "Позиция", .Location = New Point(12, 41), .AutoSize = True}, ComboBox3,
            New Label() With {.Text = "Ед. изм.", .Location = New Point(12, 69), .AutoSize = True}, ComboBox6, TextBox5, Button1})
        ClientSize = New Size(482, 100)
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        Text = "Добавить позицию"
    End Sub

    ' Group → its items: catalogue rows (name + mark) of the group, all of them for "!Все", cables (name + mark) for "!Кабельная продукция".
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox3.Items.Clear() : ComboBox3.Text = ""
        If ComboBox1.SelectedItem = "!Кабельная продукция" Then
            For i As Integer = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                If Not Первоначальная_База.DataGridView7.Rows(i).IsNewRow Then ComboBox3.Items.Add(Первоначальная_База.DataGridView7.Item(1, i).Value & " " & Первоначальная_База.DataGridView7.Item(4, i).Value)
            Next
        Else
            For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Not Первоначальная_База.DataGridView6.Rows(i).IsNewRow AndAlso (ComboBox1.SelectedItem = "!Все" OrElse Первоначальная_База.DataGridView6.Item(3, i).Value = ComboBox1.SelectedItem) Then ComboBox3.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value & " " & Первоначальная_База.DataGridView6.Item(9, i).Value)
            Next
        End If
    End Sub

    ' Item → NomPoz (its row in the cable or catalogue grid) and its units (catalogue column 8, "^"-separated; cable in metres).
    Private Sub ComboBox3_TextChanged(sender As Object, e As EventArgs) Handles ComboBox3.TextChanged
        ComboBox6.Items.Clear()
        Dim g As DataGridView = If(ComboBox1.SelectedItem = "!Кабельная продукция", Первоначальная_База.DataGridView7, Первоначальная_База.DataGridView6)
        For i As Integer = 0 To g.Rows.Count - 1
            If Not g.Rows(i).IsNewRow AndAlso ComboBox3.Text = g.Item(1, i).Value & " " & g.Item(If(g Is Первоначальная_База.DataGridView7, 4, 9), i).Value Then
                NomPoz = i
                If g Is Первоначальная_База.DataGridView7 Then ComboBox6.Items.Add("м") Else ComboBox6.Items.AddRange(Split(If(g.Item(8, i).Value, "шт.").ToString, "^"))
                ComboBox6.SelectedIndex = 0
                Exit For
            End If
        Next
    End Sub

    ' The caller that disabled itself for this dialog is enabled again.
    Private Sub Добавить_КЛ_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        For Each f As Form In Application.OpenForms
            If Not f.Enabled Then f.Enabled = True
        Next
    End Sub
End Class
