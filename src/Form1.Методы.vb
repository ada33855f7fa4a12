Partial Class Form1
    ' Wire callout of the wire table (VINOSKA100) written on each pole drawn.
    Public VINOSKA As String = ""

    ' The catalogue routines of Совместная_работа_ZENTATIX, run on this form's dataset and marcaOPOR.
    Private Function SR() As Совместная_работа_ZENTATIX
        SR = Совместная_работа_ZENTATIX
        SR.Database1DataSet1 = Database1DataSet1 : SR.marcaOPOR = marcaOPOR
    End Function

    Public Sub OBRVIN(ByRef varAttributesBl As Object, ComboBox As Object, ByRef rezult As String)
        SR.OBRVIN(varAttributesBl, ComboBox, rezult)
    End Sub

    Public Sub SPEC(ByRef specif As String, prov As String, otvet As String, ByRef Razdel As String)
        Dim s = SR() : s.SPEC(specif, prov, otvet, Razdel) : marcaOPOR = s.marcaOPOR
    End Sub

    Public Sub SPECdop(ByRef specif As Object, prov As String, otvet As String)
        SR.SPECdop(specif, prov, otvet)
    End Sub

    Public Sub INFOKATALOG(ima As String)
        SR.INFOKATALOG(ima)
    End Sub

    ' Main-branch fittings: Кабель_основная.SPECmag with this form's pole brand.
    Public Sub SPECmag(ByRef specif As Object, prov As String, otvet As String)
        Кабель_основная.marcaOPOR = marcaOPOR : Кабель_основная.SPECmag(specif, prov, otvet)
    End Sub

    ' Subscriber branch: the same choice of fittings for the main wire prov and the branch wire otvet.
    Public Sub SPECotv(ByRef specif As Object, prov As String, otvet As String)
        SPECmag(specif, prov, otvet)
    End Sub

    Public Sub CSIFRA(tb As TextBox)
        Кабель_основная.CSIFRA(tb)
    End Sub

    ' Brings the overhead-line blocks (Шаблон файла ВЛ.dwg) into the active drawing.
    Public Sub InsertBlock1()
        Try
            If Activdoc Is Nothing Then Activdoc = CreateObject(progIDstr).ActiveDocument
            Dim pt(2) As Double
            Activdoc.ModelSpace.InsertBlock(pt, Application.StartupPath & "\Файлы\Шаблон файла ВЛ.dwg", 1.0, 1.0, 1.0, 0.0).Delete()
        Catch ex As Exception
        End Try
    End Sub

    ' Wire list "A; A; B" into the callout "2х(A); B"; a wire with column 21 = "1" counts its phases (×3), as OBRVIN reads it.
    Public Sub VINOSKAOB1(ByVal prov As String, ByRef rezult As String, ByVal proekt As String)
        rezult = ""
        Dim w = prov.Split(";"c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToList(), i = 0
        While i < w.Count
            Dim n = 1
            While i + n < w.Count AndAlso w(i + n) = w(i) : n += 1 : End While
            If n > 1 Then
                For Each r As DataRow In Database1DataSet1.Провода_Ункомтех.Rows
                    If r(1).ToString & " " & r(2).ToString = w(i) AndAlso r(21).ToString = "1" Then n *= 3 : Exit For
                Next
                rezult &= n & "х(" & w(i) & "); "
            Else
                rezult &= w(i) & "; "
            End If
            i += n
        End While
        If rezult <> "" Then rezult = rezult.Substring(0, rezult.Length - 2)
    End Sub

    ' The callout of the wire table (column 0 brand, column 1 count) for the typical project cb.
    Public Sub VINOSKA100(grid As DataGridView, cb As ComboBox)
        Dim s = ""
        For Each r As DataGridViewRow In grid.Rows
            If r.IsNewRow OrElse r.Cells(0).Value & "" = "" Then Continue For
            Dim n = 1
            Integer.TryParse(r.Cells(1).Value & "", n)
            For k = 1 To Math.Max(n, 1) : s &= r.Cells(0).Value & "; " : Next
        Next
        VINOSKAOB1(s, VINOSKA, cb.Text)
    End Sub

    ' One pole "Блок_Опора_Нилед" at TN on the line's layer, its span (dynamic length and angle) toward PTConec;
    ' the end pole (VIDOP2 = 5) has none. UGOL and starBlock become this span's heading and this pole.
    ' A pole with no brand (opora "") takes the one of its type, MassivOpor's row VIDOP1.
    Public Sub RISOVANIE1(ByVal Activdoc As Object, ByRef TN As Double(), ByRef UGOL As Double, ByRef opora As String, ByRef starBlock As Object, ByRef PTConec As Double(), Optional ByRef MasMassivOpor As Object = Nothing, Optional ByRef Mameroper As Integer = 0)
        Dim p() As Double = {TN(0), TN(1), 0}, b As Object
        Dim a = Math.Atan2(PTConec(1) - TN(1), PTConec(0) - TN(0)), L = Math.Sqrt((PTConec(0) - TN(0)) ^ 2 + (PTConec(1) - TN(1)) ^ 2)
        Me.Activdoc = Activdoc
        Try
            b = Activdoc.ModelSpace.InsertBlock(p, "Блок_Опора_Нилед", 1.0, 1.0, 1.0, 0.0)
        Catch ex As Exception
            InsertBlock1()
            b = Activdoc.ModelSpace.InsertBlock(p, "Блок_Опора_Нилед", 1.0, 1.0, 1.0, 0.0)
        End Try
        If TextBox1.Text <> "" Then
            Try : Activdoc.Layers.Add(TextBox1.Text) : Catch : End Try
            b.Layer = TextBox1.Text
        End If
        Dim at = b.GetAttributes, d = b.GetDynamicBlockProperties
        at(0).TextString = VINOSKA
        at(1).TextString = (Mameroper + 1) & "\P" & If(opora <> "", opora, MassivOpor(VIDOP1, 0))
        at(2).TextString = ComboBox1.Text
        at(4).TextString = TextBox1.Text
        d(0).Value = If(VIDOP2 = 5, 0.0, L)
        If d.Length > 1 Then d(1).Value = a
        If MasMassivOpor IsNot Nothing Then MasMassivOpor(Mameroper, 0) = b.Handle : MasMassivOpor(Mameroper, 1) = opora
        Mameroper += 1
        UGOL = a : starBlock = b
    End Sub

    Public Sub RISOVANIE1N(ByVal Activdoc As Object, ByRef TN As Double(), ByRef UGOL As Double, ByRef opora As String, ByRef starBlock As Object, ByRef PTConec As Double(), ByRef MasMassivOpor As Object, ByRef Mameroper As Integer)
        RISOVANIE1(Activdoc, TN, UGOL, opora, starBlock, PTConec, MasMassivOpor, Mameroper)
    End Sub

    Public Sub RISOVANIE1B(ByVal Activdoc As Object, ByRef TN As Double(), ByRef UGOL As Double, ByRef opora As String, ByRef starBlock As Object, ByRef PTConec As Double())
        RISOVANIE1(Activdoc, TN, UGOL, opora, starBlock, PTConec, Nothing, NOMER)
    End Sub
    Private NOMER As Integer
End Class
