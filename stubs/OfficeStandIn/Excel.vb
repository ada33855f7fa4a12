' Plain stand-in for Microsoft Excel ("Excel.Application"): only the members ZENTATIX calls. Workbooks are real
' .xlsx files opened, filled and saved through DocumentFormat.OpenXml.
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml.Packaging
Imports SS = DocumentFormat.OpenXml.Spreadsheet

Namespace OfficeStandIn
    <ProgId("Excel.Application")>
    Public Class ExcelApplication
        ''' <summary>
        ''' Visible is never read here, unlike Excel, where it shows or hides the application
        ''' window.
        ''' </summary>
        Public Visible As Boolean
        Public ReadOnly Workbooks As New ExcelWorkbooks(Me)
        Friend ReadOnly Opened As New List(Of ExcelWorkbook)
        Public Sub Quit()
            Opened.ToList().ForEach(Sub(w) w.Close())
        End Sub
    End Class

    Public Class ExcelWorkbooks
        Private ReadOnly app As ExcelApplication
        Sub New(a As ExcelApplication)
            app = a
        End Sub
        ''' <summary>The file is read into memory, so a read-only template is never written over.</summary>
        Public Function Open(Filename As String, Optional [ReadOnly] As Object = Nothing) As ExcelWorkbook
            ' ReadOnly is ignored here: whatever it says, edits stay in memory and reach a file
            ' only through SaveAs.
            Return New ExcelWorkbook(Filename, app)
        End Function
    End Class

    Public Class ExcelWorkbook
        Private ReadOnly ms As New MemoryStream, app As ExcelApplication, pk As SpreadsheetDocument
        Sub New(p As String, a As ExcelApplication)
            Dim b = File.ReadAllBytes(p)
            ms.Write(b, 0, b.Length)
            pk = SpreadsheetDocument.Open(ms, True)
            app = a : a.Opened.Add(Me)
        End Sub
        Public Function Sheets(Index As Integer) As ExcelWorksheet
            Dim wb = pk.WorkbookPart, s = wb.Workbook.Sheets.Elements(Of SS.Sheet)().ElementAt(Index - 1)
            Return New ExcelWorksheet(s, CType(wb.GetPartById(s.Id), WorksheetPart).Worksheet, wb)
        End Function
        ''' <summary>
        ''' Empty body here, so it has no effect, while Excel makes this workbook the active one.
        ''' </summary>
        Public Sub Activate()
        End Sub
        Public Sub SaveAs(Filename As String)
            pk.Save()
            File.WriteAllBytes(Filename, ms.ToArray())
        End Sub
        ''' <summary>
        ''' SaveChanges is ignored here: any change not already written by SaveAs is lost, while
        ''' Excel saves the workbook when it is True.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            pk.Dispose()
            app.Opened.Remove(Me)
        End Sub
    End Class

    Public Class ExcelWorksheet
        Private ReadOnly s As SS.Sheet, ws As SS.Worksheet
        Friend ReadOnly wb As WorkbookPart
        Sub New(s As SS.Sheet, ws As SS.Worksheet, wb As WorkbookPart)
            Me.s = s : Me.ws = ws : Me.wb = wb
        End Sub
        Public Property Name As String
            Get
                Return s.Name.Value
            End Get
            Set(v As String)
                s.Name = v
            End Set
        End Property
        ''' <summary>One cell by its address, e.g. "B12".</summary>
        Public Function Range(Cell1 As String) As ExcelRange
            ' Only a single-cell address matches the pattern. A range such as "A1:B2" or a defined
            ' name fails here, while Excel accepts both.
            Dim m = Text.RegularExpressions.Regex.Match(Cell1.ToUpper().Replace("$", ""), "^([A-Z]+)(\d+)$")
            Return New ExcelRange(Me, CUInt(m.Groups(2).Value), ColOf(m.Groups(1).Value))
        End Function
        Public Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Object
            Get
                Return New ExcelRange(Me, CUInt(RowIndex), ColumnIndex)
            End Get
            Set(v As Object)
                Dim r As New ExcelRange(Me, CUInt(RowIndex), ColumnIndex)
                r.Value = v
            End Set
        End Property
        Public Function Rows(RowIndex As Integer) As ExcelRow
            Return New ExcelRow(Me, CUInt(RowIndex))
        End Function
        Private ReadOnly Property Data As SS.SheetData
            Get
                Return ws.GetFirstChild(Of SS.SheetData)()
            End Get
        End Property
        Friend Shared Function ColOf(ref As String) As Integer
            Return ref.TakeWhile(AddressOf Char.IsLetter).Aggregate(0, Function(a, ch) a * 26 + AscW(ch) - 64)
        End Function
        Friend Shared Function ColName(c As Integer) As String
            Return If(c > 26, ColName((c - 1) \ 26), "") & ChrW(65 + (c - 1) Mod 26)
        End Function
        ''' <summary>The cell element, made (in order) when missing.</summary>
        Friend Function GetCell(r As UInteger, c As Integer) As SS.Cell
            Dim row = Data.Elements(Of SS.Row)().FirstOrDefault(Function(x) x.RowIndex.Value >= r)
            If row Is Nothing OrElse row.RowIndex.Value <> r Then
                Dim nr As New SS.Row With {.RowIndex = r}
                If row Is Nothing Then Data.Append(nr) Else Data.InsertBefore(nr, row)
                row = nr
            End If
            row.Spans = Nothing
            Dim cell = row.Elements(Of SS.Cell)().FirstOrDefault(Function(x) ColOf(x.CellReference.Value) >= c)
            If cell Is Nothing OrElse ColOf(cell.CellReference.Value) <> c Then
                Dim nc As New SS.Cell With {.CellReference = ColName(c) & r}
                If cell Is Nothing Then row.Append(nc) Else row.InsertBefore(nc, cell)
                cell = nc
            End If
            Return cell
        End Function
        ''' <summary>Removes row i; the rows below move up one.</summary>
        Friend Sub DeleteRow(i As UInteger)
            ' Only row indexes and cell references move here. Formulas, merged cells and other
            ' references into the moved rows stay as they were, while Excel adjusts them.
            For Each row In Data.Elements(Of SS.Row)().ToList()
                If row.RowIndex.Value = i Then
                    row.Remove()
                ElseIf row.RowIndex.Value > i Then
                    row.RowIndex = row.RowIndex.Value - 1UI
                    For Each c In row.Elements(Of SS.Cell)()
                        c.CellReference = ColName(ColOf(c.CellReference.Value)) & row.RowIndex.Value
                    Next
                End If
            Next
        End Sub
    End Class

    Public Class ExcelRow
        Private ReadOnly ws As ExcelWorksheet, i As UInteger
        Sub New(ws As ExcelWorksheet, i As UInteger)
            Me.ws = ws : Me.i = i
        End Sub
        Public Sub Delete()
            ws.DeleteRow(i)
        End Sub
    End Class

    Public Class ExcelRange
        Private ReadOnly ws As ExcelWorksheet, r As UInteger, c As Integer
        Sub New(ws As ExcelWorksheet, r As UInteger, c As Integer)
            Me.ws = ws : Me.r = r : Me.c = c
        End Sub
        ''' <summary>Numbers are stored as numbers, anything else as text.</summary>
        Public Property Value As Object
            Get
                Dim x = ws.GetCell(r, c)
                If x.InlineString IsNot Nothing Then Return x.InlineString.InnerText
                If x.CellValue Is Nothing Then Return Nothing
                If x.DataType Is Nothing Then Return Double.Parse(x.CellValue.Text, Globalization.CultureInfo.InvariantCulture)
                If x.DataType.Value = SS.CellValues.SharedString Then Return ws.wb.SharedStringTablePart.SharedStringTable.ElementAt(CInt(x.CellValue.Text)).InnerText
                Return x.CellValue.Text
            End Get
            Set(v As Object)
                Dim x = ws.GetCell(r, c)
                x.CellFormula = Nothing : x.CellValue = Nothing : x.InlineString = Nothing : x.DataType = Nothing
                If v Is Nothing OrElse IsDBNull(v) Then Return
                If TypeOf v Is String OrElse Not IsNumeric(v) Then
                    x.DataType = SS.CellValues.InlineString
                    x.InlineString = New SS.InlineString(New SS.Text(CStr(v)) With {.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve})
                Else
                    x.CellValue = New SS.CellValue(CDbl(v))
                End If
            End Set
        End Property
        Public ReadOnly Property Font As ExcelFont
            Get
                Return New ExcelFont(ws, ws.GetCell(r, c))
            End Get
        End Property
    End Class

    ''' <summary>Bold and Underline give the cell a style with a copy of its font so changed.</summary>
    Public Class ExcelFont
        Private ReadOnly ws As ExcelWorksheet, x As SS.Cell
        Sub New(ws As ExcelWorksheet, x As SS.Cell)
            Me.ws = ws : Me.x = x
        End Sub
        Public WriteOnly Property Bold As Boolean
            Set(v As Boolean)
                SetFont(Sub(f) f.Bold = If(v, New SS.Bold(), Nothing))
            End Set
        End Property
        Public WriteOnly Property Underline As Boolean
            Set(v As Boolean)
                SetFont(Sub(f) f.Underline = If(v, New SS.Underline(), Nothing))
            End Set
        End Property
        Private Sub SetFont(change As Action(Of SS.Font))
            Dim st = ws.wb.WorkbookStylesPart.Stylesheet
            Dim xf = CType(st.CellFormats.ElementAt(CInt(If(x.StyleIndex?.Value, 0UI))).CloneNode(True), SS.CellFormat)
            Dim fn = CType(st.Fonts.ElementAt(CInt(If(xf.FontId?.Value, 0UI))).CloneNode(True), SS.Font)
            change(fn)
            st.Fonts.Append(fn) : st.Fonts.Count = CUInt(st.Fonts.ChildElements.Count)
            xf.FontId = CUInt(st.Fonts.ChildElements.Count - 1) : xf.ApplyFont = True
            st.CellFormats.Append(xf) : st.CellFormats.Count = CUInt(st.CellFormats.ChildElements.Count)
            x.StyleIndex = CUInt(st.CellFormats.ChildElements.Count - 1)
        End Sub
    End Class
End Namespace
