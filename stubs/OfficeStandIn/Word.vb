' Plain stand-in for Microsoft Word ("Word.Application"): only the members ZENTATIX calls. Documents are real
' .docx files opened, filled and saved through DocumentFormat.OpenXml; PDF export goes through iTextSharp.
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports iTextSharp.text.pdf
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing

Namespace OfficeStandIn
    <ProgId("Word.Application")>
    Public Class WordApplication
        Public Visible As Boolean
        ''' <summary>
        ''' Fixed value: Word reports the version that is actually installed.
        ''' </summary>
        Public ReadOnly Version As String = "16.0"
        Public ActiveDocument As WordDocument
        Public ReadOnly NormalTemplate As New WordTemplate
        Public ReadOnly Documents As New WordDocuments(Me)
        Friend ReadOnly Opened As New List(Of WordDocument)
        ''' <summary>
        ''' Empty body: nothing is brought to the front, whereas Word activates its window here.
        ''' </summary>
        Public Sub Activate()
        End Sub
        Public Sub Quit()
            ' Takes no SaveChanges argument and closes each document without writing it. The
            ' object stays usable afterwards, unlike Word, where Quit ends the application.
            Opened.ToList().ForEach(Sub(d) d.Close())
        End Sub
    End Class

    Public Class WordTemplate
        Public Saved As Boolean
    End Class

    Public Class WordDocuments
        Private ReadOnly app As WordApplication
        Sub New(a As WordApplication)
            app = a
        End Sub
        ''' <summary>
        ''' Each call reads the file into memory as a new document, even when that file is already
        ''' open; Word returns the document it already has open.
        ''' </summary>
        Public Function Open(FileName As String) As WordDocument
            app.ActiveDocument = New WordDocument(FileName, app)
            Return app.ActiveDocument
        End Function
    End Class

    ''' <summary>A default Item over a lookup, for Bookmarks, Sections and Footers.</summary>
    Public Class Items
        Private ReadOnly f As Func(Of Object, Object)
        Sub New(f As Func(Of Object, Object))
            Me.f = f
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Return f(Index)
            End Get
        End Property
    End Class

    Public Class WordDocument
        Private ReadOnly ms As New MemoryStream, app As WordApplication, pk As WordprocessingDocument
        Private path As String
        Public ReadOnly Bookmarks, Sections As Items
        Sub New(p As String, a As WordApplication)
            Dim b = File.ReadAllBytes(p)
            ms.Write(b, 0, b.Length)
            pk = WordprocessingDocument.Open(ms, True)
            path = p : app = a : a.Opened.Add(Me)
            Dim main = pk.MainDocumentPart
            ' Lookup is by name only: a numeric index is matched as the name text, whereas Word
            ' also accepts a position. A missing name throws InvalidOperationException rather than
            ' a COM error.
            Bookmarks = New Items(Function(n) New WordBookmark(Body.Descendants(Of W.BookmarkStart)().First(Function(s) s.Name.Value = CStr(n))))
            Sections = New Items(Function(i) New WordSection(main, Body.Descendants(Of W.SectionProperties)().ElementAt(CInt(i) - 1)))
        End Sub
        Private ReadOnly Property Body As W.Body
            Get
                Return pk.MainDocumentPart.Document.Body
            End Get
        End Property
        Public Function Tables(Index As Integer) As WordTable
            Return New WordTable(Body.Elements(Of W.Table)().ElementAt(Index - 1), pk.MainDocumentPart)
        End Function
        Public ReadOnly Property BuiltInDocumentProperties(Name As String) As WordProperty
            Get
                ' Names other than "Comments" must be IPackageProperties members (such as
                ' Creator). Word's own names, such as "Author", find no property here and fail on
                ' Value.
                Return New WordProperty(pk.PackageProperties, If(Name = "Comments", "Description", Name))
            End Get
        End Property
        ''' <summary>
        ''' Empty body, unlike Word's Document.Activate.
        ''' </summary>
        Public Sub Activate()
        End Sub
        Public Sub SaveAs(FileName As String)
            path = FileName
            Save()
        End Sub
        Public Sub Save()
            pk.Save()
            File.WriteAllBytes(path, ms.ToArray())
        End Sub
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            ' SaveChanges is ignored and nothing is written, so any unsaved edits are lost; Word
            ' honours the argument.
            pk.Dispose()
            app.Opened.Remove(Me)
            If app.ActiveDocument Is Me Then app.ActiveDocument = app.Opened.LastOrDefault()
        End Sub
        ''' <summary>Writes the body's paragraphs and tables as a PDF (ExportFormat 17).</summary>
        Public Sub ExportAsFixedFormat(OutputFileName As String, ExportFormat As Integer, Optional OpenAfterExport As Boolean = False)
            ' ExportFormat and OpenAfterExport are ignored. Only plain text goes out, in one font:
            ' pictures, footers and styles are dropped, unlike Word's export.
            Dim fp = {IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "arial.ttf"), "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf"}.FirstOrDefault(AddressOf File.Exists)
            Dim f = If(fp Is Nothing, New iTextSharp.text.Font(), New iTextSharp.text.Font(BaseFont.CreateFont(fp, BaseFont.IDENTITY_H, BaseFont.EMBEDDED), 10))
            Using s = File.Create(OutputFileName)
                Dim d As New iTextSharp.text.Document()
                PdfWriter.GetInstance(d, s)
                d.Open()
                For Each e In Body.Elements()
                    If TypeOf e Is W.Paragraph Then d.Add(New iTextSharp.text.Paragraph(If(e.InnerText = "", " ", e.InnerText), f))
                    If TypeOf e Is W.Table Then
                        Dim rows = e.Elements(Of W.TableRow)()
                        Dim t As New PdfPTable(rows.Max(Function(r) r.Elements(Of W.TableCell)().Sum(AddressOf Span))) With {.WidthPercentage = 100}
                        For Each r In rows
                            For Each c In r.Elements(Of W.TableCell)()
                                t.AddCell(New PdfPCell(New iTextSharp.text.Phrase(String.Join(vbLf, c.Elements(Of W.Paragraph)().Select(Function(p) p.InnerText)), f)) With {.Colspan = Span(c)})
                            Next
                            t.CompleteRow()
                        Next
                        d.Add(t)
                    End If
                Next
                d.Close()
            End Using
        End Sub
        Friend Shared Function Span(c As W.TableCell) As Integer
            Return If(c.TableCellProperties?.GridSpan?.Val?.Value, 1)
        End Function
    End Class

    ''' <summary>Comments (core Description), Keywords and Category.</summary>
    Public Class WordProperty
        Private ReadOnly p As IPackageProperties, n As String
        Sub New(p As IPackageProperties, n As String)
            Me.p = p : Me.n = n
        End Sub
        Public Property Value As Object
            Get
                Return If(GetType(IPackageProperties).GetProperty(n).GetValue(p), "")
            End Get
            Set(v As Object)
                GetType(IPackageProperties).GetProperty(n).SetValue(p, CStr(v))
            End Set
        End Property
    End Class

    Public Class WordBookmark
        Private ReadOnly s As W.BookmarkStart
        Sub New(s As W.BookmarkStart)
            Me.s = s
        End Sub
        Public ReadOnly Property Range As WordBookmark
            Get
                Return Me
            End Get
        End Property
        ''' <summary>The text between the bookmark's start and end; writing replaces it.</summary>
        Public Property Text As String
            Get
                Return String.Concat(Between().Select(Function(e) e.InnerText))
            End Get
            Set(v As String)
                Dim old = Between()
                Dim rp = old.SelectMany(Function(e) e.Descendants(Of W.RunProperties)()).FirstOrDefault()
                old.ForEach(Sub(e) e.Remove())
                ' The bookmark start and end stay around the new run, whereas Word removes a
                ' bookmark whose range text is assigned. Between only walks the start's siblings.
                s.InsertAfterSelf(New W.Run(If(rp?.CloneNode(True), New W.RunProperties()), New W.Text(If(v, "")) With {.Space = SpaceProcessingModeValues.Preserve}))
            End Set
        End Property
        Private Function Between() As List(Of OpenXmlElement)
            Return s.ElementsAfter().TakeWhile(Function(e) Not (TypeOf e Is W.BookmarkEnd AndAlso CType(e, W.BookmarkEnd).Id.Value = s.Id.Value)).ToList()
        End Function
    End Class

    Public Class WordSection
        Public ReadOnly Footers As Items
        Sub New(main As MainDocumentPart, s As W.SectionProperties)
            Footers = New Items(Function(i)
                                    Dim fp = CType(main.GetPartById(s.Elements(Of W.FooterReference)().First(Function(r) r.Type?.InnerText = {"default", "first", "even"}(CInt(i) - 1)).Id), FooterPart)
                                    Return New WordRange(fp.Footer, fp)
                                End Function)
        End Sub
    End Class

    ''' <summary>The contents of a table cell or of a header/footer story (as .Range).</summary>
    Public Class WordRange
        Private ReadOnly el As OpenXmlCompositeElement, part As OpenXmlPart
        Private Shared nid As Integer = 1000
        Sub New(el As OpenXmlCompositeElement, part As OpenXmlPart)
            Me.el = el : Me.part = part
        End Sub
        Public ReadOnly Property Range As WordRange
            Get
                Return Me
            End Get
        End Property
        Public Function Tables(Index As Integer) As WordTable
            Return New WordTable(el.Elements(Of W.Table)().ElementAt(Index - 1), part)
        End Function
        ''' <summary>Cell text reads as Word gives it: paragraphs joined by CR, ending in CR + Chr(7).</summary>
        Public Property Text As String
            Get
                ' Footer ranges also end in Chr(7) here, whereas Word gives that ending only for
                ' cell ranges.
                Return String.Join(vbCr, el.Elements(Of W.Paragraph)().Select(Function(p) p.InnerText)) & vbCr & Chr(7)
            End Get
            Set(v As String)
                Dim ps = el.Elements(Of W.Paragraph)().ToList()
                Dim pp = ps(0).ParagraphProperties, rp = ps(0).Descendants(Of W.RunProperties)().FirstOrDefault()
                ps.ForEach(Sub(p) p.Remove())
                For Each t In If(v, "").TrimEnd(Chr(7)).TrimEnd(Chr(13)).Split(Chr(13))
                    el.AppendChild(New W.Paragraph(If(pp?.CloneNode(True), New W.ParagraphProperties()), New W.Run(If(rp?.CloneNode(True), New W.RunProperties()), New W.Text(t) With {.Space = SpaceProcessingModeValues.Preserve})))
                Next
            End Set
        End Property
        Public Sub Delete()
            Text = ""
        End Sub
        Public ReadOnly Property ParagraphFormat As WordRange
            Get
                Return Me
            End Get
        End Property
        ''' <summary>0 left, 1 centre, 2 right, 3 justify.</summary>
        Public WriteOnly Property Alignment As Integer
            Set(v As Integer)
                For Each p In el.Elements(Of W.Paragraph)()
                    If p.ParagraphProperties Is Nothing Then p.PrependChild(New W.ParagraphProperties())
                    ' Only the values 0 to 3 are accepted; other Word alignment values throw
                    ' IndexOutOfRangeException.
                    p.ParagraphProperties.Justification = New W.Justification With {.Val = {W.JustificationValues.Left, W.JustificationValues.Center, W.JustificationValues.Right, W.JustificationValues.Both}(v)}
                Next
            End Set
        End Property
        Public ReadOnly Property InlineShapes As WordRange
            Get
                Return Me
            End Get
        End Property
        ''' <summary>Embeds the picture at its own size at the start of the range.</summary>
        Public Function AddPicture(FileName As String, Optional LinkToFile As Object = False, Optional SaveWithDocument As Object = True) As WordShape
            ' LinkToFile and SaveWithDocument are ignored: the picture is always embedded. Any
            ' file not ending in .png is labelled JPEG.
            Dim ip = part.AddNewPart(Of ImagePart)(If(FileName.ToLower().EndsWith(".png"), "image/png", "image/jpeg"), Nothing)
            Using s = File.OpenRead(FileName)
                ip.FeedData(s)
            End Using
            Dim cx, cy As Long
            Using b = System.Drawing.Image.FromFile(FileName)
                cx = CLng(b.Width * 914400 / If(b.HorizontalResolution > 1, b.HorizontalResolution, 96)) : cy = CLng(b.Height * 914400 / If(b.VerticalResolution > 1, b.VerticalResolution, 96))
            End Using
            nid += 1
            Dim d As New W.Drawing(String.Format("<w:drawing xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><wp:inline" & WordShape.NS & "><wp:extent cx=""{0}"" cy=""{1}""/><wp:docPr id=""{2}"" name=""Picture {2}""/><a:graphic><a:graphicData uri=""http://schemas.openxmlformats.org/drawingml/2006/picture""><pic:pic><pic:nvPicPr><pic:cNvPr id=""0"" name=""{3}""/><pic:cNvPicPr/></pic:nvPicPr><pic:blipFill><a:blip r:embed=""{4}""/><a:stretch><a:fillRect/></a:stretch></pic:blipFill><pic:spPr><a:xfrm><a:off x=""0"" y=""0""/><a:ext cx=""{0}"" cy=""{1}""/></a:xfrm><a:prstGeom prst=""rect""/></pic:spPr></pic:pic></a:graphicData></a:graphic></wp:inline></w:drawing>",
                cx, cy, nid, System.Security.SecurityElement.Escape(IO.Path.GetFileName(FileName)), part.GetIdOfPart(ip)))
            Dim p0 = el.Elements(Of W.Paragraph)().First()
            p0.InsertAfter(New W.Run(d), p0.ParagraphProperties)
            Return New WordShape(d)
        End Function
    End Class

    Public Class WordShape
        Friend Const NS = " xmlns:wp=""http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing"" xmlns:a=""http://schemas.openxmlformats.org/drawingml/2006/main"" xmlns:pic=""http://schemas.openxmlformats.org/drawingml/2006/picture"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships"""
        Private ReadOnly d As W.Drawing
        Sub New(d As W.Drawing)
            Me.d = d
        End Sub
        ''' <summary>Height in points; the width keeps the picture's proportions.</summary>
        Public WriteOnly Property Height As Single
            Set(v As Single)
                Dim e = d.Descendants(Of DW.Extent)().First(), x = d.Descendants(Of DocumentFormat.OpenXml.Drawing.Extents)().First()
                Dim cy = CLng(v * 12700), cx = e.Cx.Value * cy \ e.Cy.Value
                e.Cx = cx : e.Cy = cy : x.Cx = cx : x.Cy = cy
            End Set
        End Property
        ''' <summary>Makes the inline picture a floating one, in front of the text until WrapFormat.Type says otherwise.</summary>
        Public Function ConvertToShape() As WordShape
            Dim i = d.GetFirstChild(Of DW.Inline)()
            d.ReplaceChild(New DW.Anchor("<wp:anchor" & NS & " distT=""0"" distB=""0"" distL=""0"" distR=""0"" simplePos=""0"" relativeHeight=""0"" behindDoc=""0"" locked=""0"" layoutInCell=""1"" allowOverlap=""1""><wp:simplePos x=""0"" y=""0""/><wp:positionH relativeFrom=""column""><wp:posOffset>0</wp:posOffset></wp:positionH><wp:positionV relativeFrom=""paragraph""><wp:posOffset>0</wp:posOffset></wp:positionV>" &
                i.Extent.OuterXml & "<wp:wrapNone/>" & String.Concat(i.ChildElements.Skip(1).Select(Function(e) e.OuterXml)) & "</wp:anchor>"), i)
            Return Me
        End Function
        Public ReadOnly Property WrapFormat As WordShape
            Get
                Return Me
            End Get
        End Property
        ''' <summary>WrapFormat.Type: 5 puts the picture behind the text.</summary>
        Public WriteOnly Property Type As Integer
            Set(v As Integer)
                ' Any value other than 5 leaves the picture in front with no wrap, whereas Word
                ' offers other wrap styles (square, tight and so on).
                d.GetFirstChild(Of DW.Anchor)().BehindDoc = (v = 5)
            End Set
        End Property
    End Class

    Public Class WordTable
        Private ReadOnly t As W.Table, part As OpenXmlPart
        Public ReadOnly Rows As WordRows
        Sub New(t As W.Table, part As OpenXmlPart)
            Me.t = t : Me.part = part : Rows = New WordRows(t)
        End Sub
        Public Function Cell(Row As Integer, Column As Integer) As WordCell
            Return New WordCell(t.Elements(Of W.TableRow)().ElementAt(Row - 1).Elements(Of W.TableCell)().ElementAt(Column - 1), part)
        End Function
    End Class

    Public Class WordCell
        Private ReadOnly c As W.TableCell
        Public ReadOnly Range As WordRange
        Sub New(c As W.TableCell, part As OpenXmlPart)
            Me.c = c : Range = New WordRange(c, part)
        End Sub
        ''' <summary>Merges this cell with the cells up to MergeTo in the same row; their non-empty text follows as paragraphs.</summary>
        Public Sub Merge(MergeTo As WordCell)
            Dim cs = c.Parent.Elements(Of W.TableCell)().ToList()
            Dim span = 0
            ' Merges only forward along one row. If MergeTo lies left of this cell, nothing is
            ' merged, though GridSpan is still reset to this cell's own span. Word can merge cells
            ' in either direction and across rows.
            For k = cs.IndexOf(c) To cs.IndexOf(MergeTo.c)
                span += WordDocument.Span(cs(k))
                If cs(k) IsNot c Then
                    If cs(k).InnerText <> "" Then
                        If c.InnerText = "" Then c.Elements(Of W.Paragraph)().ToList().ForEach(Sub(p) p.Remove())
                        c.Append(cs(k).Elements(Of W.Paragraph)().Select(Function(p) p.CloneNode(True)))
                    End If
                    cs(k).Remove()
                End If
            Next
            If c.TableCellProperties Is Nothing Then c.PrependChild(New W.TableCellProperties())
            c.TableCellProperties.GridSpan = New W.GridSpan With {.Val = span}
            c.TableCellProperties.TableCellWidth = Nothing
        End Sub
    End Class

    Public Class WordRows
        Private ReadOnly t As W.Table
        Sub New(t As W.Table)
            Me.t = t
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return t.Elements(Of W.TableRow)().Count()
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As WordRow
            Get
                Return New WordRow(t.Elements(Of W.TableRow)().ElementAt(Index - 1))
            End Get
        End Property
        ''' <summary>Appends an empty copy of the last row (same cells and formatting).</summary>
        Public Function Add() As WordRow
            Dim r = CType(t.Elements(Of W.TableRow)().Last().CloneNode(True), W.TableRow)
            For Each c In r.Elements(Of W.TableCell)()
                c.Elements(Of W.Table)().ToList().ForEach(Sub(x) x.Remove())
                Dim w As New WordRange(c, Nothing)
                w.Text = ""
            Next
            t.Append(r)
            Return New WordRow(r)
        End Function
    End Class

    Public Class WordRow
        Private ReadOnly r As W.TableRow
        Sub New(r As W.TableRow)
            Me.r = r
        End Sub
        ''' <summary>The table's last remaining row is kept: deleting it fails.</summary>
        Public Sub Delete()
            If r.Parent.Elements(Of W.TableRow)().Count() = 1 Then Throw New COMException("Cannot delete the table's only row.")
            r.Remove()
        End Sub
    End Class
End Namespace
