Imports System.Data.SqlServerCe
Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Runtime.InteropServices
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to label m2, which only aborts thread1. Most drawing steps sit in
    ''' their own Try with an empty Catch, so a failing step is skipped silently and the rest still
    ''' run.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        ' PT1 and PT2 hold the drawing points of the first and second support. ent and ent1 keep
        ' the dynamic properties of those two support blocks so the wire loop can change them
        ' later.
        Dim PT1(2), PT2(2) As Double, blockobj, acadblk, blockref, attrs, attrs1, dynblock, ent, ent1
        Dim d3, d5, d6 As Object

        ent = Nothing
        ent1 = Nothing

        Dim i As Integer

        ' Set to 1 when the communication cannot be placed or has no height above the ground. The
        ' drawing is still saved, but the final message differs.
        Dim flag_off As Integer = 0

        Dim msgn, titlen As String, Style As MsgBoxStyle, Response As MsgBoxResult
        msgn = "Вы уверены, что хотите построить профиль ВЛ???"    ' Define message.
        Style = vbYesNoCancel
        titlen = "Сообщение"   ' Define title.

        Response = MsgBox(msgn, Style + vbQuestion + TopMostMsg, titlen)

        ' Any answer other than Yes skips the whole build.
        If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then
            GoTo m2
        Else

            Try
                ' A crossing of type index 1 or 2 needs both its distance (TextBox48) and its
                ' width (TextBox52). Both are used below to place the crossing and the second
                ' ground line, so an empty or zero value is rejected here.
                If (ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2) And (TextBox48.Text = "0" Or TextBox48.Text = "" Or TextBox52.Text = "0" Or TextBox52.Text = "") Then
                    MsgBox("Заполни параметры пересечения!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo m2
                End If
            Catch ex As Exception
            End Try
            Try
                ' A communication needs its distance from the first support (TextBox56), which
                ' becomes its X position. The RadioButton7 placement is refused when a profile is
                ' built.
                If (ComboBox32.Text <> "" And ComboBox32.Text <> Nothing) Then
                    If (TextBox56.Text = "" Or TextBox56.Text = "0") Then
                        MsgBox("Не выбрано расстояние от опоры №" + TextBox30.Text + "!!!", vbSystemModal + vbCritical, "Ошибка")
                        GoTo m2
                    End If
                    If RadioButton7.Checked Then
                        MsgBox("При построении профиля коммуникацию можно поставить только на землю", vbSystemModal + vbCritical, "Ошибка")
                        GoTo m2
                    End If
                End If
            Catch ex As Exception
            End Try
            blockobj = Nothing
            acadblk = Nothing
            ' The default save name includes TextBox45's text. The same text becomes the drawing
            ' title above the grid.
            SaveFileDialog1.FileName = "Профиль ВЛ (" + TextBox45.Text + ")"
            SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
            If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then
                ' An existing file is never overwritten. The method shows an error and ends
                ' through m2.
                If (File.Exists(SaveFileDialog1.FileName)) Then
                    MsgBox("Файл с таким именем уже существует!!!", vbSystemModal + vbCritical, "Ошибка")
                Else
                    Try
                        ' startForm runs on its own thread for the rest of the build. It is
                        ' aborted after saving and again at m2, each time inside a Try, so a
                        ' second abort or a failed start raises no error.
                        thread1 = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf startForm))
                        thread1.Start()
                    Catch ex As Exception

                    End Try
                    Dim M, n As Integer
                    Dim h, Nn, PE As Double

                    ' For AutoCAD three attempts are made in turn: the plain ProgID, then a
                    ' versioned ProgID, then a new instance made with Activator from the type of a
                    ' COM object, followed by a 5-second wait. Only when all three fail does the
                    ' method stop.
                    If Form1.progIDstr = "AutoCAD.Application" Then
                        Try
                            blockobj = CreateObject(Form1.progIDstr)
                        Catch ex As Exception
                            Try
                                blockobj = CreateObject("AutoCAD.Application.18.1")
                            Catch
                                Try
                                    Dim appType As Type = CreateObject("AutoCAD.Application").GetType
                                    blockobj = Activator.CreateInstance(appType, True)
                                    System.Threading.Thread.Sleep(5000)
                                Catch
                                    MsgBox("Не получется запустить AutoCAD!!!!!!", vbSystemModal + vbCritical, "Ошибка")
                                    GoTo m2
                                End Try
                            End Try
                        End Try
                    End If
                    ' NanoCAD and BricsCAD get a single attempt. Any other progIDstr value leaves
                    ' blockobj as Nothing, so opening the template then fails inside the Try and
                    ' ends the method with the open-template error.
                    If Form1.progIDstr = "NanoCAD.Application" Then
                        Try
                            blockobj = CreateObject(Form1.progIDstr)
                        Catch ex As Exception
                            MsgBox("Не получется запустить NanoCAD!!!!!!", vbSystemModal + vbCritical, "Ошибка")
                            GoTo m2
                        End Try
                    End If
                    If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                        Try
                            blockobj = CreateObject(Form1.progIDstr)
                        Catch ex As Exception
                            MsgBox("Не получется запустить BricsCAD!!!!!!", vbSystemModal + vbCritical, "Ошибка")
                            GoTo m2
                        End Try
                    End If
                    Try
                        ' The template is looked up first under the put path prefix and then in
                        ' the Файлы folder next to the executable. The second argument to
                        ' Documents.Open asks for read-only, and the result is later written to a
                        ' new file with SaveAs.
                        If (File.Exists(put + "Профиль ВЛ.dwg")) Then
                            acadblk = blockobj.Documents.Open(put + "Профиль ВЛ.dwg", True)
                        ElseIf (File.Exists(Application.StartupPath + "\Файлы\Профиль ВЛ.dwg")) Then
                            acadblk = blockobj.Documents.Open(Application.StartupPath + "\Файлы\Профиль ВЛ.dwg", True)
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", vbSystemModal + vbCritical, "Ошибка")
                            GoTo m2
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbSystemModal + vbCritical, "Ошибка")
                        GoTo m2
                    End Try

                    ' lst is the base elevation: the level that maps to drawing Y = 0.
                    Dim lst As Object
                    Dim Nh0, o0, d0 As Double
                    lst = Nothing
                    Nh0 = 0
                    ' o0 and d0 default to 1 so that the divisions below stay finite when a combo
                    ' box has no selection.
                    o0 = 1
                    d0 = 1
                    Try
                        ' PE is the depth kept below the lowest ground level, h is overwritten
                        ' before any read further down, and Nn becomes the second support's
                        ' initial top height. A value that does not parse closes the template
                        ' without saving and ends the method.
                        PE = CDbl(TextBox44.Text)
                        h = CDbl(TextBox20.Text)
                        Nn = CDbl(TextBox28.Text)
                    Catch ex As Exception
                        MsgBox("Неверно заданы исходные данные!!!", vbSystemModal + vbCritical, "Ошибка")
                        Try
                            acadblk.Close(False)
                        Catch
                        End Try
                        GoTo m2
                    End Try


                    Try
                        ' Vertical scale divisor o0 is 1 or 2, and horizontal divisor d0 is 1, 2
                        ' or 5. An elevation difference of 10 with o0 = 2 is drawn 5 units tall.
                        If ComboBox27.SelectedIndex = 0 Then o0 = 1
                        If ComboBox27.SelectedIndex = 1 Then o0 = 2

                        If ComboBox26.SelectedIndex = 0 Then d0 = 1
                        If ComboBox26.SelectedIndex = 1 Then d0 = 2
                        If ComboBox26.SelectedIndex = 2 Then d0 = 5

                        ' Nh0 becomes the lower of the two support ground elevations (TextBox26
                        ' first support, TextBox27 second). A crossing of any type other than
                        ' index 0 can lower it further through TextBox47.
                        If CDbl(TextBox27.Text) > CDbl(TextBox26.Text) Then
                            Nh0 = CDbl(TextBox26.Text)
                        Else
                            Nh0 = CDbl(TextBox27.Text)
                        End If

                        If (ComboBox28.Text <> "" And ComboBox28.Text <> Nothing) Then
                            If (ComboBox28.SelectedIndex <> 0) Then
                                If CDbl(TextBox47.Text) < Nh0 Then
                                    Nh0 = CDbl(TextBox47.Text)
                                End If
                            End If
                        End If

                        ' CInt rounds Nh0 to the nearest whole number before PE is subtracted.
                        ' Example: ground levels 152.4 and 150.7 with PE 5 give CInt(150.7) = 151,
                        ' so lst = 146, and the first support is drawn at Y = (152.4 − 146) / o0 =
                        ' 6.4 when o0 = 1.
                        lst = CInt(Nh0) - PE

                        ' These custom drawing properties pass the scales and base level to the
                        ' template. Str gives non-negative numbers a leading space, so 146 is
                        ' stored as " 146.00".
                        acadblk.SummaryInfo.SetCustomByKey("Масштаб", CStr(o0))
                        acadblk.SummaryInfo.SetCustomByKey("Масштаб(гор)", CStr(d0))
                        acadblk.SummaryInfo.SetCustomByKey("Точка отсчета", Str(lst) + ".00")

                    Catch ex As Exception

                    End Try


                    ' q and q1 start as a height derived from the support tables for the first and
                    ' second support. The wire loop then raises them to the highest wire
                    ' attachment, and they set the tops of the supports and of the drawing.
                    Dim PTX() As Double
                    Dim q, q1 As Double
                    q = 0
                    q1 = 0

                    Try
                        ' Support rows are matched by column 1 against the support type chosen for
                        ' each end. Column 7 holds '^'-separated values, and the rack combo box's
                        ' index selects one of them.
                        For M = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            If Form1.Database1DataSet1.Опора.Rows(M)(1) = ComboBox30.Text Then

                                Dim att_array As String() = Form1.Database1DataSet1.Опора.Rows(M)(7).ToString.Split("^")
                                For n = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                    If (Form1.Database1DataSet1._Стойка_ж_б.Rows(n)(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(n)(11)) = ComboBox21.SelectedItem Then
                                        ' The rack row is found by column 1 plus a space plus
                                        ' column 11 equal to the selected rack text. q is column 3
                                        ' minus the chosen value, divided by 1000. Example: 11000
                                        ' and 2500 give q = 8.5.
                                        q = (CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(n)(3)) - CDbl(att_array(ComboBox21.SelectedIndex))) / 1000
                                        Exit For
                                    End If
                                Next
                            End If

                            If Form1.Database1DataSet1.Опора.Rows(M)(1) = ComboBox31.Text Then

                                Dim att_array As String() = Form1.Database1DataSet1.Опора.Rows(M)(7).ToString.Split("^")
                                For n = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                    If (Form1.Database1DataSet1._Стойка_ж_б.Rows(n)(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(n)(11)) = ComboBox22.SelectedItem Then
                                        q1 = (CDbl(Form1.Database1DataSet1._Стойка_ж_б.Rows(n)(3)) - CDbl(att_array(ComboBox22.SelectedIndex))) / 1000
                                        Exit For
                                    End If
                                Next
                            End If
                            ' The scan stops once both ends have a nonzero q. If either support is
                            ' not found, the scan runs through every row and that q stays 0.
                            If q <> 0 And q1 <> 0 Then
                                Exit For
                            End If
                        Next
                    Catch
                    End Try

                    Try
                        ' The first support is at X = 5, the left edge of the profile. Its Y is
                        ' its ground elevation above lst, scaled by o0.
                        PT1(0) = 5
                        PT1(1) = (CDbl(TextBox26.Text) - lst) / o0
                        PT1(2) = 0

                        ' The template must define the dynamic block "Опора ВЛ". Attribute 0
                        ' receives the ground elevation text, and attribute 1 receives the support
                        ' number (underlined by the {\L…} format code) and its type on the next
                        ' paragraph.
                        blockref = acadblk.ModelSpace.InsertBlock(PT1, "Опора ВЛ", 1, 1, 1, 0)
                        attrs = blockref.GetAttributes
                        ent = blockref.GetDynamicBlockProperties

                        attrs(0).TextString = TextBox26.Text
                        attrs(1).TextString = "{\LОпора №" + TextBox30.Text + "}\P" + ComboBox30.SelectedItem

                        Try
                            For M = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                If Form1.Database1DataSet1.Опора.Rows(M)(1) = ComboBox30.SelectedItem Then
                                    Dim att_array As String() = Form1.Database1DataSet1.Опора.Rows(M)(7).ToString.Split("^")
                                    ' Dynamic property 5 receives the chosen column-7 value
                                    ' converted from thousandths and scaled by o0, e.g. 2500 with
                                    ' o0 = 2 gives 1.25. Any failure in this lookup sets it to 0.
                                    ent(5).value = CDbl(att_array(ComboBox21.SelectedIndex)) / 1000 / o0
                                    ' A support whose column 2 contains "анкерная" in any letter
                                    ' case gets property 9 set to "2. Угловая". Otherwise the
                                    ' template's value stays.
                                    If Form1.Database1DataSet1.Опора.Rows(M)(2).ToString.ToLower.Contains("анкерная") Then
                                        ent(9).value = "2. Угловая"
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            ent(5).value = 0

                        End Try


                        'Дальше текст
                        Try
                            Dim PT2t(2), PT3t(2) As Double
                            ' The type label is placed under the support at the fixed Y of −2.75,
                            ' the label row of the template.
                            PT3t(0) = PT1(0)
                            PT3t(1) = -2.75
                            attrs1 = acadblk.ModelSpace.AddText(ComboBox30.SelectedItem, PT3t, 0.2)
                            attrs1.layer = "Профиль ВЛ_Надписи"
                            ' Alignment 10 is middle-centre. Move then shifts the text by the
                            ' vector from the all-zero point PT2t to PT3t, which puts the text's
                            ' alignment point, starting at the origin, on PT3t.
                            attrs1.Alignment = 10
                            attrs1.Move(PT2t, PT3t)

                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try


                    Try
                        ' The second support sits one span (TextBox32) to the right, the span
                        ' being divided by d0. Example: span 100 with d0 = 2 gives X = 55.
                        PT2(0) = 5 + (CDbl(TextBox32.Text) / d0)
                        PT2(1) = (CDbl(TextBox27.Text) - lst) / o0
                        PT2(2) = 0


                        blockref = acadblk.ModelSpace.InsertBlock(PT2, "Опора ВЛ", 1, 1, 1, 0)
                        attrs = blockref.GetAttributes
                        ent1 = blockref.GetDynamicBlockProperties

                        attrs(0).TextString = TextBox27.Text
                        attrs(1).TextString = "{\LОпора №" + TextBox31.Text + "}\P" + ComboBox31.SelectedItem
                        ' Properties 3 and 7 start from Nn. The wire loop below overwrites both as
                        ' soon as at least one wire row matches.
                        ent1(3).value = Nn / o0
                        ent1(7).value = Nn / o0 + 0.3

                        Try
                            For M = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                If Form1.Database1DataSet1.Опора.Rows(M)(1) = ComboBox31.SelectedItem Then
                                    Dim att_array As String() = Form1.Database1DataSet1.Опора.Rows(M)(7).ToString.Split("^")
                                    ent1(5).value = CDbl(att_array(ComboBox22.SelectedIndex)) / 1000 / o0
                                    If Form1.Database1DataSet1.Опора.Rows(M)(2).ToString.ToLower.Contains("анкерная") Then
                                        ent1(9).value = "2. Угловая"
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            ent1(5).value = 0

                        End Try
                        ' Property 0 is set to Short 1 only on the second support. The first
                        ' support keeps the template's value.
                        ent1(0).value = 1S

                        'Дальше текст
                        Try
                            Dim PT2t(2), PT3t(2) As Double
                            PT3t(0) = PT2(0)
                            PT3t(1) = -2.75
                            attrs1 = acadblk.ModelSpace.AddText(ComboBox31.SelectedItem, PT3t, 0.2)
                            attrs1.layer = "Профиль ВЛ_Надписи"
                            attrs1.Alignment = 10
                            attrs1.Move(PT2t, PT3t)

                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try


                    Dim PTc, PT3c As Double()

                    Try

                        'Черные отметки

                        If ComboBox28.Text = "" Or ComboBox28.Text = "Земля" Then
                            ' With no crossing, or ground, the ground profile is one straight line
                            ' between the two supports' ground points.
                            PTc = New Double(2) {}
                            PT3c = New Double(2) {}
                            Dim PTpc(14) As Double

                            ' Layers.Add is called in each branch, so the layer and its colour,
                            ' linetype and weight exist before a line is put on it.
                            d6 = acadblk.Layers.Add("Профиль ВЛ_Черные отметки")
                            d6.color = 3
                            d6.Linetype = "Continuous"
                            d6.Lineweight = 40

                            PTc(0) = PT2(0)
                            PTc(1) = PT2(1)
                            PTc(2) = PT2(2)
                            PT3c(0) = PT1(0)
                            PT3c(1) = PT1(1)
                            PT3c(2) = PT1(2)

                            ' The crossing-point search below finds ground lines only by this
                            ' layer name, so the line must be placed on it.
                            d5 = acadblk.ModelSpace.AddLine(PT3c, PTc)

                            d5.layer = "Профиль ВЛ_Черные отметки"
                        End If

                        'Черные отметки под автодорогой
                        If ComboBox28.Text = "Автодорога" Then
                            PTc = New Double(2) {}
                            PT3c = New Double(2) {}

                            d6 = acadblk.Layers.Add("Профиль ВЛ_Черные отметки")
                            d6.color = 3
                            d6.Linetype = "Continuous"
                            d6.Lineweight = 40

                            ' PTc starts at the crossing's near edge: TextBox48 from the first
                            ' support at the crossing elevation TextBox47. Example: 30 with d0 = 1
                            ' gives X = 35.
                            PTc(0) = 5 + (CDbl(TextBox48.Text) / d0)
                            PTc(1) = (CDbl(TextBox47.Text) - lst) / o0
                            PTc(2) = 0

                            ' Property 0 of the crossing block is the crossing width on the
                            ' drawing, and property 2 is its type text.
                            blockref = acadblk.ModelSpace.InsertBlock(PTc, "Пересечение №1", 1, 1, 1, 0)
                            attrs = blockref.GetAttributes
                            dynblock = blockref.GetDynamicBlockProperties

                            attrs(0).TextString = TextBox47.Text
                            dynblock(0).value = CDbl(TextBox52.Text) / d0
                            dynblock(2).value = "Дорога"

                            Try
                                ' Each "Отметка земли" mark takes its own Y as property 2 and gets
                                ' an empty attribute 1. A failure here does not stop the ground
                                ' lines.
                                blockref = acadblk.ModelSpace.InsertBlock(PTc, "Отметка земли", 1, 1, 1, 0)
                                attrs = blockref.GetAttributes
                                dynblock = blockref.GetDynamicBlockProperties

                                attrs(1).TextString = ""
                                dynblock(2).value = PTc(1)
                            Catch ex As Exception

                            End Try

                            ' The first ground line runs from the first support to the crossing's
                            ' near edge. After PTc is shifted by the width, the second runs from
                            ' the second support to the far edge, so no ground line crosses the
                            ' crossing itself.
                            PT3c(0) = PT1(0)
                            PT3c(1) = PT1(1)
                            PT3c(2) = PT1(2)
                            d5 = acadblk.ModelSpace.AddLine(PT3c, PTc)

                            d5.layer = "Профиль ВЛ_Черные отметки"

                            ' This moves PTc in place, and the next mark is put at the far edge.
                            ' With distance 30, width 12 and d0 = 1 the edges are at X = 35 and X
                            ' = 47.
                            PTc(0) = PTc(0) + (CDbl(TextBox52.Text) / d0)
                            PT3c(0) = PT2(0)
                            PT3c(1) = PT2(1)
                            PT3c(2) = PT2(2)
                            d5 = acadblk.ModelSpace.AddLine(PT3c, PTc)

                            d5.layer = "Профиль ВЛ_Черные отметки"

                            Try
                                blockref = acadblk.ModelSpace.InsertBlock(PTc, "Отметка земли", 1, 1, 1, 0)
                                attrs = blockref.GetAttributes
                                dynblock = blockref.GetDynamicBlockProperties

                                attrs(1).TextString = ""
                                dynblock(2).value = PTc(1)
                            Catch ex As Exception

                            End Try

                        End If

                        'Черные отметки под водным препятствием
                        If ComboBox28.Text = "Водное препятствие" Then
                            ' This branch draws the same geometry as the road branch. Only the
                            ' text in property 2 of the crossing block differs.
                            PTc = New Double(2) {}
                            PT3c = New Double(2) {}

                            d6 = acadblk.Layers.Add("Профиль ВЛ_Черные отметки")
                            d6.color = 3
                            d6.Linetype = "Continuous"
                            d6.Lineweight = 40

                            PTc(0) = 5 + (CDbl(TextBox48.Text) / d0)
                            PTc(1) = (CDbl(TextBox47.Text) - lst) / o0
                            PTc(2) = 0

                            blockref = acadblk.ModelSpace.InsertBlock(PTc, "Пересечение №1", 1, 1, 1, 0)
                            attrs = blockref.GetAttributes
                            dynblock = blockref.GetDynamicBlockProperties

                            attrs(0).TextString = TextBox47.Text
                            dynblock(0).value = CDbl(TextBox52.Text) / d0
                            dynblock(2).value = "Водоем"

                            Try
                                blockref = acadblk.ModelSpace.InsertBlock(PTc, "Отметка земли", 1, 1, 1, 0)
                                attrs = blockref.GetAttributes
                                dynblock = blockref.GetDynamicBlockProperties

                                attrs(1).TextString = ""
                                dynblock(2).value = PTc(1)
                            Catch ex As Exception

                            End Try


                            PT3c(0) = PT1(0)
                            PT3c(1) = PT1(1)
                            PT3c(2) = PT1(2)
                            d5 = acadblk.ModelSpace.AddLine(PT3c, PTc)

                            d5.layer = "Профиль ВЛ_Черные отметки"

                            PTc(0) = PTc(0) + (CDbl(TextBox52.Text) / d0)
                            PT3c(0) = PT2(0)
                            PT3c(1) = PT2(1)
                            PT3c(2) = PT2(2)
                            d5 = acadblk.ModelSpace.AddLine(PT3c, PTc)

                            d5.layer = "Профиль ВЛ_Черные отметки"


                            Try
                                blockref = acadblk.ModelSpace.InsertBlock(PTc, "Отметка земли", 1, 1, 1, 0)
                                attrs = blockref.GetAttributes
                                dynblock = blockref.GetDynamicBlockProperties

                                attrs(1).TextString = ""
                                dynblock(2).value = PTc(1)
                            Catch ex As Exception

                            End Try

                        End If

                        'Отметка пересечения
                        Try
                            ' A communication is drawn only when one is chosen. Any failure inside
                            ' this block skips the rest of it, and control goes on to m1.
                            If (ComboBox32.Text <> "" And ComboBox32.Text <> Nothing) Then
                                PTX = New Double(2) {}
                                If RadioButton7.Checked Then
                                    Try
                                        ' For the RadioButton7 placement the communication's top
                                        ' (TextBox55) must be above its base (TextBox51).
                                        ' Otherwise flag_off is set and nothing is drawn.
                                        If CDbl(TextBox55.Text) <= CDbl(TextBox51.Text) Then
                                            flag_off = 1
                                            GoTo m1
                                        End If
                                    Catch
                                    End Try
                                    ' The base of the communication is placed directly at the
                                    ' elevation given in TextBox51.
                                    PTX(0) = 5 + (CDbl(TextBox56.Text) / d0)
                                    PTX(1) = (CDbl(TextBox51.Text) - CDbl(lst)) / o0
                                    PTX(2) = 0
                                Else
                                    ' In this branch the base Y is the ground height at the
                                    ' communication's X, read from the ground lines already in the
                                    ' drawing. The black-marks steps above must therefore run
                                    ' first.
                                    PTX(0) = 5 + (CDbl(TextBox56.Text) / d0)
                                    PTX(2) = 0
                                    Try
                                        Dim l1, l2, c1 As Object
                                        l1 = Nothing
                                        l2 = Nothing

                                        Dim PT21(2), PT31(2) As Double
                                        l1 = acadblk.ModelSpace
                                        Dim length As Integer = 0
                                        ' Every line on the black-marks layer counts, template
                                        ' lines included. The first line whose X range contains
                                        ' PTX(0) is used.
                                        For c1 = 0 To l1.Count - 1
                                            If l1.Item(c1).ObjectName = "AcDbLine" Then
                                                If (l1.Item(c1).Layer = "Профиль ВЛ_Черные отметки") Then
                                                    l2 = l1.Item(c1)
                                                    PT21 = l2.StartPoint
                                                    PT31 = l2.EndPoint
                                                    ' The endpoints are ordered by X so that one range
                                                    ' test and one interpolation cover lines drawn in
                                                    ' either direction.
                                                    If PT21(0) < PT31(0) Then
                                                        If (PT21(0) <= PTX(0) And PT31(0) >= PTX(0)) Then
                                                            ' Linear interpolation. A line from (5,10) to
                                                            ' (55,12) and PTX(0) = 30 give 10 + 2 · 25 / 50 =
                                                            ' 11.
                                                            PTX(1) = PT21(1) + (PT31(1) - PT21(1)) * (PTX(0) - PT21(0)) / (PT31(0) - PT21(0))
                                                            length = 1
                                                            Exit For
                                                        End If
                                                    Else
                                                        Dim PTm(2) As Double
                                                        PTm = PT31

                                                        PT31 = PT21
                                                        PT21 = PTm
                                                        If (PT21(0) <= PTX(0) And PT31(0) >= PTX(0)) Then
                                                            PTX(1) = PT21(1) + (PT31(1) - PT21(1)) * (PTX(0) - PT21(0)) / (PT31(0) - PT21(0))
                                                            length = 1
                                                            Exit For
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                        ' No line spans the X, for example when the communication
                                        ' falls inside a road or water crossing, where no ground
                                        ' line is drawn. flag_off is set and the communication is
                                        ' skipped.
                                        If length = 0 Then
                                            flag_off = 1
                                            GoTo m1
                                        End If
                                    Catch
                                    End Try
                                    Try
                                        ' PTX(1) · o0 + lst converts the drawing Y back to a
                                        ' ground elevation. A top at or below the ground sets
                                        ' flag_off and skips the block.
                                        If (CDbl(TextBox55.Text) - (PTX(1) * o0 + CDbl(lst))) / o0 <= 0 Then
                                            flag_off = 1
                                            GoTo m1
                                        End If
                                    Catch
                                    End Try

                                End If

                                ' The "Коммуникация" block stands on PTX, and property 0 is its
                                ' height above the base, scaled by o0.
                                blockref = acadblk.ModelSpace.InsertBlock(PTX, "Коммуникация", 1, 1, 1, 0)
                                attrs = blockref.GetAttributes
                                dynblock = blockref.GetDynamicBlockProperties
                                attrs(0).TextString = ComboBox32.SelectedItem
                                attrs(0).Height = 0.25
                                dynblock(8).value = "9) ВЛ"
                                If RadioButton7.Checked Then
                                    ' Example for the ground branch: top 160, ground Y 11 with o0
                                    ' = 1 and lst 146 give 160 − 157 = 3.
                                    dynblock(0).value = (CDbl(TextBox55.Text) - CDbl(TextBox51.Text)) / o0
                                Else
                                    dynblock(0).value = (CDbl(TextBox55.Text) - (PTX(1) * o0 + CDbl(lst))) / o0
                                End If

                                dynblock(11).value = "2) Действующая"


                            End If
                        Catch
                        End Try
' Every GoTo m1 lands here, so a skipped communication still goes on to the ground marks and
' wires.
m1:
                    Catch

                    End Try

                    Try

                        ' Ground marks at both supports are labelled with the support numbers, and
                        ' their property 2 is their own drawing Y.
                        blockref = acadblk.ModelSpace.InsertBlock(PT1, "Отметка земли", 1, 1, 1, 0)
                        attrs = blockref.GetAttributes
                        dynblock = blockref.GetDynamicBlockProperties
                        attrs(1).TextString = "№" + TextBox30.Text
                        dynblock(2).value = PT1(1)

                        blockref = acadblk.ModelSpace.InsertBlock(PT2, "Отметка земли", 1, 1, 1, 0)
                        attrs = blockref.GetAttributes
                        dynblock = blockref.GetDynamicBlockProperties
                        attrs(1).TextString = "№" + TextBox31.Text
                        dynblock(2).value = PT2(1)
                    Catch
                    End Try

                    Dim xpprov, ypprov, alpha, b, z, v As Double
                    Dim PV1() As Double
                    Dim j2 As Integer
                    ' first_w is shared by the wire and spacer loops, so the lowest-attachment
                    ' rule for property 3 of both supports covers rows from both grids.
                    Dim first_w As Boolean = True
                    b = 0
                    ' h is reset here and then read per row from DataGridView17.
                    h = 0
                    alpha = 0


                    Try
                        Dim blockAcadLineCollection11 As Object
                        v = 0

                        Try
                            ' The wire layer is created once before the loops. If that fails, the
                            ' polylines are still added, and only their layer assignment may fail.
                            blockAcadLineCollection11 = acadblk.Layers.Add("Профиль ВЛ_Провод")
                            blockAcadLineCollection11.Color = 1
                            blockAcadLineCollection11.Linetype = "Continuous"
                            blockAcadLineCollection11.Lineweight = 40
                        Catch ex As Exception

                        End Try

                        'Provod

                        For i = 0 To DataGridView17.Rows.Count - 1
                            For j = 0 To DataGridView50.Rows.Count - 1
                                If DataGridView50.Item(3, j).Value = CStr(i + 1) Then
                                    ' A fresh fixed buffer is used for each curve. Each vertex
                                    ' takes three entries (X, Y, Z), and the buffer is trimmed
                                    ' with ReDim Preserve to the entries actually used.
                                    PV1 = New Double(50000) {}
                                    j2 = 0
                                    ' Rows link by number: column 3 of DataGridView50 equals the
                                    ' 1-based row of DataGridView17. The attachment height at each
                                    ' support is that row's base height (column 1 or 2) plus this
                                    ' row's offset in thousandths, e.g. 10.5 + 1200 / 1000 = 11.7.
                                    xpprov = CDbl(DataGridView17.Item(1, i).Value) + CDbl(DataGridView50.Item(1, j).Value) / 1000
                                    ypprov = CDbl(DataGridView17.Item(2, i).Value) + CDbl(DataGridView50.Item(1, j).Value) / 1000

                                    ' RadioButton4 picks columns 5 and 6 as alpha and h for the
                                    ' sag formula. Otherwise columns 8 and 9 are used.
                                    If RadioButton4.Checked Then
                                        b = DataGridView17.Item(4, i).Value
                                        alpha = DataGridView17.Item(5, i).Value
                                        h = DataGridView17.Item(6, i).Value
                                    Else
                                        b = DataGridView17.Item(7, i).Value
                                        alpha = DataGridView17.Item(8, i).Value
                                        h = DataGridView17.Item(9, i).Value
                                    End If
                                    Try
                                        ' q and q1 grow to the highest attachment seen at each
                                        ' support. They later set property 7 of both supports and
                                        ' the drawing height.
                                        If xpprov > q Then
                                            q = xpprov
                                        End If
                                        If ypprov > q1 Then
                                            q1 = ypprov
                                        End If
                                    Catch

                                    End Try
                                    Try
                                        ' For the first attachment found the support's property 3 is
                                        ' overwritten. For later ones it is only lowered, so it
                                        ' ends at the lowest attachment height divided by o0.
                                        If first_w Then
                                            ent(3).value = xpprov / o0
                                            ent1(3).value = ypprov / o0
                                            first_w = False
                                        Else
                                            If ent(3).value > xpprov / o0 Then
                                                ent(3).value = xpprov / o0
                                            End If
                                            If ent1(3).value > ypprov / o0 Then
                                                ent1(3).value = ypprov / o0
                                            End If
                                        End If

                                    Catch

                                    End Try

                                    ' The curve is measured from whichever attachment point is
                                    ' higher: from the first support in this branch, from the
                                    ' second in the other.
                                    If (PT1(1) + xpprov / o0) >= (PT2(1) + ypprov / o0) Then

                                        ' v is chosen so that the sag drop at the far end equals
                                        ' the height difference Δ between the attachments: alpha ·
                                        ' L · (v − L) / (2h) = Δ. Example: L = 100, Δ = 2, h = 1,
                                        ' alpha = 0.01 give v = 104 and an end drop of 0.01 · 100
                                        ' · 4 / 2 = 2.
                                        v = CDbl(TextBox32.Text) + 2 * h * ((PT1(1) * o0 + xpprov) - (PT2(1) * o0 + ypprov)) / (CDbl(TextBox32.Text) * alpha)

                                        z = CDbl(TextBox32.Text)
                                        ' One vertex per unit step of b0 from 0 up to the span.
                                        ' The drop alpha · b0 · (v − b0) / (2h) is 0 at b0 = 0,
                                        ' and with equal heights (v = L) it is largest at
                                        ' mid-span, e.g. 12.5 at b0 = 50 for L = 100, h = 1, alpha
                                        ' = 0.01.
                                        For b0 = 0 To z
                                            PV1(j2) = 5 + (b0 / d0)
                                            PV1(j2 + 1) = PT1(1) + (xpprov - alpha * b0 * (v - b0) / (2 * h)) / o0
                                            PV1(j2 + 2) = 0
                                            j2 += 3
                                        Next
                                        ' The closing vertex pins the curve exactly to the far
                                        ' attachment, which matters when the span is not a whole
                                        ' number and the loop stops short of it.
                                        PV1(j2) = 5 + (CDbl(TextBox32.Text) / d0)
                                        PV1(j2 + 1) = PT2(1) + ypprov / o0
                                        PV1(j2 + 2) = 0
                                        j2 += 3
                                        ReDim Preserve PV1(j2 - 1)

                                        d3 = acadblk.ModelSpace.AddPolyline(PV1)
                                        d3.Layer = "Профиль ВЛ_Провод"
                                    Else

                                        ' Mirror case: Δ is measured from the second support
                                        ' downward, and b0 counts distance back from the second
                                        ' support.
                                        v = CDbl(TextBox32.Text) + 2 * h * ((PT2(1) * o0 + ypprov) - (PT1(1) * o0 + xpprov)) / (CDbl(TextBox32.Text) * alpha)

                                        z = CDbl(TextBox32.Text)
                                        ' b0 runs down from the span, so the vertices are still
                                        ' added left to right: X = 5 + (L − b0) / d0 starts at the
                                        ' first support.
                                        For b0 = z To 0 Step -1
                                            PV1(j2) = 5 + ((CDbl(TextBox32.Text) - b0) / d0)
                                            PV1(j2 + 1) = PT2(1) + (ypprov - alpha * b0 * (v - b0) / (2 * h)) / o0
                                            PV1(j2 + 2) = 0
                                            j2 += 3
                                        Next
                                        ' The closing vertex is exactly the second support's
                                        ' attachment point.
                                        PV1(j2) = PT2(0)
                                        PV1(j2 + 1) = PT2(1) + ypprov / o0
                                        PV1(j2 + 2) = 0
                                        j2 += 3
                                        ReDim Preserve PV1(j2 - 1)

                                        d3 = acadblk.ModelSpace.AddPolyline(PV1)
                                        d3.Layer = "Профиль ВЛ_Провод"
                                    End If


                                End If
                            Next

                            'Razer
                            For j = 0 To DataGridView51.Rows.Count - 1
                                ' The spacer grid links by column 0 and takes its offset from
                                ' column 2. Otherwise it repeats the wire drawing rules, including
                                ' the q and q1 updates.
                                If DataGridView51.Item(0, j).Value = CStr(i + 1) Then
                                    PV1 = New Double(50000) {}
                                    j2 = 0
                                    xpprov = CDbl(DataGridView17.Item(1, i).Value) + CDbl(DataGridView51.Item(2, j).Value) / 1000
                                    ypprov = CDbl(DataGridView17.Item(2, i).Value) + CDbl(DataGridView51.Item(2, j).Value) / 1000

                                    If RadioButton4.Checked Then
                                        b = DataGridView17.Item(4, i).Value
                                        alpha = DataGridView17.Item(5, i).Value
                                        h = DataGridView17.Item(6, i).Value
                                    Else
                                        b = DataGridView17.Item(7, i).Value
                                        alpha = DataGridView17.Item(8, i).Value
                                        h = DataGridView17.Item(9, i).Value
                                    End If

                                    Try
                                        If xpprov > q Then
                                            q = xpprov
                                        End If
                                        If ypprov > q1 Then
                                            q1 = ypprov
                                        End If
                                    Catch

                                    End Try
                                    Try
                                        If first_w Then
                                            ent(3).value = xpprov / o0
                                            ent1(3).value = ypprov / o0
                                            first_w = False
                                        Else
                                            If ent(3).value > xpprov / o0 Then
                                                ent(3).value = xpprov / o0
                                            End If
                                            If ent1(3).value > ypprov / o0 Then
                                                ent1(3).value = ypprov / o0
                                            End If
                                        End If
                                    Catch

                                    End Try

                                    ' The same choice of the higher end and the same sag formula
                                    ' as the wire curves.
                                    If (PT1(1) + xpprov / o0) >= (PT2(1) + ypprov / o0) Then

                                        v = CDbl(TextBox32.Text) + 2 * h * ((PT1(1) * o0 + xpprov) - (PT2(1) * o0 + ypprov)) / (CDbl(TextBox32.Text) * alpha)

                                        z = CDbl(TextBox32.Text)
                                        For b0 = 0 To z
                                            PV1(j2) = 5 + (b0 / d0)
                                            PV1(j2 + 1) = PT1(1) + (xpprov - alpha * b0 * (v - b0) / (2 * h)) / o0
                                            PV1(j2 + 2) = 0
                                            j2 += 3
                                        Next
                                        PV1(j2) = 5 + (CDbl(TextBox32.Text) / d0)
                                        PV1(j2 + 1) = PT2(1) + ypprov / o0
                                        PV1(j2 + 2) = 0
                                        j2 += 3
                                        ReDim Preserve PV1(j2 - 1)

                                        d3 = acadblk.ModelSpace.AddPolyline(PV1)
                                        d3.Layer = "Профиль ВЛ_Провод"
                                    Else

                                        v = CDbl(TextBox32.Text) + 2 * h * ((PT2(1) * o0 + ypprov) - (PT1(1) * o0 + xpprov)) / (CDbl(TextBox32.Text) * alpha)

                                        z = CDbl(TextBox32.Text)
                                        For b0 = z To 0 Step -1
                                            PV1(j2) = 5 + ((CDbl(TextBox32.Text) - b0) / d0)
                                            PV1(j2 + 1) = PT2(1) + (ypprov - alpha * b0 * (v - b0) / (2 * h)) / o0
                                            PV1(j2 + 2) = 0
                                            j2 += 3
                                        Next
                                        PV1(j2) = PT2(0)
                                        PV1(j2 + 1) = PT2(1) + ypprov / o0
                                        PV1(j2 + 2) = 0
                                        j2 += 3
                                        ReDim Preserve PV1(j2 - 1)

                                        d3 = acadblk.ModelSpace.AddPolyline(PV1)
                                        d3.Layer = "Профиль ВЛ_Провод"
                                    End If

                                End If

                            Next


                        Next

                        ' Property 7 of each support becomes its highest attachment scaled by o0.
                        ' When no rows matched, it is the q or q1 from the support tables.
                        Try
                            ent(7).value = q / o0
                            ent1(7).value = q1 / o0

                        Catch ex As Exception

                        End Try
                    Catch
                    End Try

                    Dim xp1, b2, c2, d2, d00, atts, d1, a1, x_min As Object
                    Dim max_x As Double
                    Try
                        xp1 = 1
                        ' x_min puts the right edge 5 units past the second support. The grid
                        ' width is one more, e.g. PT2(0) = 105 gives width 111.
                        x_min = PT2(0) + 5
                        ' max_x is the highest point drawn: the taller support top or the
                        ' communication's top. It sets the height of the grid, border and scale.
                        If PT1(1) + q / o0 >= PT2(1) + q1 / o0 Then
                            max_x = PT1(1) + q / o0
                        Else
                            max_x = PT2(1) + q1 / o0
                        End If
                        If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                            If ((CDbl(TextBox55.Text) - lst) / o0) > max_x Then
                                max_x = (CDbl(TextBox55.Text) - lst) / o0
                            End If
                        End If
                        b2 = acadblk.ModelSpace

                        ' Only the first block reference named "Сетка" is changed, and its width
                        ' is kept in xp1 for the sheet border.
                        For c2 = 0 To (b2.Count - 1)
                            If b2.Item(c2).ObjectName = "AcDbBlockReference" Then
                                If b2.Item(c2).EffectiveName = "Сетка" Then
                                    d1 = b2.Item(c2)

                                    a1 = d1.getdynamicblockproperties()
                                    a1(0).value = CDbl(x_min + 1)
                                    xp1 = a1(0).value
                                    ' The height is CInt(max_x) + 2. Example: max_x 17.6 rounds to
                                    ' 18, giving 20.
                                    a1(2).value = CDbl(CInt(max_x) + 2)
                                    Try
                                        Dim PT22t(2), PT31t(2) As Double
                                        ' The title is centred over the grid width, one unit below
                                        ' the grid's top.
                                        PT22t(0) = CDbl(x_min + 1) / 2
                                        PT22t(1) = (CInt(max_x) + 2) - 1.0
                                        d2 = acadblk.ModelSpace.AddText(TextBox45.Text, PT22t, 0.5)
                                        d2.layer = "Профиль ВЛ_Надписи"
                                        d2.Alignment = 10
                                        d2.Move(PT31t, PT22t)

                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' Lists column 0 of every DataGridView17 row whose column
                                        ' 4 is set, joined with "; ". The trailing separator is
                                        ' removed, e.g. "1; 2; " becomes "1; 2".
                                        Dim numstr = ""
                                        For n22 = 0 To DataGridView17.Rows.Count - 1
                                            If DataGridView17.Item(4, n22).Value <> "" And DataGridView17.Item(4, n22).Value <> Nothing Then
                                                numstr = numstr + DataGridView17.Item(0, n22).Value + "; "
                                            End If
                                        Next
                                        If numstr.EndsWith("; ") Then
                                            numstr = numstr.Substring(0, numstr.Length - 2)
                                        End If
                                        Dim PT22t(2), PT31t(2) As Double
                                        PT22t(0) = CDbl(x_min + 1) / 2
                                        ' The fixed Y values −3.25 and −3.75 place the row list
                                        ' and the span length in the template's label rows,
                                        ' centred like the title.
                                        PT22t(1) = -3.25
                                        d2 = acadblk.ModelSpace.AddText(numstr, PT22t, 0.2)
                                        d2.layer = "Профиль ВЛ_Надписи"
                                        d2.Alignment = 10
                                        d2.Move(PT31t, PT22t)

                                    Catch ex As Exception

                                    End Try
                                    Try
                                        Dim numstr As String = TextBox32.Text
                                        Dim PT22t(2), PT31t(2) As Double
                                        PT22t(0) = CDbl(x_min + 1) / 2
                                        PT22t(1) = -3.75
                                        d2 = acadblk.ModelSpace.AddText(numstr, PT22t, 0.2)
                                        d2.layer = "Профиль ВЛ_Надписи"
                                        d2.Alignment = 10
                                        d2.Move(PT31t, PT22t)

                                    Catch ex As Exception

                                    End Try
                                    ' Exit For stops at the first matching grid, so any later
                                    ' "Сетка" blocks keep their size.
                                    Exit For
                                End If
                            End If
                        Next


                        ' A second pass changes every sheet border and scale block. It runs after
                        ' the grid pass because the border's width takes xp1 from it.
                        For c2 = 0 To (b2.Count - 1)
                            If b2.Item(c2).ObjectName = "AcDbBlockReference" Then
                                If b2.Item(c2).EffectiveName = "Граница листа" Then
                                    d00 = b2.Item(c2)
                                    atts = d00.getdynamicblockproperties()
                                    ' A border whose property 1 reads as zero keeps that width,
                                    ' and only its height (property 2) is set. Otherwise the width
                                    ' also takes the grid width xp1, which is still 1 when no grid
                                    ' was found.
                                    If Format(atts(1).value, "0.") = 0 Then
                                        atts(2).value = CInt(max_x) + 1.5
                                    Else
                                        atts(1).value = xp1
                                        atts(2).value = CInt(max_x) + 1.5
                                    End If
                                End If
                                Try
                                    ' Properties 1 and 3 of the scale block take the same height
                                    ' as the grid, CInt(max_x) + 2.
                                    If b2.Item(c2).EffectiveName = "Шкала" Then
                                        d1 = b2.Item(c2)
                                        a1 = d1.getdynamicblockproperties()
                                        a1(1).value = CDbl(CInt(max_x) + 2)
                                        a1(3).value = CDbl(CInt(max_x) + 2)
                                    End If
                                Catch

                                End Try
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Try

                        'Внесение таблицы на лист
                        Dim pspace, entity As Object
                        pspace = Nothing
                        entity = New Object
                        Dim j3 As Object
                        Dim row1 As Integer

                        Try
                            ' Tables are found in paper space by the text in cell (0,0). Data rows
                            ' start at row 2.
                            pspace = acadblk.PaperSpace

                            For j3 = 0 To pspace.Count - 1
                                Dim entitype = pspace.Item(j3)
                                If (entitype.ObjectName = "AcDbTable") Then
                                    entity = pspace.Item(j3)
                                    If entity.GetText(0, 0) = "Параметры проводов" Then
                                        Try
                                            For row1 = 0 To DataGridView17.Rows.Count - 1
                                                ' Rows are added one at a time before the last table
                                                ' row, with height 5, until the table has room for
                                                ' every DataGridView17 row below its two top rows.
                                                If row1 + 2 >= entity.Rows Then
                                                    entity.InsertRows(entity.Rows - 1, 5, 1)
                                                End If
                                            Next
                                            For row1 = 0 To DataGridView17.Rows.Count - 1
                                                entity.SetText(row1 + 2, 0, CStr(row1 + 1))
                                                entity.SetText(row1 + 2, 1, CStr(DataGridView17.Item(0, row1).Value))
                                                entity.SetText(row1 + 2, 2, CStr(DataGridView17.Item(3, row1).Value))
                                                ' Column 3 shows column 6 of DataGridView17 with two
                                                ' decimals. That column is also the h value when
                                                ' RadioButton4 is checked.
                                                entity.SetText(row1 + 2, 3, Format((CDbl(DataGridView17.Item(6, row1).Value)), "0.00"))
                                                entity.SetText(row1 + 2, 4, CStr(DataGridView17.Item(4, row1).Value))
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    If entity.GetText(0, 0) = "Ведомость пересечений" Then
                                        ' row3 counts filled rows. A crossing is written only when
                                        ' TextBox54 is not "0", and the communication then takes
                                        ' the next row, which is row 2 if the crossing was
                                        ' skipped.
                                        Dim row3 As Integer = 2
                                        Try
                                            ' Each optional cell is skipped when its text box
                                            ' holds "0", so the template's cell is kept.
                                            If TextBox54.Text <> "0" Then
                                                'name
                                                entity.SetText(row3, 1, ComboBox28.Text)
                                                If TextBox48.Text <> "0" Then
                                                    'Who1
                                                    entity.SetText(row3, 2, TextBox48.Text)
                                                End If
                                                If TextBox154.Text <> "0" Then
                                                    'Who2
                                                    entity.SetText(row3, 3, TextBox154.Text)
                                                End If
                                                'Where
                                                entity.SetText(row3, 4, TextBox54.Text)
                                                If TextBox53.Text <> "0" Then
                                                    'Dist
                                                    entity.SetText(row3, 5, TextBox53.Text)
                                                End If
                                                row3 = row3 + 1
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            If TextBox49.Text <> "0" Then
                                                'name
                                                entity.SetText(row3, 1, ComboBox32.Text)
                                                If TextBox56.Text <> "0" Then
                                                    'Who1
                                                    entity.SetText(row3, 2, TextBox56.Text)
                                                End If
                                                If TextBox149.Text <> "0" Then
                                                    'Who2
                                                    entity.SetText(row3, 3, TextBox149.Text)
                                                End If
                                                'Where
                                                entity.SetText(row3, 4, TextBox49.Text)
                                                If TextBox50.Text <> "0" Then
                                                    'Dist
                                                    entity.SetText(row3, 5, TextBox50.Text)
                                                End If
                                                row3 = row3 + 1
                                            End If
                                        Catch ex As Exception

                                        End Try


                                    End If
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try

                    ' REGEN is sent under the command name each program takes in this code.
                    ' ATTSYNC is then sent with the prompt answer "И" and the block name
                    ' "Пересечение №1" to resync that block's attributes.
                    Try
                        If Form1.progIDstr = "AutoCAD.Application" Then
                            Dim a As String
                            a = "_REGEN"
                            acadblk.SendCommand(a & vbCr)
                            acadblk.SendCommand("_ATTSYNC" & vbCr + "И" & vbCr + "Пересечение №1" & vbCr)

                        End If
                        If Form1.progIDstr = "NanoCAD.Application" Then
                            Dim a As String
                            a = "РЕГЕН"
                            acadblk.SendCommand(a & vbCr)
                            acadblk.SendCommand("_ATTSYNC" & vbCr + "И" & vbCr + "Пересечение №1" & vbCr)

                        End If
                        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                            Dim a As String
                            a = "REGEN"
                            acadblk.SendCommand(a & vbCr)
                            acadblk.SendCommand("_ATTSYNC" & vbCr + "И" & vbCr + "Пересечение №1" & vbCr)

                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        acadblk.Activate()
                        ' The template was opened read-only, so the result is written only to the
                        ' chosen file. If saving fails, the document is left open and the method
                        ' ends.
                        acadblk.SaveAs(SaveFileDialog1.FileName)
                    Catch ex As Exception
                        MsgBox("Не удалось сохранить файл!!!", vbSystemModal + vbCritical, "Ошибка")
                        GoTo m2
                    End Try

                    Try
                        thread1.Abort()
                    Catch ex As Exception

                    End Try

                    ' The build is reported as done even when the communication was skipped or
                    ' placed wrongly. flag_off only changes the wording.
                    If flag_off = 1 Then
                        MsgBox("Команда выполнена УСПЕШНО, но неверно задано расположение или размеры коммуникации!!!", vbSystemModal + vbInformation, "Сообщение")
                    Else
                        MsgBox("Команда выполнена УСПЕШНО!!!", vbSystemModal + vbInformation, "Сообщение")
                    End If

                End If
            End If
        End If
' Every path ends here, including success. The Try covers the case where thread1 was already
' aborted or never started.
m2:
        Try
            thread1.Abort()
        Catch ex As Exception

        End Try
    End Sub

End Class
