Imports iTextSharp.text
Imports iTextSharp.text.pdf

' Documentation window: the volume's folder and the merge of its sheet PDFs (only what Form40 calls).
Public Class Form10
    Inherits Form

    Public put As String = Application.StartupPath & "\Файлы\"

    ' Writes the pages of files, in order, into one PDF namef.
    Public Sub MergePdfFiles(files() As String, namef As String, ParamArray pg() As String)
        Dim doc As New Document()
        Using fs As New IO.FileStream(namef, IO.FileMode.Create)
            Dim copy As New PdfCopy(doc, fs)
            doc.Open()
            For Each f In files
                Dim r As New PdfReader(f)
                For i = 1 To r.NumberOfPages
                    copy.AddPage(copy.GetImportedPage(r, i))
                Next
                r.Close()
            Next
            doc.Close()
        End Using
    End Sub
End Class
