<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Чужая_трасса
    Inherits System.Windows.Forms.Form

    Public AcadApp, Activdoc As Object
    Const TopMostMsg As Integer = &H1000
    Dim rng As New Random

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton9 As ToolStripButton
    Friend WithEvents DataGridView1 As DataGridView

    Private Sub InitializeComponent()
        ToolStrip1 = New ToolStrip()
        ToolStripButton9 = New ToolStripButton()
        DataGridView1 = New DataGridView()
        ToolStrip1.Items.Add(ToolStripButton9)
        ToolStripButton9.Text = "Построить трассу ВЛ"
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.Columns.Add("Column1", "№ опоры")
        DataGridView1.Columns.Add("Column2", "Марка опоры")
        DataGridView1.Columns.Add("Column3", "Угол")
        DataGridView1.Columns.Add("Column4", "X;Y")
        ClientSize = New Size(500, 400)
        Controls.Add(DataGridView1)
        Controls.Add(ToolStrip1)
        Text = "Построение по ""чужой"" трассе"
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
