Partial Class Кабель_редактор11
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Public Mohzno As Integer
    Const DISTANCE As Integer = 10

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DataGridView1 = New DataGridView With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView1.ColumnCount = 11
        DataGridView1.Columns(1).HeaderText = "Точка"
        DataGridView1.Columns(2).HeaderText = "Элемент"
        DataGridView1.Columns(3).HeaderText = "L, м"
        DataGridView1.Columns(4).HeaderText = "Муфта"
        DataGridView1.Columns(10).HeaderText = "Показать"
        DataGridView1.Columns(6).Visible = False
        ToolStripTextBox1 = New ToolStripTextBox With {.Name = "ToolStripTextBox1", .ToolTipText = "Lmin, м"}
        ToolStripTextBox2 = New ToolStripTextBox With {.Name = "ToolStripTextBox2", .ToolTipText = "Lmax, м"}
        ToolStripButton1 = New ToolStripButton("РАССТАВИТЬ муфты") With {.Name = "ToolStripButton1"}
        ToolStripButton2 = New ToolStripButton("УДАЛИТЬ муфты") With {.Name = "ToolStripButton2"}
        ToolStrip1 = New ToolStrip With {.Name = "ToolStrip1"}
        ToolStrip1.Items.AddRange({ToolStripTextBox1, ToolStripTextBox2, ToolStripButton1, ToolStripButton2})
        ClientSize = New Size(700, 400)
        Controls.AddRange({DataGridView1, ToolStrip1})
        Name = "Кабель_редактор11"
        Text = "Расстановка муфт"
    End Sub
End Class

Partial Class Кабель_редактор11
    'Показать на трассе!: точка строки (столбец 5, "x; y") в центре экрана
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.ColumnIndex <> DISTANCE OrElse e.RowIndex < 0 Then Exit Sub
        Try
            Dim p = CStr(DataGridView1(5, e.RowIndex).Value).Split(";"c)
            Dim x As Double = p(0), y As Double = p(1)
            Кабель_редактор.Activdoc.Application.ZoomWindow(New Double() {x - 30, y - 30, 0}, New Double() {x + 30, y + 30, 0})
        Catch ex As Exception
        End Try
    End Sub
End Class
