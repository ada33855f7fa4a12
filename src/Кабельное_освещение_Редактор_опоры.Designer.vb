Partial Class Кабельное_освещение_Редактор_опоры
    Friend WithEvents DataGridView100, DataGridView101, DataGridView3, DataGridView4 As DataGridView
    Friend WithEvents ComboBox1, ComboBox2 As ComboBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ToolStripButton1, ToolStripButton2 As ToolStripButton
    Public NOM As Integer
    Const DISTANCE As Integer = 10
    Const TopMostMsg As Integer = &H1000
    Dim rng As New Random

    Public Sub New()
        TextBox1 = New TextBox() With {.Location = New Point(90, 30), .Width = 200}
        ComboBox1 = New ComboBox() With {.Location = New Point(90, 58), .Width = 200}
        ComboBox2 = New ComboBox() With {.Location = New Point(90, 86), .Width = 200}
        DataGridView3 = New DataGridView() With {.ColumnCount = 3, .AllowUserToAddRows = False, .Location = New Point(300, 30), .Size = New Size(480, 84)}
        DataGridView100 = New DataGridView() With {.ColumnCount = 13, .Location = New Point(12, 120), .Size = New Size(768, 200), .AllowUserToAddRows = False}
        DataGridView101 = New DataGridView() With {.ColumnCount = 3, .Location = New Point(12, 326), .Size = New Size(380, 120), .AllowUserToAddRows = False}
        DataGridView4 = New DataGridView() With {.ColumnCount = 5, .Location = New Point(400, 326), .Size = New Size(380, 120), .AllowUserToAddRows = False}
        ToolStripButton1 = New ToolStripButton("СОХРАНИТЬ изменения")
        ToolStripButton2 = New ToolStripButton("Добавить материал")
        Controls.AddRange(New Control() {New ToolStrip(ToolStripButton1, ToolStripButton2),
            New Label() With {.Text = "Номер", .Location = New Point(12, 33), .AutoSize = True}, TextBox1,
            New Label() With {.Text = "Пособие", .Location = New Point(12, 61), .AutoSize = True}, ComboBox1,
            New Label() With {.Text = "Марка", .Location = New Point(12, 89), .AutoSize = True}, ComboBox2, DataGridView3, DataGridView100, DataGridView101, DataGridView4})
        ClientSize = New Size(792, 456)
        Text = "Редактор опоры"
    End Sub

    ' Добавить_КЛ writes the chosen material into DataGridView100 by Varint 55.
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Добавить_КЛ.Varint = 55
        Добавить_КЛ.ComboBox1.Items.Clear()
        Добавить_КЛ.ComboBox1.Items.Add("!Все")
        Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
        Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
        Добавить_КЛ.Show()
    End Sub
End Class
