Partial Public Class Form2
    ''' <summary>Largest sag and the load of the governing case (mechanical calculation).</summary>
    Public fmax As Double, Vm As Double
    ''' <summary>Index of the project's flag in a wire's "^" list (provod1).</summary>
    Private proect As Integer

    ''' <summary>
    ''' Span X whose sag under the governing load Vm and stress Qm equals the allowed sag
    ''' (MASREZ(59)); a span tt above X no longer keeps the clearance.
    ''' </summary>
    Sub LGABARIT(tt As Double, ByRef X As Double)
        X = Math.Sqrt(8 * Qm * CDbl(MASREZ(59)) / Vm)
    End Sub

    ''' <summary>
    ''' Sketch of the span into PictureBox16: poles TextBox20/TextBox28 m high, span TextBox32 m,
    ''' the wire sagging by fmax in the middle, a mark at x metres and the regime name.
    ''' </summary>
    Sub RISOVANIE(x As Double, rezh As String)
        Dim L = CDbl(TextBox32.Text.Replace(".", ",")), h1 = CDbl(TextBox20.Text), h2 = CDbl(TextBox28.Text)
        Dim b As New Bitmap(Math.Max(PictureBox16.Width, 300), Math.Max(PictureBox16.Height, 200))
        Dim k = Math.Min((b.Width - 20) / L, (b.Height - 30) / Math.Max(h1, h2)), y0 = b.Height - 10
        Dim y = Function(t As Double) CSng(y0 - k * (h1 + (h2 - h1) * t / L - 4 * fmax * t * (L - t) / (L * L)))
        Using g = Graphics.FromImage(b)
            g.Clear(Color.White)
            g.DrawLine(Pens.Black, 10, y0, CSng(10 + k * L), y0)
            g.DrawLine(Pens.Black, 10, y0, 10, CSng(y0 - k * h1))
            g.DrawLine(Pens.Black, CSng(10 + k * L), y0, CSng(10 + k * L), CSng(y0 - k * h2))
            For t = 0 To 49
                g.DrawLine(Pens.Blue, CSng(10 + k * L * t / 50), y(L * t / 50), CSng(10 + k * L * (t + 1) / 50), y(L * (t + 1) / 50))
            Next
            g.DrawLine(Pens.Red, CSng(10 + k * x), y0, CSng(10 + k * x), y(x))
            g.DrawString(rezh, Font, Brushes.Black, 12, 2)
        End Using
        PictureBox16.Image = b
    End Sub

    ''' <summary>
    ''' Poles (blocks Блок_Опора_Нилед) of line lin in the drawing, or in ss when given, into
    ''' DataGridView104: number, mark, wire, line; in range mode only numbers TextBox100..200.
    ''' NAIDENO is 1 when the line has such poles; SOOBSHENIE tells of marks missing in Опора.
    ''' </summary>
    Sub zapolnenie10(lin As String, ByRef NAIDENO As Integer, ByRef SOOBSHENIE As String, Optional ss As Object = Nothing)
        Dim a = 0.0, z = Double.MaxValue
        If TextBox100.Visible AndAlso IsNumeric(TextBox100.Text) Then a = CDbl(TextBox100.Text)
        If TextBox200.Visible AndAlso IsNumeric(TextBox200.Text) Then z = CDbl(TextBox200.Text)
        For Each o In If(ss, Activdoc.ModelSpace)
            If o.ObjectName <> "AcDbBlockReference" OrElse o.EffectiveName <> "Блок_Опора_Нилед" OrElse o.Layer <> lin Then Continue For
            Dim at = o.GetAttributes(), nm = (at(1).TextString & "\P").Split({"\P"}, StringSplitOptions.None), n = nm(0)
            If IsNumeric(n) AndAlso (CDbl(n) < a OrElse CDbl(n) > z) Then Continue For
            NAIDENO = 1
            DataGridView104.Rows.Add(n, nm(1), at(0).TextString, lin)
            If Not Form1.Database1DataSet1.Опора.Rows.Cast(Of DataRow).Any(Function(r) r(1).ToString = nm(1)) Then
                SOOBSHENIE &= "На линии: " & lin & " опора №" & n & " (" & nm(1) & ") нет в базе!" & vbCr
            End If
        Next
    End Sub
End Class
