''' <summary>
''' A short notice window: New ToastForm(milliseconds, text), then Show. It closes itself after
''' the given time.
''' </summary>
Public Class ToastForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents Timer1 As Timer

    Public Sub New(ByVal milliseconds As Integer, ByVal text As String)
        Label1 = New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = text}
        ' Math.Max keeps the interval at 1 or more, because a Timer rejects zero or negative
        ' intervals; passing 0 gives a 1 ms notice.
        Timer1 = New Timer() With {.Interval = Math.Max(1, milliseconds)}
        Me.Controls.Add(Label1)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        ' Manual placement lets the Load handler set the location.
        Me.StartPosition = FormStartPosition.Manual
        Me.Size = New Size(300, 100)
        Me.Text = text
    End Sub

    Private Sub ToastForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim area = Screen.PrimaryScreen.WorkingArea
        ' This puts the window in the bottom-right corner of the working area, above the taskbar.
        ' For a 1920×1040 area it goes at (1620, 940).
        Me.Location = New Point(area.Right - Me.Width, area.Bottom - Me.Height)
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping the timer first makes the single tick the only one.
        Timer1.Stop()
        Me.Close()
    End Sub
End Class
