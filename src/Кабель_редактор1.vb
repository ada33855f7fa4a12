' Sets kod to 1 when a MASSIVPAM entry matching the row's column 4 has a six-field group keyed by
' column 24 with any non-empty following field.
Partial Public Class Кабель_редактор1
    'kod <> 0: у варианта строки (столбец 24) в ПРОЕКТ её линии (столбец 4) выбрана спецификация
    Sub GEOMETRIA(row As Integer, ByRef kod As Integer)
        kod = 0
        Dim r = Кабель_редактор.DataGridView1.Rows(row)
        For Each l In Кабель_редактор.MASSIVPAM.Split("#"c)
            Dim p = l.Split("^"c)
            If p(0) <> r.Cells(4).Value & "" OrElse p.Length < 2 Then Continue For
            Dim v = p(1).Split("*"c)
            ' Fields left over beyond whole groups are skipped, e.g. 13 fields give two groups.
            For k = 0 To v.Length \ 6 - 1
                If v(k * 6) = r.Cells(24).Value & "" AndAlso Enumerable.Range(1, 5).Any(Function(j) v(k * 6 + j) <> "") Then kod = 1
            Next
        Next
    End Sub
End Class
