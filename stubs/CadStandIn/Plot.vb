' Stand-in for the CAD's plotting to a file (not a plotter): one PDF page for the current layout (CTAB).
' Its title is the layout, its subject the plot style table, its keywords the text or image file of each
' visible entity on the layout.
Public Class Plot
    Friend D As Doc
    Public Function PlotToFile(PlotFile As String, Optional PlotConfig As Object = Nothing) As Boolean
        Dim lay As Layout = D.Layouts.Find(D.GetVariable("CTAB"))
        If lay Is Nothing OrElse lay.Name = "Model" Then Throw Cad.Err("Nothing to plot")
        Dim doc As New iTextSharp.text.Document()
        Using fs = IO.File.Create(PlotFile)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.AddTitle(lay.Name) : doc.AddSubject(lay.StyleSheet)
            doc.AddKeywords(String.Join(";", lay.Block.L.Where(Function(e) e.Visible AndAlso Not e.Erased).Select(Function(e) If(e.ImageFile, e.TextString))))
            doc.Open() : doc.Add(New iTextSharp.text.Paragraph(lay.Name)) : doc.Close()
        End Using
        Return True
    End Function
End Class
