Partial Public Class Кабель_основная

    Private Sub Кабель_основная_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rng = New Random
        ReDim TN(2), TNS(2), VSEIMALINII(1000, 100), masKABEL2024(1001, 26), ColorCAD(255, 2), svoistva(42)
        progIDstr = CADPROGID()
        put1 = If(Первоначальная.SHABLON <> "0" AndAlso IO.Directory.Exists(Первоначальная.SHABLON), Первоначальная.SHABLON & "\", Application.StartupPath & "\Файлы\")
        ComboBox9.Items.Clear() : ComboBox10.Items.Clear()
        For Each r As DataGridViewRow In Первоначальная_База.DataGridView8.Rows
            If "" & r.Cells(2).Value = "Муфта" Then ComboBox9.Items.Add("" & r.Cells(1).Value) : ComboBox10.Items.Add("" & r.Cells(1).Value)
        Next
        ZapolColor()
        CHISTKA()
        ToolStripButton21.PerformClick()
        Timer.Interval = 1000 : Timer.Start()
        Timer3.Start()
    End Sub

    Private Sub Кабель_основная_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer.Stop() : Timer3.Stop()
        Try : Кабель_меню.Close() : Catch : End Try
        Первоначальная.Show()
    End Sub

    Private Sub Кабель_основная_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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
        If BackgroundWorker2.IsBusy Then BackgroundWorker2.CancelAsync() : Exit Sub
        Dim f = 0
        FunCAD(f, AcadApp, Activdoc)
        If f = 1 Then ToolStripStatusLabel1.Text = "Не запущен AutoCAD!!!" : Exit Sub
        ComboBox6.Items.Clear() : ComboBox6.Text = "Идет обработка файла...!"
        BackgroundWorker2.RunWorkerAsync(0)
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        ' Passes repeat until cancelled: each pass ends by cancelling, a new refresh cancels the running one.
        While Not BackgroundWorker2.CancellationPending
            e.Result = ComputeFibonacci3(e.Argument, sender, e)
        End While
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        ComboBox6.Items.Clear() : ComboBox6.Text = ""
        For i = 0 To 1000
            If "" & VSEIMALINII(i, 0) = "" Then Exit For
            If Not ComboBox6.Items.Contains(VSEIMALINII(i, 0)) Then ComboBox6.Items.Add(VSEIMALINII(i, 0))
        Next
        ToolStripStatusLabel1.Text = ActName : ToolStripStatusLabel1.ForeColor = Color.Black
        If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0
    End Sub

    ' The chosen line; ComboBox3 lists its circuits, item 0 meaning all of them.
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Namelinii = ComboBox6.Text
        ComboBox3.Items.Clear() : ComboBox3.Items.Add("Все")
        For i = 0 To 1000
            If "" & VSEIMALINII(i, 0) = "" Then Exit For
            If VSEIMALINII(i, 0) = Namelinii AndAlso VSEIMALINII(i, 1) <> "" AndAlso Not ComboBox3.Items.Contains(VSEIMALINII(i, 1)) Then ComboBox3.Items.Add(VSEIMALINII(i, 1))
        Next
        ComboBox3.SelectedIndex = 0
    End Sub

    ' The status turns red when another drawing has been made active than the lists were read from.
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        Try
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
            If ss.Count = 1 AndAlso ss.Item(0).Handle <> ObhandleKL Then SVOISTVA_CHTENIE(ss.Item(0))
        Catch
        End Try
    End Sub

    Private Sub ТрубаИзменена(sender As Object, e As EventArgs) Handles TextBox10T.TextChanged, TextBox12T.TextChanged, TextBox14T.TextChanged, TextBox40.TextChanged, TextBox43.TextChanged, TextBox45.TextChanged, TextBox46.TextChanged, CheckBox22.CheckedChanged, CheckBox23.CheckedChanged, CheckBox25.CheckedChanged, CheckBox26.CheckedChanged
        If SvoistvIZM = 0 Then Proverca()
    End Sub

    Friend Sub SVOISTVA_CHTENIE(ByVal b As Object)
        If b.ObjectName <> "AcDbBlockReference" Then Exit Sub
        Dim a = b.GetAttributes, p = b.GetDynamicBlockProperties
        CHISTKA()
        ObhandleKL = b.Handle : TabControl3.Visible = True
        For i = 0 To 42 : svoistva(i) = "" : Next
        Select Case b.EffectiveName
            Case "Кабельная линия"
                TabControl3.SelectedTab = TabPage8
                TextBox10.Text = b.Layer : TextBox12.Text = a(0).TextString : TextBox14.Text = a(1).TextString
                TextBox15.Text = a(3).TextString : TextBox16.Text = a(4).TextString
            Case "Труба"
                TabControl3.SelectedTab = TabPage9
                Dim v As String = p(5).Value, n = Val(v)
                svoistva(0) = b.Layer : svoistva(1) = a(3).TextString.Replace("%%C", "Ø") : svoistva(2) = a(5).TextString : svoistva(3) = a(0).TextString
                svoistva(4) = If(n = 2 Or n = 3 Or n = 7 Or n = 8, "1", "0") : svoistva(5) = If(n = 3 Or n = 8, "1", "0")
                svoistva(6) = CStr(p(15).Value * 1000) : svoistva(7) = CStr(p(19).Value * 1000) : svoistva(8) = CStr((p(21).Value - p(19).Value) * 1000)
                svoistva(9) = a(4).TextString : svoistva(DISTANCE) = a(1).TextString
                svoistva(11) = If(n = 4, "1", "0") : svoistva(12) = If(n >= 6, "1", "0") : svoistva(13) = CStr(p(23).Value * 2000)
                Dim s As String() = (a(6).TextString & "#").Split("#"c)
                svoistva(37) = s(0) : svoistva(14) = s(1)
                OTMENITTR()
        End Select
    End Sub
End Class
