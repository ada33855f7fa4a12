''' <summary>
''' Prints a grid as a table under a title and a subtitle, page after page (Form2's specification
''' lists): visible columns, header row, then the rows; fitToPage scales the columns to the page
''' width, centerOnPage centres the table.
''' </summary>
Public Class DataGridViewPrinter
    Public Shared Sub StartPrint(g As DataGridView, fitToPage As Boolean, centerOnPage As Boolean, title As String, subTitle As String)
        Dim d As New Printing.PrintDocument() With {.DocumentName = title}, row = -1
        Dim cols = g.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        AddHandler d.PrintPage,
            Sub(s, e)
                Dim f = g.Font, m = e.MarginBounds, y As Single = m.Top, w = cols.Sum(Function(c) c.Width)
                Dim k As Single = If(fitToPage OrElse w > m.Width, m.Width / w, 1), x0 As Single = m.Left + If(centerOnPage, (m.Width - w * k) / 2, 0)
                If row < 0 Then
                    e.Graphics.DrawString(title, New Font(f.FontFamily, 14, FontStyle.Bold), Brushes.Black, m.Left, y) : y += 30
                    e.Graphics.DrawString(subTitle, f, Brushes.Black, m.Left, y) : y += 25
                End If
                Do
                    Dim x = x0, h As Single = If(row < 0, g.ColumnHeadersHeight, g.Rows(row).Height)
                    For Each c In cols
                        Dim r As New RectangleF(x, y, c.Width * k, h)
                        e.Graphics.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
                        e.Graphics.DrawString(If(row < 0, c.HeaderText, g.Rows(row).Cells(c.Index).FormattedValue & ""), f, Brushes.Black, r)
                        x += r.Width
                    Next
                    y += h : row += 1
                Loop While row < g.Rows.Count AndAlso y + g.Rows(row).Height <= m.Bottom
                e.HasMorePages = row < g.Rows.Count
            End Sub
        d.Print()
    End Sub
End Class
