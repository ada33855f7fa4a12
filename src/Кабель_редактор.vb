' Filters and edits the rows of DataGridView1 that describe blocks in the open drawing, and acts
' on those blocks through their handles in column 0. FILTRLIN sets row visibility, and most
' actions work on rows that are both visible and checked in column 1. Each drawing action first
' calls Кабель_основная.FunCAD and stops when rez comes back as 1. PRIMENITOKNO loads a block into
' the tabs of Кабель_основная, copies a window's fields there and applies them. Bulk writes to the
' grid run with koff set to 1, and the row refresh runs with Obnkof set to 1.
Partial Public Class Кабель_редактор
    'ПРОЕКТ чертежа: линии "#", разделы "^", поля "*"
    Public MASSIVPAM As String = ""
    Public vardynamicblockpropertiesBlPAM As Object

    'фильтр строк: линия (4), цепь (18), вариант траншеи (24), тип элемента (6), диапазон номеров точек (3) или муфт (14)
    Public Sub FILTRLIN()
        ' Val gives 0 for empty text, so an empty TextBox1 means a lower bound of 0, and an empty
        ' TextBox2 removes the upper bound.
        Dim ot = Val(TextBox1.Text), po = If(TextBox2.Text = "", Double.MaxValue, Val(TextBox2.Text))
        For Each r As DataGridViewRow In DataGridView1.Rows
            ' The placeholder row for new entries is left untouched.
            If r.IsNewRow Then Continue For
            Dim t = r.Cells(6).Value & "", v = True
            If ComboBox1.Text <> "" AndAlso ComboBox1.Text <> "!Все" AndAlso r.Cells(4).Value & "" <> ComboBox1.Text Then v = False
            ' Column 18 holds "^"-separated sections of "*"-separated fields; the row passes if
            ' the first field of any section equals ComboBox2, e.g. "A*1^B*2" matches "B".
            If ComboBox2.Text <> "" AndAlso ComboBox2.Text <> "!Все" AndAlso Not CStr(r.Cells(18).Value & "").Split("^"c).Any(Function(o) o.Split("*"c)(0) = ComboBox2.Text) Then v = False
            If ComboBox4.Text <> "" AndAlso ComboBox4.Text <> "!Все" AndAlso r.Cells(24).Value & "" <> ComboBox4.Text Then v = False
            ' The element type picks the checkbox that governs the row: Муфта uses CheckBox3,
            ' Закрытый переход uses CheckBox4, any type starting with "Труб" uses CheckBox5, and
            ' every other type uses CheckBox2.
            If t = "Муфта" Then
                If Not CheckBox3.Checked Then v = False
            ElseIf t = "Закрытый переход" Then
                If Not CheckBox4.Checked Then v = False
            ElseIf t.StartsWith("Труб") Then
                If Not CheckBox5.Checked Then v = False
            ElseIf Not CheckBox2.Checked Then
                v = False
            End If
            ' Range mode 1 compares the point number in column 3 with both bounds, inclusive.
            If ComboBox3.SelectedIndex = 1 AndAlso (Val(r.Cells(3).Value & "") < ot OrElse Val(r.Cells(3).Value & "") > po) Then v = False
            If ComboBox3.SelectedIndex = 2 Then
                ' Range mode 2 takes the first run of digits in column 14, e.g. "М12а" gives 12;
                ' rows that are not couplings, or that have no digits, are hidden.
                Dim n = System.Text.RegularExpressions.Regex.Match(r.Cells(14).Value & "", "[0-9]+").Value
                If t <> "Муфта" OrElse n = "" OrElse Val(n) < ot OrElse Val(n) > po Then v = False
            End If
            ' Visibility is written only when it changes; the current cell is cleared first
            ' because DataGridView does not allow the current row to be hidden.
            If r.Visible <> v Then
                If Not v AndAlso DataGridView1.CurrentRow Is r Then DataGridView1.CurrentCell = Nothing
                r.Visible = v
            End If
        Next
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Only digits and backspace (character 8) are accepted as keystrokes.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ChrW(8) Then e.Handled = True
    End Sub

    'СОХРАНИТЬ: отмеченные видимые строки в блоки чертежа
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim rez, udal As Integer
        Кабель_основная.FunCAD(rez, AcadApp, Activdoc)
        If rez = 1 Then Exit Sub
        ' udal is handed to SOHRANENIEVSE for each saved row, and any positive final value is
        ' reported as the count of elements not found.
        koff = 1
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1(1, i).Value = True AndAlso DataGridView1.Rows(i).Visible Then SOHRANENIEVSE(i, udal)
        Next
        koff = 0
        If udal > 0 Then MsgBox("Не найдено в файле элементов трассы: " & udal, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
    End Sub

    'Показать элемент КЛ: блок текущей строки в центре экрана, выбран
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Dim rez As Integer
        Кабель_основная.FunCAD(rez, AcadApp, Activdoc)
        If rez = 1 OrElse DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Try
            ' HandleToObject throws when the handle no longer exists, and the Catch below turns
            ' that into the "not found" message.
            Dim b = Activdoc.HandleToObject(DataGridView1(0, DataGridView1.CurrentRow.Index).Value)
            Dim t As Double() = b.InsertionPoint
            ' The zoom window is a 60-unit square centred on the insertion point; point (100,200)
            ' gives corners (70,170) and (130,230).
            Activdoc.Application.ZoomWindow(New Double() {t(0) - 30, t(1) - 30, 0}, New Double() {t(0) + 30, t(1) + 30, 0})
            ' Selection goes through the command line with a handent expression, and the two
            ' trailing returns end object picking.
            Activdoc.SendCommand("_SELECT" & vbCr & "(handent """ & b.Handle & """)" & vbCr & vbCr)
        Catch ex As Exception
            MsgBox("Элемент трассы не найден в файле!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    'Выбрать элементы КЛ: блоки отмеченных видимых строк выбираются в чертеже
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Dim rez As Integer
        Кабель_основная.FunCAD(rez, AcadApp, Activdoc)
        If rez = 1 Then Exit Sub
        ' One SELECT command collects every handle, and the final return ends the picking.
        Dim c = "_SELECT" & vbCr
        For Each r As DataGridViewRow In DataGridView1.Rows
            If r.Visible AndAlso r.Cells(1).Value = True Then c &= "(handent """ & r.Cells(0).Value & """)" & vbCr
        Next
        Activdoc.SendCommand(c & vbCr)
    End Sub

    '8. Без отметок Z (черных): отмечены только видимые строки без отметки земли
    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        koff = 1
        For Each r As DataGridViewRow In DataGridView1.Rows
            ' A row is checked only when column 10 is blank after trimming; hidden rows keep their
            ' marks.
            If r.Visible Then r.Cells(1).Value = CStr(r.Cells(10).Value & "").Trim() = ""
        Next
        koff = 0
    End Sub

    'ПРИМЕНИТЬ окон 2 и 4: блок текущей строки читается во вкладку Кабель_основная (ObhandleKL), одноимённые поля окна
    'переходят в её поля, и её применение (PRIMENIT, PRIMENITTR) пишет их в блок; строка обновляется из чертежа. Кабель_основная
    'читает во вкладки только кабельную линию и трубу (SVOISTVA_CHTENIE): муфте окна 2 и ГНБ окна 3 её применение не передаётся.
    'Окно 8 (строка stroka): муфта вставляется, как на вкладке «Муфта» Кабель_основная (RISOVANIEM), в точке на расстоянии
    'TextBox1 от начала участка строки по его направлению; конец её участка указывают в чертеже
    Friend Sub PRIMENITOKNO(okno As Form)
        ' Window 8 acts on row stroka, and every other window acts on the row of the current cell.
        Dim rez As Integer, i = If(TypeOf okno Is Кабель_редактор8, stroka, DataGridView1.CurrentCell.RowIndex)
        Кабель_основная.FunCAD(rez, AcadApp, Activdoc)
        If rez = 1 Then Exit Sub
        Try
            If TypeOf okno Is Кабель_редактор8 Then
                Dim w As Кабель_редактор8 = okno, b = Activdoc.HandleToObject(DataGridView1(0, i).Value)
                ' u is read from the fifth dynamic property and used as an angle in radians; l is
                ' the distance typed in window 8.
                Dim t As Double() = b.InsertionPoint, u As Double = b.GetDynamicBlockProperties()(4).Value, l As Double = w.TextBox1.Text
                ' The name splits into a prefix and its trailing digits: "М12" gives "М" and "12",
                ' and "АБ" gives "АБ" and "".
                Dim m = System.Text.RegularExpressions.Regex.Match(w.TextBox4.Text, "^(.*?)([0-9]*)$")
                With Кабель_основная
                    .TextBox1M.Text = b.Layer : .CheckBox14.Checked = w.CheckBox15.Checked : .ComboBox8.Text = w.varia : .ComboBox9.Text = w.ComboBox1.Text
                    .TextBox22.Text = m.Groups(1).Value : .TextBox23.Text = m.Groups(2).Value
                    If w.naim <> "" Then
                        .DataGridView3.Rows.Clear()
                        For Each n In w.naim.Split("^"c)
                            ' The first "*" field of each "^" section becomes a new row; when naim
                            ' is empty, the existing list is kept.
                            .DataGridView3.Item(1, .DataGridView3.Rows.Add()).Value = n.Split("*"c)(0)
                        Next
                    End If
                    ' The coupling goes l units from the insertion point along u; t=(10,0), u=0
                    ' and l=5 give (15,0).
                    .RISOVANIEM(Activdoc, New Double() {t(0) + l * Math.Cos(u), t(1) + l * Math.Sin(u), 0}, .UGOL, "", b)
                End With
                okno.Close()
                Exit Sub
            End If
            Dim blok = Activdoc.HandleToObject(DataGridView1(0, i).Value)
            ' Window 4 needs a "Труба" block and the other windows need "Кабельная линия"; a
            ' mismatch skips straight to closing the window without changes.
            If blok.EffectiveName <> If(TypeOf okno Is Кабель_редактор4, "Труба", "Кабельная линия") Then Exit Try
            Кабель_основная.SVOISTVA_CHTENIE(blok)
            ' Only direct children of the window's first container are copied, each to the first
            ' same-named control found in Кабель_основная.
            For Each c As Control In okno.Controls(0).Controls
                Dim t = Кабель_основная.Controls.Find(c.Name, True)
                If t.Length = 0 Then Continue For
                If TypeOf c Is CheckBox Then CType(t(0), CheckBox).Checked = CType(c, CheckBox).Checked
                If TypeOf c Is TextBox Then t(0).Text = c.Text
                If TypeOf c Is Button AndAlso c.Tag IsNot Nothing Then t(0).Tag = c.Tag
            Next
            If TypeOf okno Is Кабель_редактор2 Then Кабель_основная.PRIMENIT()
            If TypeOf okno Is Кабель_редактор4 Then Кабель_основная.PRIMENITTR()
            Obnkof = 1
            OBNOVLENIE(i)
        Catch ex As Exception
        End Try
        ' Obnkof is reset here, after the Try, so it returns to 0 even when applying fails.
        Obnkof = 0
        okno.Close()
    End Sub

    'ПРОВЕРКА ФАЙЛА: таблица блоков без номера (SplitContainer3.Panel2) открывается и закрывается
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        SplitContainer3.Panel2Collapsed = Not SplitContainer3.Panel2Collapsed
        Button6.Text = If(SplitContainer3.Panel2Collapsed, "ОТКРЫТЬ", "ЗАКРЫТЬ") & " ПРОВЕРКУ ФАЙЛА"
    End Sub
End Class
