' Fills a grid column with numeric level (Z) labels read from a CAD drawing around each checked
' row's X;Y point. The click handler checks that the chosen CAD application is running and idle.
' It then reads options from shared Кабель_редактор fields after showing a Кабель_редактор5
' dialog, and can open a picked external reference drawing to search instead of the active one.
' For each row it zooms to a square around the point, builds a layer and entity-type filter, and
' selects labels. It then either copies the nearest numeric label or hands the closest enclosing
' triangle of three labels to IsPointInABC and Raschet. A cancel window (F2, on background thread
' trd) and the Form4 progress bar run alongside, and every path reaches Exit14, which tears them
' down and reshows this form.
Imports System.Data.SqlServerCe
Imports System.IO
Imports Newtonsoft.Json
Imports System.Data.SQLite
Imports System.Runtime.InteropServices


Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole lookup synchronously from the button click. Each guard that fails shows a
    ''' message and jumps straight to Exit14 instead of returning, so the cleanup there always runs.
    ''' </summary>
    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        Кабель_редактор.VLKL = 0

        Try

            ' Form1.progIDstr selects which CAD application to bind to. If CreateObject fails, the
            ' user is told it is not running and the run ends.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Exit14
                End Try
                Try
                    ' A non-quiescent state means the CAD is busy, so the run stops. An error from
                    ' the state query itself is swallowed and the run goes on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Exit14
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = CreateObject(progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Exit14
                End Try
                Try
                    ' NanoCAD is queried through GetState rather than GetAcadState; the same busy
                    ' rule applies.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Exit14
                    End If
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = CreateObject(progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Exit14
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Exit14
                    End If
                Catch ex As Exception
                End Try
            End If
            Try
                ' Activdoc is the previously loaded drawing; if it has been closed, Activate
                ' throws and the run stops here.
                Activdoc.Activate
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Exit14
            End Try
            Try
                ' An empty grid means there are no points to look up.
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Exit14
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' The flow afterwards is driven by shared Кабель_редактор fields: DA, Sloy (layer list),
        ' VNssilka (external reference or not), Filtr (accepted entity types) and TriTochki
        ' (nearest or three-point mode). The DialogResult itself changes nothing; only DA = "0"
        ' stops the run.
        Dim Kabel_red4 As New Кабель_редактор5
        If Kabel_red4.ShowDialog = DialogResult.OK Then
        End If
        If Кабель_редактор.DA = "0" Then
            GoTo Exit14
        End If

        ' This form stays hidden while the CAD window is in use; Exit14 shows it again on every
        ' path.
        Me.Hide()
        ' Sloy holds one layer name per line. The loop strips any leftover line-feed characters so
        ' each entry is a bare layer name, later used as a layer term in the selection filter.
        Dim Sloi() As String = Кабель_редактор.Sloy.Split(vbNewLine)
        Try
            For ii As Integer = 0 To Sloi.Length - 1
                Sloi(ii) = Sloi(ii).Replace(vbLf, "")
            Next
        Catch ex As Exception
        End Try

        Try
            ' Brings the CAD main window to the front for the pick prompt and zooms.
            ' GetProcessesByName(...)(0) throws when no such process exists; that is swallowed and
            ' focus is left unchanged. NanoCAD is looked up as ncad first, then nano.
            Dim p As New Process
            If progIDstr = "AutoCAD.Application" Then
                p = Process.GetProcessesByName("acad")(0)
            End If
            If progIDstr = "NanoCAD.Application" Then
                Try
                    p = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    p = Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then
                p = Process.GetProcessesByName("bricscad")(0)
            End If
            SetForegroundWindow(p.MainWindowHandle)
        Catch ex As Exception
        End Try
        Dim Dwg1attrib As Object
        Dim Line_Link1 As Object
        Dim LInsert() As Double

        Try
            Dwg1attrib = New Object()
            LInsert = New Double(2) {}
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()

            ' When VNssilka is "1", labels are searched in an external reference the user picks,
            ' opened as its own document. Otherwise the Else branch searches the active drawing
            ' directly.
            If Кабель_редактор.VNssilka = "1" Then
                Try
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Dim Line_Link0 As Object = Nothing
                        ' GetEntity returns the picked object and the pick point. Cancelling or
                        ' missing the pick throws, and the handler reports that no reference was
                        ' chosen.
                        Activdoc.Utility.GetEntity(Dwg1attrib, Line_Link0, "Выберите внешнюю ссылку с координатами Z!")
                        LInsert = Line_Link0
                    End If
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            ' Before its pick, NanoCAD clears any current selection with the
                            ' UnSelectAll command; failure of that command is ignored.
                            Activdoc.SendCommand("UnSelectAll" & vbCr)
                        Catch ex As Exception
                        End Try
                        Dim obj1 As Object = Nothing
                        LInsert = Nothing
                        Activdoc.Utility.GetEntity(obj1, LInsert, "Выберите внешнюю ссылку с координатами Z!")
                        Dwg1attrib = obj1
                    End If

                    If progIDstr = "BricscadApp.AcadApplication" Then
                        Dim Line_Link11 As Object = Nothing
                        Activdoc.Utility.GetEntity(Dwg1attrib, Line_Link11, "Выберите внешнюю ссылку с координатами Z!")
                        LInsert = Line_Link11
                    End If
                Catch ex As Exception
                    MsgBox("Выбери внешнюю ссылку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Exit14

                End Try

                ' Only a block reference is accepted, because its path property names the
                ' referenced drawing file. That file is opened as a separate document and closed
                ' without saving once the labels are read.
                If Dwg1attrib.ObjectName = "AcDbBlockReference" Then
                    Try
                        ' A path that exists on disk is opened directly. Otherwise the user must
                        ' browse to the .dwg file, and cancelling the browse ends the run.
                        If IO.File.Exists(Dwg1attrib.path) = True Then
                            If IO.File.Exists(Dwg1attrib.path) = True Then
                                Line_Link1 = AcadApp.Documents.Open(Dwg1attrib.path)
                            Else
                                MsgBox("Вы выбрали внешнюю ссылку с относительным путем!!! Пока необходимо указать файл в браузере!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                OpenFileDialog1.Filter = "Файл внешней ссылки с отметками (*.dwg*)|*.dwg*"
                                OpenFileDialog1.FileName = ""
                                If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                                    Line_Link1 = AcadApp.Documents.Open(OpenFileDialog1.FileName)
                                Else
                                    MsgBox("Выберите внешнюю ссылку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Exit14
                                End If
                            End If
                        Else
                            Dim OpenFileDialog2 As New OpenFileDialog With {
                             .Multiselect = False,
                             .Filter = "Файл внешней ссылки|*.dwg"
                            }

                            If OpenFileDialog2.ShowDialog = DialogResult.OK Then
                                Line_Link1 = AcadApp.Documents.Open(OpenFileDialog2.FileName)
                            Else
                                MsgBox("Не выбрана внешняя ссылка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Exit14
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' Activating the opened reference makes it the application's active document,
                    ' so the later ZoomWindow call, made through Application, acts on it.
                    Line_Link1.Activate
                Else
                    MsgBox("Выбери внешнюю ссылку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Exit14
                End If
            Else
                ' With no external reference, selection sets are created in, and labels read from,
                ' the active drawing itself.
                Line_Link1 = Activdoc
            End If

            Dim I As Integer
            ' Kol sizes the progress bar as the count of checked (column 1) and visible rows. It
            ' also counts rows whose column 2 reads "Отв. №", which the main loop skips, so the
            ' bar is forced to Maximum after the loop.
            Dim Kol As Integer = 0
            Try
                For I = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1(1, I).Value = True And DataGridView1.Rows(I).Visible Then
                        Kol += 1
                    End If
                Next
            Catch ex As Exception
            End Try

            Form4.Show()
            Form4.ProgressBar1.Visible = True
            Form4.ProgressBar1.Minimum = 0
            Form4.ProgressBar1.Maximum = Kol
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Step = 1

            ' F2 is cleared before ShowCancelWindow starts, so the wait below cannot react to one left over
            ' from an earlier run. Until F2 is set, reading Visible throws and the error is
            ' swallowed. The counter caps the wait at 10,000,000 passes.
            F2 = Nothing
            trd = New Threading.Thread(AddressOf ShowCancelWindow) With {
             .IsBackground = True
            }
            ' ShowCancelWindow runs on its own background STA thread, which does not keep the process alive
            ' and is aborted at Exit14.
            trd.SetApartmentState(Threading.ApartmentState.STA)
            trd.Start()

            Try
                Dim h As Integer = 0
                ' Waiting until the cancel window is visible matters because the row loop treats
                ' F2.Visible = False as a cancel request. Starting before the window appears would
                ' stop the run at the first row.
                Do
                    Try
                        If F2.Visible = True Then
                            Exit Do
                        End If
                    Catch ex As Exception
                    End Try
                    h = h + 1
                    If h > 10000000 Then
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
            End Try


            Dim yy As Integer = 0
            ' Only checked, visible rows whose column 2 is not "Отв. №" are processed. Each takes
            ' its search point from column 11 and receives its label value in column 13.
            For I = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1(1, I).Value = True And DataGridView1.Rows(I).Visible And DataGridView1(2, I).Value <> "Отв. №" Then
                    Form4.ProgressBar1.PerformStep()

                    Try
                        ' Closing the cancel window makes F2.Visible False. The run then shows a
                        ' toast, closes an opened external reference without saving, and leaves
                        ' via Exit14. If F2 cannot be read, the exception is swallowed and the row
                        ' is processed.
                        If F2.Visible = False Then
                            Try
                                ' rng.Next(2000, 2000) always yields 2000, because Random.Next
                                ' returns the lower bound when both bounds are equal; the height
                                ' is likewise always 100.
                                Dim t As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {
                                 .Height = rng.Next(100, 100)
                                }
                                t.Show()
                            Catch ex As Exception
                            End Try
                            Try
                                If Кабель_редактор.VNssilka = "1" Then
                                    Line_Link1.Close(SaveChanges:=False)
                                End If
                            Catch ex As Exception
                            End Try
                            GoTo Exit14
                        End If
                    Catch ex As Exception
                    End Try

                    Dim St_otmetki(2) As Double
                    Dim End_otmetki(2) As Double
                    Dim Insert_otmetki(2) As Double
                    Dim Insert_otmetki1(2) As Double
                    ' Column 11 holds the point as "X;Y". Both parts are converted to Double
                    ' implicitly with the current culture, and Z is taken as 0. A value with fewer
                    ' than two parts throws into the outer handler and ends the whole run.
                    Dim PolePoiska() As String = DataGridView1(11, I).Value.ToString.Split(";")

                    St_otmetki(0) = PolePoiska(0)
                    St_otmetki(1) = PolePoiska(1)
                    St_otmetki(2) = 0
                    ' distan is the half-width of the search square. Example: point (100; 200)
                    ' with distan 15 gives corners (115, 185) and (85, 215), a 30 by 30 square; in
                    ' nearest mode the half-width is always 25.
                    Dim distan As Integer = 15
                    Dim literal As String
                    Do
                        If Кабель_редактор.TriTochki = "0" Then
                            distan = 25
                            End_otmetki(0) = St_otmetki(0) + 25
                            End_otmetki(1) = St_otmetki(1) - 25
                            End_otmetki(2) = 0
                            Insert_otmetki(0) = St_otmetki(0) - 25
                            Insert_otmetki(1) = St_otmetki(1) + 25
                            Insert_otmetki(2) = 0
                        Else
                            End_otmetki(0) = St_otmetki(0) + distan
                            End_otmetki(1) = St_otmetki(1) - distan
                            End_otmetki(2) = 0
                            Insert_otmetki(0) = St_otmetki(0) - distan
                            Insert_otmetki(1) = St_otmetki(1) + distan
                            Insert_otmetki(2) = 0
                        End If

                        Activdoc.Application.ZoomWindow(End_otmetki, Insert_otmetki)

                        Dim Acad_Sel As Object = Nothing
                        ' Any SelSet01 left from the previous pass or row is deleted first,
                        ' because SelectionSets.Add fails when the name already exists.
                        For Each Acad_Sel In Line_Link1.SelectionSets
                            If Acad_Sel.Name = "SelSet01" Then
                                Acad_Sel.Delete()
                                Exit For
                            End If
                        Next

                        ' The filter arrays use DXF group codes: -4 brackets a condition, 8
                        ' matches a layer and 0 matches an entity type. Filtr "2" accepts any
                        ' entity on a listed layer. Example for layers A and B: codes [-4, 8, 8,
                        ' -4] and values ["<OR", "A", "B", "OR>"], Sloi.Length + 2 entries.
                        If Кабель_редактор.Filtr = "2" Then
                            Dim FT(100) As Short
                            Dim FV(100) As Object

                            ReDim FT(Sloi.Length + 1)
                            ReDim FV(Sloi.Length + 1)

                            FT(0) = -4
                            FV(0) = "<OR"

                            For ii As Integer = 1 To Sloi.Length
                                FT(ii) = 8
                                FV(ii) = Sloi(ii - 1)
                            Next

                            FT(Sloi.Length + 1) = -4
                            FV(Sloi.Length + 1) = "OR>"

                            Acad_Sel = Line_Link1.SelectionSets.Add("SelSet01")

                            ' Mode 1 is a crossing selection between the two corners, keeping only
                            ' entities that pass the filter arrays.
                            Acad_Sel.Select(1, End_otmetki, Insert_otmetki, FT, FV)
                        End If

                        ' Filtr "0" adds a second OR group for MTEXT or TEXT. Top-level groups
                        ' combine with an implicit AND, so only text on a listed layer passes; the
                        ' arrays hold Sloi.Length + 6 entries.
                        If Кабель_редактор.Filtr = "0" Then

                            Dim FT(100) As Short
                            Dim FV(100) As Object


                            ReDim FT(Sloi.Length + 5)
                            ReDim FV(Sloi.Length + 5)


                            FT(0) = -4
                            FV(0) = "<OR"

                            For ii As Integer = 1 To Sloi.Length
                                FT(ii) = 8
                                FV(ii) = Sloi(ii - 1)
                            Next


                            FT(Sloi.Length + 1) = -4
                            FV(Sloi.Length + 1) = "OR>"

                            FT(Sloi.Length + 2) = -4
                            FV(Sloi.Length + 2) = "<OR"

                            FT(Sloi.Length + 3) = 0
                            FV(Sloi.Length + 3) = "MTEXT"

                            FT(Sloi.Length + 4) = 0
                            FV(Sloi.Length + 4) = "TEXT"

                            FT(Sloi.Length + 5) = -4
                            FV(Sloi.Length + 5) = "OR>"

                            Acad_Sel = Line_Link1.SelectionSets.Add("SelSet01")

                            Acad_Sel.Select(1, End_otmetki, Insert_otmetki, FT, FV)
                        End If

                        ' Filtr "1" appends one type term, so only block references on a listed
                        ' layer pass, and their values come from attributes.
                        If Кабель_редактор.Filtr = "1" Then

                            Dim FT(100) As Short
                            Dim FV(100) As Object


                            ReDim FT(Sloi.Length + 2)
                            ReDim FV(Sloi.Length + 2)


                            FT(0) = -4
                            FV(0) = "<OR"

                            For ii As Integer = 1 To Sloi.Length
                                FT(ii) = 8
                                FV(ii) = Sloi(ii - 1)
                            Next


                            FT(Sloi.Length + 1) = -4
                            FV(Sloi.Length + 1) = "OR>"

                            FT(Sloi.Length + 2) = 0
                            FV(Sloi.Length + 2) = "insert"


                            Acad_Sel = Line_Link1.SelectionSets.Add("SelSet01")

                            Acad_Sel.Select(1, End_otmetki, Insert_otmetki, FT, FV)
                        End If

                        ' R holds the best distance found so far, starting at 10000, so a label
                        ' farther than that from the point is never chosen.
                        Dim R As Double = 10000
                        literal = ""
                        ' In nearest-label mode, the label whose insertion point is closest in XY
                        ' to the row point wins. When distances are equal the earlier one is kept,
                        ' because the test is strict.
                        If Кабель_редактор.TriTochki = "0" Then

                            For Each item As Object In Acad_Sel
                                Dim literal1 As String = ""

                                ' For a block, the value is its first attribute whose text
                                ' converts to Double. A block with no attributes or no numeric
                                ' attribute is skipped.
                                If item.ObjectName = "AcDbBlockReference" Then
                                    Try
                                        Insert_otmetki1 = item.Insertionpoint
                                        Dim att As Object = item.GetAttributes
                                        If att.Length = 0 Then Continue For
                                        For F As Object = 0 To att.Length - 1
                                            Try
                                                ' Converting to ball only tests that the text is
                                                ' numeric, with "." swapped for "," to suit a comma
                                                ' decimal separator. An attribute that fails the
                                                ' conversion is skipped and the next one is tried.
                                                Dim ball As Double = att(F).Textstring.Replace(".", ",")
                                                literal1 = att(F).Textstring.Replace(".", ",")
                                                Exit For
                                            Catch ex As Exception
                                            End Try
                                        Next
                                        If literal1 = "" Then Continue For
                                        Dim D1 As Double
                                        D1 = Math.Sqrt((St_otmetki(0) - Insert_otmetki1(0)) ^ 2 + (St_otmetki(1) - Insert_otmetki1(1)) ^ 2)
                                        If D1 < R Then
                                            literal = literal1
                                            R = D1
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                                ' Text and MText count only when their whole text converts to
                                ' Double. The stored value is the original text with "." replaced
                                ' by ",", so "154.30" becomes "154,30".
                                If item.ObjectName = "AcDbMText" Or item.ObjectName = "AcDbText" Then
                                    Insert_otmetki1 = item.Insertionpoint
                                    literal1 = item.Textstring.Replace(".", ",")
                                    Dim ball As Double
                                    Try
                                        ball = literal1
                                    Catch ex As Exception
                                        Continue For
                                    End Try

                                    Dim D1 As Double
                                    D1 = Math.Sqrt((St_otmetki(0) - Insert_otmetki1(0)) ^ 2 + (St_otmetki(1) - Insert_otmetki1(1)) ^ 2)
                                    If D1 < R Then
                                        literal = item.Textstring.Replace(".", ",")
                                        R = D1
                                    End If
                                End If
                            Next


                            If literal <> "" Then
                                ' Column 13 is written only when a label was found, so an earlier
                                ' value there survives a failed lookup.
                                DataGridView1(13, I).Value = literal
                            End If
                        End If

                        ' Three-point mode tries every unordered triple of entities (i < j < k),
                        ' so n entities give n(n-1)(n-2)/6 triples, 120 for 10. The cancel check
                        ' runs in both the outer and the innermost loop so a long search can still
                        ' be stopped.
                        If Кабель_редактор.TriTochki = "1" Then
                            Dim minRast As Double = 1000000
                            For II1 As Object = 0 To (Acad_Sel.Count - 1)
                                Try
                                    If F2.Visible = False Then
                                        Try
                                            Dim t As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {
                                             .Height = rng.Next(100, 100)
                                            }
                                            t.Show()
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            If Кабель_редактор.VNssilka = "1" Then
                                                Line_Link1.Close(SaveChanges:=False)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        GoTo Exit14
                                    End If
                                Catch ex As Exception
                                End Try


                                ' At each of the three levels, entities other than text, MText and
                                ' block references are skipped before their values are read.
                                Dim Ent As Object = Acad_Sel.item(II1)
                                If Ent.ObjectName = "AcDbMText" Or Ent.ObjectName = "AcDbText" Or Ent.ObjectName = "AcDbBlockReference" Then
                                    For II2 As Object = II1 + 1 To (Acad_Sel.Count - 1)
                                        Dim Ent2 As Object = Acad_Sel.item(II2)
                                        If Ent2.ObjectName = "AcDbMText" Or Ent2.ObjectName = "AcDbText" Or Ent2.ObjectName = "AcDbBlockReference" Then
                                            For II3 As Object = II2 + 1 To (Acad_Sel.Count - 1)
                                                Try
                                                    If F2.Visible = False Then
                                                        Try
                                                            Dim t As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {
                                                             .Height = rng.Next(100, 100)
                                                            }
                                                            t.Show()
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            If Кабель_редактор.VNssilka = "1" Then
                                                                Line_Link1.Close(SaveChanges:=False)
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        GoTo Exit14
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                Dim Ent3 As Object = Acad_Sel.item(II3)
                                                If Ent3.ObjectName = "AcDbMText" Or Ent3.ObjectName = "AcDbText" Or Ent3.ObjectName = "AcDbBlockReference" Then
                                                    If II1 <> II2 And II1 <> II3 And II2 <> II3 Then

                                                        Dim InsertOtm1(2) As Double
                                                        Dim InsertOtm2(2) As Double
                                                        Dim InsertOtm3(2) As Double
                                                        Dim OtmOtm1 As String = ""
                                                        Dim OtmOtm2 As String = ""
                                                        Dim OtmOtm3 As String = ""

                                                        InsertOtm1 = Ent.Insertionpoint
                                                        InsertOtm2 = Ent2.Insertionpoint
                                                        InsertOtm3 = Ent3.Insertionpoint

                                                        ' Vertex values are read as in nearest mode. A block
                                                        ' without a numeric attribute drops the whole triple
                                                        ' through Continue For on the innermost loop; text
                                                        ' values are tested by the combined conversion
                                                        ' below.
                                                        If Ent.ObjectName = "AcDbBlockReference" Then
                                                            Dim att As Object = Ent.GetAttributes
                                                            If att.Length = 0 Then Continue For
                                                            For F As Object = 0 To att.Length - 1
                                                                Try
                                                                    Dim ball As Double = att(F).Textstring.Replace(".", ",")
                                                                    OtmOtm1 = att(F).Textstring.Replace(".", ",")
                                                                    Exit For
                                                                Catch ex As Exception
                                                                End Try
                                                            Next
                                                            If OtmOtm1 = "" Then Continue For
                                                        Else
                                                            OtmOtm1 = Ent.Textstring.Replace(".", ",")
                                                        End If

                                                        If Ent2.ObjectName = "AcDbBlockReference" Then
                                                            Dim att As Object = Ent2.GetAttributes
                                                            If att.Length = 0 Then Continue For
                                                            For F As Object = 0 To att.Length - 1
                                                                Try
                                                                    Dim ball As Double = att(F).Textstring.Replace(".", ",")
                                                                    OtmOtm2 = att(F).Textstring.Replace(".", ",")
                                                                    Exit For
                                                                Catch ex As Exception
                                                                End Try
                                                            Next
                                                            If OtmOtm2 = "" Then Continue For
                                                        Else
                                                            OtmOtm2 = Ent2.Textstring.Replace(".", ",")
                                                        End If

                                                        If Ent3.ObjectName = "AcDbBlockReference" Then
                                                            Dim att As Object = Ent3.GetAttributes
                                                            If att.Length = 0 Then Continue For
                                                            For F As Object = 0 To att.Length - 1
                                                                Try
                                                                    Dim ball As Double = att(F).Textstring.Replace(".", ",")
                                                                    OtmOtm3 = att(F).Textstring.Replace(".", ",")
                                                                    Exit For
                                                                Catch ex As Exception
                                                                End Try
                                                            Next
                                                            If OtmOtm3 = "" Then Continue For
                                                        Else
                                                            OtmOtm3 = Ent3.Textstring.Replace(".", ",")
                                                        End If

                                                        ' All three values must convert to Double, or the
                                                        ' triple is dropped.
                                                        Try
                                                            Dim ball1 As Double = OtmOtm1
                                                            ball1 = OtmOtm2
                                                            ball1 = OtmOtm3
                                                        Catch ex As Exception
                                                            Continue For
                                                        End Try

                                                        Try
                                                            ' IsPointInABC decides whether the row point lies in
                                                            ' the triangle formed by the three insertion points;
                                                            ' only enclosing triangles become candidates.
                                                            If IsPointInABC(InsertOtm1, InsertOtm2, InsertOtm3, St_otmetki) = True Then
                                                                Dim Rast As Double = 0
                                                                ' Rast is the sum of the XY distances from the point
                                                                ' to the three vertices. For example, 3 + 4 + 5 = 12
                                                                ' would replace an earlier candidate summing 15.
                                                                Rast = Math.Sqrt((St_otmetki(0) - InsertOtm1(0)) ^ 2 + (St_otmetki(1) - InsertOtm1(1)) ^ 2) + Math.Sqrt((St_otmetki(0) - InsertOtm2(0)) ^ 2 + (St_otmetki(1) - InsertOtm2(1)) ^ 2) + Math.Sqrt((St_otmetki(0) - InsertOtm3(0)) ^ 2 + (St_otmetki(1) - InsertOtm3(1)) ^ 2)
                                                                ' minRast starts at 1,000,000, and the strict "<" keeps
                                                                ' the first triple when sums are equal.
                                                                If Rast < minRast Then
                                                                    ' Raschet receives the triangle, the point, the
                                                                    ' three values and literal. Afterwards, literal is
                                                                    ' checked for emptiness to decide whether column 13
                                                                    ' is written.
                                                                    Raschet(InsertOtm1, InsertOtm2, InsertOtm3, St_otmetki, OtmOtm1, OtmOtm2, OtmOtm3, literal)
                                                                    minRast = Rast
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try

                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next

                            If literal <> "" Then
                                DataGridView1(13, I).Value = literal
                            End If
                        End If
                        ' An empty result with distan 15 widens the square to 25 and repeats the
                        ' pass. Any found value, or a second empty pass, ends the loop, so nearest
                        ' mode always runs exactly once.
                        If literal = "" And distan = 15 Then
                            distan = 25
                        Else
                            Exit Do
                        End If
                    Loop
                    ' A row still without a value after the widest pass sets yy, which switches
                    ' the final toast to the incomplete-result warning.
                    If literal = "" And distan = 25 Then
                        yy = 1
                    End If

                End If
            Next
            Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
            ' The external reference drawing was opened only to read labels, so it is closed
            ' without saving. The active drawing is not closed here.
            If Кабель_редактор.VNssilka = "1" Then
                Line_Link1.Close(SaveChanges:=False)
            End If
            If yy = 1 Then
                Try
                    Dim t As New ToastForm(rng.Next(2000, 2000), "НЕ все отметки заполнены!!!") With {
                     .Height = rng.Next(100, 100)
                    }
                    t.Show()
                Catch ex As Exception
                End Try
            Else
                Try
                    Dim t As New ToastForm(rng.Next(2000, 2000), "Отметки расставлены!!!") With {
                     .Height = rng.Next(100, 100)
                    }
                    t.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' Any unexpected error ends the whole run with a generic message and closes an opened
            ' external reference without saving. Values already written to column 13 for earlier
            ' rows remain.
            MsgBox("Что-то пошло нетак!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Try
                If Кабель_редактор.VNssilka = "1" Then
                    Line_Link1.Close(SaveChanges:=False)
                End If
            Catch ex2 As Exception
            End Try

        End Try

' Common exit for every path: it closes the progress form, aborts the cancel-window thread and
' shows this form again. trd may not have been started on this run; the Try absorbs the resulting
' error.
Exit14:

        Form4.Close()
        Try
            trd.Abort()
        Catch ex As Exception
        End Try
        Me.Show()
    End Sub

End Class
