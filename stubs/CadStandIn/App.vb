' A plain stand-in for a CAD program (not a CAD): the application objects the program attaches to with
' CreateObject, one shared "running CAD" per process, and the answers to the user's picks.
' Settings: ZENTATIX_CAD_DRAWING (drawing open at start), ZENTATIX_CAD_PICKS (script of picks).

<ComVisible(True), ProgId("AutoCAD.Application")>
Public Class AcadApplication : Inherits CadApp
End Class

<ComVisible(True), ProgId("AutoCAD.Application.18.1")>
Public Class AcadApplication181 : Inherits CadApp
End Class

<ComVisible(True), ProgId("NanoCAD.Application")>
Public Class NanoCadApplication : Inherits CadApp
End Class

<ComVisible(True), ProgId("BricscadApp.AcadApplication")>
Public Class BricscadApplication : Inherits CadApp
End Class

Public Class CadApp
    Public Sub New()
        Cad.Attach()
    End Sub
    Public Property Visible As Boolean = True
    Public ReadOnly Property Documents As Documents
        Get
            Return Cad.Docs
        End Get
    End Property
    Public ReadOnly Property ActiveDocument As Doc
        Get
            If Cad.Active Is Nothing Then Throw Cad.Err("No document is open")
            Return Cad.Active
        End Get
    End Property
    ''' <summary>
    ''' Both state calls return a state whose IsQuiescent is fixed at True, whereas AutoCAD reports
    ''' False while a command or dialog is still in progress.
    ''' </summary>
    Public Function GetAcadState() As State
        Return New State
    End Function
    Public Function GetState() As State
        Return New State
    End Function
    Public ReadOnly Property Utility As Utility
        Get
            Return ActiveDocument.Utility
        End Get
    End Property
    Public ReadOnly Property ModelSpace As Space
        Get
            Return ActiveDocument.ModelSpace
        End Get
    End Property
    Public ReadOnly Property SummaryInfo As SummaryInfo
        Get
            Return ActiveDocument.SummaryInfo
        End Get
    End Property
    ''' <summary>
    ''' The empty body leaves the view unchanged in this stub, unlike AutoCAD, which zooms the
    ''' active viewport to the window between the two points.
    ''' </summary>
    Public Sub ZoomWindow(p1 As Object, p2 As Object)
    End Sub
    ''' <summary>
    ''' Empty in this stub, whereas AutoCAD redraws its window.
    ''' </summary>
    Public Sub Update()
    End Sub
    Public Sub Quit()
        Cad.Docs.L.Clear() : Cad.Active = Nothing : Cad.Started = Nothing
    End Sub
End Class

Public Class State
    Public ReadOnly Property IsQuiescent As Boolean = True
End Class

''' <summary>The one running CAD of this process.</summary>
Public Module Cad
    Public Docs As New Documents
    Public Active As Doc
    Friend Started As String
    Private PicksFile As String, PicksTime As Date, Picks As New Queue(Of String)

    ' The drawing named by ZENTATIX_CAD_DRAWING is opened at start, and again when the setting changes.
    Friend Sub Attach()
        Dim f = If(Environment.GetEnvironmentVariable("ZENTATIX_CAD_DRAWING"), "")
        If Started IsNot Nothing AndAlso f = Started Then Return
        Started = f
        If f = "" Then
            Active = New Doc("Чертеж1.dwg") : Docs.L.Add(Active)
        ElseIf IO.File.Exists(f) Then
            Active = Docs.Open(f)
        Else
            Active = New Doc(f) : Docs.L.Add(Active)
        End If
    End Sub

    Friend Function Err(msg As String) As COMException
        Return New COMException(msg, &H80020009)
    End Function

    ''' <summary>The next line of the ZENTATIX_CAD_PICKS script; a cancelled pick throws when none is left.
    ''' The pick-first set (first) takes only a line starting with "!", so polling it leaves other answers alone.</summary>
    Friend Function NextPick(Optional cancel As Boolean = True, Optional first As Boolean = False) As String
        Dim f = If(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), "")
        Dim t = If(f <> "" AndAlso IO.File.Exists(f), IO.File.GetLastWriteTimeUtc(f), Date.MinValue)
        If f <> PicksFile OrElse t <> PicksTime Then
            PicksFile = f : PicksTime = t
            Picks = New Queue(Of String)(If(t = Date.MinValue, {}, IO.File.ReadAllLines(f)))
        End If
        If first Then Return If(Picks.Count > 0 AndAlso Picks.Peek().TrimStart().StartsWith("!"), Picks.Dequeue().Trim().Substring(1), Nothing)
        If Picks.Count = 0 Then
            If cancel Then Throw Err("Pick cancelled")
            Return Nothing
        End If
        Return Picks.Dequeue().Trim()
    End Function

    Friend Function Pt(v As Object) As Double()
        If v Is Nothing OrElse TypeOf v Is Reflection.Missing Then Return Nothing
        If TypeOf v Is String Then v = Split(v, ",")
        Dim r(Math.Max(2, UBound(v))) As Double
        For i = 0 To UBound(v) : r(i) = CDbl(v(i)) : Next
        Return r
    End Function

    ''' <summary>A group-code value in the type the CAD keeps for that code.</summary>
    Friend Function Typed(code As Short, v As Object) As Object
        Select Case code
            Case 10 To 59, 1010 To 1059 : Return If(TypeOf v Is Array, v, CDbl(v))
            Case 60 To 79, 1070 : Return CShort(v)
            Case 90 To 99, 1071 : Return CInt(v)
            Case 0 To 9, 300 To 369, 1000 To 1009 : Return CStr(v)
        End Select
        Return v
    End Function

    ' AutoCAD wildcard match (wcmatch): comma lists, * ? # @ . [..] ~ and ` escapes; case-insensitive.
    Friend Function WcMatch(s As String, pat As String) As Boolean
        For Each p In Text.RegularExpressions.Regex.Split(pat, "(?<!`),")
            Dim neg = p.StartsWith("~"), r = "", i = If(neg, 1, 0)
            Do While i < p.Length
                Dim c = p(i)
                Select Case c
                    Case "`"c : i += 1 : If i < p.Length Then r &= Text.RegularExpressions.Regex.Escape(p(i))
                    Case "*"c : r &= ".*"
                    Case "?"c : r &= "."
                    Case "#"c : r &= "\d"
                    Case "@"c : r &= "\p{L}"
                    Case "."c : r &= "[^\p{L}\d]"
                    Case "["c
                        Dim j = p.IndexOf("]"c, i + 1)
                        If j < 0 Then j = p.Length - 1
                        r &= "[" & p.Substring(i + 1, j - i - 1).Replace("~", "^") & "]" : i = j
                    Case Else : r &= Text.RegularExpressions.Regex.Escape(c)
                End Select
                i += 1
            Loop
            If Text.RegularExpressions.Regex.IsMatch(If(s, ""), "^" & r & "$", Text.RegularExpressions.RegexOptions.IgnoreCase) <> neg Then Return True
        Next
        Return False
    End Function
End Module

''' <summary>A list with Count, Item by index or name and For Each, as CAD collections have.</summary>
Public Class Coll : Implements IEnumerable
    Friend L As New List(Of Object)
    Public ReadOnly Property Count As Integer
        Get
            Return L.Count
        End Get
    End Property
    Default Public Overridable ReadOnly Property Item(i As Object) As Object
        Get
            If TypeOf i Is String Then
                Dim f = Find(i)
                If f Is Nothing Then Throw Cad.Err("Key not found: " & i)
                Return f
            End If
            If CInt(i) < 0 OrElse CInt(i) >= L.Count Then Throw Cad.Err("Index out of range")
            Return L(CInt(i))
        End Get
    End Property
    Friend Function Find(n As String) As Object
        Return L.FirstOrDefault(Function(o) String.Equals(CStr(CObj(o).Name), n, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return L.ToArray().GetEnumerator()
    End Function
End Class

Public Class Documents : Inherits Coll
    ''' <summary>
    ''' ReadOnly and Password are ignored here, while AutoCAD opens the drawing read-only or with
    ''' the given password.
    ''' </summary>
    Public Function Open(path As String, Optional [ReadOnly] As Object = Nothing, Optional Password As Object = Nothing) As Doc
        Dim d As Doc = L.FirstOrDefault(Function(o) String.Equals(CType(o, Doc).FullName, path, StringComparison.OrdinalIgnoreCase))
        If d Is Nothing Then d = Doc.Load(path) : L.Add(d)
        Cad.Active = d
        Return d
    End Function
End Class

Public Class Utility
    Friend D As Doc
    ''' <summary>
    ''' The Prompt argument is ignored and the entity comes from the next script line, unlike
    ''' AutoCAD, which shows the prompt and waits for the user to pick.
    ''' </summary>
    Public Sub GetEntity(ByRef [Object] As Object, ByRef PickedPoint As Object, Optional Prompt As Object = Nothing)
        Dim a = Split(Cad.NextPick(), " ", 2)
        Dim e = D.HandleToObject(a(0))
        [Object] = e
        PickedPoint = If(a.Length > 1, Pt(a(1)), e.RefPoint())
    End Sub
    Public Function GetPoint(Optional Point As Object = Nothing, Optional Prompt As Object = Nothing) As Object
        Dim a = Cad.NextPick()
        If Not a.Contains(",") Then Throw Cad.Err("Pick cancelled")
        Return Pt(a)
    End Function
    Public Function AngleFromXAxis(p1 As Object, p2 As Object) As Double
        Dim a = Pt(p1), b = Pt(p2), r = Math.Atan2(b(1) - a(1), b(0) - a(0))
        Return If(r < 0, r + 2 * Math.PI, r)
    End Function
End Class
