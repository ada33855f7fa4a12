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
    ''' Poles (blocks Блок_Опора_Нилед) of line lin in the drawing, or in ss when given; with one line and
    ''' CheckBox2 off only numbers TextBox100..200. A row of DataGridView100 each: tick, №, mark, project,
    ''' the mark's Опора specification "stand*maker*count*шт.*items" fitted to its wires (SPEC), branches,
    ''' header, extras of attribute 9 "N]name;line*items". Wires of the callout with the span lengths into
    ''' DataGridView101; the line into ToolStripComboBox1, the optional extras of its marks (Опора 12
    ''' parts 1–3, 16) as masdop1 rows "name^0" / items, as the preliminary list offers them.
    ''' NAIDENO is 1 when the line has such poles; SOOBSHENIE tells of marks missing in Опора.
    ''' </summary>
    Sub zapolnenie10(lin As String, ByRef NAIDENO As Integer, ByRef SOOBSHENIE As String, Optional ss As Object = Nothing)
        Dim a = 0.0, z = Double.MaxValue, T = Form1.Database1DataSet1, j = 0
        If Button17.Text = "Выбрать несколько линий" And Not CheckBox2.Checked Then
            If IsNumeric(TextBox100.Text) Then a = CDbl(TextBox100.Text)
            If IsNumeric(TextBox200.Text) Then z = CDbl(TextBox200.Text)
        End If
        For Each o In If(ss, Activdoc.ModelSpace)
            If o.ObjectName <> "AcDbBlockReference" OrElse o.EffectiveName <> "Блок_Опора_Нилед" OrElse o.Layer <> lin Then Continue For
            Dim at = o.GetAttributes(), nm = (at(1).TextString & "\P").Split({"\P"}, StringSplitOptions.None), n = nm(0)
            If IsNumeric(n) AndAlso (CDbl(n) < a OrElse CDbl(n) > z) Then Continue For
            NAIDENO = 1
            If ToolStripComboBox1.Items.IndexOf(lin) < 0 Then ToolStripComboBox1.Items.Add(lin)
            j = ToolStripComboBox1.Items.IndexOf(lin) + 1
            Dim pr = "", sp = "0", rz = "", d = at(9).TextString & ""
            Try : Form1.OBRVIN(at, at(2).TextString, pr) : Catch : End Try
            Dim L = CDbl(o.GetDynamicBlockProperties()(0).Value) / Form1.MASHTAB
            For Each w In pr.Split(";"c).Select(Function(x) x.Trim()).Where(Function(x) x <> "")
                Dim k = DataGridView101.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(x) x.Cells(1).Value & "" = w)
                If k Is Nothing Then
                    Dim p = T.Провода_Ункомтех.Rows.Cast(Of DataRow).FirstOrDefault(Function(x) x(1) & " " & x(2) = w)
                    k = DataGridView101.Rows(DataGridView101.Rows.Add(True, w, "0", "", If(p Is Nothing, "", p(7) & "")))
                End If
                k.Cells(2).Value = CStr(CDbl(k.Cells(2).Value) + L)
            Next
            Dim r = T.Опора.Rows.Cast(Of DataRow).Where(Function(x) x(1).ToString = nm(1)).OrderBy(Function(x) If(x(11).ToString = at(2).TextString, 0, 1)).FirstOrDefault()
            If r Is Nothing Then
                SOOBSHENIE &= "На линии: " & lin & " опора №" & n & " (" & nm(1) & ") нет в базе!" & vbCr
            Else
                Dim v = (r(12) & "^^^").Split("^"c)
                sp = r(4).ToString.Split("^"c)(0) & "*" & r(5) & "*шт." & If(v(0) <> "", "*" & v(0), "")
                Try : Form1.SPEC(sp, pr, "", rz) : Catch : End Try
                Dim ex = {"Абонентское ответвление (1-фазное)*" & v(1), "Абонентское ответвление (3-фазное)*" & v(2), "Магистральное ответвление*" & v(3)}.Concat(r(16).ToString.Split("^"c).Select(Function(x) x.Substring(x.IndexOf("]") + 1)))
                For Each x In ex.Where(Function(q) q.Contains("*") AndAlso Not q.EndsWith("*"))
                    Dim q = nm(1) & ": " & x.Remove(x.IndexOf("*")) & "^0", m = 0
                    Do While m <= 100 AndAlso j <= 20 AndAlso masdop1(j, m, 0) & "" <> "" AndAlso masdop1(j, m, 0) <> q : m += 1 : Loop
                    If m <= 100 And j <= 20 Then masdop1(j, m, 0) = q : masdop1(j, m, 1) = x.Substring(x.IndexOf("*") + 1)
                Next
            End If
            If d <> "" And d <> "0" Then d = String.Join("^", d.Split("^"c).Select(Function(x) If(x.Contains("*"), x.Insert(x.IndexOf("*"), ";" & lin), x & ";" & lin)))
            DataGridView100.Rows.Add(True, n, nm(1), at(2).TextString, sp, "0", "№" & n, If(d = "", "0", d), "", "", "", "", rz)
        Next
    End Sub
End Class
