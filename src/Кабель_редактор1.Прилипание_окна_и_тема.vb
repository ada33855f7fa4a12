' Snaps the form to the edges of its screen's working area while it is being moved, and applies a
' light grey theme on load. Both behaviours depend on shared flags in Первоначальная, so they are
' off unless another part of the program sets those values to 1.
Partial Public Class Кабель_редактор1
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Const DISTANCE As Integer = 10
    ''' <summary>
    ''' On WM_WINDOWPOSCHANGING, the pending x and y are rewritten inside the WINDOWPOS structure
    ''' after its two pointer fields. Any edge within DISTANCE pixels of, or past, the working-area
    ''' edge is snapped to it. For example, with Right=1920, Width=800 and X=1115, 1915 is not below
    ''' 1910, so X becomes 1120.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            Dim rect As Rectangle = DirectCast(System.Runtime.InteropServices.Marshal.PtrToStructure(New IntPtr(m.LParam.ToInt64() + IntPtr.Size * 2), GetType(System.Drawing.Rectangle)), Rectangle)
            Dim bounds As Rectangle = Screen.FromRectangle(rect).WorkingArea
            If Not (rect.X > bounds.Left + DISTANCE) Then
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, bounds.Left)
            End If
            ' Both horizontal checks test the original rect, so a window wider than the area takes
            ' the right-edge value.
            If Not (rect.X + rect.Width < bounds.Right - DISTANCE) Then
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, bounds.Right - rect.Width)
            End If
            If Not (rect.Y > bounds.Top + DISTANCE) Then
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, bounds.Top)
            End If
            If Not (rect.Y + rect.Height < bounds.Bottom - DISTANCE) Then
                System.Runtime.InteropServices.Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, bounds.Bottom - rect.Height)
            End If
        End If
        MyBase.WndProc(m)
    End Sub


    Private Sub Кабель_редактор_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any exception here is swallowed, so the form keeps its designer colours.
        Try
            If (Первоначальная.STILLEPRPO = 1) Then
                Me.BackColor = Color.FromArgb(224, 224, 224)
                GroupBox1.BackColor = Color.FromArgb(224, 224, 224)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
