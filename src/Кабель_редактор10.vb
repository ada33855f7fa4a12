'Выбор подразделений проекта (ПРОЕКТ) для загрузки трассы в редактор
Public Class Кабель_редактор10
    Inherits Form
    Friend WithEvents DataGridView100 As New DataGridView With {.Name = "DataGridView100", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
    Friend WithEvents CheckBox1 As New CheckBox With {.Name = "CheckBox1", .Text = "Все линии чертежа", .Dock = DockStyle.Top}
    Friend WithEvents Button1 As New Button With {.Name = "Button1", .Text = "ЗАГРУЗИТЬ", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Загрузка трассы"
        ClientSize = New Size(360, 300)
        ' The unnamed check box column becomes column 0, so the line name added next sits at
        ' column 1 and takes the remaining width.
        DataGridView100.Columns.Add(New DataGridViewCheckBoxColumn With {.Width = 30})
        DataGridView100.Columns.Add("Column2", "Линия")
        DataGridView100.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' The grid is added first, so it docks last and fills only the space left between the top
        ' check box and the bottom button.
        Controls.AddRange({DataGridView100, CheckBox1, Button1})
    End Sub

    ''' <summary>
    ''' Setting Кабель_редактор.DELAY to 1 is all this handler does before closing; the grid and
    ''' check box are not read here.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Кабель_редактор.DELAY = 1
        Close()
    End Sub
End Class
