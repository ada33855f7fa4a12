' Defines how the profile editor window snaps to screen edges and how it fills itself on load.
' WndProc catches each pending window move and, when Первоначальная.OKNO is 1, pulls the window
' flush against any working-area edge it comes within DISTANCE pixels of. The Load handler copies
' lists from controls on the Механика form into the editor's combo boxes. It also derives the
' MASHv and MASHg scale factors from that form's mode selections, and holds MOZNO at 1 while this
' runs.
Imports System.Runtime.InteropServices

Partial Public Class Механика_редактор_профиля
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Snap threshold in pixels; an edge snaps when the window is within this distance of it or
    ''' already past it.
    ''' </summary>
    Const DISTANCE As Integer = 10
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' &H46 is WM_WINDOWPOSCHANGING, whose LParam points to a WINDOWPOS structure, so writing
        ' into it changes where the window ends up before the move happens.
        If m.Msg = &H46 And Первоначальная.OKNO = 1 Then
            ' Skips the two handle fields, each IntPtr.Size bytes, so the x, y, cx, cy fields line
            ' up with Rectangle's X, Y, Width, Height.
            Dim pos = CType(Marshal.PtrToStructure(New IntPtr(m.LParam.ToInt64() + IntPtr.Size * 2), GetType(Rectangle)), Rectangle)
            Dim r = Screen.FromRectangle(pos).WorkingArea
            If (pos.X > r.Left + DISTANCE) Then
            Else
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, r.Left)
            End If

            ' This test also reads the original pos, so for a window wider than the working area
            ' both horizontal tests fire and this write wins. Example: Right 1920, X 1300, Width
            ' 615 gives 1915, which is not below 1910, so X becomes 1305.
            If (pos.X + pos.Width < r.Right - DISTANCE) Then
            Else
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, r.Right - pos.Width)
            End If

            If (pos.Y > r.Top + DISTANCE) Then
            Else
                ' Offset plus 4 addresses the y field that follows x; the two vertical tests below
                ' work like the horizontal ones.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, r.Top)
            End If

            If (pos.Y + pos.Height < r.Bottom - DISTANCE) Then
            Else
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, r.Bottom - pos.Height)
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    Public MOZNO As Integer
    Public MASHv As Double
    Public MASHg As Double
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' MOZNO stays 1 while the controls are filled and their selections set, so handlers raised
        ' by those changes can tell that loading is in progress.
        MOZNO = 1
        Try
            Me.ToolStripComboBox2.SelectedIndex = 2 'единицы измерений

            Me.ComboBox1.Text = Nothing
            Me.ComboBox2.Text = Nothing
            Me.ComboBox3.Text = Nothing

            Me.ComboBox1.Items.Clear()
            Me.ComboBox2.Items.Clear()
            Me.ComboBox3.Items.Clear()


            Dim i As Integer
            For i = 0 To Механика.ComboBox11.Items.Count - 1
                Me.ComboBox1.Items.Add(Механика.ComboBox11.Items(i))
            Next


            Dim k As Integer
            ' Takes every second column starting at index 1; with five columns, the headers of
            ' columns 1 and 3 are listed.
            For k = 1 To Механика.DataGridView2P.ColumnCount - 1 Step 2
                Me.ToolStripComboBox1.Items.Add(Механика.DataGridView2P.Columns(k).HeaderText)
            Next

            'режим
            If Механика.ComboBox8.SelectedIndex = 0 Then Me.MASHv = 1
            If Механика.ComboBox8.SelectedIndex = 1 Then Me.MASHv = 2
            ' ComboBox7 index 0 to 4 maps to 1, 2, 5, 10, 20; any other index leaves MASHg
            ' unchanged, which is 0 on first load.
            If Механика.ComboBox7.SelectedIndex = 0 Then Me.MASHg = 1
            If Механика.ComboBox7.SelectedIndex = 1 Then Me.MASHg = 2
            If Механика.ComboBox7.SelectedIndex = 2 Then Me.MASHg = 5
            If Механика.ComboBox7.SelectedIndex = 3 Then Me.MASHg = 10
            If Механика.ComboBox7.SelectedIndex = 4 Then Me.MASHg = 20

            ' This throws on an empty list, and so does the index 2 above with fewer than three
            ' items; the empty Catch skips the remaining steps, yet MOZNO is still reset below.
            Me.ToolStripComboBox1.SelectedIndex = 0
        Catch ex As Exception

        End Try
        MOZNO = 0

    End Sub
End Class
