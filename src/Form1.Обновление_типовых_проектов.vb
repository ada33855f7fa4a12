Partial Class Form1
    ''' <summary>Reloads the typical projects after База_данных saved one.</summary>
    Public Sub BAZAPROECT100()
        ПроектTableAdapter1.Fill(Database1DataSet1.Проект)
    End Sub
End Class
