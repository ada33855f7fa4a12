' Loads cable parameters from the catalogue grid Первоначальная_База.DataGridView7 into
' DataGridView1. It saves and loads the form state as JSON, exports a PDF, lists layers of the
' active CAD drawing, and orders DataGridView2 rows into a chain. FILTR fills ToolStripComboBox1
' with "brand manufacturer" strings, and ToolStripComboBox1_SelectedIndexChanged matches the same
' string to pick a catalogue row. PODBOR relies on that list: it loads each entry into the grid,
' clicks ToolStripButton2 and tests the result text boxes. The shared TRAN value is set to 1 for
' the whole loop and restored afterwards. DataGridView1 must already hold one row per PARAM entry
' before a brand is loaded.
Imports Newtonsoft.Json
Partial Public Class Кабель_Расчет
    'строка DataGridView1 -> столбец каталога (Первоначальная_База.DataGridView7)
    Shared ReadOnly KOL() As Integer = {1, 2, 3, 5, 7, 6, 4, 8}
    ''' <summary>
    ''' Row labels of DataGridView1 in row order. There are 37 entries (rows 0 to 36), and the
    ''' selection handler maps each row index to a catalogue column.
    ''' </summary>
    Shared ReadOnly PARAM() As String = {"Марка кабеля", "Наименование (спецификация)", "Наименование (объёмы работ)", "Номинальное напряжение, кВ", "Материал жилы", "Сечение жилы, мм²", "Завод-изготовитель", "Конструкция жилы",
        "Диаметр жилы, мм", "Сопротивление жилы постоянному току, Ом/км", "Наружный диаметр кабеля, мм", "Длительно допустимая температура жилы, С°", "Сечение экрана, мм²", "Материал экрана", "Конструкция экрана", "Толщина экрана, мм",
        "Толщина внутреннего полимерного электропроводящего слоя, мм", "Максимальная температура экрана, С°", "Сечение жилы по МЭК 228, мм²", "Ёмкость кабеля, мкФ/км", "Толщина изоляции из СПЭ, мм", "Толщина наружного полимерного электропроводящего слоя, мм",
        "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм", "Толщина электропроводящей водонабухающей ленты поверх экрана, мм", "Толщина алюмополимерной герметизирующей ленты, мм",
        "Удельное термическое сопротивление изоляции (СПЭ), К·м/Вт", "Удельное термическое сопротивление наружной полимерной оболочки, К·м/Вт", "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К·м/Вт",
        "Макимально допустимая температура жилы кабеля при протекании Iкз, С°", "Макимально допустимая температура экрана кабеля при протекании Iкз, С°", "Количество трубок оптических волокон, шт.",
        "Объемная удельная теплоемкость водонаб. слоя, Дж/(К·м³)", "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж/(К·м³)", "Коэффициент диэлектрических потерь для СПЭ",
        "Относительная диэлектричская проницаемость для СПЭ", "Наличие металлической ленты поверх проволок экрана", "Масса кабеля, кг/км"}

    Private Sub Кабель_Расчет_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Rows are added only when the grid is empty, so showing the form again or after ZAGRUZIT
        ' keeps the existing values.
        If DataGridView1.RowCount = 0 Then
            For Each p In PARAM
                DataGridView1.Rows.Add(p, "")
            Next
        End If
        FILTR()
    End Sub

    'список марок по фильтрам напряжение / производитель / материал жилы
    Public Sub FILTR()
        ' Only the brand list is cleared. Manufacturers in ToolStripComboBox3 build up across
        ' calls and are kept unique by the Contains check below.
        ToolStripComboBox1.Items.Clear()
        Dim g = Первоначальная_База.DataGridView7
        For i = 0 To g.Rows.Count - 1
            ' Column 5 holds the voltage, the same column that PARAM row 3 reads through KOL. An
            ' empty choice or "!Все" turns this filter off. Appending "" turns a Nothing cell into
            ' "".
            If ToolStripComboBox2.Text <> "" AndAlso ToolStripComboBox2.Text <> "!Все" AndAlso g.Item(5, i).Value & "" <> ToolStripComboBox2.Text Then Continue For
            ' This choice keeps only catalogue rows with no manufacturer in column 4.
            If ToolStripComboBox3.Text = "!Производитель отсутствует" AndAlso g.Item(4, i).Value & "" <> "" Then Continue For
            ' Any other text that starts with "!" turns the manufacturer filter off. Otherwise the
            ' text must equal column 4 exactly.
            If ToolStripComboBox3.Text <> "" AndAlso Not ToolStripComboBox3.Text.StartsWith("!") AndAlso g.Item(4, i).Value & "" <> ToolStripComboBox3.Text Then Continue For
            If ToolStripComboBox4.Text <> "" AndAlso ToolStripComboBox4.Text <> "!Все" AndAlso g.Item(7, i).Value & "" <> ToolStripComboBox4.Text Then Continue For
            ' Brand and manufacturer joined by one space; an empty manufacturer gives "X " with a
            ' trailing space. The selection handler compares the same concatenation, so both
            ' places must change together.
            ToolStripComboBox1.Items.Add(g.Item(1, i).Value & " " & g.Item(4, i).Value)
            ' Only rows that pass the filters add new manufacturers.
            If Not ToolStripComboBox3.Items.Contains(g.Item(4, i).Value & "") AndAlso g.Item(4, i).Value & "" <> "" Then ToolStripComboBox3.Items.Add(g.Item(4, i).Value)
        Next
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        FILTR()
        ' The list is opened only when there is something to pick and the form is shown.
        ToolStripComboBox1.DroppedDown = ToolStripComboBox1.Items.Count > 0 AndAlso Visible
    End Sub

    'марка кабеля из каталога -> параметры кабеля
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Dim g = Первоначальная_База.DataGridView7
        For i = 0 To g.Rows.Count - 1
            ' The first catalogue row with the same brand and manufacturer wins; later duplicates
            ' are never shown.
            If g.Item(1, i).Value & " " & g.Item(4, i).Value = ToolStripComboBox1.Text Then
                For r = 0 To PARAM.Length - 1
                    ' Rows 0 to 7 go through KOL (for example row 3 reads column 5). Row 36 reads
                    ' column 38. Every other row r reads column r + 1 (row 9 reads column 10), so
                    ' column 37 is never read.
                    DataGridView1.Item(1, r).Value = g.Item(If(r < KOL.Length, KOL(r), If(r = 36, 38, r + 1)), i).Value & ""
                Next
                Exit For
            End If
        Next
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        For r = 0 To DataGridView1.RowCount - 1
            DataGridView1.Item(1, r).Value = ""
        Next
        ToolStripComboBox1.Text = ""
    End Sub

    'ПОДБОР: первая марка списка, у которой Iдоп >= Iрасч и токи КЗ жилы и экрана не меньше заданных
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Dim vybor As String = PODBOR()
        ' PODBOR puts TRAN back before it returns, so the message appears only when the caller's
        ' TRAN is 0. An empty result means no brand passed.
        If TRAN = 0 Then MsgBox(If(vybor = "", "Подходящий кабель не найден!!!", "Подобран кабель: " & vybor), vbInformation + vbSystemModal, "Сообщение")
    End Sub

    Public Function PODBOR() As String
        ' The previous TRAN is kept and restored in Finally, even when Return leaves from inside
        ' the loop or a conversion throws.
        Dim t = TRAN
        TRAN = 1
        Try
            ' Candidates are tried in the current filtered list order, and the first one that
            ' passes is returned. When none passes, the grid is left holding the last brand tried.
            For Each m In ToolStripComboBox1.Items
                ToolStripComboBox1.Text = m
                ToolStripComboBox1_SelectedIndexChanged(Nothing, Nothing)
                ' Zeroing both values first keeps the previous candidate's numbers from passing
                ' the test.
                TextBox100.Text = "0" : TextBox101.Text = "0"
                ToolStripButton2.PerformClick()
                ' TextBox101 must be positive and at least TextBox100. TextBox104 and TextBox105
                ' are scaled by 1000 before comparison: 20.5 becomes 20500, which passes against
                ' TextBox5 = 20000. CDbl throws on non-numeric text, which ends the search with an
                ' exception.
                If Val(TextBox101.Text) > 0 AndAlso Val(TextBox101.Text) >= Val(TextBox100.Text) AndAlso CDbl(TextBox104.Text) * 1000 >= CDbl(TextBox5.Text) AndAlso CDbl(TextBox105.Text) * 1000 >= CDbl(TextBox6.Text) Then Return m
            Next
        Finally
            TRAN = t
        End Try
        Return ""
    End Function

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Кабель_Расчёт_траншеи.Show(Me)
    End Sub

    'СОХРАНИТЬ / ЗАГРУЗИТЬ расчёт (json: поля формы и таблицы исходных данных)
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then SOHRANIT(SaveFileDialog1.FileName)
    End Sub

    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then ZAGRUZIT(OpenFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' Yields each control depth-first, with the parent before its children, so nested panels and
    ''' group boxes are reached by SOHRANIT, ZAGRUZIT and PDF.
    ''' </summary>
    Private Iterator Function VSE(c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In VSE(x)
                Yield y
            Next
        Next
    End Function

    Public Sub SOHRANIT(f As String)
        Dim d As New Dictionary(Of String, Object)
        For Each c In VSE(Me)
            ' Keys are control names. When two controls share a name, the one found later
            ' overwrites the earlier one.
            If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then d(c.Name) = c.Text
        Next
        ' The selected brand is stored under its own key and restored by ZAGRUZIT.
        d("Марка") = ToolStripComboBox1.Text
        For Each g In {DataGridView1, DataGridView10, DataGridView20}
            ' Each grid is stored under its Name as a list of string arrays, one per row. The
            ' new-row placeholder is skipped, and Nothing cells become "".
            d(g.Name) = (From r As DataGridViewRow In g.Rows Where Not r.IsNewRow Select (From c As DataGridViewCell In r.Cells Select c.Value & "").ToArray()).ToList()
        Next
        IO.File.WriteAllText(f, JsonConvert.SerializeObject(d))
    End Sub

    Public Sub ZAGRUZIT(f As String)
        ' Values come back as JSON tokens, not as their original types. The grid entries are
        ' arrays that are converted row by row below.
        Dim d = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(IO.File.ReadAllText(f))
        For Each c In VSE(Me)
            ' Controls with no saved key keep their current text.
            If (TypeOf c Is TextBox OrElse TypeOf c Is ComboBox) AndAlso d.ContainsKey(c.Name) Then c.Text = d(c.Name)
        Next
        ToolStripComboBox1.Text = d("Марка")
        For Each g In {DataGridView1, DataGridView10, DataGridView20}
            ' Clearing first makes the file replace the rows instead of adding to them. A missing
            ' grid key throws, as does a missing "Марка" key above.
            g.Rows.Clear()
            ' Each row token becomes an object array, and its items fill the row's cells in column
            ' order.
            For Each r In d(g.Name)
                g.Rows.Add(CType(r.ToObject(GetType(Object())), Object()))
            Next
        Next
    End Sub

    'PDF: исходные данные и результаты расчёта
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' The filter is switched to PDF for this dialog only and switched back to the JSON filter
        ' used by saving.
        SaveFileDialog1.Filter = "PDF (*.pdf)|*.pdf"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then PDF(SaveFileDialog1.FileName)
        SaveFileDialog1.Filter = "Расчёт (*.json)|*.json"
    End Sub

    Public Sub PDF(f As String)
        'шрифт с кириллицей по пути к файлу: Times New Roman (Windows) или DejaVu Serif (пакет fonts-dejavu-core)
        Dim fp = {IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "times.ttf"), "/usr/share/fonts/truetype/dejavu/DejaVuSerif.ttf"}.FirstOrDefault(AddressOf IO.File.Exists)
        ' With no font file found, iTextSharp's default font is used instead of an embedded
        ' Identity-H font that covers Cyrillic.
        Dim fnt = If(fp Is Nothing, New iTextSharp.text.Font(), New iTextSharp.text.Font(iTextSharp.text.pdf.BaseFont.CreateFont(fp, iTextSharp.text.pdf.BaseFont.IDENTITY_H, iTextSharp.text.pdf.BaseFont.EMBEDDED), 10))
        Dim doc As New iTextSharp.text.Document()
        Using s As New IO.FileStream(f, IO.FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, s)
            ' The writer must be attached and the document opened before any Add.
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("РАСЧЕТ кабеля: " & ToolStripComboBox1.Text, fnt))
            For r = 0 To DataGridView1.RowCount - 1
                doc.Add(New iTextSharp.text.Paragraph(DataGridView1.Item(0, r).Value & ": " & DataGridView1.Item(1, r).Value, fnt))
            Next
            ' Group boxes are written in this fixed order.
            For Each gb In {GroupBox12, GroupBox13, GroupBox11, GroupBox10}
                doc.Add(New iTextSharp.text.Paragraph(gb.Text, fnt))
                ' Text boxes are sorted by Name as strings, so "TextBox10" comes before
                ' "TextBox9".
                For Each t In VSE(gb).OfType(Of TextBox)().OrderBy(Function(x) x.Name)
                    ' The prefix is every label under the text box's parent joined together. Text
                    ' boxes that share a parent get the same prefix.
                    Dim l = String.Join(" ", VSE(t.Parent).OfType(Of Label)().Select(Function(x) x.Text))
                    doc.Add(New iTextSharp.text.Paragraph(l & " " & t.Text, fnt))
                Next
            Next
            ' Closing the document writes the end of the PDF, and this has to happen before the
            ' Using block disposes the stream.
            doc.Close()
        End Using
    End Sub

    'Обновить файл: активный чертёж и список линий (слоёв)
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Act is passed to FunCADminus and checked afterwards; a value of 1 stops the handler.
        Dim Act As Integer = 0
        Кабель_основная.FunCADminus(Act, Кабель_основная.AcadApp)
        If Act = 1 Then Exit Sub
        Try
            AcadApp = Кабель_основная.AcadApp
            Activdoc = AcadApp.ActiveDocument
            ToolStripLabel2.Text = Activdoc.Name
            ComboBox6.Items.Clear()
            For Each l In Activdoc.Layers
                ComboBox6.Items.Add(l.Name)
            Next
        Catch ex As Exception
            ' Any failure while reading the active document or its layers ends up here.
            MsgBox("Активируйте файл!!!", vbCritical + vbSystemModal, "Ошибка")
        End Try
    End Sub

    'цепи выбранной линии (столбец 18: имя*длина^...) для фильтра ComboBox30
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ComboBox30.Items.Clear()
        Try
            MASSIVtab(ComboBox6.Text)
            ComboBox30.Items.Add("Все")
            For i = 0 To DataGridView2.RowCount - 1
                ' Column 18 holds entries separated by "^". The name is the part before "*", so
                ' "Ц1*120^Ц2*80" gives Ц1 and Ц2.
                For Each o In (DataGridView2.Item(18, i).Value & "").Split("^"c)
                    Dim n = o.Split("*"c)(0)
                    If n <> "" AndAlso Not ComboBox30.Items.Contains(n) Then ComboBox30.Items.Add(n)
                Next
            Next
            ' If only "Все" was added, the list is emptied so no filter is offered. An exception
            ' above leaves whatever was already added.
            If ComboBox30.Items.Count = 1 Then ComboBox30.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        ' Both boxes are editable only for the second and third options; the third also changes
        ' the labels to coupling numbers.
        TextBox49.Enabled = RadioButton2.Checked Or RadioButton3.Checked
        TextBox50.Enabled = TextBox49.Enabled
        Label21.Text = If(RadioButton3.Checked, "От муфты №:", "От точки №:")
        Label22.Text = If(RadioButton3.Checked, "До муфты №:", "До точки №:")
    End Sub

    Private Sub CHISLO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox204.KeyPress, TextBox205.KeyPress, TextBox206.KeyPress, TextBox209.KeyPress, TextBox210.KeyPress, TextBox214.KeyPress, TextBox215.KeyPress, TextBox217.KeyPress, TextBox218.KeyPress, TextBox219.KeyPress, TextBox220.KeyPress, TextBox221.KeyPress, TextBox501.KeyPress, TextBox502.KeyPress, TextBox503.KeyPress, TextBox504.KeyPress, TextBox505.KeyPress, TextBox506.KeyPress
        ' Only digits, comma, period and backspace (ChrW(8)) get through; pasted text is not
        ' filtered here.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ","c AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> ChrW(8) Then e.Handled = True
    End Sub

    Private Sub CHISLO_TextChanged(sender As Object, e As EventArgs) Handles TextBox204.TextChanged, TextBox205.TextChanged, TextBox206.TextChanged, TextBox209.TextChanged, TextBox210.TextChanged, TextBox214.TextChanged, TextBox215.TextChanged, TextBox217.TextChanged, TextBox218.TextChanged, TextBox220.TextChanged, TextBox221.TextChanged, TextBox501.TextChanged, TextBox502.TextChanged, TextBox503.TextChanged, TextBox504.TextChanged, TextBox505.TextChanged, TextBox506.TextChanged
        Dim t As TextBox = sender
        ' A period is swapped for a comma, and the caret is put back. Replace keeps the length, so
        ' the old position stays valid, and the TextChanged that follows finds no period.
        If t.Text.Contains(".") Then
            Dim p = t.SelectionStart
            t.Text = t.Text.Replace(".", ",")
            t.SelectionStart = p
        End If
    End Sub

    'строки DataGridView2 цепочкой: начало (12) следующей = конец (13) предыдущей
    Public Sub SORTIROVCA()
        Dim g = DataGridView2, n = g.RowCount
        ' Formats the first two items of a cell value to two decimals. Points that agree after
        ' rounding, such as 1.004 and 1.001, count as equal.
        Dim P = Function(v As Object) Format(v(0), "0.00") & ";" & Format(v(1), "0.00")
        Try
            ' The head is the first row whose start (12) matches no other row's end (13). It moves
            ' to the top; if every start matches some end, the order is left as it is.
            For i = 0 To n - 1
                Dim k = i
                ' k copies i for use inside the lambda.
                If Not Enumerable.Range(0, n).Any(Function(j) j <> k AndAlso P(g.Item(13, j).Value) = P(g.Item(12, k).Value)) Then
                    Dim r = g.Rows(i) : g.Rows.Remove(r) : g.Rows.Insert(0, r)
                    Exit For
                End If
            Next
            ' For each row, the first later row whose start equals this row's end is moved right
            ' after it. For A(0→1), B(2→3), C(1→2), A is the head, C moves up after A, and B
            ' follows, giving A, C, B.
            For i = 0 To n - 2
                For j = i + 1 To n - 1
                    If P(g.Item(12, j).Value) = P(g.Item(13, i).Value) Then
                        ' A successor already in the next position is left where it is. Any
                        ' exception is swallowed, which leaves the order only partly built.
                        If j > i + 1 Then Dim r = g.Rows(j) : g.Rows.Remove(r) : g.Rows.Insert(i + 1, r)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
