' Handles the main cable form's events. On load it sizes the shared arrays, restores the saved
' drawing mode, coefficients and last line name, and starts a background scan of the active CAD
' drawing. When the scan completes, the line list is filled from VSEIMALINII and MASSIVPAM is read
' from the drawing's custom property "ПРОЕКТ". MASSIVPAM is then parsed by the line-name, variant
' and specification handlers, which fill the variant lists, the circuit grid and the trench
' settings, and open Редактор_траншеи. Two timers watch the CAD side: one colours the status when
' another drawing becomes active, the other reads a single picked block into the correction tab
' through SVOISTVA_CHTENIE.
Partial Public Class Кабель_основная

    Private Sub Кабель_основная_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rng = New Random
        ' These sizes bound loops elsewhere in the form: the line handlers scan VSEIMALINII rows 0
        ' to 1000, and SVOISTVA_CHTENIE clears svoistva entries 0 to 42.
        ReDim TN(2), TNS(2), VSEIMALINII(1000, 100), masKABEL2024(1001, 26), ColorCAD(255, 2), svoistva(42)
        progIDstr = CADPROGID()
        ' put1 is the template folder with a trailing backslash when Первоначальная.SHABLON is not
        ' "0" and exists on disk; otherwise it is the Файлы folder beside the executable.
        put1 = If(Первоначальная.SHABLON <> "0" AndAlso IO.Directory.Exists(Первоначальная.SHABLON), Первоначальная.SHABLON & "\", Application.StartupPath & "\Файлы\")
        ComboBox9.Items.Clear() : ComboBox10.Items.Clear()
        For Each r As DataGridViewRow In Первоначальная_База.DataGridView8.Rows
            ' Both joint lists get the name (column 1) of every base row whose kind (column 2) is
            ' "Муфта", in grid order; the "" & prefix turns a null cell into an empty string.
            If "" & r.Cells(2).Value = "Муфта" Then ComboBox9.Items.Add("" & r.Cells(1).Value) : ComboBox10.Items.Add("" & r.Cells(1).Value)
        Next
        ' Drawing mode and Lитог = k·Lплан + d, and the last line, as the user left them.
        Dim pl() = (My.Settings.Полилиния & "**").Split("*"c)
        ' Appending "**" guarantees at least three parts. A saved "1*0,95*2" gives index 1 and the
        ' two texts, while an empty setting gives index 0 and empty texts; Val and the clamp keep
        ' the index within 0 to 2 whatever was stored.
        ComboBox12.SelectedIndex = Math.Max(0, Math.Min(2, CInt(Val(pl(0))))) : TextBox52.Text = pl(1) : TextBox53.Text = pl(2)
        TextBox1.Text = My.Settings.ПоследняяЛиния
        ZapolColor()
        CHISTKA()
        ' The first scan of the drawing starts here, so the line list fills without any user
        ' action.
        ToolStripButton21.PerformClick()
        Timer.Interval = 1000 : Timer.Start()
        Timer3.Start()
    End Sub

    Private Sub Кабель_основная_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer.Stop() : Timer3.Stop()
        ' Written in the same "*"-separated order that Load splits.
        My.Settings.Полилиния = ComboBox12.SelectedIndex & "*" & TextBox52.Text & "*" & TextBox53.Text
        My.Settings.ПоследняяЛиния = TextBox1.Text
        My.Settings.Save()
        ' A failure closing Кабель_меню is ignored, so Первоначальная is still shown after the
        ' settings are saved.
        Try : Кабель_меню.Close() : Catch : End Try
        Первоначальная.Show()
    End Sub

    Private Sub Кабель_основная_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The checks are independent: Ctrl+Alt+1 passes both the Ctrl and the Alt test and clicks
        ' two buttons.
        If e.Control And e.KeyCode = Keys.D1 Then ToolStripButton4.PerformClick()
        If e.Control And e.KeyCode = Keys.D2 Then ToolStripButton5.PerformClick()
        If e.Alt And e.KeyCode = Keys.D1 Then ToolStripButton17.PerformClick()
        If e.Alt And e.KeyCode = Keys.D2 Then ToolStripButton18.PerformClick()
        If e.KeyCode = Keys.F1 Then ToolStripButton12.PerformClick()
    End Sub

    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        Close()
    End Sub

    Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
        Кабель_нумерация.Show()
    End Sub

    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click
        Кабель_каталог.Show()
    End Sub

    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        Dim f = 0
        FunCAD(f, AcadApp, Activdoc)
        ' The project window opens only while f is still 0 after FunCAD; the refresh handler
        ' treats 1 as no running AutoCAD.
        If f = 0 Then Кабель_проект2.Show()
    End Sub

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        Кабель_настройки.Show()
    End Sub

    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        УРОКИ.Show()
    End Sub

    ' Re-reads the drawing's lines (layers) and their circuits into VSEIMALINII, then ComboBox6.
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click, ToolStripMenuItem3.Click
        ' A click during a scan only requests cancellation and returns; the DoWork loop then
        ' stops, and another click is needed to scan again.
        If BackgroundWorker2.IsBusy Then BackgroundWorker2.CancelAsync() : Exit Sub
        Dim f = 0
        FunCAD(f, AcadApp, Activdoc)
        If f = 1 Then ToolStripStatusLabel1.Text = "Не запущен AutoCAD!!!" : Exit Sub
        ComboBox6.Items.Clear() : ComboBox6.Text = "Идет обработка файла...!"
        ' The argument 0 reaches ScanLineNames as e.Argument on every pass.
        BackgroundWorker2.RunWorkerAsync(0)
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        ' A pass that finds the CAD busy is repeated; each pass ends by cancelling, and so does a new refresh.
        Do
            ' Each pass overwrites e.Result, so RunWorkerCompleted sees only the last one; passes
            ' are 500 ms apart, and the loop ends only once cancellation is pending.
            e.Result = ScanLineNames(e.Argument, sender, e)
            If Not BackgroundWorker2.CancellationPending Then Threading.Thread.Sleep(500)
        Loop Until BackgroundWorker2.CancellationPending
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        ComboBox6.Items.Clear() : ComboBox6.Text = ""
        ' Rows are read up to the first empty line name, and at most the 1001 rows VSEIMALINII was
        ' sized to. A line can occupy several rows, one per circuit in column 1, so duplicates are
        ' skipped.
        For i = 0 To 1000
            If "" & VSEIMALINII(i, 0) = "" Then Exit For
            If Not ComboBox6.Items.Contains(VSEIMALINII(i, 0)) Then ComboBox6.Items.Add(VSEIMALINII(i, 0))
        Next
        ToolStripStatusLabel1.Text = ActName : ToolStripStatusLabel1.ForeColor = Color.Black
        ' Emptied before the read so that, if the read fails and the exception is swallowed, the
        ' previous drawing's project does not remain.
        MASSIVPAM = ""
        Try : Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", MASSIVPAM) : Catch : End Try
        ' Selecting index 0 fires ComboBox6_SelectedIndexChanged, which lists the circuits of the
        ' first line.
        If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0
    End Sub

    ' The chosen line; ComboBox3 lists its circuits, item 0 meaning all of them.
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Try
            Namelinii = ComboBox6.Text
            ComboBox3.Items.Clear() : ComboBox3.Items.Add("Все")
            For i = 0 To 1000
                If "" & VSEIMALINII(i, 0) = "" Then Exit For
                ' Only non-empty circuits of rows whose column 0 equals the chosen line are added,
                ' each once, after "Все".
                If VSEIMALINII(i, 0) = Namelinii AndAlso VSEIMALINII(i, 1) <> "" AndAlso Not ComboBox3.Items.Contains(VSEIMALINII(i, 1)) Then ComboBox3.Items.Add(VSEIMALINII(i, 1))
            Next
            ComboBox3.SelectedIndex = 0
        Catch
        End Try
    End Sub

    ' The status turns red when another drawing has been made active than the lists were read from.
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        Try
            ' Nothing is checked until a scan has set ActName, and any failure leaves the colour
            ' as it was.
            If ActName <> "" Then ToolStripStatusLabel1.ForeColor = If(AcadApp.ActiveDocument.Name = ActName, Color.Black, Color.Red)
        Catch
        End Try
    End Sub
End Class

Partial Public Class Кабель_основная
    ' The element picked in the drawing is read into the Корректировка tab (ObhandleKL, svoistva).
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Try
            Dim ss = Activdoc.PickfirstSelectionSet
            ' A read happens only for exactly one selected object whose handle differs from
            ' ObhandleKL. Without that check, every tick would re-read the same block and
            ' overwrite the fields being edited.
            If ss.Count = 1 AndAlso ss.Item(0).Handle <> ObhandleKL Then SVOISTVA_CHTENIE(ss.Item(0))
        Catch
        End Try
    End Sub

    Private Sub ТрубаИзменена(sender As Object, e As EventArgs) Handles TextBox10T.TextChanged, TextBox12T.TextChanged, TextBox14T.TextChanged, TextBox40.TextChanged, TextBox43.TextChanged, TextBox45.TextChanged, TextBox46.TextChanged, CheckBox22.CheckedChanged, CheckBox23.CheckedChanged, CheckBox25.CheckedChanged, CheckBox26.CheckedChanged
        ' Proverca runs only while SvoistvIZM is 0; any other value suppresses it.
        Try : If SvoistvIZM = 0 Then Proverca()
        Catch : End Try
    End Sub

    Friend Sub SVOISTVA_CHTENIE(ByVal b As Object)
        ' Anything other than a block reference is ignored, leaving the fields and ObhandleKL as
        ' they were.
        If b.ObjectName <> "AcDbBlockReference" Then Exit Sub
        Dim a = b.GetAttributes, p = b.GetDynamicBlockProperties
        koff = 1 : CHISTKA() : koff = 0 ' the fields clear without writing into the element read before
        ' Recording the handle here is what stops Timer3 from reading the same block again.
        ObhandleKL = b.Handle : TabControl3.Visible = True
        ' All 43 entries are cleared, so values from a previously read block of the other kind do
        ' not carry over.
        For i = 0 To 42 : svoistva(i) = "" : Next
        Select Case b.EffectiveName
            Case "Кабельная линия"
                TabControl3.SelectedTab = TabPage8
                ' Its «Применить» (Button12, PRIMENIT) stands hidden on the Муфта tab: brought onto the Кабель tab.
                Button12.Parent = TabPage8 : Button12.Visible = True
                TextBox10.Text = b.Layer : TextBox12.Text = a(0).TextString : TextBox14.Text = a(1).TextString
                TextBox15.Text = a(3).TextString : TextBox16.Text = a(4).TextString
                ' Its lines as Кабель_редактор's «СВОЙСТВА» reads them (Кабель_редактор2), for PRIMENIT to write back; svoistva(38) is its type.
                svoistva(38) = p(8).Value : Dim n = Val(svoistva(38))
                Dim z = Sub(c As CheckBox, t As TextBox, k As Button, v As Object, f As Object)
                            ' z checks the box and shows the value with points turned into commas,
                            ' so 1.5 becomes 1,5. It then sets the direction button: f = 1 gives
                            ' Tag "0" and the Forward image, any other f gives Tag "1" and Back,
                            ' the same Tag-to-image pairing ComboBox4_SelectedIndexChanged uses.
                            c.Checked = True : t.Text = CStr(v).Replace(".", ",") : k.Tag = If(f = 1, "0", "1") : k.BackgroundImage = If(f = 1, My.Resources.Forward, My.Resources.Back).ToBitmap
                        End Sub
                ' The boxes are cleared first, so a type matching none of the rules below, such as
                ' 1, leaves all five off.
                For Each c In {CheckBox8, CheckBox9, CheckBox10, CheckBox11, CheckBox12} : c.Checked = False : Next
                ' The type n selects the boxes. Type 8, for example, fills CheckBox10 from
                ' properties 13/15, CheckBox9 from 32/40 and CheckBox8 from 38/41, and checks both
                ' CheckBox12 and CheckBox11.
                If n = 2 Or n = 8 Or n = 10 Or n = 12 Or n = 14 Then z(CheckBox10, TextBox18, Button5, p(13).Value, p(15).Value)
                If n = 4 Or n = 6 Then z(CheckBox10, TextBox18, Button5, p(38).Value, p(41).Value)
                If n = 4 Or n = 5 Or n = 8 Or n = 13 Or n = 14 Then z(CheckBox9, TextBox19, Button6, p(32).Value, p(40).Value)
                If n = 8 Or n = 12 Or n = 13 Then z(CheckBox8, TextBox17, Button4, p(38).Value, p(41).Value)
                ' Below type 7, TextBox21 shows the sum of properties 24 and 26, so 0.5 and 0.3
                ' give 0.8. From type 7 on, it shows property 24 alone, and property 26 goes to
                ' TextBox20.
                If n >= 3 And n <= 14 Then CheckBox12.Checked = True : TextBox21.Text = If(n < 7, CDbl(p(24).Value) + CDbl(p(26).Value), p(24).Value)
                If n >= 7 And n <= 14 Then CheckBox11.Checked = True : TextBox20.Text = p(26).Value
            Case "Труба"
                TabControl3.SelectedTab = TabPage9
                Dim v As String = p(5).Value, n = Val(v)
                svoistva(0) = b.Layer : svoistva(1) = a(3).TextString.Replace("%%C", "Ø") : svoistva(2) = a(5).TextString : svoistva(3) = a(0).TextString
                ' svoistva(4) is "1" for types 2, 3, 7 and 8; svoistva(5) is "1" only for types 3
                ' and 8.
                svoistva(4) = If(n = 2 Or n = 3 Or n = 7 Or n = 8, "1", "0") : svoistva(5) = If(n = 3 Or n = 8, "1", "0")
                ' Property values are multiplied by 1000; svoistva(8) is the difference of
                ' properties 21 and 19, so 1.0 and 0.7 give 300.
                svoistva(6) = CStr(p(15).Value * 1000) : svoistva(7) = CStr(p(19).Value * 1000) : svoistva(8) = CStr((p(21).Value - p(19).Value) * 1000)
                svoistva(9) = a(4).TextString : svoistva(DISTANCE) = a(1).TextString
                ' svoistva(13) scales property 23 by 2000, so 0.05 becomes 100.
                svoistva(11) = If(n = 4, "1", "0") : svoistva(12) = If(n >= 6, "1", "0") : svoistva(13) = CStr(p(23).Value * 2000)
                ' Appending "#" makes s(1) exist even without a "#" in the text: "A" gives
                ' svoistva(37) = "A" and an empty svoistva(14).
                Dim s As String() = (a(6).TextString & "#").Split("#"c)
                svoistva(37) = s(0) : svoistva(14) = s(1)
                ' OTMENITTR is called only after svoistva holds every pipe value read above.
                OTMENITTR()
        End Select
    End Sub
End Class

Partial Public Class Кабель_основная
    ' The line's variants from the project (MASSIVPAM) on the cable and joint tabs; the line name is the same on all tabs.
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox1M.TextChanged
        Try
            Dim t As TextBox = sender
            Dim cb = If(t Is TextBox1, ComboBox4, ComboBox8)
            cb.Items.Clear()
            ' MASSIVPAM holds "#"-separated lines of the form name^variants^circuits. The variants
            ' part is made of "*"-separated groups of six fields, the first field being the
            ' variant name.
            For Each ln In ("" & MASSIVPAM).Split("#"c)
                Dim s As String() = ln.Split("^"c)
                If s(0) = t.Text AndAlso s.Length > 1 Then
                    Dim v As String() = s(1).Split("*"c)
                    ' Integer division ignores an incomplete trailing group, so 13 fields give two
                    ' variants.
                    For k = 0 To v.Length \ 6 - 1 : cb.Items.Add(v(k * 6)) : Next
                End If
            Next
            If cb.Items.Count > 0 Then cb.SelectedIndex = 0
            For Each o In {TextBox1, TextBox1M, TextBox1G, TextBox1T}
                ' Text is copied only where it differs. The handler fired on TextBox1M therefore
                ' finds TextBox1 already equal, and the two handlers do not call each other
                ' endlessly.
                If o IsNot Nothing AndAlso o.Text <> t.Text Then o.Text = t.Text
            Next
        Catch
        End Try
    End Sub

    ' The variant's circuits into DataGridView1 and its open-trench layout into the cable tab (as ComboBox8 does for the joint tab).
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            DataGridView1.RowCount = 0
            For Each ln In ("" & MASSIVPAM).Split("#"c)
                Dim s As String() = ln.Split("^"c)
                If s(0) <> TextBox1.Text OrElse s.Length < 2 Then Continue For
                Dim v As String() = s(1).Split("*"c)
                For k = 0 To v.Length \ 6 - 1
                    ' Field 1 of the group names the open-trench specification; if it is empty,
                    ' the layout is not loaded.
                    If v(k * 6) <> ComboBox4.Text OrElse v(k * 6 + 1) = "" Then Continue For
                    For Each r As DataGridViewRow In Первоначальная_База.DataGridView8.Rows
                        If "" & r.Cells(1).Value = v(k * 6 + 1) AndAlso "" & r.Cells(2).Value = "Открытая траншея" Then
                            Dim m As String() = ("" & r.Cells(5).Value).Split("^"c)
                            Dim cb() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6}, tb() As TextBox = {TextBox4, TextBox5, TextBox6, TextBox7, TextBox8}, bt() As Button = {Button1, Button2, Button3}
                            ' Column 5 of the base row holds up to 14 "^"-separated values: 0–5
                            ' set the checkboxes ("1" checks them), 6–10 the text boxes, and 11–13
                            ' the direction buttons' Tag and image. A shorter list sets only the
                            ' leading controls.
                            For i = 0 To Math.Min(13, m.Length - 1)
                                If i < 6 Then cb(i).Checked = m(i) = "1" Else If i < 11 Then tb(i - 6).Text = m(i) Else bt(i - 11).Tag = m(i) : bt(i - 11).BackgroundImage = If(m(i) = "0", My.Resources.Forward, My.Resources.Back).ToBitmap
                            Next
                            Exit For
                        End If
                    Next
                Next
                If s.Length > 2 AndAlso s(2) <> "" Then
                    ' Each circuit takes j fields: its name, then one "1"/"0" flag per variant in
                    ' ComboBox4's order. With two variants j is 3, and "K1*1*0*K2*0*1" with the
                    ' second variant selected adds only K2.
                    Dim c As String() = s(2).Split("*"c), j = ComboBox4.Items.Count + 1
                    For ix = 0 To c.Length \ j - 1
                        If c(ix * j + 1 + ComboBox4.SelectedIndex) = "1" Then DataGridView1.Rows.Add() : DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = c(ix * j)
                    Next
                End If
            Next
            DataGridView1.CurrentCell = Nothing
            ' The joint tab follows the cable tab's variant; assigning only on a difference keeps
            ' the two handlers from re-triggering each other.
            If ComboBox8.Text <> ComboBox4.Text Then ComboBox8.Text = ComboBox4.Text
        Catch
        End Try
    End Sub
End Class

Partial Public Class Кабель_основная
    ' Number fields: digits and the decimal separator only, a typed point becomes a comma.
    Private Sub Chislo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox12G.KeyPress, TextBox14G.KeyPress, TextBox15G.KeyPress, TextBox16G.KeyPress, TextBox14T.KeyPress, _
            TextBox26.KeyPress, TextBox27.KeyPress, TextBox28L11.KeyPress, TextBox28L111.KeyPress, TextBox28L21.KeyPress, _
            TextBox28L211.KeyPress, TextBox28P11.KeyPress, TextBox28P111.KeyPress, TextBox28P21.KeyPress, _
            TextBox28P211.KeyPress, TextBox32.KeyPress, TextBox33.KeyPress, TextBox34.KeyPress, TextBox35.KeyPress, _
            TextBox38.KeyPress, TextBox39.KeyPress, TextBox40.KeyPress, TextBox43.KeyPress, TextBox45.KeyPress, _
            TextBox46.KeyPress, TextBox4GS.KeyPress, TextBox5GS.KeyPress, TextBox6GS.KeyPress, TextBox7GS.KeyPress, _
            TextBox8GS.KeyPress, TextBox51.KeyPress, TextBox52.KeyPress, TextBox520.KeyPress, TextBox53.KeyPress, _
            TextBox530.KeyPress
        ' Every other character, including letters and spaces, is swallowed; both comma and point
        ' pass here.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub

    Private Sub Chislo_TextChanged(sender As Object, e As EventArgs) Handles TextBox12G.TextChanged, TextBox14G.TextChanged, TextBox15G.TextChanged, TextBox16G.TextChanged, _
            TextBox26.TextChanged, TextBox27.TextChanged, TextBox28L11.TextChanged, TextBox28L111.TextChanged, _
            TextBox28L21.TextChanged, TextBox28L211.TextChanged, TextBox28P11.TextChanged, TextBox28P111.TextChanged, _
            TextBox28P21.TextChanged, TextBox28P211.TextChanged, TextBox32.TextChanged, TextBox33.TextChanged, _
            TextBox34.TextChanged, TextBox35.TextChanged, TextBox38.TextChanged, TextBox39.TextChanged, _
            TextBox4GS.TextChanged, TextBox5GS.TextChanged, TextBox6GS.TextChanged, TextBox7GS.TextChanged, _
            TextBox8GS.TextChanged, TextBox52.TextChanged, TextBox520.TextChanged, TextBox53.TextChanged, _
            TextBox530.TextChanged, TextBox40.TextChanged, TextBox43.TextChanged, TextBox45.TextChanged, TextBox46.TextChanged
        ' TextBox40, 43, 45 and 46 are also handled by ТрубаИзменена, so a change in them runs
        ' both CSIFRA and Proverca.
        CSIFRA(sender)
    End Sub

    Private Sub ToolStripSplitButton_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick, ToolStripSplitButton2.ButtonClick, ToolStripSplitButton3.ButtonClick, _
            ToolStripSplitButton4.ButtonClick, ToolStripSplitButton5.ButtonClick, ToolStripSplitButton6.ButtonClick, _
            ToolStripSplitButton7.ButtonClick, _
            ToolStripSplitButton1.MouseHover, ToolStripSplitButton2.MouseHover, ToolStripSplitButton3.MouseHover, _
            ToolStripSplitButton4.MouseHover, ToolStripSplitButton5.MouseHover, ToolStripSplitButton6.MouseHover, _
            ToolStripSplitButton7.MouseHover, ToolStripSplitButton8.MouseHover
        ' The menu opens on a click of the main part or on hover; ToolStripSplitButton8 opens only
        ' on hover.
        sender.ShowDropDown()
    End Sub

    ' Scope of a selection: the point/joint numbers are needed only between points or joints.
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        Try : TextBox49.Enabled = RadioButton2.Checked Or RadioButton3.Checked : TextBox50.Enabled = TextBox49.Enabled
        Catch : End Try
    End Sub
End Class

Partial Public Class Кабель_основная
    ' "Спецификация выбранного варианта" of the cable tab: the joint tab's button does the same for the same line and variant.
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        ' The line is copied before the index is set. Setting TextBox1M.Text refills ComboBox8
        ' through TextBox1_TextChanged, and setting the index afterwards keeps that refill from
        ' resetting it to 0.
        TextBox1M.Text = TextBox1.Text : ComboBox8.SelectedIndex = ComboBox4.SelectedIndex
        Button26_Click(sender, e)
    End Sub
End Class

Partial Public Class Кабель_основная
    ' "Спецификация выбранного варианта" of the pipe, ГНБ and correction tabs: the variant's specification of that kind
    ' (row r of the variant in the project) opened in Редактор_траншеи, as Button26 does for the open trench.
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        SPECIFIKACIA(TextBox1T.Text, ComboBox5.Text, 1, "Коммуникация", 1, Редактор_траншеи.ComboBox1T)
    End Sub

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        SPECIFIKACIA(TextBox1G.Text, ComboBox11.Text, 4, "Закрытый переход", 3, Редактор_траншеи.ComboBox1G)
    End Sub

    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        ' The correction tab's line comes from TextBox10, which SVOISTVA_CHTENIE fills with the
        ' picked block's layer.
        SPECIFIKACIA(TextBox10.Text, ComboBox7.Text, 0, "Открытая траншея", 0, Редактор_траншеи.ComboBox1)
    End Sub

    Private Sub SPECIFIKACIA(lin As String, var As String, r As Integer, vid As String, tab As Integer, cb As Object)
        For Each ln In ("" & MASSIVPAM).Split("#"c)
            Dim s As String() = ln.Split("^"c)
            If s(0) <> lin OrElse s.Length < 2 Then Continue For
            Dim v As String() = s(1).Split("*"c)
            For k = 0 To v.Length \ 6 - 1
                If v(k * 6) <> var Then Continue For
                ' nm is field 1 + r of the matching six-field group: r = 0 reads the open-trench
                ' field, 1 the pipe one and 4 the ГНБ one.
                Dim nm = v(k * 6 + 1 + r)
                ' Only the first group with this variant name is examined. An empty field, or a
                ' name missing from DataGridView8 under kind vid, ends the call with a message.
                If nm = "" Then MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub
                If Not Первоначальная_База.DataGridView8.Rows.Cast(Of DataGridViewRow).Any(Function(g) "" & g.Cells(1).Value = nm AndAlso "" & g.Cells(2).Value = vid) Then
                    MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : Exit Sub
                End If
                Редактор_траншеи.Show() : Редактор_траншеи.WindowState = FormWindowState.Maximized
                Редактор_траншеи.TabControl100.SelectedIndex = 0 : Редактор_траншеи.TabControl101.SelectedIndex = tab
                ' Setting the late-bound list's Text chooses the specification in the editor.
                cb.Text = nm
                Exit Sub
            Next
        Next
        ' Reached only when no project line and variant match; rng.Next with equal bounds returns
        ' 2000 every time.
        Dim t As New ToastForm(rng.Next(2000, 2000), "Выберите из списка...!!!") With {.Height = 100}
        t.Show()
    End Sub
    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        Кабель_Расчет.Show()
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Кабель_редактор.Show()
    End Sub
End Class
