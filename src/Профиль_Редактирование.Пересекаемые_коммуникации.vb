' Adds a toolbar command to the profile-editing form that computes vertical gaps between a picked
' cable block with a pipe and the communications drawn across it. It checks the active document's
' subject and reads its scale properties. The user then picks a "Кабель" block of type "5). С
' трубой", and its dynamic properties become one pipe row with two sloped segments. Two passes
' over model space follow. The first collects core ellipses; the second adds a row to
' Профиль_Габарит's grid for each visible "Коммуникация" block in range, holding its labels, its X
' and the smallest gap found, and the rows end sorted by X. The result form is filled while hidden
' and revealed only on success, and every exit hides the progress bar.
Partial Public Class Профиль_Редактирование
    Inherits Form

    ''' <summary>
    ''' Runs the whole command in one method using jumps rather than helpers: each early exit either
    ''' leaves the outer Try with Exit Try or jumps to Конец, and both land on the statement that
    ''' hides the progress bar. Exceptions not caught by an inner handler are swallowed by the
    ''' outermost Catch, so the command then ends without a message.
    ''' </summary>
    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click
        Try
            '===Спрашиваем Профиль или нет
            Dim doc As Object = Nothing
            Dim notused As Object = Nothing
            Dim acCount As Integer = Nothing
            Кабель_основная.FunCAD(acCount, notused, doc)
            If acCount = 1 Then
                Exit Try
            End If
            Try
                ' An exception while reading the subject is swallowed, so a document whose summary
                ' cannot be read skips this check instead of ending the command; only a readable
                ' subject other than the expected text stops here.
                If doc.SummaryInfo.Subject <> "Профиль трассы" Then
                    MsgBox("Активный файл д.б. профилем трассы!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Конец
                End If
            Catch ex As Exception

            End Try

            ' Defaults used when the drawing lacks these custom properties or their text fails to
            ' convert.
            Dim kofPROF# = 50.0
            Dim kofPROFZ# = 500.0
            Dim kofX# = 100.0
            ' One Try covers all three reads and sprPROF is reused for each, so the first failure
            ' leaves that value and every later one at its default; a vertical scale that converts
            ' followed by a horizontal value that fails keeps kofPROFZ at 500 and kofX at 100.
            Try
                Dim sprPROF$ = ""
                doc.SummaryInfo.GetCustomByKey("Масштаб вертикальный", sprPROF)
                kofPROF = CDbl(sprPROF)
                doc.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", sprPROF)
                kofPROFZ = CDbl(sprPROF)

                doc.SummaryInfo.GetCustomByKey("Точка отсчета", sprPROF)
                ' Only the reference point has points turned into commas before conversion, so
                ' "12.5" is converted as "12,5"; the two scales are converted exactly as stored.
                kofX = CDbl(sprPROF.Replace(".", ","))
            Catch ex As Exception
            End Try
            Кабель_основная.FunActiv()

            ' Starts as a bare Object, so when progIDstr matches none of the three hosts below,
            ' the late-bound ObjectName read further down throws and the outer Catch ends the
            ' command silently.
            Dim PicPnt = New [Object]
            Dim kvlH2 As Object = Nothing
            Dim pp As Double() = New Double(2) {}

            Try
                ' Each host gets its own GetEntity argument handling: here the entity lands in
                ' PicPnt and the pick point arrives as an Object that is cast to a Double array.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim objTemp As [Object] = Nothing
                    doc.Utility.GetEntity(PicPnt, objTemp, "Выберите трубный переход!")
                    pp = CType(objTemp, Double())
                End If
                ' For this host pp is cleared and receives the pick point directly, while the
                ' entity comes back through objPicked and is copied into PicPnt.
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Dim objPicked As [Object] = Nothing
                    pp = Nothing
                    doc.Utility.GetEntity(objPicked, pp, "Выберите трубный переход!")
                    PicPnt = objPicked
                End If
                ' The pick point is dropped into MTcab; pp keeps its zero array, which the
                ' insertion point replaces before any use.
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim MTcab As Object = Nothing
                    doc.Utility.GetEntity(PicPnt, MTcab, "Выберите трубный переход!")
                End If
            Catch ex As Exception
                ' Any failure while picking, such as the user cancelling, shows a notice and jumps
                ' straight to the end without touching the result form.
                Try
                    Dim t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!") With {.Height = rng.Next(100, 100)}
                    t.Show()
                Catch
                End Try
                GoTo Конец
            End Try
            Dim objDivo As Double = 0

            ' Three nested checks guard the computation: a block reference, named "Кабель", whose
            ' property 8 reads "5). С трубой"; each failed check shows the same notice from its
            ' own Else branch below.
            If PicPnt.ObjectName = "AcDbBlockReference" Then
                If PicPnt.EffectiveName = "Кабель" Then
                    ' Dynamic property indices are positional: 0 to 3 give the two end offsets, 8
                    ' the type string, and 16 and 20 the values stored in the pipe row. A block
                    ' with fewer than nine properties throws at the type check, and the outer
                    ' Catch ends the command silently.
                    kvlH2 = PicPnt.GetDynamicBlockProperties
                    pp = PicPnt.InsertionPoint
                    ' Z is zeroed so the stored points are planar; p1 and p2 below likewise only
                    ' get X and Y.
                    pp(2) = 0
                    Dim p1 As Double() = New Double(2) {}
                    Dim p2 As Double() = New Double(2) {}
                    ' The ends are offsets from the insertion point: insertion (1000, 200) with
                    ' properties 0 to 3 of (-20, -5, 30, -4) gives p1 = (980, 195) and p2 = (1030,
                    ' 196). Both passes below filter by p1.X to p2.X, so if p1.X is not less than
                    ' p2.X nothing is found and the grid stays empty.
                    If kvlH2(8).value = "5). С трубой" Then
                        p1(0) = pp(0) + kvlH2(0).value
                        p1(1) = pp(1) + kvlH2(1).value
                        p2(0) = pp(0) + kvlH2(2).value
                        p2(1) = pp(1) + kvlH2(3).value

                        Профиль_Габарит.Show()
                        Профиль_Габарит.Visible = False
                        Профиль_Габарит.Opacity = 0
                        Профиль_Габарит.DataGridView1.RowCount = 0

                        ' The result form has just been shown but kept invisible and emptied; if
                        ' anything in this block throws, the Catch jumps past the statements that
                        ' reveal it, so it stays hidden.
                        Try           'все подписи объединяем в массив
                            Dim kvlFT2 = doc.ModelSpace
                            ToolStripProgressBar2.Value = 0
                            ToolStripProgressBar2.Visible = True
                            ' Two passes over model space take 2 * Count steps, and PerformStep
                            ' stops at Maximum. With an empty model space the maximum is -2, which
                            ' the progress bar rejects. The catch below then reports the error
                            ' and ends the command.
                            ToolStripProgressBar2.Maximum = 2 * kvlFT2.Count - 2
                            ToolStripProgressBar2.Step = 1
                            ' Pipe rows with columns 0 start point, 1 first end, 2 second end, 3
                            ' diameter, 4 casing thickness and 5 a flag. Only row 0 is ever filled
                            ' here, and kof2 counts filled rows, so the clearance loop later sees
                            ' zero or one pipe.
                            Dim truby(1, 5) As Object
                            Dim kof2 As Integer = 0
                            ' Holds up to 1001 core ellipses. One more throws out of range, and
                            ' the outer catch reports it and ends the command.
                            Dim zhily(1000, 2) As Object
                            ' kof3 counts the core ellipses stored in zhily; each zhily row holds
                            ' a start point and a major radius.
                            Dim kof3 As Integer = 0
                            ' The pipe row reuses the offsets behind p1 and p2, so columns 1 and 2
                            ' equal p1 and p2 in X and Y. If any conversion here fails, kof2 stays
                            ' 0, the clearance loop runs no iterations, and column 1 stays empty
                            ' in every row.
                            Try
                                Dim pdiam(2) As Double
                                pdiam(0) = pp(0)
                                pdiam(1) = pp(1)
                                Dim konec1(2) As Double
                                Dim konec2(2) As Double
                                konec1(0) = pdiam(0) + CDbl(kvlH2(0).value)
                                konec1(1) = pdiam(1) + CDbl(kvlH2(1).value)
                                konec2(0) = pdiam(0) + CDbl(kvlH2(2).value)
                                konec2(1) = pdiam(1) + CDbl(kvlH2(3).value)
                                ' Flag 1 lets the second segment be tested as well; the
                                ' first-segment test accepts either 0 or 1.
                                truby(kof2, 5) = 1
                                truby(kof2, 0) = pdiam
                                truby(kof2, 1) = konec1
                                truby(kof2, 2) = konec2
                                truby(kof2, 3) = CDbl(kvlH2(16).value) 'диаметр трубы
                                truby(kof2, 4) = CDbl(kvlH2(20).value) 'толщина футляра
                                kof2 += 1
                            Catch ex As Exception
                            End Try
                            ' First pass: every ellipse whose start point lies inside the X range
                            ' is kept as a possible core, for matching against "8) Пусто"
                            ' communications in the second pass.
                            For index = 0 To kvlFT2.Count - 1
                                ToolStripProgressBar2.PerformStep()
                                Dim kvlRS3 = kvlFT2.Item(index)
                                If kvlRS3.ObjectName = "AcDbEllipse" Then
                                    Dim insr(2) As Double
                                    insr = kvlFT2.Item(index).StartPoint 'проверяем матрицу подписей
                                    ' Bounds here are exclusive while the communication test below
                                    ' is inclusive, so an ellipse starting exactly at p1.X or p2.X
                                    ' is not collected.
                                    If insr(0) > p1(0) And insr(0) < p2(0) Then
                                        zhily(kof3, 0) = insr
                                        zhily(kof3, 1) = kvlFT2.Item(index).MajorRadius 'диаметр жилы
                                        kof3 += 1
                                    End If
                                End If
                            Next
                            ' Second pass: each visible "Коммуникация" block with insertion X from
                            ' p1.X to p2.X, ends included, adds one grid row. It has to come after
                            ' the first pass because the "8) Пусто" case reads zhily.
                            For index = 0 To kvlFT2.Count - 1
                                ToolStripProgressBar2.PerformStep()
                                Dim kvlRS5 = kvlFT2.Item(index)
                                If kvlRS5.ObjectName = "AcDbBlockReference" Then
                                    Dim kvlext3 = kvlFT2.Item(index)
                                    If kvlext3.EffectiveName = "Коммуникация" Then
                                        Dim kvlRS4 = kvlFT2.Item(index)
                                        ' Invisible communication blocks are ignored even when
                                        ' they lie inside the range.
                                        If kvlRS4.visible = True Then
                                            Dim insrt(2) As Double
                                            ' Insertion X places the row; dynamic property 0
                                            ' supplies the Y compared with the pipe, and property
                                            ' 8 the type string.
                                            insrt = kvlFT2.Item(index).Insertionpoint
                                            Dim kvlH5 As Object = kvlFT2.Item(index).getdynamicblockproperties
                                            Dim kvlPT5 = kvlFT2.Item(index).GetAttributes
                                            If insrt(0) >= p1(0) And insrt(0) <= p2(0) Then
                                                'нашли сечение
                                                Профиль_Габарит.DataGridView1.Rows.Add()

                                                ' Attribute 0 fills column 0 and attribute 1 column
                                                ' 2. Both reads sit outside any inner Try, so a
                                                ' block with fewer than two attributes throws to the
                                                ' outer handler, which shows the message and ends
                                                ' the whole command with the form still hidden.
                                                Dim t3 As String = kvlPT5(0).TextString
                                                Try
                                                    ' Strips MText width codes from \W up to the next
                                                    ' ";" after it, or the next "}" when there is
                                                    ' none. If neither character follows, the count
                                                    ' is negative.
                                                    ' Remove then throws, and the text keeps the
                                                    ' remaining codes.
                                                    While t3.Contains("\W")
                                                        ' Example: "{\W0.8;ABC}" finds \W at index 1 and ";"
                                                        ' at index 6, so six characters go and "{ABC}"
                                                        ' remains; the loop repeats while any \W is left.
                                                        Dim t31 As Integer = t3.IndexOf("\W")
                                                        Dim t32 As Integer
                                                        If t3.IndexOf(";", t31) >= 0 Then
                                                            t32 = t3.IndexOf(";", t31)
                                                        Else
                                                            t32 = t3.IndexOf("}", t31)
                                                        End If
                                                        t3 = t3.Remove(t31, t32 - t31 + 1)
                                                    End While
                                                Catch ex As Exception
                                                End Try
                                                Профиль_Габарит.DataGridView1.Item(0, Профиль_Габарит.DataGridView1.RowCount - 1).Value = t3
                                                ' Second attribute, cleaned the same way; its text
                                                ' is later converted to a number and compared with
                                                ' the gap shown in column 1.
                                                t3 = kvlPT5(1).TextString
                                                Try
                                                    While t3.Contains("\W")
                                                        Dim t31 As Integer = t3.IndexOf("\W")
                                                        Dim t32 As Integer
                                                        If t3.IndexOf(";", t31) >= 0 Then
                                                            t32 = t3.IndexOf(";", t31)
                                                        Else
                                                            t32 = t3.IndexOf("}", t31)
                                                        End If
                                                        t3 = t3.Remove(t31, t32 - t31 + 1)
                                                    End While
                                                Catch ex As Exception
                                                End Try
                                                Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value = t3
                                                Профиль_Габарит.DataGridView1.Item(3, Профиль_Габарит.DataGridView1.RowCount - 1).Value = insrt(0)

                                                ' Failures inside the clearance search are swallowed
                                                ' per row, leaving that row with the cells already
                                                ' set and moving on to the next entity.
                                                Try
                                                    ' Reset for each row; a gap of 1000 or more never
                                                    ' beats it, so such a row keeps column 1 empty.
                                                    Dim min# = 1000
                                                    ' With at most one pipe row, the Exit For statements
                                                    ' below stop after the first segment whose X range
                                                    ' holds the communication.
                                                    For jj = 0 To kof2 - 1
                                                        Dim p01(2) As Double
                                                        Dim p02(2) As Double
                                                        Dim ptr(2) As Double
                                                        ' p01 to p02 is the first sloped segment and p02 to
                                                        ' ptr the second; the same row supplies both.
                                                        p01 = truby(jj, 0)
                                                        p02 = truby(jj, 1)
                                                        ptr = truby(jj, 2)
                                                        ' Both halves of the Or share the X test and differ
                                                        ' only in the flag, so this accepts X from the start
                                                        ' to the first end, inclusive, with flag 0 or 1.
                                                        If (insrt(0) >= p01(0) And insrt(0) <= p02(0) And truby(jj, 5) = 0) Or (insrt(0) >= p01(0) And insrt(0) <= p02(0) And truby(jj, 5) = 1) Then
                                                            ' Chooses the measuring rule by whether the
                                                            ' communication's Y is greater than the segment's
                                                            ' start Y: if so the pipe diameter is subtracted
                                                            ' from the gap, otherwise the communication's own
                                                            ' size is added to its Y first.
                                                            If kvlH5(0).value > p01(1) Then
                                                                Dim kvl33#(2)
                                                                kvl33(0) = insrt(0)
                                                                ' Linear interpolation of the segment's Y at the
                                                                ' communication's X: p01 = (0, 10), p02 = (100, 20)
                                                                ' and X = 40 give 20 - 10 * 60 / 100 = 14. A
                                                                ' vertical segment forces X to equal both ends,
                                                                ' giving 0/0 = NaN; every comparison with NaN is
                                                                ' false, so min and the row stay unchanged.
                                                                kvl33(1) = p02(1) - (p02(1) - p01(1)) * (p02(0) - kvl33(0)) / (p02(0) - p01(0))

                                                                Dim ins31# = kvlH5(0).value
                                                                Dim ins34# = Math.Abs(ins31 - kvl33(1))
                                                                ' Example: communication Y 18, segment Y 14 and
                                                                ' diameter 0.5 give |18 - 14| - 0.5 = 3.5.
                                                                ins34 = ins34 - truby(jj, 3)
                                                                ' Only a smaller gap overwrites the row, and column
                                                                ' 1 and columns 4 and 5 are written together, so
                                                                ' they describe the same smallest gap found so far.
                                                                If min > ins34 Then
                                                                    ' Column 1 gets min scaled by kofPROF / 50, so with
                                                                    ' the default vertical scale of 50 it equals min,
                                                                    ' and with a scale of 100 a gap of 1.2 shows as
                                                                    ' 2.40.
                                                                    min = ins34

                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(min * kofPROF / 50, "0.00")
                                                                    ' Columns 4 and 5 keep the gap's two endpoints at
                                                                    ' the communication's X: its Y, and the segment Y
                                                                    ' raised by the diameter.
                                                                    Dim kvlp31(2) As Double   'коорд точек
                                                                    Dim kvlp32(2) As Double
                                                                    kvlp31(0) = insrt(0)
                                                                    kvlp32(0) = insrt(0)
                                                                    kvlp31(1) = ins31
                                                                    kvlp32(1) = kvl33(1) + truby(jj, 3)
                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp31
                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp32

                                                                    Try
                                                                        ' Column 2 holds the cleaned second attribute; when
                                                                        ' both values convert and the gap is smaller, the
                                                                        ' cell turns red and the form's label shows the
                                                                        ' warning. A non-numeric attribute makes the
                                                                        ' conversion throw, and the row is left uncoloured.
                                                                        If CDbl(Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value) < CDbl(Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value) Then
                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                            Профиль_Габарит.ToolStripLabel1.Text = "Габарит НЕ выдерживается!"
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                End If
                                                            Else
                                                                ' Communication Y not above the segment start: the
                                                                ' gap runs from the communication's Y plus a size
                                                                ' chosen by its type, with no pipe diameter
                                                                ' subtracted.
                                                                Dim kvl33#(2)
                                                                kvl33(0) = insrt(0)
                                                                kvl33(1) = p02(1) - (p02(1) - p01(1)) * (p02(0) - kvl33(0)) / (p02(0) - p01(0))

                                                                Dim ins31# = kvlH5(0).value
                                                                Dim diam = 0.0
                                                                ' Size by the type string in property 8: a pipe from
                                                                ' property 2, a pipe with casing from 6, a structure
                                                                ' from 18, the four cable types a fixed 0.1, and "8)
                                                                ' Пусто" none because cores are matched instead. A
                                                                ' type string matching none leaves diam at 0.0.
                                                                Try
                                                                    If kvlH5(8).value = "1) Труба" Then
                                                                        diam = kvlH5(2).value
                                                                    End If
                                                                    If kvlH5(8).value = "2) Труба с футляром" Then
                                                                        diam = kvlH5(6).value
                                                                    End If
                                                                    If kvlH5(8).value = "3) Сооружение" Then
                                                                        diam = kvlH5(18).value
                                                                    End If
                                                                    If kvlH5(8).value = "4) Кабели и телефоны №1" Then
                                                                        diam = 0.1
                                                                    End If
                                                                    If kvlH5(8).value = "5) Кабели и телефоны №2" Then
                                                                        diam = 0.1
                                                                    End If
                                                                    If kvlH5(8).value = "6) Кабели и телефоны №3" Then
                                                                        diam = 0.1
                                                                    End If
                                                                    If kvlH5(8).value = "7) Кабели и телефоны №4" Then
                                                                        diam = 0.1
                                                                    End If


                                                                    ' For an empty communication the gap is taken from a
                                                                    ' matching core ellipse instead of from the block
                                                                    ' itself.
                                                                    If kvlH5(8).value = "8) Пусто" Then
                                                                        For jj2 = 0 To kof3 - 1
                                                                            Dim p01_2(2) As Double
                                                                            p01_2 = zhily(jj2, 0)
                                                                            Dim p02_2# = zhily(jj2, 1) * 2 'диаметр жилы
                                                                            Dim ins31_2# = ins31
                                                                            ' A core matches when its start Y is within 2 of the
                                                                            ' communication's Y plus the core diameter and its
                                                                            ' start X within 2 of the communication's X: Y 10,
                                                                            ' radius 0.5 and start (40.5, 11.3) at X = 40 give
                                                                            ' |11.3 - 10 - 1| = 0.3 and 0.5, so it matches.
                                                                            If Math.Abs(p01_2(1) - ins31_2 - p02_2) < 2 And Math.Abs(p01_2(0) - insrt(0)) < 2 Then
                                                                                kvl33(0) = p01_2(0)
                                                                                ' The segment Y is re-interpolated at the core's X,
                                                                                ' and the gap is the plain distance from the core's
                                                                                ' start Y; several cores can match, and the smallest
                                                                                ' gap wins.
                                                                                kvl33(1) = p02(1) - (p02(1) - p01(1)) * (p02(0) - kvl33(0)) / (p02(0) - p01(0))
                                                                                ins31_2 = p01_2(1)

                                                                                Dim ins34_2# = Math.Abs(ins31_2 - kvl33(1))
                                                                                If min > ins34_2 Then
                                                                                    min = ins34_2

                                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(min * kofPROF / 50, "0.00")
                                                                                    Dim kvlp31(2) As Double   'коорд точек
                                                                                    Dim kvlp32(2) As Double
                                                                                    kvlp31(0) = p01_2(0)
                                                                                    kvlp32(0) = p01_2(0)
                                                                                    kvlp31(1) = ins31_2
                                                                                    kvlp32(1) = kvl33(1)
                                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp31
                                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp32

                                                                                    Try
                                                                                        If CDbl(Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value) < CDbl(Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value) Then
                                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                                            Профиль_Габарит.ToolStripLabel1.Text = "Габарит НЕ выдерживается!"
                                                                                        End If
                                                                                    Catch ex As Exception
                                                                                    End Try
                                                                                End If
                                                                            End If
                                                                        Next
                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                ' Runs outside the Try above, so it still runs when
                                                                ' reading the size threw, with diam still 0.0 in
                                                                ' that case.
                                                                If kvlH5(8).value <> "8) Пусто" Then
                                                                    ' Example: type "1) Труба" with property 2 of 0.5, Y
                                                                    ' 8 and segment Y 10 gives |8.5 - 10| = 1.5.
                                                                    ins31 += diam

                                                                    Dim ins34# = Math.Abs(ins31 - kvl33(1))
                                                                    If min > ins34 Then
                                                                        min = ins34

                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(min * kofPROF / 50, "0.00")
                                                                        Dim kvlp31(2) As Double   'коорд точек
                                                                        Dim kvlp32(2) As Double
                                                                        kvlp31(0) = insrt(0)
                                                                        kvlp32(0) = insrt(0)
                                                                        kvlp31(1) = ins31
                                                                        ' Unlike the upper case, the second endpoint is the
                                                                        ' segment Y itself, matching a gap from which no
                                                                        ' diameter was subtracted.
                                                                        kvlp32(1) = kvl33(1)
                                                                        Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp31
                                                                        Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp32

                                                                        Try
                                                                            If CDbl(Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value) < CDbl(Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value) Then
                                                                                Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                                Профиль_Габарит.ToolStripLabel1.Text = "Габарит НЕ выдерживается!"
                                                                            End If
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    End If
                                                                End If
                                                            End If
                                                            ' Stops at the first matching segment; a
                                                            ' communication at exactly p02.X fits both segments
                                                            ' and is measured on the first.
                                                            Exit For
                                                        End If
                                                        ' Second segment, from the first end to the second
                                                        ' end, tested only for rows flagged 1; the
                                                        ' measurement matches the first segment's, with the
                                                        ' casing thickness in place of the diameter.
                                                        If insrt(0) >= p02(0) And insrt(0) <= ptr(0) And truby(jj, 5) = 1 Then
                                                            ' Reassigning p01 and p02 lets the interpolation and
                                                            ' both branches below reuse the first segment's
                                                            ' formulas unchanged.
                                                            p01 = p02
                                                            p02 = ptr
                                                            If kvlH5(0).value > p01(1) Then
                                                                Dim kvl33#(2)
                                                                kvl33(0) = insrt(0)
                                                                kvl33(1) = p02(1) - (p02(1) - p01(1)) * (p02(0) - kvl33(0)) / (p02(0) - p01(0))

                                                                Dim ins31# = kvlH5(0).value
                                                                Dim ins34# = Math.Abs(ins31 - kvl33(1))
                                                                ' The casing thickness from column 4 is subtracted
                                                                ' here and added back to the second endpoint's Y
                                                                ' below.
                                                                ins34 = ins34 - truby(jj, 4)
                                                                If min > ins34 Then
                                                                    min = ins34

                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(min * kofPROF / 50, "0.00")
                                                                    Dim kvlp31(2) As Double   'коорд точек
                                                                    Dim kvlp32(2) As Double
                                                                    kvlp31(0) = insrt(0)
                                                                    kvlp32(0) = insrt(0)
                                                                    kvlp31(1) = ins31
                                                                    kvlp32(1) = kvl33(1) + truby(jj, 4)
                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp31
                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp32

                                                                    Try
                                                                        If CDbl(Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value) < CDbl(Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value) Then
                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                            Профиль_Габарит.ToolStripLabel1.Text = "Габарит НЕ выдерживается!"
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                End If

                                                            Else
                                                                ' Same rule as the lower case on the first segment,
                                                                ' now interpolated along the second segment.
                                                                Dim kvl33#(2)
                                                                kvl33(0) = insrt(0)
                                                                kvl33(1) = p02(1) - (p02(1) - p01(1)) * (p02(0) - kvl33(0)) / (p02(0) - p01(0))

                                                                Dim ins31# = kvlH5(0).value
                                                                Dim diam = 0.0
                                                                Try
                                                                    If kvlH5(8).value = "1) Труба" Then
                                                                        diam = kvlH5(2).value
                                                                    End If
                                                                    If kvlH5(8).value = "2) Труба с футляром" Then
                                                                        diam = kvlH5(6).value
                                                                    End If
                                                                    If kvlH5(8).value = "3) Сооружение" Then
                                                                        diam = kvlH5(18).value
                                                                    End If
                                                                    If kvlH5(8).value = "4) Кабели и телефоны №1" Then
                                                                        diam = 0.1
                                                                    End If
                                                                    If kvlH5(8).value = "5) Кабели и телефоны №2" Then
                                                                        diam = 0.1
                                                                    End If
                                                                    If kvlH5(8).value = "6) Кабели и телефоны №3" Then
                                                                        diam = 0.1
                                                                    End If
                                                                    If kvlH5(8).value = "7) Кабели и телефоны №4" Then
                                                                        diam = 0.1
                                                                    End If

                                                                    ' Core matching as on the first segment, with the
                                                                    ' segment Y taken along the second segment.
                                                                    If kvlH5(8).value = "8) Пусто" Then
                                                                        For jj2 = 0 To kof3 - 1
                                                                            Dim p01_2(2) As Double
                                                                            p01_2 = zhily(jj2, 0)
                                                                            Dim p02_2# = zhily(jj2, 1) * 2 'диаметр жилы
                                                                            Dim ins31_2# = ins31
                                                                            If Math.Abs(p01_2(1) - ins31_2 - p02_2) < 2 And Math.Abs(p01_2(0) - insrt(0)) < 2 Then
                                                                                kvl33(0) = p01_2(0)
                                                                                kvl33(1) = p02(1) - (p02(1) - p01(1)) * (p02(0) - kvl33(0)) / (p02(0) - p01(0))
                                                                                ins31_2 = p01_2(1)

                                                                                Dim ins34_2# = Math.Abs(ins31_2 - kvl33(1))
                                                                                If min > ins34_2 Then
                                                                                    min = ins34_2

                                                                                    Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(min * kofPROF / 50, "0.00")
                                                                                    Dim kvlp31(2) As Double   'коорд точек
                                                                                    Dim kvlp32(2) As Double
                                                                                    kvlp31(0) = p01_2(0)
                                                                                    kvlp32(0) = p01_2(0)
                                                                                    kvlp31(1) = ins31_2
                                                                                    kvlp32(1) = kvl33(1)
                                                                                    Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp31
                                                                                    Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp32

                                                                                    Try
                                                                                        If CDbl(Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value) < CDbl(Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value) Then
                                                                                            Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                                            Профиль_Габарит.ToolStripLabel1.Text = "Габарит НЕ выдерживается!"
                                                                                        End If
                                                                                    Catch ex As Exception
                                                                                    End Try
                                                                                End If
                                                                            End If
                                                                        Next
                                                                    End If
                                                                Catch ex As Exception
                                                                End Try
                                                                If kvlH5(8).value <> "8) Пусто" Then
                                                                    ins31 += diam

                                                                    Dim ins34# = Math.Abs(ins31 - kvl33(1))
                                                                    If min > ins34 Then
                                                                        min = ins34

                                                                        Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value = Format(min * kofPROF / 50, "0.00")
                                                                        Dim kvlp31(2) As Double   'коорд точек
                                                                        Dim kvlp32(2) As Double
                                                                        kvlp31(0) = insrt(0)
                                                                        kvlp32(0) = insrt(0)
                                                                        kvlp31(1) = ins31
                                                                        kvlp32(1) = kvl33(1)
                                                                        Профиль_Габарит.DataGridView1.Item(4, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp31
                                                                        Профиль_Габарит.DataGridView1.Item(5, Профиль_Габарит.DataGridView1.RowCount - 1).Value = kvlp32

                                                                        Try
                                                                            If CDbl(Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Value) < CDbl(Профиль_Габарит.DataGridView1.Item(2, Профиль_Габарит.DataGridView1.RowCount - 1).Value) Then
                                                                                Профиль_Габарит.DataGridView1.Item(1, Профиль_Габарит.DataGridView1.RowCount - 1).Style.ForeColor = Color.Red
                                                                                Профиль_Габарит.ToolStripLabel1.Text = "Габарит НЕ выдерживается!"
                                                                            End If
                                                                        Catch ex As Exception
                                                                        End Try
                                                                    End If
                                                                End If
                                                            End If
                                                            ' As on the first segment, a match here ends the
                                                            ' search for this row.
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            Профиль_Габарит.DataGridView1.Sort(Профиль_Габарит.DataGridView1.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
                        Catch error1 As Exception
                            ' Any exception not handled further in shows its message and skips the
                            ' reveal, so the result form stays hidden with opacity 0 and may hold
                            ' partial rows.
                            MsgBox(error1.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Конец
                        End Try

                        Профиль.Activdoc37 = doc          ' Сохраняем активный рабочий чертеж
                        Профиль_Габарит.kofPROF = 50
                        Профиль_Габарит.DataGridView1.ClearSelection()

                        Профиль_Габарит.Opacity = 100
                        Профиль_Габарит.Visible = True
                        ' Reached only after the form has been revealed; Профиль.Activdoc37 now
                        ' holds this drawing, and Профиль_Габарит.kofPROF is set to 50 whatever
                        ' vertical scale was read.
                        Try
                            Dim t = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!") With {.Height = rng.Next(100, 100)}
                            t.Show()
                        Catch
                        End Try
                    Else
                        ' Property 8 is not "5). С трубой": only a notice, nothing is computed.
                        Try
                            Dim t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!") With {.Height = rng.Next(100, 100)}
                            t.Show()
                        Catch
                        End Try
                        ' Exit Try leaves the outer Try, so control reaches Конец and the progress
                        ' bar is hidden.
                        Exit Try
                    End If
                Else
                    ' The picked block reference is not named "Кабель".
                    Try
                        Dim t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!") With {.Height = rng.Next(100, 100)}
                        t.Show()
                    Catch
                    End Try
                    Exit Try
                End If
            Else
                ' The picked entity is not a block reference.
                Try
                    Dim t = New ToastForm(rng.Next(2000, 2000), "Выберите трубный переход!") With {.Height = rng.Next(100, 100)}
                    t.Show()
                Catch
                End Try
                Exit Try
            End If
        Catch ex As Exception
        End Try
Конец:
        ' Every path reaches this statement: normal completion, each Exit Try, each GoTo Конец and
        ' the silent outer Catch, so the progress bar is hidden after every run.
        ToolStripProgressBar2.Visible = False
    End Sub
End Class
