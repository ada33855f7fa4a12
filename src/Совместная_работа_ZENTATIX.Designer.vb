Partial Class Совместная_работа_ZENTATIX
    Sub SortTable(t As DataTable, col As String)
        t.DefaultView.Sort = col
    End Sub
    Private Sub InitializeComponent()
    End Sub
End Class
