' A plain stand-in for a CAD program (not a CAD): one entity class for every kind of object the program
' touches (line, arc, circle, ellipse, text, mtext, polylines, mline, mleader, block reference, attribute,
' dimension, raster, table, layer); ObjectName tells which it is.

Public Class Ent
    Friend D As Doc, Own As Space, Erased As Boolean, Rgb As Integer = -1
    Friend P As New Dictionary(Of String, Double())(StringComparer.OrdinalIgnoreCase), C As Double() = {}
    Friend Atts As New List(Of Ent), Dyns As New List(Of DynProp), Ext As Dict
    Friend XD As New Dictionary(Of String, Object())(StringComparer.OrdinalIgnoreCase)
    Friend Cells As New Dictionary(Of String, String)
    Private Shared ReadOnly Blank As New Ent
    Private Shared ReadOnly Saved As String() = ("Handle Name EffectiveName Layer Color Linetype Lineweight Visible Invisible TextString TagString " &
        "StyleName Height Rotation ScaleFactor XScaleFactor Alignment HorizontalAlignment VerticalAlignment AttachmentPoint Width " &
        "MTextBoundaryWidth Radius StartAngle EndAngle RadiusRatio Closed ConstantWidth Elevation ImageHeight ImageFile " &
        "LinearScaleFactor Path Rows Columns").Split(" "c)

    Public Property Handle As String
    Public Property ObjectName As String
    Public Property Name As String
    Public Property EffectiveName As String
    Private Lay As String = "0"
    ' Like the CAD, an entity in a drawing takes only a layer of the drawing's layers (one read from a file keeps its own).
    Public Property Layer As String
        Get
            Return Lay
        End Get
        Set(v As String)
            If Own IsNot Nothing AndAlso D.Layers.Find(v) Is Nothing Then Throw Cad.Err("Unknown layer " & v)
            Lay = v
        End Set
    End Property
    Public Property Color As Integer = 256
    Public Property Linetype As String = "ByLayer"
    Public Property Lineweight As Integer = -1
    Public Property Visible As Boolean = True
    Public Property Invisible As Boolean
    Public Property TextString As String = ""
    Public Property TagString As String
    Public Property StyleName As String = "Standard"
    Public Property Height As Double
    Public Property Rotation As Double
    Public Property ScaleFactor As Double = 1
    Public Property XScaleFactor As Double = 1
    Public Property Alignment As Integer
    Public Property HorizontalAlignment As Integer
    Public Property VerticalAlignment As Integer
    Public Property AttachmentPoint As Integer = 1
    Public Property Width As Double
    Public Property MTextBoundaryWidth As Double
    Public Property Radius As Double
    Public Property StartAngle As Double
    Public Property EndAngle As Double
    Public Property RadiusRatio As Double
    Public Property Closed As Boolean
    Public Property ConstantWidth As Double
    Public Property Elevation As Double
    Public Property ImageHeight As Double
    Public Property ImageFile As String
    Public Property LinearScaleFactor As Double = 1
    Public Property Path As String
    Public Property Rows As Integer
    Public Property Columns As Integer
    Public Property RegenerateTableSuppressed As Boolean

    Public Property TrueColor As Object
        Get
            Return New CmColor With {.Rgb = Rgb, .ColorIndex = Color}
        End Get
        Set(v As Object)
            Rgb = CType(v, CmColor).Rgb : If Rgb < 0 Then Color = v.ColorIndex
        End Set
    End Property

    ' ---- points ----
    Private Function GP(n As String) As Object
        Dim v As Double() = Nothing
        Return If(P.TryGetValue(n, v), v.Clone(), New Double() {0, 0, 0})
    End Function
    Public Property InsertionPoint As Object
        Get
            Return GP("InsertionPoint")
        End Get
        Set(v As Object)
            P("InsertionPoint") = Pt(v)
        End Set
    End Property
    Public Property TextAlignmentPoint As Object
        Get
            Return GP("TextAlignmentPoint")
        End Get
        Set(v As Object)
            P("TextAlignmentPoint") = Pt(v)
        End Set
    End Property
    Public Property Center As Object
        Get
            Return GP("Center")
        End Get
        Set(v As Object)
            P("Center") = Pt(v)
        End Set
    End Property
    Public Property MajorAxis As Object
        Get
            Return GP("MajorAxis")
        End Get
        Set(v As Object)
            P("MajorAxis") = Pt(v)
        End Set
    End Property
    Public Property StartPoint As Object
        Get
            Return If(ObjectName = "AcDbArc", OnArc(StartAngle), GP("StartPoint"))
        End Get
        Set(v As Object)
            P("StartPoint") = Pt(v)
        End Set
    End Property
    Public Property EndPoint As Object
        Get
            Return If(ObjectName = "AcDbArc", OnArc(EndAngle), GP("EndPoint"))
        End Get
        Set(v As Object)
            P("EndPoint") = Pt(v)
        End Set
    End Property
    Private Function OnArc(a As Double) As Double()
        Dim c = P("Center")
        Return {c(0) + Radius * Math.Cos(a), c(1) + Radius * Math.Sin(a), c(2)}
    End Function

    Private ReadOnly Property S As Integer
        Get
            Return If(ObjectName = "AcDbPolyline", 2, 3)
        End Get
    End Property
    Public Property Coordinates As Object
        Get
            Return C.Clone()
        End Get
        Set(v As Object)
            C = CType(v, Array).Cast(Of Object).Select(Function(x) CDbl(x)).ToArray()
        End Set
    End Property
    Public Property Coordinate(Index As Integer) As Object
        Get
            Dim r(S - 1) As Double
            Array.Copy(C, Index * S, r, 0, S)
            Return r
        End Get
        Set(v As Object)
            For k = 0 To S - 1 : C(Index * S + k) = CDbl(v(k)) : Next
        End Set
    End Property
    Private Function Verts() As List(Of Double())
        Return Enumerable.Range(0, C.Length \ S).Select(Function(i) CType(Coordinate(i), Double())).ToList()
    End Function

    ' ---- measures ----
    Public ReadOnly Property Angle As Double
        Get
            Return New Utility().AngleFromXAxis(StartPoint, EndPoint)
        End Get
    End Property
    Public ReadOnly Property ArcLength As Double
        Get
            Dim a = (EndAngle - StartAngle) Mod (2 * Math.PI)
            Return Radius * If(a <= 0, a + 2 * Math.PI, a)
        End Get
    End Property
    Public ReadOnly Property MajorRadius As Double
        Get
            Dim m = P("MajorAxis")
            Return Math.Sqrt(m(0) ^ 2 + m(1) ^ 2 + m(2) ^ 2)
        End Get
    End Property
    Public ReadOnly Property Length As Double
        Get
            Select Case ObjectName
                ' Dist takes only x and y, so a line that rises or falls in z gets a shorter
                ' Length here than in the CAD, which measures a line's length in 3D.
                Case "AcDbLine" : Return Dist(P("StartPoint"), P("EndPoint"))
                Case "AcDbArc" : Return ArcLength
                Case "AcDbCircle" : Return 2 * Math.PI * Radius
            End Select
            Dim v = Verts(), l = 0.0
            For i = 1 To v.Count - 1 : l += Dist(v(i - 1), v(i)) : Next
            Return l + If(Closed AndAlso v.Count > 1, Dist(v.Last, v(0)), 0)
        End Get
    End Property
    Public ReadOnly Property Area As Double
        Get
            ' Only a circle has a formula here: an arc or an ellipse has no vertices, so the loop
            ' adds nothing and it gets 0, unlike the CAD, which gives their real area.
            If ObjectName = "AcDbCircle" Then Return Math.PI * Radius ^ 2
            Dim v = Verts(), a = 0.0
            For i = 0 To v.Count - 1 : a += v(i)(0) * v((i + 1) Mod v.Count)(1) - v((i + 1) Mod v.Count)(0) * v(i)(1) : Next
            Return Math.Abs(a) / 2
        End Get
    End Property
    Private Shared Function Dist(a As Double(), b As Double()) As Double
        Return Math.Sqrt((b(0) - a(0)) ^ 2 + (b(1) - a(1)) ^ 2)
    End Function

    ' ---- edits ----
    Public Sub Update()
    End Sub
    ''' <summary>
    ''' Update above and Highlight have empty bodies here, so nothing is redrawn or highlighted,
    ''' while in the CAD they redraw the entity and switch its highlighting; HighlightFlag is
    ''' ignored.
    ''' </summary>
    Public Sub Highlight(Optional HighlightFlag As Object = Nothing)
    End Sub
    Public Sub Delete()
        If Erased Then Throw Cad.Err("Object was erased")
        Erased = True
        If Own IsNot Nothing Then Own.L.Remove(Me)
        If D IsNot Nothing Then D.HMap.Remove(Handle) : Atts.ForEach(Sub(a) D.HMap.Remove(a.Handle))
    End Sub
    ''' <summary>Applies f to every point and vertex (vectors such as MajorAxis go through g).</summary>
    Private Sub Xf(f As Func(Of Double(), Double()), Optional g As Func(Of Double(), Double()) = Nothing)
        For Each k In P.Keys.ToList() : P(k) = If(k = "MajorAxis", If(g Is Nothing, P(k), g(P(k))), f(P(k))) : Next
        Dim v = Verts()
        For i = 0 To v.Count - 1 : Coordinate(i) = f(v(i)) : Next
        Atts.ForEach(Sub(a) a.Xf(f, g))
    End Sub
    Public Sub Move(FromPoint As Object, ToPoint As Object)
        Dim a = Pt(FromPoint), b = Pt(ToPoint)
        Xf(Function(p) p.Select(Function(x, i) x + If(i < 3, b(i) - a(i), 0)).ToArray())
    End Sub
    Public Sub ScaleEntity(BasePoint As Object, ScaleFactor As Double)
        Dim b = Pt(BasePoint), k = ScaleFactor
        Xf(Function(p) p.Select(Function(x, i) If(i < 3, b(i) + (x - b(i)) * k, x)).ToArray(), Function(p) p.Select(Function(x) x * k).ToArray())
        Height *= k : Radius *= k : XScaleFactor *= k : Width *= k
        Atts.ForEach(Sub(a) a.Height *= k)
    End Sub
    Friend Sub Reverse()
        Dim v = Verts() : v.Reverse() : C = v.SelectMany(Function(x) x).ToArray()
    End Sub

    Friend Function Ends() As List(Of Double())
        Return If(ObjectName = "AcDbLine" OrElse ObjectName = "AcDbArc", New List(Of Double()) From {StartPoint, EndPoint}, Verts())
    End Function
    Friend Sub Join(others As IEnumerable(Of Ent))
        For Each b In others
            Dim va = Verts(), vb = b.Ends(), r As New List(Of Double())
            Dim Near = Function(p As Double(), q As Double()) Dist(p, q) < 0.000001
            If Near(va.Last, vb(0)) Then
                r = va.Concat(vb.Skip(1)).ToList()
            ElseIf Near(va.Last, vb.Last) Then
                vb.Reverse() : r = va.Concat(vb.Skip(1)).ToList()
            ElseIf Near(va(0), vb.Last) Then
                r = vb.Concat(va.Skip(1)).ToList()
            ElseIf Near(va(0), vb(0)) Then
                vb.Reverse() : r = vb.Concat(va.Skip(1)).ToList()
            Else
                Continue For
            End If
            C = r.SelectMany(Function(p) p.Take(2)).ToArray() : b.Delete()
        Next
    End Sub

    Friend Function Clone(Optional into As Space = Nothing) As Ent
        Dim e = CType(MemberwiseClone(), Ent)
        e.Handle = Nothing : e.Erased = False : e.Own = If(into, Own) : e.D = If(e.Own Is Nothing, D, e.Own.D)
        e.P = P.ToDictionary(Function(k) k.Key, Function(k) CType(k.Value.Clone(), Double()), StringComparer.OrdinalIgnoreCase)
        e.C = C.Clone() : e.Cells = New Dictionary(Of String, String)(Cells)
        e.XD = New Dictionary(Of String, Object())(XD, StringComparer.OrdinalIgnoreCase)
        e.Atts = Atts.Select(Function(a) a.Clone(e.Own)).ToList()
        e.Dyns = Dyns.Select(Function(y) New DynProp With {.PropertyName = y.PropertyName, .V = y.V, .Owner = e}).ToList()
        If Ext IsNot Nothing Then
            e.Ext = New Dict
            For Each x As XRec In Ext.L : e.Ext.AddXRecord(x.Name).SetXRecordData(x.Codes, x.Vals) : Next
        End If
        If e.Own IsNot Nothing AndAlso ObjectName <> "AcDbAttribute" Then e.Own.L.Add(e)
        If e.D IsNot Nothing Then e.D.Register(e)
        Return e
    End Function
    Public Function Copy() As Ent
        Return Clone()
    End Function

    Public Function Explode() As Object()
        Dim r As New List(Of Ent)
        If ObjectName = "AcDbBlockReference" Then
            ' Dynamic properties named Длина and Угол stretch the geometry along the block's x axis (drawn at unit
            ' length) and turn it (radians), as the block's length and angle parameters do.
            Dim dv = Function(n As String, d As Double) Dyns.Where(Function(y) y.PropertyName = n).Select(Function(y) CDbl(y.V)).DefaultIfEmpty(d).First()
            Dim def = D.Blocks(EffectiveName), o = P("InsertionPoint"), k = XScaleFactor, ln = dv("Длина", 1), rt = Rotation + dv("Угол", 0), cs = Math.Cos(rt), sn = Math.Sin(rt)
            Dim f = Function(p As Double()) New Double() {o(0) + k * (p(0) * ln * cs - p(1) * sn), o(1) + k * (p(0) * ln * sn + p(1) * cs), o(2) + k * p(2)}
            For Each g In def.Ents
                Dim e = g.Clone(Own)
                e.Xf(f, Function(p) New Double() {k * (p(0) * ln * cs - p(1) * sn), k * (p(0) * ln * sn + p(1) * cs), k * p(2)})
                e.Radius *= k : e.Height *= k : e.StartAngle += rt : e.EndAngle += rt : e.Rotation += rt
                r.Add(e)
            Next
            For Each a In def.Atts
                Dim e = Own.Add("AcDbAttributeDefinition", , P("InsertionPoint"))
                e.TagString = a(0) : e.TextString = a(1) : e.Layer = Layer : r.Add(e)
            Next
        ElseIf ObjectName = "AcDbPolyline" OrElse ObjectName = "AcDb2dPolyline" Then
            Dim v = Verts()
            If Closed AndAlso v.Count > 1 Then v.Add(v(0))
            For i = 1 To v.Count - 1
                Dim e = Own.AddLine(v(i - 1), v(i)) : e.Layer = Layer : e.Color = Color : r.Add(e)
            Next
        Else
            Throw Cad.Err("Cannot explode " & ObjectName)
        End If
        Return r.ToArray()
    End Function

    ' A positive distance goes to the right of the direction of travel (outside of a counter-clockwise shape).
    Public Function Offset(Distance As Double) As Object()
        Dim e = Clone(), d = Distance
        If ObjectName = "AcDbArc" OrElse ObjectName = "AcDbCircle" Then
            e.Radius += d
        ElseIf ObjectName = "AcDbLine" Then
            Dim a = P("StartPoint"), b = P("EndPoint"), l = Dist(a, b), nx = (b(1) - a(1)) / l * d, ny = -(b(0) - a(0)) / l * d
            e.Move({0, 0, 0}, {nx, ny, 0})
        Else
            ' Coincident vertices (a zero-length segment) share the offset point of one vertex u(j).
            Dim v = Verts(), u = v.Where(Function(p, i) i = 0 OrElse Dist(v(i - 1), p) > 0).ToList(), n = u.Count, j = -1
            For i = 0 To v.Count - 1
                If i = 0 OrElse Dist(v(i - 1), v(i)) > 0 Then j += 1
                Dim p0 = u(If(j > 0, j - 1, If(Closed, n - 1, j))), p1 = u(j), p2 = u(If(j < n - 1, j + 1, If(Closed, 0, j)))
                Dim n1 = Nrm(p0, p1, p1, p2), n2 = Nrm(p1, p2, p0, p1)
                Dim mx = n1(0) + n2(0), my = n1(1) + n2(1), m = Math.Sqrt(mx * mx + my * my)
                Dim c = (mx / m) * n1(0) + (my / m) * n1(1)
                Dim q = CType(p1.Clone(), Double()) : q(0) += mx / m * d / c : q(1) += my / m * d / c
                e.Coordinate(i) = q
            Next
        End If
        Return {e}
    End Function
    Private Shared Function Nrm(a As Double(), b As Double(), a2 As Double(), b2 As Double()) As Double()
        If Dist(a, b) = 0 Then a = a2 : b = b2
        Dim l = Dist(a, b)
        Return {(b(1) - a(1)) / l, -(b(0) - a(0)) / l}
    End Function

    ' ---- block reference ----
    Public Function GetAttributes() As Object()
        Return Atts.ToArray()
    End Function
    Public Function GetDynamicBlockProperties() As Object()
        Return Dyns.ToArray()
    End Function

    ' ---- XData and extension dictionary ----
    Public Sub SetXData(XDataType As Object, XDataValue As Object)
        Dim t = CType(XDataType, Array).Cast(Of Object).Select(Function(x) CShort(x)).ToArray()
        Dim v = CType(XDataValue, Array).Cast(Of Object).Select(Function(x, k) Typed(t(k), x)).ToArray()
        Dim i = 0
        Do While i < t.Length
            Dim j = i + 1
            Do While j < t.Length AndAlso t(j) <> 1001 : j += 1 : Loop
            If j - i = 1 Then XD.Remove(CStr(v(i))) Else XD(CStr(v(i))) = {t.Skip(i).Take(j - i).ToArray(), v.Skip(i).Take(j - i).ToArray()}
            i = j
        Loop
    End Sub
    Public Sub GetXData(AppName As String, ByRef XDataType As Object, ByRef XDataValue As Object)
        Dim x = XD.Where(Function(k) AppName = "" OrElse String.Equals(k.Key, AppName, StringComparison.OrdinalIgnoreCase)).Select(Function(k) k.Value).ToList()
        If x.Count = 0 Then XDataType = Nothing : XDataValue = Nothing : Return
        XDataType = x.SelectMany(Function(k) CType(k(0), Short())).ToArray()
        XDataValue = x.SelectMany(Function(k) CType(k(1), Object())).ToArray()
    End Sub
    Public ReadOnly Property HasExtensionDictionary As Boolean
        Get
            Return Ext IsNot Nothing
        End Get
    End Property
    Public Function GetExtensionDictionary() As Dict
        If Ext Is Nothing Then Ext = New Dict With {.Name = ""}
        Return Ext
    End Function

    ' ---- table ----
    Public Sub SetText(row As Integer, col As Integer, pStr As String)
        Cells(row & "," & col) = pStr
    End Sub
    Public Function GetText(row As Integer, col As Integer) As String
        Return If(Cells.ContainsKey(row & "," & col), Cells(row & "," & col), "")
    End Function
    Public Sub InsertRows(row As Integer, Height As Double, Rows As Integer)
        ' The Height argument is ignored here: only the row count and the stored cell texts
        ' change, and the table's Height stays as it was, while the CAD gives each new row that
        ' height.
        Shift(row, Rows, 0) : Me.Rows += Rows
    End Sub
    Public Sub InsertColumns(col As Integer, Width As Double, Columns As Integer)
        Shift(col, Columns, 1) : Me.Columns += Columns : Me.Width += Width * Columns
    End Sub
    Private Sub Shift(at As Integer, n As Integer, ax As Integer)
        Dim m = Cells.ToList() : Cells.Clear()
        For Each cl In m
            Dim rc = cl.Key.Split(","c).Select(AddressOf Integer.Parse).ToArray()
            If rc(ax) >= at Then rc(ax) += n
            Cells(rc(0) & "," & rc(1)) = cl.Value
        Next
    End Sub
    ''' <summary>
    ''' SetCellAlignment, SetTextRotation and RecomputeTableBlock have empty bodies here, so no cell
    ''' alignment or text rotation is kept and nothing is rebuilt, while in the CAD they change the
    ''' cell and regenerate the table.
    ''' </summary>
    Public Sub SetCellAlignment(row As Integer, col As Integer, cellAlignment As Integer)
    End Sub
    Public Sub SetTextRotation(row As Integer, col As Integer, TextRotation As Integer)
    End Sub
    Public Sub RecomputeTableBlock(bForceUpdate As Boolean)
    End Sub

    ' ---- plain file form ----
    Friend ReadOnly Property DxfName As String
        Get
            Dim n = ObjectName.Substring(4).ToUpper()
            Select Case n
                Case "BLOCKREFERENCE" : Return "INSERT"
                Case "POLYLINE" : Return "LWPOLYLINE"
                Case "2DPOLYLINE" : Return "POLYLINE"
                Case "MLEADER" : Return "MULTILEADER"
                Case "ROTATEDDIMENSION" : Return "DIMENSION"
                Case "RASTERIMAGE" : Return "IMAGE"
                Case "TABLE" : Return "ACAD_TABLE"
                Case "ATTRIBUTEDEFINITION" : Return "ATTDEF"
            End Select
            Return n
        End Get
    End Property
    Friend Function RefPoint() As Double()
        For Each k In {"InsertionPoint", "StartPoint", "Center"} : If P.ContainsKey(k) Then Return P(k).Clone()
        Next
        Return If(C.Length > 0, CType(Coordinate(0), Double()), New Double() {0, 0, 0})
    End Function
    Friend Function Box() As Double()
        Dim pts = P.Where(Function(k) k.Key <> "MajorAxis").Select(Function(k) k.Value).Concat(Verts()).ToList()
        If ObjectName = "AcDbArc" OrElse ObjectName = "AcDbCircle" OrElse ObjectName = "AcDbEllipse" Then
            Dim c = P("Center"), r = If(ObjectName = "AcDbEllipse", MajorRadius, Radius)
            pts.Add({c(0) - r, c(1) - r}) : pts.Add({c(0) + r, c(1) + r})
        End If
        If pts.Count = 0 Then Return {0, 0, 0, 0}
        Return {pts.Min(Function(p) p(0)), pts.Min(Function(p) p(1)), pts.Max(Function(p) p(0)), pts.Max(Function(p) p(1))}
    End Function
    Friend Function Props() As String
        Dim t = GetType(Ent), s = ""
        For Each n In Saved
            Dim v = t.GetProperty(n).GetValue(Me), b = t.GetProperty(n).GetValue(Blank)
            If Not Equals(v, b) Then s &= vbTab & n & "=" & Doc.Esc(Doc.Enc(v))
        Next
        If Rgb >= 0 Then s &= vbTab & "TrueColor=%" & Rgb
        For Each k In P : s &= vbTab & k.Key & "=" & Doc.Enc(k.Value) : Next
        If C.Length > 0 Then s &= vbTab & "Coordinates=" & Doc.Enc(C)
        Return s
    End Function
    Friend Sub SetProps(f As String(), k As Integer)
        For Each x In f.Skip(k)
            Dim n = x.Substring(0, x.IndexOf("="c)), v = Doc.Dec(x.Substring(n.Length + 1))
            If n = "TrueColor" Then
                Rgb = v
            ElseIf n = "Coordinates" Then
                C = v
            ElseIf TypeOf v Is Double() Then
                P(n) = v
            Else
                Dim pi = GetType(Ent).GetProperty(n)
                pi.SetValue(Me, Convert.ChangeType(v, pi.PropertyType, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
    End Sub
    Friend Sub WriteTo(o As List(Of String), sp As String)
        o.Add("ENT" & vbTab & sp & vbTab & ObjectName & Props())
        For Each a In Atts : o.Add("ATT" & a.Props()) : Next
        For Each y In Dyns : o.Add("DYN" & vbTab & Doc.Esc(y.PropertyName) & vbTab & Doc.Esc(Doc.Enc(y.V))) : Next
        For Each x In XD.Values : o.Add("XD" & String.Concat(CType(x(0), Short()).Select(Function(c, i) vbTab & c & "=" & Doc.Esc(Doc.Enc(x(1)(i)))))) : Next
        If Ext IsNot Nothing Then
            For Each x As XRec In Ext.L : o.Add("XR" & vbTab & Doc.Esc(x.Name) & x.Data()) : Next
        End If
        For Each cl In Cells : o.Add("CELL" & vbTab & cl.Key.Replace(",", vbTab) & vbTab & Doc.Esc(cl.Value)) : Next
    End Sub
End Class

Public Class DynProp
    Public Property PropertyName As String
    Friend V As Object, Owner As Ent
    Public Property Value As Object
        Get
            ' A point parameter named Конец follows the block's length (Длина) along its angle (Угол, radians), as the
            ' CAD keeps a dynamic block's end point relative to its insertion point.
            If PropertyName = "Конец" Then
                Dim d = Function(n As String) CDbl(Owner.Dyns.First(Function(y) y.PropertyName = n).V)
                Return New Double() {d("Длина") * Math.Cos(d("Угол")), d("Длина") * Math.Sin(d("Угол")), 0}
            End If
            Return V
        End Get
        Set(x As Object)
            V = x
            If Not Owner.Name.StartsWith("*U") Then Owner.Name = "*U" & Owner.Handle
        End Set
    End Property
End Class

Public Class CmColor
    Friend Rgb As Integer = -1
    Public Property ColorIndex As Integer = 256
    Public Sub SetRGB(Red As Integer, Green As Integer, Blue As Integer)
        Rgb = (Red << 16) Or (Green << 8) Or Blue
    End Sub
    Public ReadOnly Property Red As Integer
        Get
            Return (Rgb >> 16) And 255
        End Get
    End Property
    Public ReadOnly Property Green As Integer
        Get
            Return (Rgb >> 8) And 255
        End Get
    End Property
    Public ReadOnly Property Blue As Integer
        Get
            Return Rgb And 255
        End Get
    End Property
End Class
