' Turns on double buffering for a given control, and on closing closes Кабель_Расчёт_траншеи and
' returns Экспресс_панель to normal window state, swallowing any exception.
Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form


    Public Shared Sub SetDoubleBuffered(ByVal control As System.Windows.Forms.Control)
        ' DoubleBuffered is protected on Control, so it is set by reflection with the NonPublic
        ' and Instance flags.
        GetType(System.Windows.Forms.Control).InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.SetProperty Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic, Nothing, control, New Object() {True})
    End Sub


    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Кабель_Расчёт_траншеи.Close()
        Catch ex As Exception

        End Try

        ' A separate Try keeps a failed close above from skipping this restore.
        Try
            Экспресс_панель.WindowState = Windows.Forms.FormWindowState.Normal
        Catch c As Exception

        End Try

    End Sub
End Class
