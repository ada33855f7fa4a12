Partial Class Кабель_редактор1
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Public Koffic As Integer
    Private rng As New Random

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DataGridView100 = New DataGridView With {.Name = "DataGridView100", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView100.Columns.Add("Column1", "№")
        DataGridView100.Columns.Add("Column2", "Линия/цепь")
        DataGridView100.Columns.Add("Column3", "Значение")
        DataGridView100.Columns.Add("Column4", "Соед.")
        ToolStripMenuItem1 = New ToolStripMenuItem("Добавить") With {.Name = "ToolStripMenuItem1"}
        ToolStripMenuItem2 = New ToolStripMenuItem("Удалить") With {.Name = "ToolStripMenuItem2"}
        ContextMenuStrip1 = New ContextMenuStrip With {.Name = "ContextMenuStrip1"}
        ContextMenuStrip1.Items.AddRange({ToolStripMenuItem1, ToolStripMenuItem2})
        DataGridView100.ContextMenuStrip = ContextMenuStrip1
        ComboBox1 = New ComboBox With {.Name = "ComboBox1", .Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
        GroupBox1 = New GroupBox With {.Name = "GroupBox1", .Text = "Вариант трассы:", .Dock = DockStyle.Top, .Height = 45}
        GroupBox1.Controls.Add(ComboBox1)
        Button1 = New Button With {.Name = "Button1", .Text = "ПРИМЕНИТЬ к выбранным", .Dock = DockStyle.Bottom}
        Button2 = New Button With {.Name = "Button2", .Text = "ПРИМЕНИТЬ", .Dock = DockStyle.Bottom}
        ClientSize = New Size(420, 300)
        Controls.AddRange({DataGridView100, GroupBox1, Button1, Button2})
        Name = "Кабель_редактор1"
        Text = "Наименование линий/цепей"
    End Sub
End Class
