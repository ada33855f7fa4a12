' Declares the form's controls as Friend WithEvents fields, so other code in the assembly can
' reach them and Handles clauses can bind their events: toolstrips with buttons, combo boxes and
' text boxes, two tab controls, grids with typed columns, text boxes with labels, picture boxes
' and many table layout panels. Beside them sit two Win32 imports, SendMessage and
' SetForegroundWindow, the late-bound AcadApp and Activdoc objects, the Public stroka and stolbec
' integers, and a thread field. These declarations run no code of their own. Each control field
' stays Nothing until something assigns it, so no code may touch a control before then.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code"
    ''' <summary>
    ''' Fields in this region are kept by the Windows Forms designer and rewritten when the form is
    ''' edited there, so hand edits here can be lost. WithEvents lets handlers attach through
    ''' Handles clauses. Renaming a field means renaming it in every Handles clause that names it,
    ''' or the build fails.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Clicking a toolstrip button does not move focus, so Validating on the control being edited
    ''' does not run before the Click handler. A handler that needs a finished grid or text edit has
    ''' to end that edit itself, for example with EndEdit.
    ''' </summary>
    Friend WithEvents ToolStripButton52 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Separators only group items visually and raise no events. They still count in the strip's
    ''' Items collection, so code that walks Items by index has to step over them.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' SelectedIndex follows the order of TabPages, not page names. Reordering pages in the
    ''' designer changes the index of each page for any code that switches tabs by number.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' This tab control keeps its own SelectedIndex and SelectedTab, separate from those of
    ''' TabControl1.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' MaxLength limits only what the user types; text assigned in code is not cut to that length.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no entry is chosen. Code that reads
    ''' the choice has to handle that case before the user picks anything.
    ''' </summary>
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Assigning a new Image does not dispose the one it replaces. Code that swaps images
    ''' repeatedly has to dispose the old image, or its memory stays held until garbage collection.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A ToolStripComboBox wraps a ComboBox that is reachable through its ComboBox property. Its
    ''' SelectedIndex is -1 until an item is picked or set in code.
    ''' </summary>
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' Row and column indexes start at 0. With AllowUserToAddRows on, the last row is the empty new
    ''' row, so Rows.Count is one more than the number of rows that hold data.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A split button raises ButtonClick for its main part, while its arrow part opens
    ''' DropDownItems. The event a handler is bound to therefore decides whether opening the list
    ''' also runs the action.
    ''' </summary>
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    ''' <summary>
    ''' Text here is free input, so parsing it can fail, and the result depends on the current
    ''' culture. For example, Double.TryParse reads "1,5" as 1.5 under a culture that uses a decimal
    ''' comma, but as 15 under one that treats the comma as a thousands separator.
    ''' </summary>
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripTextBox3 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' A ContextMenuStrip shows only for controls whose ContextMenuStrip property points at it.
    ''' While it is open, SourceControl tells which control opened it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' With DropDownStyle set to DropDown, the user can type text that is not in Items. Text can
    ''' then hold a value while SelectedIndex is -1.
    ''' </summary>
    Friend WithEvents ComboBox202 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox201 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox207 As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn41 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A checkbox cell commits a change only when it leaves edit mode, so CellValueChanged fires
    ''' late unless a CurrentCellDirtyStateChanged handler calls CommitEdit. An unedited cell's
    ''' Value can be Nothing, which CBool turns into False.
    ''' </summary>
    Friend WithEvents DataGridViewCheckBoxColumn7 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn45 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image cell with no value paints a default placeholder icon instead of staying blank,
    ''' unless DefaultCellStyle.NullValue is set to Nothing.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn7 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn8 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn46 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn47 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn48 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn50 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn51 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn8 As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Indexes here start at 0 as in the other grids. Reading Rows(i).Cells(j) with an index past
    ''' the last row or column throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents DataGridView10 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' When work runs in BackgroundWorker1, set this bar's value from ProgressChanged, not from
    ''' DoWork, for the cross-thread reason above.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' The order columns show in follows DisplayIndex, which the user can change when
    ''' AllowUserToOrderColumns is on. Cells(index) uses the column's Index instead, so the two
    ''' numbers can differ.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripButton22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton24 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton25 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked is True in both the Checked and the Indeterminate states when ThreeState is enabled.
    ''' CheckState is the property that tells the three states apart.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Setting Visible on a TabPage does not hide its tab. A page is hidden by removing it from its
    ''' TabControl's TabPages and shown again by adding it back at the wanted index.
    ''' </summary>
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox90 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' If DataSource is set while AutoGenerateColumns is True, columns generated from the data are
    ''' added beside the designer columns. The grid then holds both sets, and column indexes shift.
    ''' </summary>
    Friend WithEvents DataGridView20 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' When CanOverflow is on, items that do not fit move behind the strip's overflow button. A
    ''' button can therefore drop out of direct view when the form is made narrower.
    ''' </summary>
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox507 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewCheckBoxColumn10 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn9 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn10 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn11 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn59 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn11 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Each change to a TableLayoutPanel's rows, columns or children starts a new layout pass. Code
    ''' that adds many controls at once should wrap the changes in SuspendLayout and ResumeLayout on
    ''' the panel to avoid repeated passes.
    ''' </summary>
    Friend WithEvents TableLayoutPanel45 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel44 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel43 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel42 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel41 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel40 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel39 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel50 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label62 As System.Windows.Forms.Label
    ''' <summary>
    ''' Text is always a String, so numbers typed here must be converted. Val reads only the leading
    ''' number and takes only a point as the decimal separator: "12abc" gives 12 and "1,5" gives 1,
    ''' while Double.Parse throws on "12abc".
    ''' </summary>
    Friend WithEvents TextBox113 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel49 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents TextBox112 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel48 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents TextBox111 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel47 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox109 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox110 As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel46 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents TextBox107 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents TextBox108 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel51 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel52 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel55 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel56 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel53 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel54 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel59 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel60 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel57 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel58 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel61 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel62 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel65 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel66 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel63 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel64 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' A disabled button raises no Click. Setting Enabled to False while its work runs keeps a
    ''' second click from starting that work again.
    ''' </summary>
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

#End Region

    ''' <summary>
    ''' As a Const, this value is copied into each place that reads it at compile time. Changing it
    ''' changes every use in this assembly at once.
    ''' </summary>
    Private Const TopMostMsg As Integer = 4096

    ''' <summary>
    ''' This is Public Shared, so other classes can call it through the form type without an
    ''' instance. SetLastError lets Marshal.GetLastWin32Error report the failure code, but only if
    ''' it is read right after the call. CharSet.Auto binds to the Unicode entry point on NT-based
    ''' Windows.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function

    ''' <summary>
    ''' Windows can refuse a foreground change and return False. Callers must not assume the window
    ''' has focus after this returns.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SetForegroundWindow")> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Declared As Object, so every member call on these is late-bound and resolved at run time. A
    ''' wrong member name or argument count compiles and only fails when that line executes. Both
    ''' are Nothing until assigned.
    ''' </summary>
    Dim AcadApp, Activdoc As Object

    ''' <summary>
    ''' This and the next field are Public and start at 0. Zero is both the default and a valid grid
    ''' index, so a reader cannot tell "not set" from "first" by the value alone.
    ''' </summary>
    Public stroka As Integer
    ''' <summary>
    ''' As a plain Integer field, it raises no change event, so a reader sees only the last write
    ''' from whichever class made it. Nothing here ties it to a grid's bounds, so code must check it
    ''' against Rows.Count or Columns.Count before using it as an index.
    ''' </summary>
    Public stolbec As Integer

    ''' <summary>
    ''' Controls must only be touched from the thread that created them. Code running on this thread
    ''' has to marshal changes to the form through Invoke or BeginInvoke, or WinForms throws or
    ''' misbehaves.
    ''' </summary>
    Dim thread1 As System.Threading.Thread

End Class
