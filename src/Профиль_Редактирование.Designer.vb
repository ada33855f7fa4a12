Partial Public Class Профиль_Редактирование
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton20, ToolStripButton28 As ToolStripButton
    Friend WithEvents ToolStripProgressBar2 As ToolStripProgressBar
    Friend WithEvents TextBox1, TextBox2, TextBoxS As TextBox
    Private rng As New Random()

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ToolStripButton20 = New ToolStripButton("Глубина трубного перехода")
        ToolStripButton28 = New ToolStripButton("Пересекаемые коммуникации")
        ToolStripProgressBar2 = New ToolStripProgressBar() With {.Visible = False}
        ToolStrip1 = New ToolStrip(ToolStripButton20, ToolStripButton28, ToolStripProgressBar2)
        TextBox1 = New TextBox() With {.Location = New Point(10, 35)}
        TextBox2 = New TextBox() With {.Location = New Point(120, 35)}
        TextBoxS = New TextBox() With {.Location = New Point(230, 35)}
        Controls.AddRange({TextBox1, TextBox2, TextBoxS, ToolStrip1})
        ClientSize = New Size(400, 70)
    End Sub
End Class
