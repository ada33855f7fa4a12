''' <summary>
''' Specification and bill of works of the cable line: main specification DataGridView3, materials of a
''' work DataGridView100 (KOFSPEC 3-6), added totals DataGridView81 (works list DataGridView8), earthworks
''' DataGridView13/130, extra DataGridView6; lines DataGridView1 (chosen in Кабель_спецификация_Линия → ImaLin).
''' </summary>
Public Class Кабель_спецификация
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1, DataGridView3, DataGridView6, DataGridView8, DataGridView13, DataGridView81, DataGridView100, DataGridView130 As DataGridView
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Public KOFSPEC As Integer
    Public ImaLin As String = ""

    Public Sub New()
        Dim t As New TabControl() With {.Dock = DockStyle.Fill}
        DataGridView1 = Сетка(t, "Линии", 3) : DataGridView3 = Сетка(t, "Спецификация", 15) : DataGridView100 = Сетка(t, "Материалы работы", 13)
        DataGridView81 = Сетка(t, "Итоги", 7) : DataGridView8 = Сетка(t, "Работы", 2) : DataGridView13 = Сетка(t, "Земляные работы", 13)
        DataGridView130 = Сетка(t, "Земляные работы 2", 13) : DataGridView6 = Сетка(t, "Дополнительно", 15)
        DataGridView81.Columns.RemoveAt(2) : DataGridView81.Columns.Insert(2, New DataGridViewComboBoxColumn())
        ToolStripButton1 = New ToolStripButton("Добавить позицию")
        Controls.Add(t) : Controls.Add(New ToolStrip(ToolStripButton1))
        ClientSize = New Size(1000, 600)
        Text = "Спецификация и ведомость работ"
    End Sub

    Private Function Сетка(t As TabControl, s As String, n As Integer) As DataGridView
        Dim g As New DataGridView() With {.Dock = DockStyle.Fill, .ColumnCount = n, .AllowUserToAddRows = False}
        t.TabPages.Add(s) : t.TabPages(t.TabPages.Count - 1).Controls.Add(g)
        Return g
    End Function

    ' Добавить_КЛ writes into this form's grids by Varint: 5 is the specification / materials path.
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Добавить_КЛ.Varint = 5
        Добавить_КЛ.ComboBox1.Items.Clear()
        Добавить_КЛ.ComboBox1.Items.Add("!Все")
        Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
        For i As Integer = 0 To Первоначальная_База.DataGridView6.RowCount - 1
            If Not Добавить_КЛ.ComboBox1.Items.Contains(Первоначальная_База.DataGridView6.Item(3, i).Value) AndAlso Первоначальная_База.DataGridView6.Item(3, i).Value IsNot Nothing Then Добавить_КЛ.ComboBox1.Items.Add(Первоначальная_База.DataGridView6.Item(3, i).Value)
        Next
        Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
        Добавить_КЛ.Show()
    End Sub
End Class
