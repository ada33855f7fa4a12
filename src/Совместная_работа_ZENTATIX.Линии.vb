' Scans model space on a background thread and collects the distinct layer names of certain block
' references into two lists, one for cable-line blocks and one for pole blocks. The completion
' handler then refills the two checked list boxes from those lists. Timer3 switches the progress
' bar to marquee while the scan runs, and completion turns it off.
Partial Class Совместная_работа_ZENTATIX
    ' Lists the layers of the drawing's КЛ blocks and ВЛ pole blocks.
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim kl As New List(Of String), vl As New List(Of String)
        For Each o In Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" Then
                Select Case o.EffectiveName
                    ' The Contains check keeps each layer once, in order of first appearance.
                    Case "Кабельная линия", "Муфта", "ГНБ", "Труба" : If Not kl.Contains(o.Layer) Then kl.Add(o.Layer)
                    Case "Блок_Опора_Нилед" : If Not vl.Contains(o.Layer) Then vl.Add(o.Layer)
                End Select
            End If
        Next
        ' Index 0 holds cable layers and index 1 holds pole layers, which is the order
        ' RunWorkerCompleted reads them in.
        e.Result = {kl, vl}
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Timer3.Enabled = False : ToolStripProgressBar1.Visible = False : ToolStripProgressBar1.Style = ProgressBarStyle.Blocks
        ToolStripButton21.Text = "Обновить файл"
        ' After an error, both lists keep their old items, but the progress bar and button text
        ' are still reset.
        If e.Error IsNot Nothing Then Exit Sub
        CheckedListBox1.Items.Clear() : CheckedListBox2.Items.Clear()
        CheckedListBox1.Items.AddRange(e.Result(0).ToArray) : CheckedListBox2.Items.AddRange(e.Result(1).ToArray)
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ToolStripProgressBar1.Visible = True : ToolStripProgressBar1.Style = ProgressBarStyle.Marquee
    End Sub
End Class
