' Builds four filter lists from the distinct non-blank DataGridView6 values in the columns FCOL
' names, then shows in DataGridView1 the DataGridView6 rows that pass every filter and the
' TextBox1 search. Load fills the lists, selects "!Все" in each and runs FILTR once, and FILTR
' ends by updating the count label. FILTRK runs the TextBox100 search over the same rows into
' DataGridView10 and creates its two columns on first use.
Partial Public Class Кабель_каталог
    ' Filters (Категория, Тип/подкатегория, Завод, Назначение) and their DG6 columns.
    Private ReadOnly FCOL() As Integer = {4, 3, 9, 13}

    Private Sub Кабель_каталог_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cb() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4}
        For i = 0 To 3
            cb(i).Items.Clear() : cb(i).Items.Add("!Все")
            For Each r As DataGridViewRow In Первоначальная_База.DataGridView6.Rows
                ' Prefixing "" turns a Nothing cell into an empty string, so blank cells never
                ' become options.
                Dim v = "" & r.Cells(FCOL(i)).Value
                If v <> "" AndAlso Not cb(i).Items.Contains(v) Then cb(i).Items.Add(v)
            Next
            cb(i).SelectedIndex = 0
        Next
        FILTR()
    End Sub

    Private Sub FILTR()
        Dim cb() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4}
        DataGridView1.Rows.Clear()
        For Each r As DataGridViewRow In Первоначальная_База.DataGridView6.Rows
            If r.IsNewRow Then Continue For
            Dim ok = True
            For i = 0 To 3
                ' A filter set to "!Все" or left empty is ignored. A row passes only if its cell
                ' text equals every active filter exactly.
                If cb(i).Text <> "" And cb(i).Text <> "!Все" And "" & r.Cells(FCOL(i)).Value <> cb(i).Text Then ok = False
            Next
            ' The search ignores case and checks position and name joined by a space, so an empty
            ' TextBox1 matches every row.
            Dim s = ("" & r.Cells(1).Value & " " & r.Cells(2).Value).ToUpper
            If ok And s.Contains(TextBox1.Text.ToUpper) Then DataGridView1.Rows.Add("" & r.Cells(1).Value, "" & r.Cells(2).Value, "" & r.Cells(9).Value, "" & r.Cells(3).Value, "Удалить")
        Next
        KOLICHESTVO()
    End Sub

    Private Sub FILTRK()
        DataGridView10.Rows.Clear()
        If DataGridView10.ColumnCount = 0 Then DataGridView10.Columns.Add("K1", "Позиция") : DataGridView10.Columns.Add("K2", "Наименование")
        For Each r As DataGridViewRow In Первоначальная_База.DataGridView6.Rows
            If Not r.IsNewRow AndAlso ("" & r.Cells(1).Value & " " & r.Cells(2).Value).ToUpper.Contains(TextBox100.Text.ToUpper) Then DataGridView10.Rows.Add("" & r.Cells(1).Value, "" & r.Cells(2).Value)
        Next
    End Sub

    Private Sub KOLICHESTVO()
        Label20.Text = "Позиций: " & DataGridView1.RowCount
    End Sub
End Class
