' Keeps the form snapped to the monitor's working-area edges while it is moved, and prepares the
' grid, progress bar and combo boxes when the form loads. WndProc rewrites the proposed position
' inside WM_WINDOWPOSCHANGING before the base handler applies it, but only while
' Первоначальная.OKNO equals 1.
Imports System.Runtime.InteropServices

Partial Public Class Расстановка_размеров
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so handlers in the class can attach to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox

#Region "Форма"

    ''' <summary>
    ''' Snap distance in pixels: a window edge that is closer than this to a working-area edge, or
    ''' past it, is pulled onto that edge.
    ''' </summary>
    Const DISTANCE As Integer = 10
    Protected Overrides Sub WndProc(ByRef m As Message)
        If Not (m.Msg = &H46 And Первоначальная.OKNO = 1) Then GoTo 1
        ' The WINDOWPOS structure starts with two handles, so x, y, cx and cy begin at 2 *
        ' IntPtr.Size and map onto Rectangle's X, Y, Width and Height.
        Dim wp As Rectangle = Marshal.PtrToStructure(New IntPtr(m.LParam.ToInt64() + 2 * IntPtr.Size), GetType(Rectangle))
        Dim scr As Rectangle = Screen.FromRectangle(wp).WorkingArea 'определяем рамки монитора, отвечающие за рабочую область
        'при значении формы равном координате начала или конца рабочей области длча монитора формы и фигуры форм будут равны
        'и программное изменеие координат произведено не будет
        If Not wp.X > scr.Left + DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, scr.Left)
        ' Example: with scr.Right = 1920 and an 800-wide window at X = 1115, 1915 is not below
        ' 1910, so X becomes 1120; this check runs after the left one, so it wins if both match.
        If Not wp.X + wp.Width < scr.Right - DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size, scr.Right - wp.Width)
        ' Y is the next 4-byte integer after X, hence the extra offset of 4.
        If Not wp.Y > scr.Top + DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size + 4, scr.Top)
        If Not wp.Y + wp.Height < scr.Bottom - DISTANCE Then Marshal.WriteInt32(m.LParam, 2 * IntPtr.Size + 4, scr.Bottom - wp.Height)
1:      MyBase.WndProc(m)
    End Sub
    Public Shared Sub SetDoubleBuffered(control As Windows.Forms.Control)
        ' DoubleBuffered is protected on Control, so it is set through reflection with the
        ' NonPublic and Instance binding flags.
        GetType(Windows.Forms.Control).InvokeMember("DoubleBuffered", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.SetProperty, Nothing, control, New Object() {True})
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any exception is swallowed, so a failing step silently skips every later step; for
        ' example, SelectedIndex = 0 throws on a combo box that has no items.
        Try
            SetDoubleBuffered(DataGridView1)
            SendMessage(ProgressBar1.Handle, 1040, 3, 0)
            ComboBox1.SelectedIndex = 0
            TextBox1.Text = ""
            TextBox2.Text = ""
            ToolStripComboBox1.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
