' Loads the parameters of one line span from the open CAD drawing into this form when the toolbar
' button is clicked. The handler attaches through COM to the CAD program named by Form1.progIDstr,
' checks that it is idle and that the form's document Activdoc is still open, syncs the drawing's
' scale and coefficient properties with Form1, and parses the start and end chainages typed in
' TextBox30 and TextBox31. It then selects every block reference on the layer named in ComboBox9
' and fills the wire, wire-property, pole-type and crossing controls from the first start pole
' that matches. A second pass reads the end pole the same way. Every early exit jumps to the label
' сюда, which hides the busy indicator, and БезКодовШирины strips width codes from pole-number
' text before that text is parsed.
Imports Microsoft.VisualBasic
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports System.Data
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports System.IO.Ports
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order: CAD connection, document check, layer check, property sync,
    ''' chainage parse, confirmation, start-pole pass, end-pole pass. Exceptions raised inside the
    ''' outer Try are swallowed by empty Catch blocks, so a failure deep inside a pass ends the
    ''' command without any message.
    ''' </summary>
    Private Sub ToolStripButton30_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton30.Click
        Try
            ' Each block compares Form1.progIDstr with one fixed ProgID string. A value that
            ' matches none of them skips the connection step and leaves AcadApp as it was before
            ' the click.
            If Form1.progIDstr = "AutoCAD.Application" Then
                Try
                    ' A failing CreateObject is reported as the program not running and ends the
                    ' command. Only this branch sets Visible.
                    AcadApp = CreateObject(Form1.progIDstr)
                    AcadApp.Visible = True
                Catch
                    MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo сюда
                End Try

                Try
                    ' A busy program (IsQuiescent False) stops the command. Any error raised while
                    ' asking for the state is ignored, and the command goes on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo сюда
                    End If
                Catch ex As Exception

                End Try
            End If

            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch ex10 As Exception
                    MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo сюда
                End Try

                Try
                    ' This is the same busy check for the second ProgID, made through GetState
                    ' rather than GetAcadState.
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo сюда
                    End If
                Catch ex11 As Exception

                End Try
            End If

            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    AcadApp = CreateObject(Form1.progIDstr)
                Catch ex10 As Exception
                    MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo сюда
                End Try

                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo сюда
                    End If
                Catch ex12 As Exception

                End Try
            End If

            Try
                ' Activate throws when the document behind Activdoc has been closed. The message
                ' then names that document by the form title with its "Расчеты для файла: " prefix
                ' removed.
                Activdoc.Activate
            Catch ex As Exception
                MsgBox("Файл: " & Me.Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo сюда
            End Try
            ' ComboBox9 holds the layer name that becomes the selection filter below, so an empty
            ' value stops the command before any drawing data is read.
            If ComboBox9.Text = "" Then
                MsgBox("Выбери ИМЯ линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo сюда
            End If

            ' Form1.MASHMOZHNO is 1 only while the two drawing properties are copied into Form1's
            ' controls. It goes back to 0 right after both reads.
            Form1.MASHMOZHNO = 1
            Try
                Dim s As String = ""
                ' GetCustomByKey puts the stored value into s. If the key cannot be read, the
                ' Catch writes the current Form1 value into the drawing instead, so the drawing
                ' and Form1 hold the same scale either way.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", s)
                Form1.ComboBox14.Text = s
                ' The list position picks the scale divisor: positions 0 to 5 give 10, 5, 2, 1,
                ' 0.5 and 0.2. Any other position leaves Form1.MASHTAB unchanged, including -1
                ' when the stored text is not in the list.
                If Form1.ComboBox14.SelectedIndex = 0 Then Form1.MASHTAB = 10
                If Form1.ComboBox14.SelectedIndex = 1 Then Form1.MASHTAB = 5
                If Form1.ComboBox14.SelectedIndex = 2 Then Form1.MASHTAB = 2
                If Form1.ComboBox14.SelectedIndex = 3 Then Form1.MASHTAB = 1
                If Form1.ComboBox14.SelectedIndex = 4 Then Form1.MASHTAB = 0.5
                If Form1.ComboBox14.SelectedIndex = 5 Then Form1.MASHTAB = 0.2
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try


            Try
                Dim s As String = ""
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", s)
                ' The coefficient is stored in the drawing with a decimal point and shown in Form1
                ' with a comma. The write in the Catch converts it back, so "1,05" on screen is
                ' stored as "1.05".
                Form1.TextBox16.Text = s.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try
            Form1.MASHMOZHNO = 0
            Try
                ' TextBox30 and TextBox31 give the chainages of the start and end poles of the
                ' span. Both must be filled before the drawing is searched.
                If TextBox30.Text = "" Or TextBox31.Text = "" Then
                    MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo сюда
                End If
            Catch
            End Try

            ' PK1 and PK2 hold the start and end chainages as single integers. They are built the
            ' same way as PK3 for each pole below, so a plain equality test finds the poles.
            Dim PK1 As Integer = 0 '1поиск
            Dim PK2 As Integer = 0 '2поиск

            Try
                Dim input As String = TextBox30.Text
                ' Each match is a run of digits, and the runs are weighted by how many there are.
                ' One run gives n·100000, two give a·100000 + b, and three give a·100000 + b·1000
                ' + c. For example, "12+34" yields 1200034 and "1+2+3" yields 102003. Four or more
                ' runs leave the value at 0. A first run above 21474 overflows Integer, and the
                ' Catch below leaves the value at 0.
                Dim values() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(input, "[0-9]+(\[0-9]+)?"
                                                                                    ) Select M.Groups(0).Value).ToArray
                If values.Length = 1 Then
                    PK1 = values(0) * 100000
                End If
                If values.Length = 2 Then
                    PK1 = values(0) * 100000 + values(1)
                End If
                If values.Length = 3 Then
                    PK1 = values(0) * 100000 + values(1) * 1000 + values(2)
                End If

                ' The end chainage is parsed the same way. It shares the Try with PK1, so a
                ' failure while parsing the start also leaves PK2 at 0.
                input = TextBox31.Text
                values = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(input, "[0-9]+(\[0-9]+)?"
                                                                                    ) Select M.Groups(0).Value).ToArray
                If values.Length = 1 Then
                    PK2 = values(0) * 100000
                End If
                If values.Length = 2 Then
                    PK2 = values(0) * 100000 + values(1)
                End If
                If values.Length = 3 Then
                    PK2 = values(0) * 100000 + values(1) * 1000 + values(2)
                End If
            Catch ex02 As Exception

            End Try
            Dim message As String = "Вы уверены, что хотите заполнить параметры трассы???"
            Dim buttons = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            Dim myBox = MsgBox(message, buttons + vbQuestion + TopMostMsg, title)
            ' Only Yes continues. Every other result leaves through сюда without changing the
            ' form.
            If myBox = vbNo Or myBox = vbCancel Or myBox = vbAbort Or myBox = vbIgnore Then GoTo сюда
            ' ToolStripTextBox1 stays visible for the rest of the run. It is hidden again at the
            ' сюда label on every exit after this point.
            ToolStripTextBox1.Visible = True
            ' MASPROVOD entries 0 to 100 are emptied so that rows left unmatched in this run keep
            ' no wire data from an earlier run. One entry per wire row is filled further down.
            For i = 0 To 100
                MASPROVOD(i) = ""
            Next
            ' nachNaidena and konNaidena become 1 when the start and end poles are found. Only
            ' konNaidena is read for the final result message.
            Dim nachNaidena As Integer = 0
            Dim konNaidena As Integer = 0

            Try
                TabControl4.SelectedIndex = 0
            Catch ex As Exception

            End Try
            Try


                ' The CAD objects are late bound, so these locals are untyped and each member call
                ' on them is resolved at run time.
                Dim item
                Dim SS1 = Nothing
                Dim entities, ent
                Dim dynPropColl
                Dim attributes
                Dim nomerOpory As String = ""
                Dim i10 As Integer = 0
                entities = Activdoc.SelectionSets

                ' A selection set named "Sokol" left over from an earlier run is deleted first.
                ' Adding a selection set under a name already in the collection raises an error.
                For Each ent In entities
                    If ent.Name = "Sokol" Then
                        ent.Delete
                        Exit For
                    End If
                Next

                ' The filter pairs use DXF group codes. Code 0 with "insert" keeps only block
                ' references, and code 8 with the ComboBox9 text keeps only objects on that layer.
                Dim FilterType(1) As Int16
                Dim FilterData(1)
                ReDim FilterType(1)
                ReDim FilterData(1)
                FilterType(0) = 0
                FilterData(0) = "insert"
                FilterType(1) = 8
                FilterData(1) = ComboBox9.Text

                ' The new set is held in ent, and both passes below iterate over it.
                ent = Activdoc.SelectionSets.Add("Sokol")
                ' Mode 5 selects across the whole drawing with no user pick, so every block
                ' reference on the layer lands in the set.
                ent.Select(5, , , FilterType, FilterData)

                ' This is the first pass, which looks for the start pole. Only references whose
                ' effective block name is "Блок_Опора_Нилед" are considered, and the loop stops at
                ' the first one that matches.
                For Each item In ent
                    If item.ObjectName = "AcDbBlockReference" Then
                        If item.EffectiveName = "Блок_Опора_Нилед" Then
                            SS1 = item
                            attributes = SS1.GetAttributes()
                            dynPropColl = SS1.GetDynamicBlockProperties()
                            ' Attributes are read by position. Position 1 holds the pole number
                            ' and pole type separated by "\P", and 2 the project name. Position 3
                            ' is copied to TextBox26, 6 is compared with "Магистральная линия",
                            ' and 7 is the '*'-separated text used to pick the pole variant.
                            ' Position 0 decides whether a wire list is read, and 14 holds the
                            ' crossings.
                            nomerOpory = attributes(1).TextString 'Номер опоры
                            ' Width codes are stripped first because a code such as "\W0.8;"
                            ' contains digit runs that would otherwise enter the chainage parse.
                            nomerOpory = БезКодовШирины(nomerOpory)
                            ' Everything from "\P" onward is cut off and the "{\L" and "}" markers
                            ' removed, so "{\L12+34\PП10}" becomes "12+34". A text with no "\P"
                            ' makes Remove throw. The outer Catch absorbs that, and the whole pass
                            ' ends without a result message.
                            nomerOpory = nomerOpory.Remove(nomerOpory.IndexOf("\P"), nomerOpory.Length - nomerOpory.IndexOf("\P")).Replace("{\L", "").Replace("}", "")

                            ' "%%U" codes are removed only for the second and third ProgIDs.
                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then nomerOpory = nomerOpory.Replace("%%U", "")


                            Dim val As String = nomerOpory
                            Dim values() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(val, "[0-9]+(\[0-9]+)?"
                                                                                    ) Select M.Groups(0).Value).ToArray
                            ' PK3 is built from the pole number with the same weighting as PK1, so
                            ' both chainages compare as integers.
                            Dim PK3 As Integer = 0
                            If values.Length = 1 Then
                                PK3 = values(0) * 100000
                            End If
                            If values.Length = 2 Then
                                PK3 = values(0) * 100000 + values(1)
                            End If
                            If values.Length = 3 Then
                                PK3 = values(0) * 100000 + values(1) * 1000 + values(2)
                            End If

                            ' A pole counts as the start only when its parsed number equals PK1
                            ' and attribute 6 reads "Магистральная линия". Poles with the same
                            ' number on other line kinds are passed over.
                            If PK1 = PK3 And attributes(6).TextString = "Магистральная линия" Then
                                ' PamHandle keeps the drawing handle of the chosen start pole in
                                ' form state. It is cleared again at the end if the end pole is
                                ' not found.
                                PamHandle = SS1.Handle
                                nachNaidena = 1
                                ' TextBox20 starts as a red "0" and turns black with a value only
                                ' when a pole variant from the database matches below. Red
                                ' therefore marks a value not taken from the database.
                                TextBox20.ForeColor = Color.Red
                                TextBox20.Text = "0"
                                TextBox26.Text = attributes(3).TextString
                                ' The first dynamic block property is divided by the drawing scale
                                ' and rounded to two decimals. For example, a value of 25.3 with
                                ' MASHTAB 10 gives 2.53, which CDbl turns back into a number for
                                ' the text box.
                                TextBox32.Text = CDbl(Format(dynPropColl(0).value / Form1.MASHTAB, "0.00"))
                                ' An unknown project name is added to ComboBox11 and shown in red,
                                ' and a known one is shown in black. ComboBox11 later selects
                                ' which project and pole rows drive the stresses and pole lists.
                                If ComboBox11.Items.Contains(attributes(2).TextString) Then
                                    ComboBox11.Text = attributes(2).TextString
                                    ComboBox11.ForeColor = Color.Black
                                Else
                                    ComboBox11.Items.Add(attributes(2).TextString)
                                    ComboBox11.Text = attributes(2).TextString
                                    ComboBox11.ForeColor = Color.Red
                                End If

                                Try
                                    ' A non-empty attribute 0 means the pole carries wires, and
                                    ' the grid is built from the list returned by Form1.OBRVIN. An
                                    ' empty attribute gives a single blank row, offered the wires
                                    ' of the project chosen in ComboBox3.
                                    If attributes(0).TextString.ToString <> "" Then
                                        Dim KK() As String
                                        Dim spisokProvodov As String = ""
                                        Try
                                            ' The call is expected to put a ';'-separated wire
                                            ' list into spisokProvodov. If it fails, spisokProvodov stays empty and KK
                                            ' gets a single empty element.
                                            Form1.OBRVIN(attributes, attributes(2).TextString, spisokProvodov) 'Обрыв линий в ВИН
                                        Catch xx As Exception

                                        End Try
                                        KK = spisokProvodov.Split(";")
                                        Try
                                            ' DataGridView8 and DataGridView17 are reset to one
                                            ' row each. They are then grown in step, so row ss of
                                            ' one matches row ss of the other.
                                            DataGridView8.Rows.Clear()
                                            DataGridView8.RowCount = 1
                                            DataGridView17.Rows.Clear()
                                            DataGridView17.RowCount = 1
                                            DataGridView8.Refresh()
                                            DataGridView8.Columns(1).Visible = True
                                        Catch eer As Exception

                                        End Try

                                        Try
                                            ' The project table is scanned for the row whose
                                            ' column 1 equals the pole's project name. The
                                            ' position ifor of that row is also the index into
                                            ' each wire's project flags.
                                            For ifor = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                                If attributes(2).TextString = Form1.Database1DataSet1.Проект.Rows(ifor).Item(1) Then


                                                    For i8 As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                        Try

                                                            ' Column 10 of each wire row is a '^'-separated list
                                                            ' of flags, one per project row. The wire is offered
                                                            ' only when the flag at position ifor is "1". For
                                                            ' example, flags "0^1^0" with ifor 1 offer the wire.
                                                            Dim projectFlags = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(10).ToString.Split("^")

                                                            For col5 = 0 To projectFlags.Length - 1
                                                                ' The test depends only on ifor, so it is settled on
                                                                ' the first pass with col5 = 0. When it is true, the
                                                                ' wire's "column1 column2" text goes into the combo
                                                                ' cell in column 0 of row 0, and the loop ends at
                                                                ' once. A flag list shorter than ifor + 1 throws,
                                                                ' and the Catch skips that wire.
                                                                If projectFlags(ifor) = "1" Then
                                                                    Dim combo = DataGridView8.Item(col5, 0), combx As DataGridViewComboBoxCell = combo
                                                                    combx.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(2).ToString)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    Next
                                                    Try
                                                        ' Row 0 already exists. Every further wire adds a
                                                        ' copy of row 0 plus a new DataGridView17 row, so
                                                        ' both grids end with one row per list entry.
                                                        If KK.Length >= 1 Then
                                                            For ss = 0 To KK.Length - 1
                                                                If ss <> 0 Then
                                                                    DataGridView8.Rows.AddCopy(0)
                                                                    DataGridView17.Rows.Add()
                                                                End If
                                                                ' An entry that starts with a space is used without
                                                                ' that space. A wire missing from the project's
                                                                ' choices is added to that cell's list, and its
                                                                ' column 1 is painted red, which makes the property
                                                                ' fill below skip it. An empty entry makes Substring
                                                                ' throw, which ends the filling and also skips the
                                                                ' header update.
                                                                If KK(ss).Substring(0, 1) = " " Then
                                                                    Dim comb5 As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                    If comb5.Items.Contains(KK(ss).Remove(0, 1)) Then
                                                                        DataGridView8.Item(0, ss).Value = KK(ss).Remove(0, 1)
                                                                        DataGridView17.Item(0, ss).Value = KK(ss).Remove(0, 1)
                                                                    Else
                                                                        comb5.Items.Add(KK(ss).Remove(0, 1))
                                                                        DataGridView8.Item(0, ss).Value = KK(ss).Remove(0, 1)
                                                                        DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                        DataGridView17.Item(0, ss).Value = KK(ss).Remove(0, 1)
                                                                    End If
                                                                Else
                                                                    Dim comb5 As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                    If comb5.Items.Contains(KK(ss)) Then
                                                                        DataGridView8.Item(0, ss).Value = KK(ss)
                                                                        DataGridView17.Item(0, ss).Value = KK(ss)
                                                                    Else
                                                                        comb5.Items.Add(KK(ss))
                                                                        DataGridView8.Item(0, ss).Value = KK(ss)
                                                                        DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                        DataGridView17.Item(0, ss).Value = KK(ss)
                                                                    End If
                                                                End If
                                                            Next
                                                        End If

                                                        ' The header shows the row count, for example
                                                        ' "Провод СИП (3 шт.)" for three wires.
                                                        DataGridView8.Columns(0).HeaderText = "Провод СИП (" & DataGridView8.Rows.Count & " шт.)"
                                                        Try
                                                            For nom = 0 To DataGridView8.RowCount - 1
                                                                ' Column 3 numbers the rows from 1, and its own
                                                                ' Catch keeps a failure here from skipping the
                                                                ' header set just above.
                                                                DataGridView8.Item(3, nom).Value = CStr(nom + 1)
                                                            Next
                                                        Catch ex As Exception

                                                        End Try

                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        ' DataGridView9 is a single property sheet, refilled
                                                        ' for each wire row that finds a match. After the
                                                        ' loop it shows the last matched wire, while each
                                                        ' row's values are kept in MASPROVOD at the same
                                                        ' index.
                                                        DataGridView9.Rows.Clear()

                                                        For i11 = 0 To DataGridView8.RowCount - 1
                                                            ' Red rows hold wires not found for the project, so
                                                            ' they get no properties and their MASPROVOD entry
                                                            ' stays empty.
                                                            If DataGridView8.Item(1, i11).Style.BackColor <> Color.Red Then

                                                                For i8 As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                                    Try
                                                                        ' The wire is matched by the same "column1 column2"
                                                                        ' text that was put into the combo lists, and the
                                                                        ' search stops at the first equal row.
                                                                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(2).ToString = DataGridView8.Item(0, i11).Value Then
                                                                            ' Rows 0 to 9 are copied from fixed wire-table
                                                                            ' columns. Rows 10 and 11 hold either the allowed
                                                                            ' stresses computed below or the project's maximum
                                                                            ' tension.
                                                                            DataGridView9.RowCount = 12
                                                                            DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                                                                            DataGridView9.Item(1, 0).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(4)

                                                                            DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                                                                            DataGridView9.Item(1, 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(3)

                                                                            DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                                                            If DataGridView8.Item(0, i11).Value.ToString.Contains("СИП-4") Then
                                                                                ' For names containing "СИП-4", the table's section
                                                                                ' is multiplied by 4, so 16 becomes "64". Other
                                                                                ' wires show the table value as it is.
                                                                                DataGridView9.Item(1, 2).Value = CStr(CDbl(Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(11)) * 4)
                                                                            Else
                                                                                DataGridView9.Item(1, 2).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(11)
                                                                            End If

                                                                            DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                                                            DataGridView9.Item(1, 3).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(15)

                                                                            DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                                                            DataGridView9.Item(1, 4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(18)

                                                                            DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                                                            DataGridView9.Item(1, 5).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(19)

                                                                            DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                                                            DataGridView9.Item(1, 6).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(20)

                                                                            DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                                                            DataGridView9.Item(1, 7).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(23)

                                                                            DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                                                            DataGridView9.Item(1, 8).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(24)

                                                                            DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                                                                            DataGridView9.Item(1, 9).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(8)

                                                                            DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                                                            DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"

                                                                            Dim Sechenie As Double = 0
                                                                            ' The stress uses the neutral carrier section when
                                                                            ' row 3 has a value, otherwise the conductor section
                                                                            ' from row 2. The point is replaced by a comma
                                                                            ' before the implicit conversion to Double. If both
                                                                            ' rows are empty, Sechenie stays 0 and the division
                                                                            ' below gives an infinite value.
                                                                            If DataGridView9.Item(1, 3).Value <> "" Then
                                                                                Sechenie = DataGridView9.Item(1, 3).Value.ToString.Replace(".", ",")
                                                                            Else
                                                                                If DataGridView9.Item(1, 2).Value <> "" Then
                                                                                    Sechenie = DataGridView9.Item(1, 2).Value.ToString.Replace(".", ",")
                                                                                End If
                                                                            End If

                                                                            Dim O1 As Double = 0
                                                                            Dim O2 As Double = 0
                                                                            Dim O3 As Double = 0
                                                                            Dim O4 As Double = 0
                                                                            Dim k5 As Integer = 0

                                                                            ' The project row is found by
                                                                            ' ComboBox11.SelectedItem, and only the first equal
                                                                            ' row is used. Its column 4 is either empty or a
                                                                            ' '^'-separated list of "wire count*tension" pairs.
                                                                            For nnn As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                                                                If Form1.Database1DataSet1.Проект.Rows(nnn).Item(1) = ComboBox11.SelectedItem Then
                                                                                    'Тут пишем условия поиска

                                                                                    If Form1.Database1DataSet1.Проект.Rows(nnn).Item(4) = "" Then
                                                                                        ' With no tension list, stresses come from the
                                                                                        ' breaking strength, converted from kN to N and
                                                                                        ' divided by the section in mm². For example, 20 kN
                                                                                        ' over 50 mm² gives O2 = 400. The section is below
                                                                                        ' 120, so O3 = 0.4·400 = 160.00 and O4 = 0.3·400 =
                                                                                        ' 120.00. From 120 mm² up, the first factor is 0.45.
                                                                                        If DataGridView9.Item(1, 9).Value <> "" Then
                                                                                            O1 = CDbl(DataGridView9.Item(1, 9).Value) * 1000

                                                                                            O2 = O1 / Sechenie

                                                                                            If Sechenie < 120 Then
                                                                                                O3 = 0.4 * O2
                                                                                            Else
                                                                                                O3 = 0.45 * O2
                                                                                            End If

                                                                                            O4 = 0.3 * O2

                                                                                            DataGridView9.Item(1, 10).Value = Format(O3, "0.00")
                                                                                            DataGridView9.Item(1, 11).Value = Format(O4, "0.00")
                                                                                        End If
                                                                                    Else
                                                                                        Try
                                                                                            ' The pair whose count equals the number of wire
                                                                                            ' rows is used. With "4*12000^2*8000" and two rows,
                                                                                            ' row 10 becomes "Максимальное тяжение провода, Н"
                                                                                            ' with 8000, and row 11 is emptied. Setting k5 = 1
                                                                                            ' then keeps the formula below from overwriting it.
                                                                                            ' A pair without "*" throws, and the rest of the
                                                                                            ' list is skipped.
                                                                                            Dim tensionEntries = Form1.Database1DataSet1.Проект.Rows(nnn).Item(4).ToString.Split("^")
                                                                                            For nn = 0 To tensionEntries.Length - 1
                                                                                                Dim tensionPair = tensionEntries(nn).Split("*")
                                                                                                ' The row count is compared as text, so the pair's
                                                                                                ' count must be written exactly as CStr gives it,
                                                                                                ' for example "2".
                                                                                                If CStr(DataGridView8.RowCount) = tensionPair(0) Then
                                                                                                    DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н"
                                                                                                    DataGridView9.Item(0, 11).Value = "---//---"
                                                                                                    DataGridView9.Item(1, 10).Value = tensionPair(1)
                                                                                                    DataGridView9.Item(1, 11).Value = ""
                                                                                                    k5 = 1
                                                                                                    Exit For
                                                                                                End If
                                                                                            Next
                                                                                        Catch ex0005 As Exception

                                                                                        End Try
                                                                                    End If
                                                                                    Exit For
                                                                                End If
                                                                            Next
                                                                            ' When no tension pair matched, k5 is still 0 and
                                                                            ' the stresses are computed with the same factors.
                                                                            ' After the empty-list branch this gives the same
                                                                            ' numbers again.
                                                                            If DataGridView9.Item(1, 9).Value <> "" And k5 = 0 Then
                                                                                O1 = CDbl(DataGridView9.Item(1, 9).Value) * 1000
                                                                                O2 = O1 / Sechenie
                                                                                If Sechenie < 120 Then
                                                                                    O3 = 0.4 * O2
                                                                                Else
                                                                                    O3 = 0.45 * O2
                                                                                End If
                                                                                O4 = 0.3 * O2

                                                                                DataGridView9.Item(1, 10).Value = Format(O3, "0.00")
                                                                                DataGridView9.Item(1, 11).Value = Format(O4, "0.00")
                                                                            End If

                                                                            Try
                                                                                ' The entry joins 16 '^'-separated fields: the
                                                                                ' twelve values from DataGridView9, two empty
                                                                                ' fields, then columns 21 and 1 of the wire row. If
                                                                                ' a value cannot be joined as text, or i11 is above
                                                                                ' 100, the statement throws and the entry stays
                                                                                ' empty.
                                                                                MASPROVOD(i11) = DataGridView9.Item(1, 0).Value + "^" + DataGridView9.Item(1, 1).Value + "^" + DataGridView9.Item(1, 2).Value + "^" + DataGridView9.Item(1, 3).Value + "^" + DataGridView9.Item(1, 4).Value + "^" + DataGridView9.Item(1, 5).Value + "^" + DataGridView9.Item(1, 6).Value + "^" + DataGridView9.Item(1, 7).Value + "^" + DataGridView9.Item(1, 8).Value + "^" + DataGridView9.Item(1, 9).Value + "^" + DataGridView9.Item(1, 10).Value + "^" + DataGridView9.Item(1, 11).Value + "^" + "" + "^" + "" + "^" + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(21) + "^" + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(1)
                                                                            Catch ex As Exception

                                                                            End Try
                                                                            ' Clearing the selection and the current cell leaves
                                                                            ' DataGridView9 with no highlighted cell after each
                                                                            ' fill.
                                                                            DataGridView9.ClearSelection()
                                                                            DataGridView9.CurrentCell = Nothing


                                                                            ' The wire-table search stops at the first matching
                                                                            ' wire, so duplicate names later in the table are
                                                                            ' never read.
                                                                            Exit For

                                                                        End If
                                                                    Catch exx As Exception

                                                                    End Try
                                                                Next
                                                            End If
                                                        Next
                                                        ' The check box in column 2 of the first row is
                                                        ' ticked once all rows have been processed.
                                                        DataGridView8.Item(2, 0).Value = True
                                                        DataGridView8.CurrentCell = Nothing
                                                    Catch ex As Exception

                                                    End Try

                                                    Exit For
                                                End If
                                                ' This runs only when the last project row is
                                                ' reached without a match, because a match leaves
                                                ' the loop earlier through Exit For.
                                                If ifor = Form1.Database1DataSet1.Проект.Rows.Count - 1 Then
                                                    Try
                                                        ' No project matched the pole's project name. The
                                                        ' grid is rebuilt straight from the wire list with
                                                        ' every row painted red, so none get properties, and
                                                        ' the header says the wires are not in the project.
                                                        DataGridView8.Rows.Clear()
                                                        DataGridView8.RowCount = 0
                                                        DataGridView17.Rows.Clear()
                                                        DataGridView17.RowCount = 0
                                                        DataGridView8.Refresh()
                                                        DataGridView8.Columns(1).Visible = True

                                                        If KK.Length >= 1 Then
                                                            For ss = 0 To KK.Length - 1

                                                                ' Each row is created with the entry as its value,
                                                                ' and the entry is also put into the cell's own list
                                                                ' so the combo can show it.
                                                                If KK(ss).Substring(0, 1) = " " Then
                                                                    DataGridView8.Rows.Add(KK(ss).Remove(0, 1))
                                                                    DataGridView17.Rows.Add()
                                                                    Dim comb5 As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                    comb5.Items.Add(KK(ss).Remove(0, 1))
                                                                    DataGridView8.Item(0, ss).Value = KK(ss).Remove(0, 1)
                                                                    DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                    DataGridView17.Item(0, ss).Value = KK(ss).Remove(0, 1)
                                                                Else
                                                                    DataGridView8.Rows.Add(KK(ss))
                                                                    DataGridView17.Rows.Add(KK(ss))
                                                                    Dim comb5 As DataGridViewComboBoxCell = DataGridView8.Item(0, ss)
                                                                    comb5.Items.Add(KK(ss))
                                                                    DataGridView8.Item(0, ss).Value = KK(ss)
                                                                    DataGridView8.Item(1, ss).Style.BackColor = Color.Red
                                                                    DataGridView17.Item(0, ss).Value = KK(ss)

                                                                End If
                                                            Next

                                                        End If
                                                        DataGridView8.Columns(0).HeaderText = "Таких проводов НЕТ в проекте!!!"
                                                    Catch wer As Exception

                                                    End Try
                                                End If

                                            Next

                                        Catch xx As Exception

                                        End Try

                                    Else
                                        ' For a pole without wires, a single empty row is left,
                                        ' and its combo is offered the wires flagged for the
                                        ' project chosen in ComboBox3.
                                        Try
                                            DataGridView8.Rows.Clear()
                                            DataGridView8.RowCount = 1
                                            DataGridView17.Rows.Clear()
                                            DataGridView17.RowCount = 1

                                            DataGridView8.Refresh()
                                            DataGridView8.Columns(1).Visible = True

                                        Catch eer As Exception

                                        End Try

                                        Try
                                            ' This is the same project and flag scan as in the
                                            ' wire branch, keyed by ComboBox3 instead of the
                                            ' pole's project name.
                                            For ifor = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                                If ComboBox3.Text = Form1.Database1DataSet1.Проект.Rows(ifor).Item(1) Then

                                                    For i8 As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                        Try

                                                            Dim projectFlags = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(10).ToString.Split("^")

                                                            For col5 = 0 To projectFlags.Length - 1
                                                                If projectFlags(ifor) = "1" Then
                                                                    Dim combo = DataGridView8.Item(col5, 0), combx As DataGridViewComboBoxCell = combo
                                                                    combx.Items.Add(Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(i8).Item(2).ToString)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try


                                                    Next
                                                    Exit For
                                                End If
                                                If ifor = Form1.Database1DataSet1.Проект.Rows.Count - 1 Then
                                                    Try
                                                        DataGridView8.Rows.Clear()
                                                        DataGridView8.RowCount = 1
                                                        DataGridView17.Rows.Clear()
                                                        DataGridView17.RowCount = 1

                                                        DataGridView8.Refresh()

                                                        ' When no project matches ComboBox3, the single
                                                        ' blank row stays and column 1 is hidden.
                                                        DataGridView8.Columns(1).Visible = False
                                                    Catch wer As Exception

                                                    End Try
                                                End If

                                            Next

                                        Catch xx As Exception

                                        End Try

                                    End If
                                Catch xx As Exception

                                End Try

                                'Повторяем для опоры
                                Try
                                    ' Pole types for the start pole come from pole-table rows
                                    ' whose column 11 equals the project in ComboBox11 and whose
                                    ' column 3 equals the number of wire rows as text, for example
                                    ' "3" for three rows.
                                    ComboBox30.Items.Clear()
                                    ComboBox21.Items.Clear()
                                    For iик = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                        If Form1.Database1DataSet1.Опора.Rows(iик).Item(11) = ComboBox11.Text Then
                                            If Form1.Database1DataSet1.Опора.Rows(iик).Item(3) = CStr(DataGridView8.RowCount) Then
                                                ComboBox30.Items.Add(Form1.Database1DataSet1.Опора.Rows(iик).Item(1))
                                            End If

                                        End If
                                    Next
                                    ' The text after "\P" in attribute 1 is the pole type, so
                                    ' "12+34\PП10-1" gives "П10-1". A known type is selected and
                                    ' its variants are listed. An unknown one is added, and both
                                    ' combos turn red.
                                    If ComboBox30.Items.Contains(attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)) = True Then

                                        ComboBox30.Text = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                        ComboBox21.Items.Clear()
                                        For iик = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                            If Form1.Database1DataSet1.Опора.Rows(iик).Item(1) = ComboBox30.Text Then
                                                Dim specOpory As String = ""
                                                ' Both checks read attribute 7, so the specification
                                                ' is the same for the three ProgIDs and empty for
                                                ' any other.
                                                If Form1.progIDstr = "AutoCAD.Application" Then
                                                    specOpory = attributes(7).TextString
                                                End If
                                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                    specOpory = attributes(7).TextString
                                                End If

                                                ' The first '*' becomes a space, and the rest is
                                                ' split on '*'. The first part names the variant, so
                                                ' "А*10*x" becomes "А 10*x" and chastiSpec(0) is "А
                                                ' 10". Text without '*' makes Substring throw, and
                                                ' the Catch below leaves ComboBox21 filled only as
                                                ' far as it got.
                                                Dim specOporyNorm As String = specOpory.Substring(0, specOpory.IndexOf("*")) & " " & specOpory.Substring(specOpory.IndexOf("*") + 1, specOpory.Length - specOpory.IndexOf("*") - 1)
                                                Dim chastiSpec As String() = specOporyNorm.Split("*")


                                                ' Column 4 holds the variants, with '*' in place of
                                                ' spaces. Column 6 holds the matching values at the
                                                ' same positions. Both lists are '^'-separated.
                                                Dim variantyOpory As String() = Form1.Database1DataSet1.Опора.Rows(iик).Item(4).ToString.Split("^")

                                                Dim znachVariantov As String() = Form1.Database1DataSet1.Опора.Rows(iик).Item(6).ToString.Split("^")

                                                For iик7 = 0 To variantyOpory.Length - 1
                                                    ComboBox21.Items.Add(variantyOpory(iик7).Replace("*", " "))
                                                    If chastiSpec(0) = variantyOpory(iик7).Replace("*", " ") Then
                                                        ' A variant equal to the specification sets
                                                        ' TextBox20 to its value divided by 1000 and turns
                                                        ' it black. For example, "2500" shows as 2.5.
                                                        TextBox20.Text = znachVariantov(iик7) / 1000
                                                        TextBox20.ForeColor = Color.Black
                                                    End If
                                                Next

                                                ' A specification not among the database variants is
                                                ' still added and selected, but it is shown in red.
                                                If ComboBox21.Items.Contains(chastiSpec(0).Replace("*", " ")) = True Then
                                                    ComboBox21.Text = chastiSpec(0).Replace("*", " ")
                                                    ComboBox21.ForeColor = Color.Black
                                                Else
                                                    ComboBox21.Items.Add(chastiSpec(0).Replace("*", " "))
                                                    ComboBox21.Text = chastiSpec(0).Replace("*", " ")
                                                    ComboBox21.ForeColor = Color.Red
                                                End If
                                            End If
                                        Next
                                    Else
                                        ComboBox30.Items.Add(attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2))
                                        ComboBox30.Text = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                        ComboBox30.ForeColor = Color.Red
                                        ComboBox21.ForeColor = Color.Red
                                    End If


                                Catch ex As Exception

                                End Try

                                Try 'Пробуем заполнить путяяяяя

                                    ' The crossing text is a list of '^'-separated entries, each
                                    ' split on '*' with the kind in field 1 and data in fields 0
                                    ' and 2 to 6. A value of "0" or an empty value means there are
                                    ' no crossings.
                                    If attributes(14).TextString <> "0" And attributes(14).TextString <> "" Then 'Заполняем переходы
                                        Dim crossings = attributes(14).TextString.ToString.Split("^")
                                        Dim perekhodDorogiNaiden As Integer = 0
                                        Dim perekhodVLNaiden As Integer = 0
                                        For nn = 0 To crossings.Length - 1
                                            Dim crossingFields = crossings(nn).Split("*")
                                            ' TextBox45 is overwritten by every entry, so it ends
                                            ' with field 0 of the last entry reached, even when
                                            ' that entry is of an unknown kind.
                                            TextBox45.Text = crossingFields(0)
                                            ' Only the first road or water crossing is used,
                                            ' flagged by perekhodDorogiNaiden. Such an entry needs at least 7
                                            ' fields, or the index error stops the remaining
                                            ' crossings.
                                            If crossingFields(1) = "Автодорога" And perekhodDorogiNaiden = 0 Then
                                                ComboBox28.Text = "Автодорога"
                                                TextBox47.Text = crossingFields(2)
                                                TextBox48.Text = crossingFields(3)
                                                TextBox52.Text = crossingFields(4)
                                                TextBox53.Text = crossingFields(5)
                                                TextBox54.Text = crossingFields(6)
                                                perekhodDorogiNaiden = 1
                                            End If
                                            If crossingFields(1) = "Водное препятствие" And perekhodDorogiNaiden = 0 Then
                                                ComboBox28.Text = "Водное препятствие"
                                                TextBox47.Text = crossingFields(2)
                                                TextBox48.Text = crossingFields(3)
                                                TextBox52.Text = crossingFields(4)
                                                TextBox53.Text = crossingFields(5)
                                                TextBox54.Text = crossingFields(6)
                                                perekhodDorogiNaiden = 1
                                            End If

                                            ' Only the first power-line crossing is used, flagged
                                            ' by perekhodVLNaiden. Field 4 is not read for this kind of
                                            ' crossing.
                                            If crossingFields(1) = "ВЛ 0,4кВ" And perekhodVLNaiden = 0 Then
                                                ' The three power-line kinds fill the same four
                                                ' boxes, and only the ComboBox32 text tells them
                                                ' apart.
                                                ComboBox32.Text = "ВЛ 0,4кВ"
                                                TextBox55.Text = crossingFields(2)
                                                TextBox56.Text = crossingFields(3)
                                                TextBox50.Text = crossingFields(5)
                                                TextBox49.Text = crossingFields(6)
                                                perekhodVLNaiden = 1
                                            End If
                                            If crossingFields(1) = "ВЛ 6-20кВ" And perekhodVLNaiden = 0 Then
                                                ComboBox32.Text = "ВЛ 6-20кВ"
                                                TextBox55.Text = crossingFields(2)
                                                TextBox56.Text = crossingFields(3)
                                                TextBox50.Text = crossingFields(5)
                                                TextBox49.Text = crossingFields(6)
                                                perekhodVLNaiden = 1
                                            End If
                                            If crossingFields(1) = "ВЛ более 20кВ" And perekhodVLNaiden = 0 Then
                                                ComboBox32.Text = "ВЛ более 20кВ"
                                                TextBox55.Text = crossingFields(2)
                                                TextBox56.Text = crossingFields(3)
                                                TextBox50.Text = crossingFields(5)
                                                TextBox49.Text = crossingFields(6)
                                                perekhodVLNaiden = 1
                                            End If
                                        Next
                                    End If

                                Catch ex As Exception

                                End Try

                                ' Setting i10 = 1 records that the start pole was found. The loop
                                ' stops at the first match, so further poles with the same number
                                ' are ignored.
                                i10 = 1
                                Exit For
                            End If

                        End If
                    End If
                Next
                ' The end-pole pass runs only after a start pole was found. Otherwise i10 stays 0,
                ' and the failure message follows.
                If i10 = 0 Then

                Else


                    ' This second pass walks the same selection set from the start to find the end
                    ' pole. The progress bar steps once for each block reference checked.
                    For Each item In ent
                        If item.ObjectName = "AcDbBlockReference" Then
                            ToolStripProgressBar1.PerformStep()
                            If item.EffectiveName = "Блок_Опора_Нилед" Then
                                SS1 = item
                                attributes = SS1.GetAttributes()
                                dynPropColl = SS1.GetDynamicBlockProperties()
                                nomerOpory = attributes(1).TextString 'Номер опоры

                                ' As in the start-pole pass, \W width codes are stripped here
                                ' before the number is extracted.
                                nomerOpory = БезКодовШирины(nomerOpory)
                                nomerOpory = nomerOpory.Remove(nomerOpory.IndexOf("\P"), nomerOpory.Length - nomerOpory.IndexOf("\P")).Replace("{\L", "").Replace("}", "")

                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then nomerOpory = nomerOpory.Replace("%%U", "")

                                Dim val As String = nomerOpory
                                Dim values() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(val, "[0-9]+(\[0-9]+)?"
                                                                                        ) Select M.Groups(0).Value).ToArray
                                Dim PK3 As Integer = 0
                                If values.Length = 1 Then
                                    PK3 = values(0) * 100000
                                End If
                                If values.Length = 2 Then
                                    PK3 = values(0) * 100000 + values(1)
                                End If
                                If values.Length = 3 Then
                                    PK3 = values(0) * 100000 + values(1) * 1000 + values(2)
                                End If


                                ' The end pole is matched on PK2 with the same line-kind test.
                                ' TextBox28 starts as a red "0", just like TextBox20.
                                If PK2 = PK3 And attributes(6).TextString = "Магистральная линия" Then
                                    konNaidena = 1
                                    TextBox28.ForeColor = Color.Red
                                    TextBox28.Text = "0"

                                    TextBox27.Text = attributes(3).TextString
                                    ' A project name that differs from the start pole's only
                                    ' raises a notice. The end-pole lists still use the start
                                    ' pole's project in ComboBox11 and its wire count.
                                    If ComboBox11.Items.Contains(attributes(2).TextString) Then
                                    Else
                                        MsgBox("Опоры из разных типовых проектов!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                    End If
                                    Try
                                        ComboBox31.Items.Clear()
                                        ComboBox22.Items.Clear()
                                        ' End-pole types are filtered exactly as for the start
                                        ' pole and go into ComboBox31 and ComboBox22.
                                        For iHJD = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                            If Form1.Database1DataSet1.Опора.Rows(iHJD).Item(11) = ComboBox11.Text Then
                                                If Form1.Database1DataSet1.Опора.Rows(iHJD).Item(3) = CStr(DataGridView8.RowCount) Then
                                                    ComboBox31.Items.Add(Form1.Database1DataSet1.Опора.Rows(iHJD).Item(1))
                                                End If
                                            End If
                                        Next
                                        If ComboBox31.Items.Contains(attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)) = True Then
                                            ComboBox31.Text = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                            ComboBox22.Items.Clear()
                                            For iик = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                                If Form1.Database1DataSet1.Опора.Rows(iик).Item(1) = ComboBox31.Text Then
                                                    Dim specOpory As String = ""
                                                    If Form1.progIDstr = "AutoCAD.Application" Then
                                                        specOpory = attributes(7).TextString
                                                    End If
                                                    If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                        specOpory = attributes(7).TextString
                                                    End If

                                                    Dim specOporyNorm As String = specOpory.Substring(0, specOpory.IndexOf("*")) & " " & specOpory.Substring(specOpory.IndexOf("*") + 1, specOpory.Length - specOpory.IndexOf("*") - 1)
                                                    Dim chastiSpec As String() = specOporyNorm.Split("*")

                                                    Dim variantyOpory As String() = Form1.Database1DataSet1.Опора.Rows(iик).Item(4).ToString.Split("^")

                                                    Dim znachVariantov As String() = Form1.Database1DataSet1.Опора.Rows(iик).Item(6).ToString.Split("^")

                                                    For iик7 = 0 To variantyOpory.Length - 1
                                                        ComboBox22.Items.Add(variantyOpory(iик7).Replace("*", " "))
                                                        If chastiSpec(0) = variantyOpory(iик7).Replace("*", " ") Then
                                                            ' This is the same variant lookup as for the start
                                                            ' pole, writing into TextBox28. For example, a
                                                            ' matched value of "1800" shows as 1.8.
                                                            TextBox28.Text = znachVariantov(iик7) / 1000
                                                            TextBox28.ForeColor = Color.Black
                                                        End If
                                                    Next

                                                    If ComboBox22.Items.Contains(chastiSpec(0).Replace("*", " ")) = True Then
                                                        ComboBox22.Text = chastiSpec(0).Replace("*", " ")
                                                        ComboBox22.ForeColor = Color.Black
                                                    Else
                                                        ComboBox22.Items.Add(chastiSpec(0).Replace("*", " "))
                                                        ComboBox22.Text = chastiSpec(0).Replace("*", " ")
                                                        ComboBox22.ForeColor = Color.Red
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' An unknown end-pole type is added and marked red, as
                                            ' ComboBox30 is for the start pole.
                                            ComboBox31.Items.Add(attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2))
                                            ComboBox31.Text = attributes(1).TextString.ToString.Remove(0, attributes(1).TextString.ToString.IndexOf("\P") + 2)
                                            ComboBox31.ForeColor = Color.Red
                                            ComboBox22.ForeColor = Color.Red
                                        End If


                                    Catch ex As Exception

                                    End Try


                                    ' i10 is already 1 at this point, so konNaidena, set above,
                                    ' decides whether the run counts as a success.
                                    i10 = 1
                                    Exit For
                                End If

                            End If
                        End If
                    Next

                End If

                ' Success is reported only when both the start pole and the end pole were found.
                If i10 = 1 And konNaidena = 1 Then
                    ' On this path the form keeps all the values filled by both passes, along with
                    ' PamHandle.
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                Else
                    ' This is reached when no start pole matched or when the start pole was found
                    ' but no end pole was. In the second case, the start-pole values already
                    ' written to the form stay in place.
                    MsgBox("На трассе нет опор, удовлетворяющих условиям!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    ' Clearing PamHandle drops the start-pole handle when the start or end pole did not
                    ' match.
                    PamHandle = ""
                    GoTo сюда
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
сюда:
        ' This hides the indicator shown at the confirmation step. Every GoTo сюда and every
        ' normal completion reach this line.
        ToolStripTextBox1.Visible = False
    End Sub

    ' Each \W width code is cut from its start up to the next ';' after it, or up to the next '}'
    ' when no ';' follows. If a cut fails, the text is left as far as the loop got.
    Private Function БезКодовШирины(Autideintif As String) As String
        Try
            ' The loop repeats until no "\W" is left, so several width codes are removed one after
            ' another. For example, "a\W0.8;b\W1;c" becomes "abc".
            Do While Autideintif.Contains("\W")
                Dim start As Integer = Autideintif.IndexOf("\W")
                Dim [end] As Integer
                ' The search for ';' or '}' starts at the code itself, so terminators that come
                ' before it are ignored.
                If Autideintif.IndexOf(";", start) >= 0 Then
                    [end] = Autideintif.IndexOf(";", start)
                Else
                    [end] = Autideintif.IndexOf("}", start)
                End If
                ' The removed range includes the terminator. In "{\W0.9;12}", start is 1 and the
                ' ';' is at 6, so Remove(1, 6) leaves "{12}".
                Autideintif = Autideintif.Remove(start, [end] - start + 1)
            Loop
        Catch xx As Exception

        End Try
        Return Autideintif
    End Function
End Class
