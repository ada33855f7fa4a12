' Declares the designer half of a form that lists drawing sheets in a grid, where each row has its
' own printer, signature, copy count and monochrome choice and a print button, alongside a toolbar
' and several context menus whose items name printers and DWG-to-PDF output. The constructor
' builds every control, and Dispose releases the component container before the base form. The
' class also holds state that the rest of its code shares: the AutoCAD ProgID, the string table
' massiv (indices 0..1000 by 0..20, so 1001 by 21 cells), kolvo, koff and one Random. Win32
' imports let the form send window messages and pin itself above or below other windows without
' moving or resizing.
Imports System.Runtime.InteropServices ' Для импорта следующей библиотеки

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form still releases its handle even if disposing the
        ' components throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach to these controls, and
    ''' reassigning a field moves the handlers to the new instance.
    ''' </summary>
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripProgressBar2 As ToolStripProgressBar
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem100 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem101 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ContextMenuStrip4 As ContextMenuStrip
    Friend WithEvents ToolStripTextBox3 As ToolStripTextBox
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ContextMenuStrip5 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem23 As ToolStripMenuItem
    Friend WithEvents ToolStripButton6 As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As ToolStripTextBox
    Friend WithEvents ContextMenuStrip6 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents DWGToPDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Ineo2804etToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KM16504etToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HP5200ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents DWGToPDFToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Ineo2804etToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents KM16504etToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HP5200ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HPT610ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HPT6102ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DWGToPDFToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip7 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip8 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ПУСТОToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ContextMenuStrip9 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ToolStripButton10 As ToolStripButton
    Friend WithEvents ToolStripButton11 As ToolStripButton
    Friend WithEvents ToolStripButton12 As ToolStripButton
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    ''' <summary>
    ''' These columns define one grid row per sheet. Принтер, Подпись and Монохром are combo
    ''' columns, so a cell value must match an item in that column's list or the grid raises a
    ''' DataError. СтолбецПечать renders a clickable button per row.
    ''' </summary>
    Friend WithEvents CHECK As DataGridViewCheckBoxColumn
    Friend WithEvents Лист As DataGridViewTextBoxColumn
    Friend WithEvents Вид As DataGridViewTextBoxColumn
    Friend WithEvents НазваниеЛиста As DataGridViewTextBoxColumn
    Friend WithEvents НомерЛиста As DataGridViewTextBoxColumn
    Friend WithEvents НомерСтраницы As DataGridViewTextBoxColumn
    Friend WithEvents Приложение As DataGridViewTextBoxColumn
    Friend WithEvents Шифр As DataGridViewTextBoxColumn
    Friend WithEvents Титул As DataGridViewTextBoxColumn
    Friend WithEvents Том As DataGridViewTextBoxColumn
    Friend WithEvents Стадия As DataGridViewTextBoxColumn
    Friend WithEvents Принтер As DataGridViewComboBoxColumn
    Friend WithEvents Подпись As DataGridViewComboBoxColumn
    Friend WithEvents Кол As DataGridViewTextBoxColumn
    Friend WithEvents Монохром As DataGridViewComboBoxColumn
    Friend WithEvents СтолбецПечать As DataGridViewButtonColumn
    Friend WithEvents Column1 As DataGridViewImageColumn
    Friend WithEvents ToolTip1 As ToolTip

    ' Для всплывания панели наверх всех окон
    ' Ссылка на объект AutoCAD
    Const progIDstr As String = "AutoCAD.Application"
    ' Массив
    Public massiv(1000, 20) As String
    ''' <summary>
    ''' This is declared next to massiv and is public, so other forms can read or change it
    ''' directly.
    ''' </summary>
    Public kolvo As Integer
    ''' <summary>
    ''' A single Random kept for the form's lifetime means successive draws come from one seeded
    ''' sequence, not from several instances created close together.
    ''' </summary>
    Private rng As Random = New Random()

    ''' <summary>
    ''' The SetLastError attribute lets a caller read Marshal.GetLastWin32Error after a failed send.
    ''' CharSet.Auto picks the Unicode entry point on modern Windows.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer,
                ByVal wParam As Integer, ByVal lParam As Integer) _
                As Integer
    End Function

    'объявим требуемые значения
    Const SWP_NOACTIVATE As Integer = &H10
    Const SWP_SHOWWINDOW As Integer = &H40
    ''' <summary>
    ''' FLAGS combines SWP_NOSIZE (&amp;H1) and SWP_NOMOVE (&amp;H2) into 3, so SetWindowPos changes
    ''' only z-order. VB resolves constants regardless of declaration order, so the later
    ''' declarations are fine.
    ''' </summary>
    Const FLAGS As Short = SWP_NOSIZE Or SWP_NOMOVE
    ''' <summary>
    ''' IntPtr(-1) and IntPtr(-2) are the Win32 HWND_TOPMOST and HWND_NOTOPMOST insert-after values.
    ''' Passing the first pins the window above non-topmost windows, and passing the second releases
    ''' it.
    ''' </summary>
    Private ReadOnly HWND_TOPMOST As New IntPtr(-1)
    Private ReadOnly HWND_NOTOPMOST As New IntPtr(-2)
    Const SWP_NOSIZE As Short = &H1
    Const SWP_NOMOVE As Short = &H2
    'Импортируем необходимые функции API
    <DllImport("user32.dll", EntryPoint:="SetWindowPos", SetLastError:=True)>
    Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    Public koff As Integer = 1

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because until then every
    ''' WithEvents field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
