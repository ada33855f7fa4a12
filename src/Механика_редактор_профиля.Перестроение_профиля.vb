' Rebuilds the wires and ground wires of an anchor section on a CAD profile drawing after supports
' have moved, and keeps the grids of the Механика form in step with the drawing. The click handler
' connects to the CAD application named by Form1.progIDstr, asks the user to confirm and runs
' Механика's checks. It then finds the bounding anchor columns in DataGridView2P from the support
' chosen in ToolStripComboBox1. This is done once, or twice for an anchor support: first for the
' section ending at it, then for the one starting at it. For each section it reads support
' positions back from the blocks into the grid, recomputes pickets, anchor-section lengths and
' ruling spans, and moves the label blocks. It then calls RASCHETPROVOD1, deletes the old wire
' polylines in the section's X range and draws new parabolic ones span by span. Grid columns
' alternate: odd columns are supports, and the even column between two supports is their span.
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO.Ports
Imports System.Text.RegularExpressions

Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exceptions that escape the inner handlers reach the outer catch, which shows the
    ''' deleted-supports message whatever the actual cause was.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Try
            ' Only the three ProgIDs tested here make a connection; for any other value AcadApp is
            ' not reassigned and no busy check runs.
            If Form1.progIDstr = "AutoCAD.Application" Then  'для Автокада
                Try
                    ' If the COM object for the ProgID cannot be created, the handler ends with a
                    ' message; the AutoCAD instance is also made visible.
                    AcadApp = CreateObject(Form1.progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' A busy, non-quiescent application stops the rebuild before anything is
                    ' touched; an exception from the state query itself is ignored and work goes
                    ' on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If

            If Form1.progIDstr = "NanoCAD.Application" Then  'для NanoCad
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен NanoCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    ' NanoCAD is queried through GetState, while the AutoCAD and BricsCAD branches
                    ' use GetAcadState; the answer is handled the same way.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If

            If Form1.progIDstr = "BricscadApp.AcadApplication" Then  'для BricsCad
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch
                    MsgBox("Не запущен BricsCAD!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", vbSystemModal + vbCritical, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Activating the profile document also tests that it is still open; from here on the
            ' drawing is reached through Механика.Activdoc99.
            Try
                Механика.Activdoc99.Activate()
            Catch ex As Exception
                MsgBox("Профиль был закрыт!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End Try
            Dim s1, s2 As String
            Dim knopki As MsgBoxStyle
            Dim otvet As MsgBoxResult

            s1 = "Вы уверены, что хотите перестроить провода/тросы в анкерном пролёте???"   ' Задаем нужные переменные
            knopki = vbYesNoCancel
            s2 = "Сообщение"     ' Заголовок
            ' Only Yes proceeds; No, Cancel or closing the box ends the handler before anything
            ' has changed.
            otvet = MsgBox(s1, knopki + vbQuestion + TopMostMsg, s2)   ' Выводим окно сообщения и определяем, какая кнопка была нажата.
            If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then
                Exit Sub
            End If
            ' Clearing the current cell takes DataGridView9P out of any edit before
            ' PROVERKIRASCHETALINIA checks the data. A non-empty sErr stops the rebuild, but an
            ' exception in this block is swallowed and the rebuild continues.
            Try
                Механика.DataGridView9P.CurrentCell = Nothing
                Dim sErr As String = ""
                Механика.PROVERKIRASCHETALINIA(sErr)
                If sErr <> "" Then
                    MsgBox(sErr, vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' From here the title shows the progress text; the early exits below leave it there,
            ' and only the normal end of the handler sets it back.
            Me.Text = "Идет процесс корректировки профиля!!!"

            Dim kolonkaNach As Integer = 0
            Dim kolonkaKon As Integer = 0
            Dim overstressed As Integer = 0
            ' Combo index n maps to grid column 2n+1, because support columns are odd and span
            ' columns even; index 2, for example, is column 5, whose spans sit in columns 4 and 6.
            Dim kolonkaOpory As Integer = ToolStripComboBox1.SelectedIndex * 2 + 1
            Dim pravayaChast As String = ""
            ' Row-6 X values less 0.1 bound the old polylines to delete. A polyline starting
            ' exactly at the start anchor's X falls inside, and the one starting at the end
            ' anchor's X, which belongs to the next section, falls outside. With anchors at X 100
            ' and 400 the range is 99.9 to 399.9.
            Dim pp1min As Double = 0.0
            Dim pp1max As Double = 0.0
            ' Two passes happen only for an inner support whose ComboBox4 text is "А", the mark
            ' row 4 of DataGridView2P uses for anchors. The first and last supports and every
            ' non-anchor support need one pass.
            Dim kolProhodov As Integer = 1
            If ToolStripComboBox1.SelectedIndex = 0 Or ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then  'до первой или после последней опоры
                kolProhodov = 1
            Else                                                                                                                   'перед или после анкерной опоры
                If ComboBox4.Text = "А" Then                                                                                       'слева
                    kolProhodov = 2
                Else                                                                                                               'справа
                    kolProhodov = 1
                End If
            End If

            ' The first support's X is the zero of the picket calculation below; each new picket
            ' is shifted by the scaled X distance from it.
            Dim blkRefObjFirst = DirectCast(Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(1, 0).Tag), Object)
            Dim ipFirst As Object = blkRefObjFirst.Insertionpoint

            ''''''''''''''''''''''''''''Для комбобокса на 1-ом листе до и после ал.опоры''''''''''''''''''''''''''''''''''''
            For i01 As Integer = 1 To kolProhodov
                ' Each branch sets kolonkaNach and kolonkaKon to the start and end anchor columns
                ' and pp1min and pp1max from their row-6 tags. A search that meets no "А" leaves
                ' its variable unchanged, which in the second pass means the value left by the
                ' first.
                If kolProhodov = 1 Then
                    If ToolStripComboBox1.SelectedIndex = 0 Or ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then  'до первой или после последней опоры
                        ' kolonkaNach = 1: the section starts at the first support and ends at the first
                        ' anchor to the right.
                        If ToolStripComboBox1.SelectedIndex = 0 Then  ' До первой опоры
                            Dim kolonkaOt As Integer
                            Dim kolonkaDo As Integer
                            Try
                                ' The right search steps by 2 from the next support column, so
                                ' span columns are never tested, and it stops at the first anchor.
                                kolonkaOt = kolonkaOpory + 2
                                kolonkaDo = Механика.DataGridView2P.ColumnCount - 1
                                For i As Integer = kolonkaOt To kolonkaDo Step 2
                                    If Механика.DataGridView2P(i, 4).Value = "А" Then
                                        kolonkaKon = i
                                        pp1max = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                        Exit For
                                    End If
                                Next
                                kolonkaNach = 1
                                pp1min = CDbl(Механика.DataGridView2P(1, 6).Tag) - 0.1
                                ' pravayaChast is the right-hand half of the starting anchor's "left^right"
                                ' tag. A tag without "^" throws here, and pravayaChast stays "".
                                Dim st As String() = Механика.DataGridView2P(1, 16).Tag.Split("^")
                                pravayaChast = st(1)
                            Catch
                            End Try
                        End If

                        If ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.Items.Count - 1 Then  ' После последней опоры
                            Try
                                ' After the last support, the section ends at the last grid column
                                ' and starts at the nearest anchor to the left.
                                kolonkaKon = Механика.DataGridView2P.ColumnCount - 1
                                pp1max = CDbl(Механика.DataGridView2P(Механика.DataGridView2P.ColumnCount - 1, 6).Tag) - 0.1
                                Dim kolonkaOt As Integer
                                Dim kolonkaDo As Integer
                                kolonkaOt = kolonkaOpory - 2
                                kolonkaDo = 1
                                ' The left search steps down by 2 to column 1 and stops at the
                                ' first anchor it meets; that anchor's row-16 tag supplies
                                ' pravayaChast.
                                For i As Integer = kolonkaOt To kolonkaDo Step -2
                                    If Механика.DataGridView2P(i, 4).Value = "А" Then
                                        kolonkaNach = i
                                        pp1min = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                        Dim st As String() = Механика.DataGridView2P(i, 16).Tag.Split("^")
                                        pravayaChast = st(1)
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                        End If

                    Else                                                                                                               'перед или после анкерной опоры
                        ' For a non-anchor inner support both directions are searched: right from
                        ' it for the end anchor, left from it for the start anchor.
                        Try
                            Dim kolonkaOt As Integer
                            Dim kolonkaDo As Integer
                            kolonkaOt = kolonkaOpory + 2
                            kolonkaDo = Механика.DataGridView2P.ColumnCount - 1
                            For i As Integer = kolonkaOt To kolonkaDo Step 2
                                If Механика.DataGridView2P(i, 4).Value = "А" Then
                                    kolonkaKon = i
                                    pp1max = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                    Exit For
                                End If
                            Next
                            kolonkaOt = kolonkaOpory - 2
                            kolonkaDo = 1
                            For i As Integer = kolonkaOt To kolonkaDo Step -2
                                If Механика.DataGridView2P(i, 4).Value = "А" Then
                                    kolonkaNach = i
                                    pp1min = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                    Dim st As String() = Механика.DataGridView2P(i, 16).Tag.Split("^")
                                    pravayaChast = st(1)
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try

                    End If
                Else
                    ' In the first pass the selected anchor closes the section, so only the left
                    ' search for the start anchor is needed.
                    If i01 = 1 Then                                                        'справа
                        Try
                            kolonkaKon = kolonkaOpory
                            pp1max = CDbl(Механика.DataGridView2P(kolonkaOpory, 6).Tag) - 0.1
                            Dim kolonkaOt As Integer
                            Dim kolonkaDo As Integer
                            kolonkaOt = kolonkaOpory - 2
                            kolonkaDo = 1
                            For i As Integer = kolonkaOt To kolonkaDo Step -2
                                If Механика.DataGridView2P(i, 4).Value = "А" Then
                                    kolonkaNach = i
                                    pp1min = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                    Dim st As String() = Механика.DataGridView2P(i, 16).Tag.Split("^")
                                    pravayaChast = st(1)
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                    End If
                    ' Second pass: the section starts at the selected anchor. pravayaChast is reread from
                    ' its right half, which the first pass kept.
                    If i01 = 2 Then                                                      'слева
                        Try
                            Dim kolonkaOt As Integer
                            Dim kolonkaDo As Integer
                            ' The end anchor is searched from two columns past the selected
                            ' anchor, so the selected one is never taken as its own end.
                            kolonkaOt = kolonkaOpory + 2
                            kolonkaDo = Механика.DataGridView2P.ColumnCount - 1
                            For i As Integer = kolonkaOt To kolonkaDo Step 2
                                If Механика.DataGridView2P(i, 4).Value = "А" Then
                                    kolonkaKon = i
                                    pp1max = CDbl(Механика.DataGridView2P(i, 6).Tag) - 0.1
                                    Exit For
                                End If
                            Next
                            kolonkaNach = kolonkaOpory
                            pp1min = CDbl(Механика.DataGridView2P(kolonkaOpory, 6).Tag) - 0.1
                            Dim st As String() = Механика.DataGridView2P(kolonkaOpory, 16).Tag.Split("^")
                            pravayaChast = st(1)
                        Catch
                        End Try
                    End If
                End If

                Try
                    ' Walks the section span by span: i12 is the left support column, i12+1 the
                    ' span column and i12+2 the right support, so the grid takes the blocks'
                    ' current positions before anything is derived from them.
                    For i12 As Integer = kolonkaNach To kolonkaKon - 2 Step 2
                        ' Row 0 Tag holds each support block's handle; a handle that no longer
                        ' resolves throws into the catch that reports deleted supports.
                        Dim blkRefObj = DirectCast(Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(i12, 0).Tag), Object)
                        Dim blkRefObj2 = DirectCast(Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(i12 + 2, 0).Tag), Object)
                        Dim ipstart As Object = blkRefObj.Insertionpoint
                        Dim ipend As Object = blkRefObj2.Insertionpoint
                        Dim ats As Object = blkRefObj.GetAttributes()
                        Dim dbxProps As Object = blkRefObj.getdynamicblockproperties
                        Dim ats2 As Object = blkRefObj2.GetAttributes()
                        ' The grid then takes the left support's X into row-6 Tag. The span's row
                        ' 8 gets ΔX × MASHg, so ΔX 50 at MASHg 2 gives "100.00". Row-14 Tag gets
                        ' dynamic property 5 × MASHv, and row 12 gets the elevation, drawing Y ×
                        ' MASHv plus the base level in TextBox18.
                        Dim dbxProps2 As Object = blkRefObj2.getdynamicblockproperties

                        Механика.DataGridView2P(i12, 6).Tag = ipstart(0)
                        Механика.DataGridView2P(i12 + 1, 8).Value = Format(ipend(0) * MASHg - ipstart(0) * MASHg, "0.00")
                        Механика.DataGridView2P(i12, 14).Tag = CStr(CDbl(dbxProps(5).value) * MASHv)
                        Механика.DataGridView2P(i12, 12).Value = Format(ipstart(1) * MASHv + CDbl(Механика.TextBox18.Text), "0.00")
                        ' Inner supports get pravayaChast on both sides. The start anchor (kolonkaNach) is left
                        ' alone, because its left half belongs to the previous section.
                        If i12 <> kolonkaNach Then
                            Механика.DataGridView2P(i12, 16).Tag = pravayaChast + "^" + pravayaChast
                        End If
                        ' Only the last span also writes the right-hand support, so each support
                        ' is written once as a span's left end, except the end anchor.
                        If i12 = kolonkaKon - 2 Then
                            Механика.DataGridView2P(i12 + 2, 6).Tag = ipend(0)
                            Механика.DataGridView2P(i12 + 2, 14).Tag = CStr(CDbl(dbxProps2(5).value) * MASHv)
                            Механика.DataGridView2P(i12 + 2, 12).Value = Format(ipend(1) * MASHv + CDbl(Механика.TextBox18.Text), "0.00")

                            ' Both branches treat the end anchor's tag the same way: its left half
                            ' becomes pravayaChast and its right half, which faces the next
                            ' section, is kept. A tag that does not split into exactly two parts
                            ' is left as it was.
                            If kolProhodov = 2 Then                                                        'справа от анкерной опоры
                                Dim chastiTega() As String = Механика.DataGridView2P(i12 + 2, 16).Tag.ToString.Split("^")
                                If chastiTega.Length = 2 Then
                                    Механика.DataGridView2P(i12 + 2, 16).Tag = pravayaChast + "^" + chastiTega(1)
                                End If
                            Else                                                                   'слева от анкерной опоры
                                Dim chastiTega() As String = Механика.DataGridView2P(i12 + 2, 16).Tag.ToString.Split("^")
                                If chastiTega.Length = 2 Then
                                    Механика.DataGridView2P(i12 + 2, 16).Tag = pravayaChast + "^" + chastiTega(1)
                                End If
                            End If
                        End If
                        ''''''''''''''''''''''''''''''''''''''''Корректировка пикета''''''''''''''''''''''''''''''''''''''''''''''
                        Dim PCK As String = ""
                        Try
                            Dim PCK0 As String = ""
                            Dim POS As Double = 0
                            Dim PSM As Double = 0
                            Dim Stroka As String, MasS() As String, matchStr As String
                            ' The first support's picket is the reference; if it is empty, PCK
                            ' stays empty and no picket is written.
                            Me.PICKET0 = Механика.DataGridView2P(1, 1).Value
                            If Me.PICKET0 <> "" Then
                                Stroka = PICKET0
                                matchStr = Stroka
                                ' The pattern yields the runs of digits in the picket, so
                                ' "ПК12+34" gives "12" and "34", and PCK0 becomes the text before
                                ' the first run, "ПК".
                                Dim MS() As String = (From M As Match In Regex.Matches(matchStr, "[0-9]+(\[0-9]+)?") Select M Select
                                                 M.Groups(0).Value).ToArray()
                                MasS = MS
                                PCK0 = Me.PICKET0.Substring(0, Me.PICKET0.IndexOf(MasS(0)))
                                ' Only a two-number picket is rewritten, and the second number's
                                ' length sets the base: two digits mean hundreds, three mean
                                ' thousands. With "ПК12+34", POS is 1234; a right support 66
                                ' scaled units past the first support gives 1300 and PCK
                                ' "ПК13+00".
                                If MasS.Length = 2 Then
                                    If MasS(1).Length = 2 Then
                                        POS = MasS(0) * 100 + MasS(1)
                                        PSM = (ipend(0) - ipFirst(0)) * MASHg
                                        PCK = PCK0 & Truncate((POS + PSM) / 100) & "+" & Format(POS + PSM - Truncate((POS + PSM) / 100) * 100, "00")
                                    End If
                                    ' Three-digit case: "ПК1+234" gives POS 1234; PSM 800 makes
                                    ' 2034, so PCK is "ПК2+034".
                                    If MasS(1).Length = 3 Then
                                        POS = MasS(0) * 1000 + MasS(1)
                                        PSM = (ipend(0) - ipFirst(0)) * MASHg
                                        PCK = PCK0 & Truncate((POS + PSM) / 1000) & "+" & Format(POS + PSM - Truncate((POS + PSM) / 1000) * 1000, "000")
                                    End If
                                End If
                            End If
                        Catch
                        End Try

                        ' PSM is measured to ipend, so the picket belongs to the span's right
                        ' support and goes into its grid row 1 and block attribute 3; the first
                        ' support's picket is never rewritten.
                        Try
                            If PCK <> "" Then
                                Механика.DataGridView2P(i12 + 2, 1).Value = PCK

                                ats2(3).TextString = PCK
                            End If
                        Catch
                        End Try

                        Try
                            ' Attribute 9 of each support block mirrors its row-16 tag, and the
                            ' start anchor is skipped for the same reason its tag is.
                            If i12 <> kolonkaNach Then
                                ats(9).TextString = Механика.DataGridView2P(i12, 16).Tag
                            End If
                            If i12 = kolonkaKon - 2 Then
                                ats2(9).TextString = Механика.DataGridView2P(i12 + 2, 16).Tag
                            End If

                        Catch

                        End Try

                    Next
                Catch
                    MsgBox("Некоторые опоры были удалены, обновите профиль!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                '''''''''''''''''''''''''''Корректировка пролета вместе с пролетами справа в этом анкерном участке'''''''''
                Try
                    ' This pass covers the whole grid, not just this section. l2 sums the spans of
                    ' an anchor section and l4 their cubes. Spans 60 and 70 give l2 130, l4 559000
                    ' and a ruling span of sqrt(4300) ≈ 65.57 in row 9 of each span column between
                    ' the two anchors.
                    Dim l1 As Double = 0.0
                    Dim l2 As Double = 0.0
                    Dim l3 As Double = 0.0
                    Dim l4 As Double = 0.0
                    Dim colankor As Integer = 0

                    For ii As Integer = 1 To Механика.DataGridView2P.ColumnCount - 1 Step 2
                        ' The last column has no span to its right, so there l1 keeps the previous
                        ' span's value.
                        If ii + 1 <= Механика.DataGridView2P.ColumnCount - 1 Then
                            l1 = CType(Механика.DataGridView2P(ii + 1, 8).Value, Double)
                        End If
                        If Механика.DataGridView2P(ii, 4).Value = "А" Then
                            ' An anchor met after another one closes a section. Column 1 gets the
                            ' plain length because no section lies to its left. Any other opening
                            ' anchor already holds the previous section's length, so this one is
                            ' appended after "/", giving e.g. "350.0/420.0".
                            If colankor <> 0 Then
                                If colankor = 1 Then
                                    Механика.DataGridView2P(colankor, DISTANCE).Value = Format(l2, "0.0")
                                Else
                                    Механика.DataGridView2P(colankor, DISTANCE).Value = Механика.DataGridView2P(colankor, DISTANCE).Value + "/" + Format(l2, "0.0")
                                End If
                                Механика.DataGridView2P(ii, DISTANCE).Value = Format(l2, "0.0")
                                Try
                                    Dim l30 As Double = Sqrt(l4 / l2)
                                    For i As Integer = colankor + 1 To ii - 1 Step 2
                                        Механика.DataGridView2P(i, 9).Value = Format(l30, "0.00")
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            ' Resetting here and adding l1 just after makes the new section start
                            ' with the span to the right of this anchor.
                            l3 = l2
                            l2 = 0.0
                            l4 = 0.0
                            colankor = ii
                        End If
                        l2 = l2 + l1
                        l4 = l4 + l1 * l1 * l1
                    Next
                Catch ex As Exception
                End Try
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim atrOtmetok(10000) As Object
                ' This pass moves the label blocks. atrOtmetok keeps, under the span's left column
                ' i40, the attribute array of the label at the span's right support, for the sag
                ' texts written later; its 10001 slots bound the usable column numbers.
                Try
                    For i40 As Integer = kolonkaNach To kolonkaKon - 2 Step 2
                        Dim blkRefObj4 = DirectCast(Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(i40, 0).Tag), Object)
                        Dim blkRefObj5 = DirectCast(Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(i40 + 2, 0).Tag), Object)
                        Dim ipstart As Object = blkRefObj4.Insertionpoint
                        Dim ipend As Object = blkRefObj5.Insertionpoint
                        Dim ats4 As Object = blkRefObj4.GetAttributes()
                        Dim dbxProps4 As Object = blkRefObj4.getdynamicblockproperties
                        Dim ats5 As Object = blkRefObj5.GetAttributes()
                        Dim dbxProps5 As Object = blkRefObj5.getdynamicblockproperties
                        Try
                            Try
                                ''''''''''''''''''''''''''''''''''''''''поиск опоры'''''''''''''''''''''''''''''''''''''''''''''''
                                '''''''''''''''''''''''''''''''''''''''Вставка новой опоры''''''''''''''''''''''''''''''''''''''''
                                Dim blRef5 As Object = Nothing
                                Dim varAttributesArray9 As Object = Nothing
                                Dim alignmentPointArray As Double() = New Double(2) {}
                                If i40 = kolonkaNach Then
                                    ' The label's handle is stored as the text of the support
                                    ' block's attribute DISTANCE. Only the start anchor's label is
                                    ' moved here; every other label is handled as the right end of
                                    ' a span.
                                    OTM = Механика.Activdoc99.HandleToObject(ats4(DISTANCE).TextString) '0.1 м от конечной точки опоры №1
                                    alignmentPointArray = OTM.InsertionPoint
                                    ' Move takes a from-point and a to-point, so moving from the
                                    ' label's insertion point to the support's places it exactly
                                    ' on the support.
                                    OTM.Move(alignmentPointArray, ipstart)
                                    blRef5 = OTM.GetAttributes()

                                    varAttributesArray9 = OTM.GetDynamicBlockProperties()
                                    ' Dynamic property 2 of the label takes the support's Y, and
                                    ' attribute 9 its DISTANCE row text.
                                    varAttributesArray9(2).value = ipstart(1)

                                    blRef5(9).TextString = Механика.DataGridView2P(i40, DISTANCE).Value
                                    Try
                                        Механика.Activdoc99.ActiveSelectionSet.Select(3)
                                    Catch
                                    End Try
                                    ' _UPDATEFIELD is sent with an AutoLISP (handent "…")
                                    ' expression, so the command acts on this label alone; the two
                                    ' carriage returns submit the object and then close the
                                    ' selection prompt.
                                    Try
                                        Dim acadobject As Object = OTM
                                        Dim command As String = "_UPDATEFIELD "
                                        Dim handentExpr As String = "(handent " + Chr(34) + acadobject.Handle + Chr(34) + ")"
                                        command = command + handentExpr + Chr(13)
                                        Механика.Activdoc99.SendCommand(command + Chr(13))
                                    Catch
                                    End Try
                                    OTM.Update()
                                End If
                                ' Every span moves the label of its right support the same way and
                                ' records its attributes in atrOtmetok(i40).
                                OTM = Механика.Activdoc99.HandleToObject(ats5(DISTANCE).TextString) '0.1 м от начальной точки опоры №2
                                alignmentPointArray = OTM.InsertionPoint
                                OTM.Move(alignmentPointArray, ipend)
                                blRef5 = OTM.GetAttributes()
                                atrOtmetok(i40) = blRef5
                                varAttributesArray9 = OTM.GetDynamicBlockProperties()

                                varAttributesArray9(2).value = ipend(1)
                                ' Dynamic property 21 gets half the span in drawing units:
                                ' supports at X 100 and 150 give 25.
                                varAttributesArray9(21).value = CDbl(Abs(ipend(0) - ipstart(0)) / 2)

                                ' Attribute 4 shows span and ruling span from rows 8 and 9 of the
                                ' span column, e.g. "65.00 / 65.57"; attributes 9 and 1 get the
                                ' right support's DISTANCE text and picket.
                                blRef5(4).TextString = Механика.DataGridView2P(i40 + 1, 8).Value + " / " + Механика.DataGridView2P(i40 + 1, 9).Value
                                blRef5(9).TextString = Механика.DataGridView2P(i40 + 2, DISTANCE).Value ' забиваем промежуток в поле
                                blRef5(1).TextString = Механика.DataGridView2P(i40 + 2, 1).Value ' забиваем пикет в поле
                                Try
                                    Механика.Activdoc99.ActiveSelectionSet.Select(3)
                                Catch
                                End Try
                                Try
                                    Dim acadobject As Object = OTM
                                    Dim command As String = "_UPDATEFIELD "
                                    Dim handentExpr As String = "(handent " + Chr(34) + acadobject.Handle + Chr(34) + ")"
                                    command = command + handentExpr + Chr(13)
                                    Механика.Activdoc99.SendCommand(command + Chr(13))
                                Catch
                                End Try
                                OTM.Update()
                            Catch
                            End Try
                        Catch
                        End Try
                    Next
                Catch
                    MsgBox("Некоторые опоры были удалены, обновите профиль!!!", vbSystemModal + vbCritical, "Ошибка")
                    Exit Sub
                End Try
                '''''''''''''''''''''''Удаление старых проводов, тросов и трасс''''''''''''''''''''''''''
                Try
                    ' Field 16 of each MASPROVODP record is replaced by that wire row's share of
                    ' pravayaChast. The record is split on "^" and rejoined the same way, so the
                    ' other fields keep their order. A record with fewer than 17 fields throws,
                    ' and the catch ends the update for it and every later row.
                    For i5 As Integer = 0 To Механика.DataGridView8P.RowCount - 1
                        Dim polyaProvoda() As String = Механика.MASPROVODP(i5).Split("^")
                        ' pravayaChast holds one "*"-separated entry per row of DataGridView8P. Rows beyond
                        ' the entry count get "".
                        Dim entries As String() = (pravayaChast).Split("*")
                        If entries.Length > i5 Then
                            polyaProvoda(16) = entries(i5)
                        Else
                            polyaProvoda(16) = ""
                        End If
                        ' For a row ticked in column 3 the same value is shown in
                        ' DataGridView9P(1, 8), with MOZHNO set to 1 only around that write.
                        If Механика.DataGridView8P(3, i5).Value = True Then
                            Механика.MOZHNO = 1
                            Механика.DataGridView9P(1, 8).Value = polyaProvoda(16)
                            Механика.MOZHNO = 0
                        End If
                        ' record starts as "0" from the implicit conversion but is overwritten by
                        ' the first field before use.
                        Dim record As String = 0
                        For i777 As Integer = 0 To polyaProvoda.Length - 1
                            If i777 = 0 Then
                                record = polyaProvoda(i777)
                            Else
                                record = record & "^" & polyaProvoda(i777)
                            End If
                        Next
                        Механика.MASPROVODP(i5) = record
                    Next
                Catch ex As Exception

                End Try
                Механика.RASCHETPROVOD1(kolonkaNach, kolonkaKon, overstressed) ' корректировка линий
                ' The call must set overstressed. Stopping here happens before any old wire polyline is
                ' deleted, though labels have already been moved.
                If overstressed = 1 Then
                    MsgBox("Напряжение в проводе превышает допустимое!!!", vbSystemModal + vbCritical, "Сообщение")
                    Exit Sub
                End If

                ' ModelSpace is walked from the last item down, so a deletion does not shift the
                ' indexes still to be visited.
                Try
                    Dim doc = Nothing
                    Dim ObjSel = Nothing
                    doc = Механика.Activdoc99.ModelSpace
                    For intCount As Object = doc.Count - 1 To 0 Step -1
                        If doc.Item(intCount).ObjectName = "AcDb2dPolyline" Then
                            If doc.Item(intCount).Layer = "Профиль ВЛ_Провод" Or doc.Item(intCount).Layer = "Профиль ВЛ_Трос" Then
                                Dim vershiny As Double() = doc.Item(intCount).Coordinates
                                ' Only 2D polylines on the wire and ground-wire layers are
                                ' candidates, and only the X of their first vertex is tested
                                ' against the pp1min to pp1max range.
                                If vershiny(0) >= pp1min And vershiny(0) <= pp1max Then
                                    doc.Item(intCount).Delete()
                                End If
                            End If
                        End If
                    Next intCount
                Catch
                    MsgBox("Профиль был закрыт!!!", vbSystemModal + vbCritical, "Сообщение")
                    Exit Sub
                End Try
                '''''''''''''''Вставка новых тросов и проводов от опоры к опоре''''''''''''
                Dim tochkaNach(2) As Double
                Dim tochkaKon(2) As Double
                Dim nap00 As Double = Механика.TextBox18.Text
                For i12 As Integer = kolonkaNach To kolonkaKon - 2 Step 2
                    Dim blkRefObj = DirectCast(Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(i12, 0).Tag), Object)
                    Dim blkRefObj2 = DirectCast(Механика.Activdoc99.HandleToObject(Механика.DataGridView2P(i12 + 2, 0).Tag), Object)
                    Dim dbxProps As Object = blkRefObj.getdynamicblockproperties
                    Dim dbxProps2 As Object = blkRefObj2.getdynamicblockproperties

                    Dim ipstart As Object = blkRefObj.Insertionpoint
                    Dim ipend As Object = blkRefObj2.Insertionpoint
                    tochkaNach(0) = ipstart(0)
                    tochkaNach(1) = ipstart(1)
                    tochkaNach(2) = 0.0
                    tochkaKon(0) = ipend(0)
                    tochkaKon(1) = ipend(1)
                    tochkaKon(2) = 0.0
                    Try
                        Dim LO As Double = 0.0
                        Dim GL As Double = 0.0
                        Dim Line1 As Object = Nothing
                        Dim F2 As Double = 0.0
                        Dim FF3 As Double = 0.0
                        Dim FF4 As Double = 0.0
                        Dim Stroka As String = ""
                        Dim Stroka2 As String = ""

                        ' Each ticked row I33 of DataGridView8P is one wire or ground wire; its
                        ' index also selects the I33-th "^" entry of the per-support strings read
                        ' below.
                        Dim poslStroka As Integer = Механика.DataGridView8P.Rows.Count - 1
                        For I33 As Integer = 0 To poslStroka
                            If Механика.DataGridView8P(0, I33).Value = True Then
                                ' ComboBox50P selects one of six column pairs, 19/20 up to 29/30,
                                ' of the left support's column, and LO and GL come from that pair.
                                ' Any other index leaves them at the previous wire's values, or 0
                                ' for the first wire of a span.
                                If Механика.ComboBox50P.SelectedIndex = 0 Then
                                    Dim Stroka3() As String = Механика.DataGridView2P(i12, 19).Value.ToString.Split("^")
                                    Dim Stroka4() As String = Механика.DataGridView2P(i12, 20).Value.ToString.Split("^")
                                    LO = Stroka3(I33)
                                    GL = Stroka4(I33)
                                End If
                                If Механика.ComboBox50P.SelectedIndex = 1 Then
                                    Dim Stroka3() As String = Механика.DataGridView2P(i12, 21).Value.ToString.Split("^")
                                    Dim Stroka4() As String = Механика.DataGridView2P(i12, 22).Value.ToString.Split("^")
                                    LO = Stroka3(I33)
                                    GL = Stroka4(I33)
                                End If
                                If Механика.ComboBox50P.SelectedIndex = 2 Then
                                    Dim Stroka3() As String = Механика.DataGridView2P(i12, 23).Value.ToString.Split("^")
                                    Dim Stroka4() As String = Механика.DataGridView2P(i12, 24).Value.ToString.Split("^")
                                    LO = Stroka3(I33)
                                    GL = Stroka4(I33)
                                End If
                                If Механика.ComboBox50P.SelectedIndex = 3 Then
                                    Dim Stroka3() As String = Механика.DataGridView2P(i12, 25).Value.ToString.Split("^")
                                    Dim Stroka4() As String = Механика.DataGridView2P(i12, 26).Value.ToString.Split("^")
                                    LO = Stroka3(I33)
                                    GL = Stroka4(I33)
                                End If
                                If Механика.ComboBox50P.SelectedIndex = 4 Then
                                    Dim Stroka3() As String = Механика.DataGridView2P(i12, 27).Value.ToString.Split("^")
                                    Dim Stroka4() As String = Механика.DataGridView2P(i12, 28).Value.ToString.Split("^")
                                    LO = Stroka3(I33)
                                    GL = Stroka4(I33)
                                End If
                                If Механика.ComboBox50P.SelectedIndex = 5 Then
                                    Dim Stroka3() As String = Механика.DataGridView2P(i12, 29).Value.ToString.Split("^")
                                    Dim Stroka4() As String = Механика.DataGridView2P(i12, 30).Value.ToString.Split("^")
                                    LO = Stroka3(I33)
                                    GL = Stroka4(I33)
                                End If

                                ' A wire's LO is listed only if the span's row-7 text contains its
                                ' column-4 value. Rows whose column-1 name contains "Трос" go to
                                ' Stroka2, the others to Stroka, joined like "12.50 ; 13.00".
                                If Механика.DataGridView2P(i12 + 1, 7).Value.ToString.Contains(Механика.DataGridView8P(4, I33).Value) Then
                                    If Механика.DataGridView8P(1, I33).Value.ToString.Contains("Трос") Then ' если трос
                                        If Stroka2 = "" Then
                                            Stroka2 = Format(LO, "0.00")
                                        Else
                                            Stroka2 = Stroka2 & " ; " & Format(LO, "0.00")
                                        End If
                                    Else
                                        If Stroka = "" Then
                                            Stroka = Format(LO, "0.00")
                                        Else
                                            Stroka = Stroka & " ; " & Format(LO, "0.00")
                                        End If
                                    End If
                                End If
                                Try
                                    ' Row-5 Tag is read as groups of four fields, with "^" and "*"
                                    ' both acting as separators. Field 3 is the 1-based wire row
                                    ' and field 1 an attachment height divided by 1000 and added
                                    ' to the row-6 value: 10 and "1500" give 11.5. The right
                                    ' support is read at the same group position, so both tags
                                    ' must list groups in the same order.
                                    Dim STRANGLES10 As String() = Механика.DataGridView2P(i12, 5).Tag.ToString.Replace("^", "*").Split("*")
                                    Dim STRANGLES11 As String() = Механика.DataGridView2P(i12 + 2, 5).Tag.ToString.Replace("^", "*").Split("*")
                                    Dim FF As Double = 0.0
                                    Dim FF2 As Double = 0.0
                                    ' The bound Length/4 - 1 is a Double, so 8 fields give groups
                                    ' 0 and 1; j1 then serves directly as an array index.
                                    For j1 As Double = 0 To STRANGLES10.Length / 4 - 1
                                        If STRANGLES10(j1 * 4 + 3) = CStr(I33 + 1) Then
                                            ' ARR_POINTS holds x, y, z triples, and its 50001
                                            ' slots fit 16667 vertices: one per whole unit of span
                                            ' plus the closing point.
                                            Dim ARR_POINTS(50000) As Double
                                            Dim ARR_POINTS_Count As Integer = 0
                                            FF = CDbl(Механика.DataGridView2P(i12, 6).Value) + STRANGLES10(j1 * 4 + 1) / 1000
                                            FF2 = CDbl(Механика.DataGridView2P(i12 + 2, 6).Value) + STRANGLES11(j1 * 4 + 1) / 1000
                                            ' FF3 and FF4 track the highest attachment on each
                                            ' support over all wires of this span; after each wire
                                            ' row they go to dynamic property 7 of the two blocks.
                                            Try
                                                If FF > FF3 Then
                                                    FF3 = FF
                                                End If
                                                If FF2 > FF4 Then
                                                    FF4 = FF2
                                                End If
                                            Catch
                                            End Try
                                            ' Dynamic property 3 ends at the lowest attachment:
                                            ' wire row 0 sets it, and later rows only lower it. If
                                            ' row 0 is not ticked, the value already in the block
                                            ' is the starting point.
                                            Try
                                                If I33 = 0 Then
                                                    dbxProps(3).value = FF / MASHv
                                                    dbxProps2(3).value = FF2 / MASHv
                                                Else
                                                    If dbxProps(3).value > FF / MASHv Then
                                                        dbxProps(3).value = FF / MASHv
                                                    End If
                                                    If dbxProps2(3).value > FF2 / MASHv Then
                                                        dbxProps2(3).value = FF2 / MASHv
                                                    End If

                                                End If
                                            Catch
                                            End Try
                                            ' The wire is the parabola y(k) = FF - GL·k·(F2 -
                                            ' k)/(2·LO), measured from the higher attachment. F2 =
                                            ' L + 2·LO·Δh/(L·GL) makes it pass through the lower
                                            ' attachment at k = L, with its low point at F2/2. For
                                            ' L 100, Δh 2 and 2·LO/GL 1000, F2 is 120, so the low
                                            ' point is 60 from the higher support.
                                            If tochkaNach(1) + FF / MASHv >= tochkaKon(1) + FF2 / MASHv Then
                                                F2 = CDbl(Механика.DataGridView2P(i12 + 1, 8).Value) + (2 * LO * (tochkaNach(1) * MASHv + FF - (tochkaKon(1) * MASHv + FF2))) / (CDbl(Механика.DataGridView2P(i12 + 1, 8).Value) * GL)
                                                ' k runs in whole steps from 0 up to the span length
                                                ' while X advances by k / MASHg; a span of 100.4
                                                ' stops the loop at k 100, and the closing point
                                                ' adds the exact far attachment.
                                                For k1 As Double = 0 To Механика.DataGridView2P(i12 + 1, 8).Value
                                                    ARR_POINTS(ARR_POINTS_Count) = tochkaNach(0) + k1 / MASHg
                                                    ARR_POINTS(ARR_POINTS_Count + 1) = tochkaNach(1) + (FF - GL * k1 * (F2 - k1) / (2 * LO)) / MASHv
                                                    ARR_POINTS(ARR_POINTS_Count + 2) = 0
                                                    ARR_POINTS_Count = ARR_POINTS_Count + 3
                                                Next
                                                ARR_POINTS(ARR_POINTS_Count) = tochkaNach(0) + CDbl(Механика.DataGridView2P(i12 + 1, 8).Value) / MASHg
                                                ARR_POINTS(ARR_POINTS_Count + 1) = tochkaKon(1) + FF2 / MASHv
                                                ARR_POINTS(ARR_POINTS_Count + 2) = 0
                                                ARR_POINTS_Count = ARR_POINTS_Count + 3
                                                ' The array is trimmed to the filled triples because
                                                ' AddPolyline builds one vertex from every three
                                                ' values.
                                                ReDim Preserve ARR_POINTS(ARR_POINTS_Count - 1)
                                                Line1 = Механика.Activdoc99.ModelSpace.AddPolyline(ARR_POINTS)
                                                ' The polyline goes on the same ground-wire or wire
                                                ' layer the deletion step scans, so a later rebuild
                                                ' of this section removes it again.
                                                If Механика.DataGridView8P(1, I33).Value.ToString.Contains("Трос") Then                                    ' если трос
                                                    Line1.Layer = "Профиль ВЛ_Трос"
                                                Else
                                                    Line1.Layer = "Профиль ВЛ_Провод"
                                                End If

                                            Else
                                                ' When the right attachment is higher, the curve is
                                                ' built from the right support instead. k measures
                                                ' from that support and runs down to 0, so the
                                                ' vertices still go left to right, and F2 uses the
                                                ' opposite height difference.
                                                F2 = CDbl(Механика.DataGridView2P(i12 + 1, 8).Value) + (2 * LO * (tochkaKon(1) * MASHv + FF2 - (tochkaNach(1) * MASHv + FF))) / (CDbl(Механика.DataGridView2P(i12 + 1, 8).Value) * GL)
                                                For k1 As Double = Механика.DataGridView2P(i12 + 1, 8).Value To 0 Step -1
                                                    ARR_POINTS(ARR_POINTS_Count) = tochkaNach(0) + (CDbl(Механика.DataGridView2P(i12 + 1, 8).Value) - k1) / MASHg
                                                    ARR_POINTS(ARR_POINTS_Count + 1) = tochkaKon(1) + (FF2 - GL * k1 * (F2 - k1) / (2 * LO)) / MASHv
                                                    ARR_POINTS(ARR_POINTS_Count + 2) = 0
                                                    ARR_POINTS_Count = ARR_POINTS_Count + 3
                                                Next
                                                ' The closing vertex is the right support's own X,
                                                ' so rounding in the loop cannot leave the wire
                                                ' short of the support.
                                                ARR_POINTS(ARR_POINTS_Count) = tochkaKon(0)
                                                ARR_POINTS(ARR_POINTS_Count + 1) = tochkaKon(1) + FF2 / MASHv
                                                ARR_POINTS(ARR_POINTS_Count + 2) = 0
                                                ARR_POINTS_Count = ARR_POINTS_Count + 3
                                                ReDim Preserve ARR_POINTS(ARR_POINTS_Count - 1)
                                                Line1 = Механика.Activdoc99.ModelSpace.AddPolyline(ARR_POINTS)
                                                If Механика.DataGridView8P(1, I33).Value.ToString.Contains("Трос") Then                                    ' если трос
                                                    Line1.Layer = "Профиль ВЛ_Трос"
                                                Else
                                                    Line1.Layer = "Профиль ВЛ_Провод"
                                                End If

                                            End If
                                        End If
                                    Next
                                    Try
                                        ' Highest attachments are divided by MASHv to turn real
                                        ' heights back into drawing units before they reach the
                                        ' blocks.
                                        dbxProps(7).value = FF3 / MASHv
                                        dbxProps2(7).value = FF4 / MASHv
                                    Catch
                                    End Try
                                Catch
                                End Try
                            End If
                        Next
                        '''''''''''''''''''''''''Вставка стрел в переходные опоры''''''''''''''''''''''''''''''''
                        Try
                            ' atrOtmetok(i12) is Nothing when the label step failed for this span; the
                            ' catch then leaves the sag text unwritten.
                            Dim OTM33 = atrOtmetok(i12)
                            ' Attribute 7 of the label at the span's right support gets the wire
                            ' values, attribute 8 the ground-wire values.
                            OTM33(7).TextString = Stroka
                        Catch
                        End Try
                        Try
                            Dim OTM34 = atrOtmetok(i12)
                            OTM34(8).TextString = Stroka2
                        Catch
                        End Try
                    Catch
                    End Try
                    Try
                        ' Updating both support blocks shows the changed dynamic properties in the
                        ' drawing.
                        blkRefObj.Update()
                        blkRefObj2.Update()
                    Catch
                    End Try
                Next
            Next

            Try
                ' Clearing the text before restoring the saved index makes this a selection change
                ' rather than a repeat of the current selection.
                Dim perp As Integer = ToolStripComboBox1.SelectedIndex
                ToolStripComboBox1.Text = Nothing
                ToolStripComboBox1.SelectedIndex = perp
            Catch ex As Exception
            End Try
            Try
                ' One application-level Update after all passes refreshes the CAD window once the
                ' edits are complete.
                AcadApp.Update()
            Catch
            End Try
            Try
                ' rng.Next with equal bounds returns that bound, so the toast always gets 2000 and
                ' a height of 100.
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                    .Height = rng.Next(100, 100)
                }
                toast.Show()
            Catch
            End Try
            ' Only this normal end restores the title; the early exits and the outer catch leave
            ' the progress text in place.
            Me.Text = "Редактор опоры"
        Catch
            MsgBox("Некоторые опоры были удалены, обновите профиль!!!", vbSystemModal + vbCritical, "Ошибка")
        End Try
    End Sub
End Class
