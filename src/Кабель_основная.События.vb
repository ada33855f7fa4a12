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
