' Lets the user pick one line from the rows of Кабель_спецификация.DataGridView1 that are visible,
' checked in column 0 and yellow in column 1. The chosen column 2 value is stored in
' Кабель_спецификация.ImaLin when the form closes. While Первоначальная.OKNO is 1, dragging snaps
' the form to nearby edges of the screen's working area.
Imports System.Runtime.InteropServices

Public Class Кабель_спецификация_Линия


    ''' <summary>
    ''' Snap threshold in pixels from each working-area edge.
    ''' </summary>
    Const DISTANCE As Integer = 10
    Dim rng As New Random
    Const TopMostMsg As Integer = &H1000
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            '// Жёсткая привязка положения к ближайшему углу рабочей области экрана
            ' WM_WINDOWPOSCHANGING passes a WINDOWPOS; skipping its two handles reaches x, y, cx,
            ' cy, read here as X, Y, Width, Height.
            Dim apos = DirectCast(Marshal.PtrToStructure(m.LParam + IntPtr.Size * 2, GetType(Rectangle)), Rectangle)
            Dim area = Screen.FromRectangle(apos).WorkingArea
            ' // Координаты верхнего левого угла формы
            If apos.X <= area.Left + DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, area.Left)
            ' Runs after the left check, so the right edge wins when both match: area 0–1920,
            ' width 1915, X 3 gives 0, then 5.
            If apos.X + apos.Width >= area.Right - DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, area.Right - apos.Width)
            If apos.Y <= area.Top + DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, area.Top)
            If apos.Y + apos.Height >= area.Bottom - DISTANCE Then Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, area.Bottom - apos.Height)
        End If
        MyBase.WndProc(m)
    End Sub


    Private Sub Спецификация_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Me.ComboBox1.Items.Clear()
            For i As Integer = 0 To Кабель_спецификация.DataGridView1.RowCount - 1
                If Кабель_спецификация.DataGridView1(1, i).Style.BackColor = Color.Yellow And Кабель_спецификация.DataGridView1(0, i).Value = True And Кабель_спецификация.DataGridView1.Rows.Item(i).Visible = True Then Me.ComboBox1.Items.Add(Кабель_спецификация.DataGridView1(2, i).Value)
            Next
            ' On an empty list this throws and the Catch leaves the box blank.
            Me.ComboBox1.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Кабель_спецификация.ImaLin = ""
            If Me.ComboBox1.Items.Count <> 0 Then Кабель_спецификация.ImaLin = Me.ComboBox1.Text

        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

End Class
