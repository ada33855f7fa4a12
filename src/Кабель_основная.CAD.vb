Partial Public Class Кабель_основная

    ' Attaches to the CAD chosen at the start; flag = 1 when none answers or it is busy.
    Public Sub FunCAD(ByRef flag As Integer, ByRef app As Object, ByRef doc As Object)
        FunCADminus(flag, app)
        If flag = 1 Then Exit Sub
        Try
            doc = app.ActiveDocument
        Catch
            MsgBox("Нет открытого файла!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : flag = 1
        End Try
    End Sub

    ' The application only, no drawing needed.
    Public Sub FunCADminus(ByRef flag As Integer, ByRef app As Object)
        Try
            If progIDstr = "" Then progIDstr = CADPROGID()
            app = CreateObject(progIDstr)
            If progIDstr = "NanoCAD.Application" Then
                If app.GetState.IsQuiescent = False Then flag = 1
            ElseIf app.GetAcadState.IsQuiescent = False Then
                flag = 1
            End If
            If flag = 1 Then MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        Catch
            MsgBox("Не удается подключиться к CAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : flag = 1
        End Try
    End Sub

    ' As FunCADminus, launching the CAD when none runs (started = 1, then the caller may Quit it).
    Public Sub FunCADplus(ByRef flag As Integer, ByRef app As Object, ByRef started As Integer)
        FunCADminus(flag, app)
        If flag = 0 Then app.Visible = True
    End Sub

    Friend Shared Function CADPROGID() As String
        Return {"AutoCAD.Application", "NanoCAD.Application", "BricscadApp.AcadApplication"}(Math.Max(0, Math.Min(2, Первоначальная.programaCAD)))
    End Function

    ' Brings the CAD window forward for the picks.
    Public Sub FunActiv()
        Try
            Dim n = If(progIDstr = "NanoCAD.Application", "ncad", If(progIDstr = "BricscadApp.AcadApplication", "bricscad", "acad"))
            SetForegroundWindow(Process.GetProcessesByName(n)(0).MainWindowHandle)
        Catch
        End Try
    End Sub

    ' Row `row` of masKABEL2024 from the block's "KVL_proekt" XData (27 fields); blank when it has none.
    Public Sub infoKL2024(ByVal block As Object, ByVal row As Integer)
        If masKABEL2024 Is Nothing Then ReDim masKABEL2024(1001, 26)
        For i = 0 To 26 : masKABEL2024(row, i) = "" : Next
        Try
            Dim t As Object = Nothing, v As Object = Nothing
            block.GetXData("KVL_proekt", t, v)
            For i = 1 To Math.Min(27, UBound(v)) : masKABEL2024(row, i - 1) = "" & v(i) : Next
        Catch
        End Try
    End Sub

    ' Row `row` of masKABEL2024 into the block's "KVL_proekt" XData.
    Public Sub SOHRAN2024(ByVal block As Object, ByVal row As Integer)
        Dim t(27) As Short, v(27) As Object
        t(0) = 1001 : v(0) = "KVL_proekt"
        For i = 1 To 27 : t(i) = 1000 : v(i) = "" & masKABEL2024(row, i - 1) : Next
        block.SetXData(t, v)
    End Sub

    ' Title block: attributes (CAD, kind 0) or bookmarks (Word, kind 1) named after a custom property of the active
    ' drawing get its value.
    Public Sub SHTAMPZapoln(ByVal doc As Object, ByVal kind As Integer)
        Dim si = Activdoc.SummaryInfo
        Dim pole = Sub(k As String, o As Object)
                       Dim v As Object = Nothing
                       Try : si.GetCustomByKey(k, v) : Catch : Exit Sub : End Try
                       If kind = 1 Then o.Range.Text = v Else o.TextString = v
                   End Sub
        If kind = 1 Then
            For Each b In doc.Bookmarks : pole(b.Name, b) : Next
            Exit Sub
        End If
        For Each sp In {doc.PaperSpace, doc.ModelSpace}
            For Each o In sp
                If o.ObjectName = "AcDbBlockReference" Then
                    Try
                        For Each a In o.GetAttributes : pole(a.TagString, a) : Next
                    Catch
                    End Try
                End If
            Next
        Next
    End Sub

    ' A number typed with a point gets the decimal comma, the caret kept.
    Public Sub CSIFRA(ByVal tb As TextBox)
        If tb.Text.Contains(".") Then
            Dim p = tb.SelectionStart
            tb.Text = tb.Text.Replace(".", ",") : tb.SelectionStart = p
        End If
    End Sub

    ' Properties of a drawing file: items(10) the kind of drawing (Subject, e.g. "Профиль закрытого перехода"),
    ' items(6) the closed crossing's variant of a profile ("Вариант скважины").
    Public Sub ReadDrawingProperties(ByVal path As String, ByRef items() As String)
        Dim f = 0
        If AcadApp Is Nothing Then FunCADminus(f, AcadApp)
        Dim d = AcadApp.Documents.Open(path, True), v As Object = ""
        Try
            items(10) = d.SummaryInfo.Subject
            Try : d.SummaryInfo.GetCustomByKey("Вариант скважины", v) : items(6) = v : Catch : End Try
        Finally
            d.Close(False)
        End Try
    End Sub

    ' ViborSh: the first drawing in the folder whose property 10 names this kind of template, or "".
    Public Sub VIBORshablon(ByVal folder As String, ByVal kind As String)
        ViborSh = ""
        Try
            For Each f In IO.Directory.GetFiles(folder, "*.dwg")
                Dim p(100) As String
                Try : ReadDrawingProperties(f, p) : Catch : End Try
                If p(10) = kind Then ViborSh = f : Exit For
            Next
        Catch
        End Try
    End Sub

    ' The pipe tab's "Применить" shows while its fields differ from the block's (svoistva).
    Private Sub Proverca()
        Dim tb() As TextBox = {TextBox10T, TextBox12T, TextBox13T, TextBox14T, TextBox40, TextBox45, TextBox43, TextBox46, TextBox42}
        Dim ix() As Integer = {0, 1, 2, 3, 6, 7, 8, 9, 10}
        Dim izm = False
        For i = 0 To tb.Length - 1
            If svoistva IsNot Nothing AndAlso tb(i).Text <> svoistva(ix(i)) Then izm = True
        Next
        Button21.Visible = izm
    End Sub

    ' Width of an attribute's text (insertion to alignment point along X).
    Private Shared Function SHIR(ByVal a As Object) As Double
        Return Math.Abs(a.InsertionPoint(0) - a.TextAlignmentPoint(0))
    End Function

    ' The start/end leader of a "Кабельная линия 2024" block fits the longer of its two labels.
    Public Sub VINOSKAOP(ByRef atts As Object, ByRef dyn As Object)
        dyn(21).value = Math.Max(SHIR(atts(1)), SHIR(atts(2))) * 2
    End Sub

    ' The shelf of a pipe block ("Труба") fits its longer label.
    Public Sub FunDLINATR(ByRef dyn As Object, ByRef atts As Object)
        dyn(27).value = Math.Max(SHIR(atts(3)), SHIR(atts(If(dyn(5).value = "4) С футляром d710", 7, 5)))) * 2
        dyn(33).value = dyn(27).value / 2
    End Sub

    ' The shelf of a closed crossing ("ГНБ") fits its longer label; the second label depends on the bore count.
    Public Sub FunDLINAGNB(ByRef dyn As Object, ByRef atts As Object)
        Dim v As String = dyn(13).value, w = SHIR(atts(6))
        If v <> "7) Кривое ГНБ" Then w = Math.Max(w, SHIR(atts(If(v.Contains("1 прокол"), 8, If(v.Contains("2 прокола"), 9, 10)))))
        dyn(60).value = w * 2
        dyn(62).value = dyn(60).value / 2
    End Sub
End Class
