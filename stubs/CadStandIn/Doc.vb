' A plain stand-in for a CAD program (not a CAD): a drawing (document) held in memory, its collections,
' and its plain text file form (README, section "CAD stand-in").

Public Class BlockDef
    Public Name As String
    Public Atts As New List(Of String()), Dyns As New List(Of Object()), Ents As New List(Of Ent)
End Class

Public Class Doc
    Public ReadOnly Property Name As String
    Public Property FullName As String
    Public ReadOnly Property ModelSpace As New Space("Model")
    Public ReadOnly Property PaperSpace As New Space("Paper")
    Public ReadOnly Property Utility As New Utility
    Public ReadOnly Property SelectionSets As New SelSets
    Public ReadOnly Property Layers As New Layers
    Public ReadOnly Property SummaryInfo As New SummaryInfo
    Public ReadOnly Property Dictionaries As New Dict
    Public ReadOnly Property Groups As New Coll
    Public ReadOnly Property Layouts As New Coll
    Public ReadOnly Property Plot As New Plot With {.D = Me}
    Public ReadOnly Property ActiveSelectionSet As New SelSet
    Public Property ActiveLayer As Ent
    Public Commands As New List(Of String)
    Friend Blocks As New Dictionary(Of String, BlockDef)(StringComparer.OrdinalIgnoreCase)
    Friend HMap As New Dictionary(Of String, Ent)(StringComparer.OrdinalIgnoreCase)
    Friend Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
        {"PICKADD", 2S}, {"CMLSTYLE", "Standard"}, {"CMLJUST", 0S}, {"CMLSCALE", 1.0}, {"OSNAPZ", 0S},
        {"FIELDEVAL", 31S}, {"CTAB", "Model"}, {"FILEDIA", 1S}}
    Friend Seed As Integer = &H100, Previous As New List(Of Ent), First As List(Of Ent), Closed As Boolean

    Public Sub New(path As String)
        FullName = path : _Name = path.Substring(path.LastIndexOfAny({"\"c, "/"c}) + 1)
        For Each s In {ModelSpace, PaperSpace} : s.D = Me : Next
        Utility.D = Me : SelectionSets.D = Me : ActiveSelectionSet.D = Me
        Layouts.L.Add(New Layout With {.Name = "Model", .Block = ModelSpace})
        Layouts.L.Add(New Layout With {.Name = "Лист1", .Block = PaperSpace})
        ActiveLayer = Layers.Add("0")
        For Each n In "ACAD_COLOR ACAD_GROUP ACAD_LAYOUT ACAD_MATERIAL ACAD_MLEADERSTYLE ACAD_PLOTSETTINGS ACAD_PLOTSTYLENAME ACAD_SCALELIST ACAD_TABLESTYLE ACAD_MLINESTYLE".Split(" "c)
            Dictionaries.Add(n)
        Next
        Dictionaries.Item("ACAD_MLINESTYLE").AddXRecord("Standard")
    End Sub

    ''' <summary>
    ''' Each read builds a new CadApp, so two reads give different objects, unlike the CAD, whose
    ''' Application property returns the one running application.
    ''' </summary>
    Public ReadOnly Property Application As CadApp
        Get
            Return New CadApp
        End Get
    End Property
    Public ReadOnly Property Active As Boolean
        Get
            Return Cad.Active Is Me
        End Get
    End Property

    Friend Function NewHandle() As String
        Seed += 1
        Return Hex(Seed)
    End Function

    Public Function HandleToObject(Handle As String) As Ent
        Dim e As Ent = Nothing
        If Handle Is Nothing OrElse Not HMap.TryGetValue(Handle.Trim(), e) Then Throw Cad.Err("Unknown handle: " & Handle)
        Return e
    End Function

    Public Sub Activate()
        If Closed Then Throw Cad.Err("Document closed")
        Cad.Active = Me
    End Sub
    Public Sub Close(Optional SaveChanges As Object = Nothing, Optional FileName As Object = Nothing)
        If SaveChanges IsNot Nothing AndAlso TypeOf SaveChanges Is Boolean AndAlso SaveChanges Then SaveAs(If(FileName, FullName))
        Closed = True : Cad.Docs.L.Remove(Me)
        If Cad.Active Is Me Then Cad.Active = Cad.Docs.L.LastOrDefault()
    End Sub
    Public Sub Save()
        Write(FullName)
    End Sub
    ''' <summary>
    ''' SaveAsType and SecurityParams are ignored here, and the drawing is always written in the
    ''' plain text form; in the CAD, SaveAsType picks the format of the saved file.
    ''' </summary>
    Public Sub SaveAs(FullFileName As String, Optional SaveAsType As Object = Nothing, Optional SecurityParams As Object = Nothing)
        Write(FullFileName) : FullName = FullFileName : _Name = FullFileName.Substring(FullFileName.LastIndexOfAny({"\"c, "/"c}) + 1)
    End Sub
    ''' <summary>
    ''' Empty here, so nothing is regenerated; the CAD recomputes the drawing's display for the
    ''' chosen viewports.
    ''' </summary>
    Public Sub Regen(Optional WhichViewports As Object = Nothing)
    End Sub
    ''' <summary>
    ''' Only block definitions that no model or paper space entity references are removed here; the
    ''' CAD's PurgeAll also removes unused layers, linetypes, text styles and other named objects.
    ''' </summary>
    Public Sub PurgeAll()
        Dim used = ModelSpace.L.Concat(PaperSpace.L).Select(Function(e) e.EffectiveName).ToList()
        For Each k In Blocks.Keys.ToList() : If Not used.Contains(k) Then Blocks.Remove(k)
        Next
    End Sub

    ''' <summary>
    ''' Only variables that are seeded in Vars, read from a file or set earlier can be read here;
    ''' the CAD answers for its whole set of system variables.
    ''' </summary>
    Public Function GetVariable(Name As String) As Object
        If Not Vars.ContainsKey(Name) Then Throw Cad.Err("Unknown variable " & Name)
        Return Vars(Name)
    End Function
    ''' <summary>
    ''' Any name and any value are stored here without a check; the CAD rejects an unknown system
    ''' variable or a value of the wrong type.
    ''' </summary>
    Public Sub SetVariable(Name As String, Value As Object)
        Vars(Name) = Value
    End Sub

    Public ReadOnly Property PickfirstSelectionSet As SelSet
        Get
            Dim a = If(First Is Nothing, Cad.NextPick(False, True), Nothing)
            If a IsNot Nothing Then First = Picked(a)
            Dim s As New SelSet With {.D = Me}
            If First IsNot Nothing Then s.L.AddRange(First)
            Return s
        End Get
    End Property
    Friend Function Picked(line As String) As List(Of Ent)
        Return line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(h) HandleToObject(h)).ToList()
    End Function

    ' Commands are recorded in Commands (and in the file); _SELECT, UnSelectAll, _REVERSE, _PEDIT (line or arc
    ' to polyline) and _JOIN (polyline with lines, arcs, polylines meeting at its ends) act on the drawing.
    Public Sub SendCommand(Command As String)
        Commands.Add(Command)
        Dim hs = Text.RegularExpressions.Regex.Matches(Command, "\(handent\s+""([0-9A-Fa-f]+)""\)").Cast(Of Text.RegularExpressions.Match).
            Select(Function(m) HandleToObject(m.Groups(1).Value)).ToList()
        Dim c = Command.TrimStart().Split({vbCr, " "c, vbLf}, StringSplitOptions.None)(0).ToUpper()
        If c = "_SELECT" Then Previous = hs : First = hs
        If c = "UNSELECTALL" OrElse c.StartsWith(Chr(27)) Then First = Nothing
        If c = "_REVERSE" Then hs.ForEach(Sub(e) e.Reverse())
        If c = "_PEDIT" AndAlso hs.Count > 0 AndAlso hs(0).ObjectName <> "AcDbPolyline" Then
            Dim e = hs(0).Own.AddLightWeightPolyline(hs(0).Ends().SelectMany(Function(p) p.Take(2)).ToArray())
            e.Layer = hs(0).Layer : e.Color = hs(0).Color : e.Linetype = hs(0).Linetype : e.Lineweight = hs(0).Lineweight : hs(0).Delete()
        End If
        If c = "_JOIN" AndAlso hs.Count > 1 AndAlso hs(0).ObjectName = "AcDbPolyline" Then hs(0).Join(hs.Skip(1))
    End Sub

    ' ---- file form ----
    Friend Shared Function Load(path As String) As Doc
        If Not IO.File.Exists(path) Then Throw Cad.Err("Cannot open " & path)
        Dim lines = IO.File.ReadAllLines(path)
        If lines.Length = 0 OrElse Not lines(0).StartsWith("ZENTATIX-CAD") Then Throw Cad.Err("Not a drawing: " & path)
        Dim d As New Doc(path), blk As BlockDef = Nothing, e As Ent = Nothing
        For Each ln In lines.Skip(1)
            Dim f = ln.Split(vbTab).Select(AddressOf Unesc).ToArray()
            Select Case f(0)
                Case "INFO" : CallByName(d.SummaryInfo, f(1), CallType.Set, f(2))
                Case "CUSTOM" : d.SummaryInfo.AddCustomInfo(f(1), f(2))
                Case "VAR" : d.Vars(f(1)) = Dec(f(2))
                Case "LAYER" : e = d.Layers.Add(f(1)) : e.SetProps(f, 2)
                Case "MLSTYLE" : d.Dictionaries.Item("ACAD_MLINESTYLE").AddXRecord(f(1))
                Case "BLOCK" : blk = New BlockDef With {.Name = f(1)} : d.Blocks(f(1)) = blk
                Case "ATTDEF" : blk.Atts.Add({f(1), If(f.Length > 2, f(2), "")})
                Case "DYNDEF" : blk.Dyns.Add({f(1), If(f.Length > 2, Dec(f(2)), 0.0)})
                Case "ENDBLOCK" : blk = Nothing
                Case "ENT"
                    e = New Ent With {.D = d, .ObjectName = f(2)} : e.SetProps(f, 3)
                    If blk IsNot Nothing Then
                        blk.Ents.Add(e)
                    Else
                        e.Own = If(f(1) = "P", d.PaperSpace, d.ModelSpace) : e.Own.L.Add(e) : d.Register(e)
                    End If
                Case "ATT" : Dim a As New Ent With {.D = d, .ObjectName = "AcDbAttribute"} : a.SetProps(f, 1) : e.Atts.Add(a) : d.Register(a)
                Case "DYN" : e.Dyns.Add(New DynProp With {.PropertyName = f(1), .V = Dec(f(2)), .Owner = e})
                Case "XD" : e.SetXData(f.Skip(1).Select(Function(x) CShort(x.Split("="c)(0))).ToArray(), f.Skip(1).Select(Function(x) Dec(x.Substring(x.IndexOf("="c) + 1))).ToArray())
                Case "XR" : e.GetExtensionDictionary().AddXRecord(f(1)).SetData(f, 2)
                Case "DXR" : d.Dictionaries.Add(f(1)).AddXRecord(f(2)).SetData(f, 3)
                Case "CELL" : e.Cells(f(1) & "," & f(2)) = f(3)
                Case "GROUP" : Dim g As New Group With {.Name = f(1), .Doc = d} : g.L.AddRange(f.Skip(2).Select(Function(h) d.HandleToObject(h))) : d.Groups.L.Add(g)
                Case "CMD" : d.Commands.Add(f(1))
            End Select
        Next
        Return d
    End Function

    Friend Sub Register(e As Ent)
        If e.Handle = "" Then e.Handle = NewHandle()
        HMap(e.Handle) = e
        Dim n = Convert.ToInt32(e.Handle, 16)
        If n > Seed Then Seed = n
    End Sub

    Friend Sub Write(path As String)
        Dim o As New List(Of String) From {"ZENTATIX-CAD 1"}
        If SummaryInfo.Subject <> "" Then W(o, "INFO", "Subject", SummaryInfo.Subject)
        If SummaryInfo.Title <> "" Then W(o, "INFO", "Title", SummaryInfo.Title)
        For Each k In SummaryInfo.Custom : W(o, "CUSTOM", k.Key, k.Value) : Next
        For Each k In Vars : W(o, "VAR", k.Key, Enc(k.Value)) : Next
        For Each l As Ent In Layers.L : o.Add("LAYER" & vbTab & Esc(l.Name) & l.Props()) : Next
        For Each m As XRec In CType(Dictionaries.Item("ACAD_MLINESTYLE"), Dict).L : W(o, "MLSTYLE", m.Name) : Next
        For Each b In Blocks.Values
            W(o, "BLOCK", b.Name)
            For Each a In b.Atts : W(o, "ATTDEF", a(0), a(1)) : Next
            For Each y In b.Dyns : W(o, "DYNDEF", y(0), Enc(y(1))) : Next
            For Each e In b.Ents : e.WriteTo(o, "B") : Next
            W(o, "ENDBLOCK")
        Next
        For Each e In ModelSpace.L : e.WriteTo(o, "M") : Next
        For Each e In PaperSpace.L : e.WriteTo(o, "P") : Next
        For Each k As Dict In Dictionaries.L
            For Each x In k.L.OfType(Of XRec)() : If k.Name <> "ACAD_MLINESTYLE" Then o.Add("DXR" & vbTab & Esc(k.Name) & vbTab & Esc(x.Name) & x.Data())
            Next
        Next
        For Each g As Group In Groups.L : W(o, New Object() {"GROUP", g.Name}.Concat(g.L.Select(Function(e) CObj(CType(e, Ent).Handle))).ToArray()) : Next
        For Each c In Commands : W(o, "CMD", c) : Next
        IO.File.WriteAllLines(path, o)
    End Sub

    Private Shared Sub W(o As List(Of String), ParamArray a As Object())
        o.Add(String.Join(vbTab, a.Select(Function(x) Esc(CStr(x)))))
    End Sub
    Friend Shared Function Esc(s As String) As String
        Return If(s, "").Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function
    Friend Shared Function Unesc(s As String) As String
        Return Text.RegularExpressions.Regex.Replace(s, "\\(.)", Function(m) If(m.Groups(1).Value = "t", vbTab, If(m.Groups(1).Value = "r", vbCr, If(m.Groups(1).Value = "n", vbLf, m.Groups(1).Value))))
    End Function
    ' Values: #number, %integer, ?boolean, [x,y,z] point or list, otherwise text (a leading # % ? [ ~ is written ~).
    Friend Shared Function Enc(v As Object) As String
        Dim ic = Globalization.CultureInfo.InvariantCulture
        If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then Return "#" & CDbl(v).ToString("R", ic)
        If TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Byte Then Return "%" & CLng(v)
        If TypeOf v Is Boolean Then Return "?" & v.ToString()
        If TypeOf v Is Array Then Return "[" & String.Join(",", CType(v, Array).Cast(Of Object).Select(Function(x) CDbl(x).ToString("R", ic))) & "]"
        Dim s = CStr(v)
        Return If(s <> "" AndAlso "#%?[~".Contains(s(0)), "~" & s, s)
    End Function
    Friend Shared Function Dec(s As String) As Object
        Dim ic = Globalization.CultureInfo.InvariantCulture
        If s = "" Then Return ""
        Select Case s(0)
            Case "#"c : Return Double.Parse(s.Substring(1), ic)
            Case "%"c : Return CInt(s.Substring(1))
            Case "?"c : Return Boolean.Parse(s.Substring(1))
            Case "["c : Return s.Trim("["c, "]"c).Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Double.Parse(x, ic)).ToArray()
            Case "~"c : Return s.Substring(1)
        End Select
        Return s
    End Function
End Class

''' <summary>ModelSpace, PaperSpace (a layout's Block): the entities and their factories.</summary>
Public Class Space : Implements IEnumerable
    Friend D As Doc, L As New List(Of Ent)
    Public ReadOnly Property Name As String
    Public Sub New(n As String)
        _Name = n
    End Sub
    Public ReadOnly Property Count As Integer
        Get
            Return L.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(Index As Object) As Ent
        Get
            Return L(CInt(Index))
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return L.ToArray().GetEnumerator()
    End Function

    Friend Function Add(n As String, Optional p As String = "InsertionPoint", Optional v As Object = Nothing) As Ent
        Dim e As New Ent With {.D = D, .ObjectName = n, .Own = Me, .Layer = D.ActiveLayer.Name}
        If v IsNot Nothing Then e.P(p) = Pt(v)
        L.Add(e) : D.Register(e)
        Return e
    End Function

    ''' <summary>
    ''' Yscale, Zscale and Password are ignored here, and only XScaleFactor and Rotation are set;
    ''' the CAD applies all three scale factors to the new reference.
    ''' </summary>
    Public Function InsertBlock(InsertionPoint As Object, Name As String, Optional Xscale As Object = 1.0, Optional Yscale As Object = 1.0, Optional Zscale As Object = 1.0, Optional Rotation As Object = 0.0, Optional Password As Object = Nothing) As Ent
        Dim bn = Name
        If Name.EndsWith(".dwg", StringComparison.OrdinalIgnoreCase) Then
            Dim src = Doc.Load(Name)
            For Each l As Ent In src.Layers.L : D.Layers.Add(l.Name) : Next ' a drawing inserted brings its layers, as in the CAD
            For Each b In src.Blocks.Values : If Not D.Blocks.ContainsKey(b.Name) Then D.Blocks(b.Name) = b
            Next
            bn = Name.Substring(Name.LastIndexOfAny({"\"c, "/"c}) + 1) : bn = bn.Substring(0, bn.Length - 4)
            If Not D.Blocks.ContainsKey(bn) Then D.Blocks(bn) = New BlockDef With {.Name = bn}
        End If
        Dim def As BlockDef = Nothing
        If Not D.Blocks.TryGetValue(bn, def) Then Throw Cad.Err("Unknown block " & bn)
        Dim e = Add("AcDbBlockReference", , InsertionPoint)
        e.Name = def.Name : e.EffectiveName = def.Name : e.XScaleFactor = CDbl(Xscale) : e.Rotation = CDbl(Rotation)
        For Each a In def.Atts
            Dim r As New Ent With {.D = D, .ObjectName = "AcDbAttribute", .TagString = a(0), .TextString = a(1), .Layer = e.Layer, .Own = Me}
            r.P("InsertionPoint") = e.P("InsertionPoint") : r.P("TextAlignmentPoint") = e.P("InsertionPoint")
            e.Atts.Add(r) : D.Register(r)
        Next
        For Each y In def.Dyns : e.Dyns.Add(New DynProp With {.PropertyName = y(0), .V = y(1), .Owner = e}) : Next
        Return e
    End Function
    Public Function AddLine(StartPoint As Object, EndPoint As Object) As Ent
        Dim e = Add("AcDbLine", "StartPoint", StartPoint) : e.P("EndPoint") = Pt(EndPoint)
        Return e
    End Function
    Public Function AddArc(Center As Object, Radius As Double, StartAngle As Double, EndAngle As Double) As Ent
        Dim e = Add("AcDbArc", "Center", Center) : e.Radius = Radius : e.StartAngle = StartAngle : e.EndAngle = EndAngle
        Return e
    End Function
    Public Function AddCircle(Center As Object, Radius As Double) As Ent
        Dim e = Add("AcDbCircle", "Center", Center) : e.Radius = Radius
        Return e
    End Function
    Public Function AddEllipse(Center As Object, MajorAxis As Object, RadiusRatio As Double) As Ent
        Dim e = Add("AcDbEllipse", "Center", Center) : e.P("MajorAxis") = Pt(MajorAxis) : e.RadiusRatio = RadiusRatio
        Return e
    End Function
    Public Function AddText(TextString As String, InsertionPoint As Object, Height As Double) As Ent
        Dim e = Add("AcDbText", , InsertionPoint) : e.TextString = TextString : e.Height = Height
        e.P("TextAlignmentPoint") = e.P("InsertionPoint")
        Return e
    End Function
    Public Function AddMText(InsertionPoint As Object, Width As Double, Text As String) As Ent
        ' Height is fixed at 2.5 here rather than taken from the drawing's current text settings,
        ' as the CAD does.
        Dim e = Add("AcDbMText", , InsertionPoint) : e.Width = Width : e.TextString = Text : e.Height = 2.5
        Return e
    End Function
    Public Function AddLightWeightPolyline(VerticesList As Object) As Ent
        Dim e = Add("AcDbPolyline") : e.Coordinates = VerticesList
        Return e
    End Function
    Public Function AddPolyline(VerticesList As Object) As Ent
        Dim e = Add("AcDb2dPolyline") : e.Coordinates = VerticesList
        Return e
    End Function
    Public Function AddMLine(VertexList As Object) As Ent
        Dim e = Add("AcDbMline") : e.Coordinates = VertexList : e.StyleName = CStr(D.Vars("CMLSTYLE"))
        Return e
    End Function
    Public Function AddMLeader(PointsArray As Object, ByRef LeaderLineIndex As Object) As Ent
        Dim e = Add("AcDbMLeader") : e.Coordinates = PointsArray : LeaderLineIndex = 0
        Return e
    End Function
    Public Function AddDimRotated(ExtLine1Point As Object, ExtLine2Point As Object, DimLineLocation As Object, RotationAngle As Double) As Ent
        Dim e = Add("AcDbRotatedDimension", "ExtLine1Point", ExtLine1Point) : e.P("ExtLine2Point") = Pt(ExtLine2Point)
        e.P("TextPosition") = Pt(DimLineLocation) : e.Rotation = RotationAngle
        Return e
    End Function
    Public Function AddRaster(imageFileName As String, InsertionPoint As Object, ScaleFactor As Double, RotationAngle As Double) As Ent
        Dim e = Add("AcDbRasterImage", , InsertionPoint) : e.ImageFile = imageFileName : e.ImageHeight = ScaleFactor : e.Rotation = RotationAngle
        Return e
    End Function
End Class

Public Class Layout
    Public Property Name As String
    Public Property Block As Space
    Public Property ConfigName As String = ""
    Public Property StyleSheet As String = ""
End Class

Public Class SelSets : Inherits Coll
    Friend D As Doc
    Public Function Add(Name As String) As SelSet
        If Find(Name) IsNot Nothing Then Throw Cad.Err("Duplicate selection set name " & Name)
        Dim s As New SelSet With {.Name = Name, .D = D, .Owner = Me}
        L.Add(s)
        Return s
    End Function
End Class

Public Class SelSet : Implements IEnumerable
    Public Property Name As String
    Friend D As Doc, Owner As SelSets, L As New List(Of Ent)
    Public ReadOnly Property Count As Integer
        Get
            Return L.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(Index As Object) As Ent
        Get
            Return L(CInt(Index))
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return L.ToArray().GetEnumerator()
    End Function
    Public Sub Delete()
        If Owner IsNot Nothing Then Owner.L.Remove(Me)
    End Sub
    Public Sub Clear()
        L.Clear()
    End Sub
    ''' <summary>
    ''' Empty here; in the CAD, Update redraws the selection set on screen.
    ''' </summary>
    Public Sub Update()
    End Sub

    ' Modes: 5 all, 1 crossing and 0 window (two corners), 3 previous. Filter: DXF codes 0, 2, 8, 62 and -4 groups.
    Public Sub [Select](Mode As Integer, Optional Point1 As Object = Nothing, Optional Point2 As Object = Nothing, Optional FilterType As Object = Nothing, Optional FilterData As Object = Nothing)
        ' Modes 2, 4, 6 and 7 (fence, last, window polygon and crossing polygon in the CAD) are
        ' not handled here, and they select from all of model space, as mode 5 does.
        Dim src As IEnumerable(Of Ent) = If(Mode = 3, D.Previous, D.ModelSpace.L.AsEnumerable())
        If Mode = 0 OrElse Mode = 1 Then
            Dim a = Pt(Point1), b = Pt(Point2)
            Dim x0 = Math.Min(a(0), b(0)), x1 = Math.Max(a(0), b(0)), y0 = Math.Min(a(1), b(1)), y1 = Math.Max(a(1), b(1))
            src = src.Where(Function(e)
                                Dim bb = e.Box()
                                If Mode = 0 Then Return bb(0) >= x0 AndAlso bb(2) <= x1 AndAlso bb(1) >= y0 AndAlso bb(3) <= y1
                                Return bb(0) <= x1 AndAlso bb(2) >= x0 AndAlso bb(1) <= y1 AndAlso bb(3) >= y0
                            End Function)
        End If
        Take(src, FilterType, FilterData)
    End Sub
    Public Sub SelectOnScreen(Optional FilterType As Object = Nothing, Optional FilterData As Object = Nothing)
        Take(D.Picked(Cad.NextPick()), FilterType, FilterData)
    End Sub
    Private Sub Take(src As IEnumerable(Of Ent), ft As Object, fd As Object)
        For Each e In src.ToList()
            If Not L.Contains(e) AndAlso (Not TypeOf ft Is Array OrElse Grp(e, ft, fd, 0, "AND")) Then L.Add(e)
        Next
    End Sub
    Private Function Grp(e As Ent, c As Object, v As Object, ByRef i As Integer, op As String) As Boolean
        Dim r = op <> "OR"
        Do While i <= UBound(c)
            Dim k = CInt(c(i)), x = v(i), m As Boolean
            i += 1
            If k = -4 Then
                Dim s = CStr(x).Trim().ToUpper()
                If s.EndsWith(">") Then Exit Do
                m = Grp(e, c, v, i, s.Substring(1))
            ElseIf k = 0 Then
                m = WcMatch(e.DxfName, CStr(x))
            ElseIf k = 2 Then
                m = e.ObjectName = "AcDbBlockReference" AndAlso (WcMatch(e.Name, CStr(x)) OrElse WcMatch(e.EffectiveName, CStr(x)))
            ElseIf k = 8 Then
                m = WcMatch(e.Layer, CStr(x))
            ElseIf k = 62 Then
                m = e.Color = CInt(x)
            Else
                ' Filter codes other than 0, 2, 8, 62 and -4 match every entity here, so they
                ' narrow nothing; the CAD filters on them.
                m = True
            End If
            r = If(op = "OR", r Or m, r And m)
        Loop
        Return If(op = "NOT", Not r, r)
    End Function
End Class

Public Class Layers : Inherits Coll
    Public Function Add(Name As String) As Ent
        Dim l As Ent = Find(Name)
        If l Is Nothing Then l = New Ent With {.ObjectName = "AcDbLayerTableRecord", .Name = Name, .Color = 7, .Linetype = "Continuous", .Lineweight = -3} : Me.L.Add(l)
        Return l
    End Function
End Class

Public Class SummaryInfo
    Public Property Subject As String = ""
    Public Property Title As String = ""
    Friend Custom As New Dictionary(Of String, String)
    Public Sub GetCustomByKey(Key As String, ByRef Value As Object)
        If Not Custom.ContainsKey(Key) Then Throw Cad.Err("No custom property " & Key)
        Value = Custom(Key)
    End Sub
    Public Sub AddCustomInfo(key As String, Value As String)
        If Custom.ContainsKey(key) Then Throw Cad.Err("Custom property exists: " & key)
        Custom(key) = Value
    End Sub
    Public Sub SetCustomByKey(key As String, Value As String)
        If Not Custom.ContainsKey(key) Then Throw Cad.Err("No custom property " & key)
        Custom(key) = Value
    End Sub
End Class

Public Class Dict : Inherits Coll
    Public Property Name As String
    Public Function Add(Name As String) As Dict
        Dim d As Dict = Find(Name)
        If d Is Nothing Then d = New Dict With {.Name = Name} : L.Add(d)
        Return d
    End Function
    Public Function AddXRecord(Keyword As String) As XRec
        Dim x As XRec = Find(Keyword)
        If x Is Nothing Then x = New XRec With {.Name = Keyword} : L.Add(x)
        Return x
    End Function
    Public Function GetObject(Name As String) As Object
        Return Item(Name)
    End Function
    Public Function GetName(Obj As Object) As String
        Return Obj.Name
    End Function
End Class

Public Class XRec
    Public Property Name As String
    Friend Codes As Short() = {}, Vals As Object() = {}
    Public Sub GetXRecordData(ByRef XRecordDataType As Object, ByRef XRecordData As Object)
        XRecordDataType = Codes.Clone() : XRecordData = Vals.Clone()
    End Sub
    Public Sub SetXRecordData(XRecordDataType As Object, XRecordData As Object)
        Codes = CType(XRecordDataType, Array).Cast(Of Object).Select(Function(c) CShort(c)).ToArray()
        Vals = CType(XRecordData, Array).Cast(Of Object).Select(Function(x, k) Typed(Codes(k), x)).ToArray()
    End Sub
    Friend Sub SetData(f As String(), k As Integer)
        SetXRecordData(f.Skip(k).Select(Function(x) CShort(x.Split("="c)(0))).ToArray(), f.Skip(k).Select(Function(x) Doc.Dec(x.Substring(x.IndexOf("="c) + 1))).ToArray())
    End Sub
    Friend Function Data() As String
        Return String.Concat(Codes.Select(Function(c, i) vbTab & c & "=" & Doc.Esc(Doc.Enc(Vals(i)))))
    End Function
End Class

Public Class Group : Inherits Coll
    Public Property Name As String
    Friend Doc As Doc
    Public Sub Delete()
        Doc.Groups.L.Remove(Me)
    End Sub
End Class
