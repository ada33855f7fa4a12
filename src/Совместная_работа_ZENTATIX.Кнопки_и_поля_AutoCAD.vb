' Declares the controls and state that one part of this Windows Forms form holds: grid columns of
' text, button, image and check-box types, a second grid, toolbar buttons with separators, and
' save and open file dialogs. It also keeps late-bound AutoCAD objects typed as Object, a
' declaration of the Win32 SendMessage function, two integer constants and a thread field. Because
' the class is Partial, every member here belongs to the same form type as its other parts and can
' be used by any of them.
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports System.Windows.forms
Imports System.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' WithEvents lets handlers bind to these columns with Handles clauses. A button column raises
    ''' its clicks through the owning grid's cell events, not through the column itself.
    ''' </summary>
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Image columns show a picture in each cell instead of text.
    ''' </summary>
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Check-box columns hold a Boolean value per cell. An edit is only committed to the cell value
    ''' after the cell leaves edit mode or CommitEdit is called.
    ''' </summary>
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column32 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column35 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column36 As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Each separator only draws a divider between the toolbar buttons on either side of it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The dialog returns the chosen path through FileName only when ShowDialog returns
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton24 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' This grid has its own column set, the DataGridView…Column fields below, and is separate from
    ''' the Column11–Column36 set above.
    ''' </summary>
    Friend WithEvents DataGridView22 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn14 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn59 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn5 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn65 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn15 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn67 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn69 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn70 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn9 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn10 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn11 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn71 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn72 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn75 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn76 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn77 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn16 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' As with the save dialog, FileName is meaningful only after ShowDialog returns
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Typed as Object, so every member call on it is late-bound. A wrong member name or a released
    ''' instance fails at run time, not at compile time.
    ''' </summary>
    Private AcadApp As Object
    ''' <summary>
    ''' Public, so code outside the form can read or replace this document reference as well as the
    ''' form itself.
    ''' </summary>
    Public Activdoc As Object
    ''' <summary>
    ''' A second late-bound document reference, kept alongside Activdoc and also public.
    ''' </summary>
    Public Activdoc0 As Object
    ''' <summary>
    ''' Public string held next to the document references. It is Nothing until it is assigned.
    ''' </summary>
    Public ActName As String
    ''' <summary>
    ''' A compile-time constant, so its value is inlined wherever it is used. It is written in hex:
    ''' &amp;H1000 is 4096.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000

    ''' <summary>
    ''' The empty body is required syntax. With DllImport, each call goes straight to SendMessage in
    ''' user32.dll. SetLastError makes Marshal.GetLastWin32Error meaningful right after a call, and
    ''' CharSet.Auto picks the Unicode entry point on current Windows. Being Shared, it needs no
    ''' form instance.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage", SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Auto)> Shared Function SendMessage(ByVal hWnd As System.IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Private compile-time integer equal to 10. It is inlined at each use.
    ''' </summary>
    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' Dim at class level makes this a private field. It stays Nothing until a Thread is created,
    ''' and that thread does not run until Start is called on it.
    ''' </summary>
    Dim thread1 As System.Threading.Thread

End Class
