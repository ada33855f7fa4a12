' Editing of the preliminary lists (J8): numbering menus, sorting.
Partial Public Class Form2
    Private Sub ToolStripMenuItem48_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem48.Click, ToolStripMenuItem49.Click, ToolStripMenuItem50.Click
        Пронумеровать(DataGridView5, If(sender Is ToolStripMenuItem48, 1, If(sender Is ToolStripMenuItem49, 2, 3)), 0)
    End Sub

    ' DataGridView33 (works list) as ToolStripMenuItem51/52 number DataGridView330.
    Private Sub ToolStripMenuItem46_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem46.Click, ToolStripMenuItem47.Click
        Пронумеровать(DataGridView33, If(sender Is ToolStripMenuItem46, 0, 2), 0)
    End Sub

    ' Mirror of DataGridView5's click for the per-pole list: 12 deletes as DataGridView130's delete, 8 opens the
    ' catalogue card of mark (or name) and maker.
    Private Sub DataGridView500_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView500.CellClick
        Try
            If e.ColumnIndex = 12 Then Удалить_поопорно(DataGridView500)
            If e.ColumnIndex = 8 Then Form1.INFOKATALOG(If(DataGridView500(2, e.RowIndex).Value & "" <> "", DataGridView500(2, e.RowIndex).Value, DataGridView500(1, e.RowIndex).Value) & " " & DataGridView500(3, e.RowIndex).Value)
        Catch
        End Try
    End Sub

    Private Sub ToolStripButton64_Click(sender As Object, e As EventArgs) Handles ToolStripButton64.Click
        If MsgBox("Отсортировать таблицу по алфавиту???", MsgBoxStyle.YesNoCancel + vbQuestion + TopMostMsg, "Сообщение") = MsgBoxResult.Yes Then Сортировать(DataGridView5)
    End Sub
End Class

' Numbering and sorting of a specification grid (a grid passed in, so any form's lists).
Module Списки
    ''' <summary>
    ''' Numbers column 0 from row r0; sections are pink in column 0, categories yellow in column 1 (as
    ''' Form2's menus 51, 53, 54, 55): вид 0 every non-section row 1, 2…; 1 "0.1", "0.2" until the first
    ''' category, then 1, 2…; 2 section.category.item; 3 category.item, sections blank.
    ''' </summary>
    Sub Пронумеровать(g As DataGridView, вид As Integer, r0 As Integer)
        Dim a = 1, b = 1, c = 1, f = 0
        For i = r0 To g.RowCount - 1
            If g.Rows(i).IsNewRow Then Continue For
            Dim v = "", p = g(0, i).Style.BackColor = Color.FromArgb(255, 192, 192), y = g(1, i).Style.BackColor = Color.Yellow
            If вид = 0 And Not p Then
                v = CStr(a) : a += 1
            ElseIf вид = 1 And Not p Then
                If y Then
                    If i = 0 Then a += 1 Else f = 1
                ElseIf f = 1 Then
                    v = CStr(a) : a += 1
                Else
                    v = a - 1 & "." & b : b += 1
                End If
            ElseIf вид = 2 Then
                If p Then
                    If b <> 1 And f = 0 Then a = b : f = 1
                    v = CStr(a) : a += 1 : b = 1 : c = 1
                ElseIf y Then
                    v = If(a = 1, CStr(b), a - 1 & "." & b) : b += 1 : c = 1
                Else
                    v = If(a = 1, b - 1 & "." & c, If(b = 1, a - 1 & "." & c, a - 1 & "." & b - 1 & "." & c)) : c += 1
                End If
            ElseIf вид = 3 And Not p Then
                If y Then v = CStr(b) : b += 1 : c = 1 Else v = b - 1 & "." & c : c += 1
            End If
            g(0, i).Value = v
        Next
        Try : Call New ToastForm(2000, "Пронумеровано!!!") With {.Height = 100}.Show() : Catch : End Try
    End Sub

    ''' <summary>
    ''' Rows between header rows (yellow or pink in column 1) in alphabetical order of column 1; the
    ''' numbers of column 0 stay in place.
    ''' </summary>
    Sub Сортировать(g As DataGridView)
        Dim h = Function(k As Integer) g(1, k).Style.BackColor = Color.Yellow Or g(1, k).Style.BackColor = Color.FromArgb(255, 192, 192)
        Dim i = 0
        Do While i < g.RowCount
            Dim k = i
            Do While k < g.RowCount AndAlso Not h(k) AndAlso Not g.Rows(k).IsNewRow : k += 1 : Loop
            Dim n = Enumerable.Range(i, k - i).Select(Function(x) g(0, x).Value).ToList()
            Dim r = Enumerable.Range(i, k - i).Select(Function(x) g.Rows(x)).OrderBy(Function(x) x.Cells(1).Value & "", StringComparer.CurrentCulture).ToList()
            For Each x In r : g.Rows.Remove(x) : Next
            For t = 0 To r.Count - 1 : g.Rows.Insert(i + t, r(t)) : g(0, i + t).Value = n(t) : Next
            i = k + 1
        Loop
    End Sub
End Module
