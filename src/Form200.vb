' Declares the fields of a Windows Forms window: many controls, grids, grid columns, tool strips
' and context menus, plus public counters, strings and late-bound objects that other code reads
' and writes directly. The class is Partial, so these declarations merge with every other Partial
' Form200 block into one class at compile time, and all of them share these fields. Controls are
' Friend WithEvents, so event handlers can bind to them with Handles clauses. Three user32
' functions are declared: one sends a window message, one brings a window to the front, and one
' changes a window's z-order or placement. Flag constants for that last call are prepared
' alongside it.
Imports System.IO, System.Text, System.Data.Sql
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds nothing until an instance is assigned. As an IContainer, it is meant to collect
    ''' non-visual components so they can be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A declaration here creates no control; each field stays Nothing until an instance is
    ''' assigned. Friend makes the control reachable from any code in the same assembly. WithEvents
    ''' makes a Handles clause follow whatever object the field currently holds: assigning a new
    ''' control moves the handler to it and unhooks the old one.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is assigned to a control's ContextMenuStrip property
    ''' or shown explicitly. The menu items declared after it are separate fields and belong to it
    ''' only once they are added to its Items collection.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A TabPage becomes visible only after it is added to a TabControl's TabPages collection. The
    ''' order of these declarations sets neither its tab position nor its owner.
    ''' </summary>
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox105 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox104 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox103 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBox102 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox101 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBox100 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A SplitContainer exposes Panel1 and Panel2, and child controls must go into those panels
    ''' rather than into the container itself.
    ''' </summary>
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip5 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The columns declared below are independent fields. A column shows in a grid only after it is
    ''' added to that grid's Columns collection. One column instance can belong to only one grid at
    ''' a time, and adding it to a second grid throws.
    ''' </summary>
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip6 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' These unqualified type names resolve through a project-level import of System.Windows.Forms,
    ''' because this file's own Imports list does not name that namespace.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn127 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn128 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn129 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn130 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn131 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn132 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn30 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn31 As DataGridViewImageColumn
    Friend WithEvents DataGridView30 As DataGridView
    Friend WithEvents PictureBox72 As PictureBox
    Friend WithEvents DataGridViewTextBoxColumn104 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn105 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Despite its name, this is a combo-box column, so its cells are DataGridViewComboBoxCell. A
    ''' cell value must match one of the column's items, or the grid raises its DataError event.
    ''' </summary>
    Friend WithEvents DataGridViewButtonColumn3 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewImageColumn29 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn108 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn109 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn110 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn111 As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip200 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip300 As ContextMenuStrip
    Friend WithEvents DataGridViewTextBoxColumn112 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn113 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A check-box column holds Boolean cell values by default, or CheckState values when
    ''' ThreeState is set. A cell that was never set holds Nothing, so a read must allow for that
    ''' before converting.
    ''' </summary>
    Friend WithEvents DataGridViewCheckBoxColumn4 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn114 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn115 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn118 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn119 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn120 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn5 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn121 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn32 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn33 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn122 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn123 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn133 As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripButton62 As ToolStripButton
    Friend WithEvents ToolStripSeparator36 As ToolStripSeparator
    Friend WithEvents ToolStripButton64 As ToolStripButton
    Friend WithEvents ContextMenuStrip19 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem48 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents Column17 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents Column16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn4 As DataGridViewImageColumn
    Friend WithEvents Column49 As DataGridViewTextBoxColumn
    Friend WithEvents Column50 As DataGridViewTextBoxColumn
    Friend WithEvents Column51 As DataGridViewImageColumn
    Friend WithEvents Column70 As DataGridViewTextBoxColumn
    Friend WithEvents Column71 As DataGridViewImageColumn
    Friend WithEvents TabPage33 As TabPage
    Friend WithEvents DataGridView330 As DataGridView
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents RichTextBox3 As RichTextBox
    Friend WithEvents ToolStrip16 As ToolStrip
    Friend WithEvents ToolStripButton65 As ToolStripButton
    Friend WithEvents ToolStripSeparator38 As ToolStripSeparator
    Friend WithEvents ToolStripButton66 As ToolStripButton
    Friend WithEvents ToolStripSeparator39 As ToolStripSeparator
    Friend WithEvents ToolStripButton67 As ToolStripButton
    Friend WithEvents ToolStripButton68 As ToolStripButton
    Friend WithEvents ToolStripButton69 As ToolStripButton
    Friend WithEvents ToolStripButton70 As ToolStripButton
    Friend WithEvents ToolStripButton71 As ToolStripButton
    Friend WithEvents ToolStripSeparator40 As ToolStripSeparator
    Friend WithEvents DataGridViewTextBoxColumn134 As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip180 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem51 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn135 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn136 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn137 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn138 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn34 As DataGridViewImageColumn
    Friend WithEvents DataGridView500 As DataGridView
    Friend WithEvents ToolStripSeparator41 As ToolStripSeparator
    Friend WithEvents ContextMenuStrip90 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem53 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem55 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn139 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn140 As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip100 As ContextMenuStrip
    Friend WithEvents DataGridViewTextBoxColumn141 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn142 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn143 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn144 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn145 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn146 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn35 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn147 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn148 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn36 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn37 As DataGridViewImageColumn
    Friend WithEvents DataGridView23 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn85 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn86 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn87 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn88 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn89 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn90 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn91 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn92 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn20 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn93 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn94 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn21 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn22 As DataGridViewImageColumn
    Friend WithEvents DataGridView33 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn97 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn95 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn96 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Despite its name, this is a plain text-box column, so its cells accept free text and offer
    ''' no drop-down list.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents Column61 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn24 As DataGridViewImageColumn
    ''' <summary>
    ''' Table layout panels place their children by row and column index. The order in which the
    ''' panels are declared here has no bearing on where they appear.
    ''' </summary>
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DataGridViewComboBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents Column62 As DataGridViewImageColumn
    Friend WithEvents ToolStripButton21 As ToolStripButton

    ''' <summary>
    ''' Typed as Object, so every member call on it is late-bound and resolved at run time. A
    ''' misspelled member or a Nothing value surfaces as a run-time exception, not a compile error.
    ''' Being Private, it is reachable only inside Form200.
    ''' </summary>
    Private AcadApp As Object
    ''' <summary>
    ''' Also late-bound and Nothing until assigned, but Public, so any code holding the form can
    ''' replace it.
    ''' </summary>
    Public Activdoc As Object
    ''' <summary>
    ''' These are public fields, not properties, so any code holding a reference to the form can
    ''' change them without notification. Each Integer starts at 0.
    ''' </summary>
    Public Nomerprov As Integer
    Public kol As Integer
    Public koff As Integer
    ''' <summary>
    ''' specif, dopol and dopliniy start as Nothing. Calling a String instance method such as Length
    ''' or Trim on one before it is assigned throws NullReferenceException.
    ''' </summary>
    Public specif As String
    Public dopol As String
    Public dopliniy As String
    ''' <summary>
    ''' Dim at class level declares a Private field, so MOZHNO is visible only inside Form200,
    ''' including its other Partial blocks.
    ''' </summary>
    Dim MOZHNO As Integer
    ''' <summary>
    ''' Tt is not declared WithEvents, so no Handles clause can attach to its events, unlike
    ''' ToolTip1.
    ''' </summary>
    ''' <summary>
    ''' The trailing As applies to the whole list, so all three names are Integer and start at 0.
    ''' </summary>
    Public stroka10, stroka11, ll As Integer
#Region "Импорт функций из библиотек"
    ''' <summary>
    ''' Declare Auto lets the runtime pick the ANSI or Unicode entry point, SendMessageA or
    ''' SendMessageW, to suit the platform. SendMessage is synchronous: it does not return until the
    ''' target window's procedure has processed the message, so sending to a hung window blocks the
    ''' caller. The Int32 result is whatever that window procedure returns for the given message.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" _
                                      (ByVal hWnd As IntPtr, _
                                       ByVal msg As Int32, _
                                       ByVal wParam As Int32, _
                                       ByVal lParam As Int32) _
    As Int32 'отправка сообщения формам

    ''' <summary>
    ''' Uses DllImport with an explicit EntryPoint instead of Declare. Being Shared and Private, it
    ''' is called without an instance and only from within Form200. Windows may refuse the
    ''' foreground change, for example when the calling process is not allowed to take focus; the
    ''' call then returns False, and the window may only flash on the taskbar.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetForegroundWindow")> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

#Region "SetWindowPos"

    ''' <summary>
    ''' These are SetWindowPos bit flags, combined with Or. Declared with no As clause, each
    ''' constant takes the type of its literal, Integer. NOMOVE makes the call ignore X and Y,
    ''' NOSIZE makes it ignore W and H, NOACTIVATE leaves the window inactive, and SHOWWINDOW makes
    ''' it visible.
    ''' </summary>
    Private Const SWP_NOMOVE = 2
    Private Const SWP_NOSIZE = 1
    Private Const SWP_NOACTIVATE = 16
    Private Const SWP_SHOWWINDOW = 64
    ''' <summary>
    ''' Works out to 2 Or 1 = 3. A SetWindowPos call with FLAGS keeps the window's position and size
    ''' and changes only its place in the z-order, given by hWndInsertAfter. NOACTIVATE is not
    ''' included, so the window may also be activated.
    ''' </summary>
    Private Const FLAGS = SWP_NOMOVE Or SWP_NOSIZE

    ''' <summary>
    ''' Declare with no charset modifier defaults to ANSI, which does not matter here because no
    ''' string is passed. hWndInsertAfter accepts either a real window handle or one of the special
    ''' Win32 values, such as IntPtr(-1) for topmost and IntPtr(-2) for not topmost. FLAGS is an
    ''' Integer constant, and its value 3 converts to UInt32 when passed as uFlags. The result is
    ''' False when the call fails.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32.dll" _
           (ByVal hWnd As IntPtr, _
           ByVal hWndInsertAfter As IntPtr, _
           ByVal X As Integer, _
           ByVal Y As Integer, _
           ByVal W As Integer, _
           ByVal H As Integer, _
           ByVal uFlags As UInt32) _
           As Boolean

#End Region

#End Region
    '-------------------------------------------СПЕЦИФИКАЦИЯ------------------------------------------
    Public spec As String
    ''' <summary>
    ''' Each Integer here starts at 0 and, being Public, can be set by any code holding the form.
    ''' </summary>
    Public stroka As Integer
    Public rr1 As Integer
    Public colum1 As Integer
    Public Nomerspec As Integer
    ''' <summary>
    ''' The trailing As Integer covers both names in the list, so stroka10U and stroka11U are both
    ''' Integer. The same applies to stroka20 and stroka21 below.
    ''' </summary>
    Public stroka10U, stroka11U As Integer
    ''' <summary>
    ''' Private to Form200 because it is declared with Dim at class level.
    ''' </summary>
    Dim MOZHNOK As Integer
    Public PVidSPEC As Integer
    Public stroka20, stroka21 As Integer
    ''' <summary>
    ''' Nothing until a Thread is created and assigned. A Thread object can be started only once, so
    ''' running the work again needs a new Thread instance in this field. Calling Start a second
    ''' time on the same instance throws ThreadStateException.
    ''' </summary>
    Dim thread1 As System.Threading.Thread
    '-------------------------------------------СПЕЦИФИКАЦИЯ------------------------------------------

End Class
