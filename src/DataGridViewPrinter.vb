' Prints a DataGridView's visible columns and rows through a print preview, with a title and a subtitle.
Public Module DataGridViewPrinter
    Public Sub StartPrint(g As DataGridView, fitToPage As Boolean, landscape As Boolean, title As String, subtitle As String)
        Dim doc As New Printing.PrintDocument, row As Integer = 0
        doc.DefaultPageSettings.Landscape = landscape
        AddHandler doc.PrintPage, Sub(s, e)
            Dim f As New Font("Arial", 8), b = e.MarginBounds, y As Single = b.Top
            Dim cols = g.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
            Dim tot = cols.Sum(Function(c) c.Width), k As Single = If(fitToPage OrElse tot > b.Width, b.Width / tot, 1)
            If row = 0 Then
                e.Graphics.DrawString(title, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, b.Left, y) : y += 22
                e.Graphics.DrawString(subtitle, f, Brushes.Black, b.Left, y) : y += 18
            End If
            While row < g.Rows.Count AndAlso y + 16 < b.Bottom
                Dim x As Single = b.Left
                For Each c In cols
                    Dim r As New RectangleF(x, y, c.Width * k, 16)
                    e.Graphics.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
                    e.Graphics.DrawString(If(g(c.Index, row).FormattedValue, "").ToString, f, Brushes.Black, r)
                    x += r.Width
                Next
                y += 16 : row += 1
            End While
            e.HasMorePages = row < g.Rows.Count
        End Sub
        Using p As New PrintPreviewDialog With {.Document = doc}
            p.ShowDialog()
        End Using
    End Sub
End Module
