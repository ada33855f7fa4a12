' Declares the controls and per-instance state of a Windows Forms window that inherits from Form.
' Because the class is Partial, these declarations merge at compile time with any other Partial
' declarations of the same class. The DesignerGenerated attribute marks this part as the
' designer-maintained side of the form. Every control field is declared WithEvents, so handlers in
' the class can bind to its events through Handles clauses. None of the controls is created in
' this part, and the plain fields that follow hold state that lives as long as the form instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as IContainer and left unassigned here, so it stays Nothing until something assigns
    ''' it, and any code that disposes it must first check for Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents makes Visual Basic detach and reattach Handles-bound handlers whenever the field
    ''' is assigned a new instance, so replacing one of these controls at run time moves its
    ''' handlers to the new object.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents ToolStrip6 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Grid and column fields are declared separately, so code can reach a column directly by its
    ''' field instead of looking it up by index or name in the grid's Columns collection.
    ''' </summary>
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip8 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView8 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip13 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton38 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton39 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton40 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These two fields are DataGridViewImageColumn rather than text columns, so their cells hold
    ''' image values and code writing to them must supply images, not strings.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn7 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn8 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ToolStripButton41 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This field is typed DataGridViewTextBoxColumn, so its cells are edited as text boxes and
    ''' only text-column members are reachable through it, whatever its name suggests.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Also typed DataGridViewTextBoxColumn, like the earlier field with a similar name, so the
    ''' same text-column behaviour applies.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewImageColumn

    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Visual Basic's = operator treats
    ''' Nothing and "" as equal, but calling a member such as Length on Nothing throws, so readers
    ''' should allow for Nothing.
    ''' </summary>
    Public spec As String
    Public specOLD As String
    Public stoicaOLD As String
    Public dopol As String
    Public dopolOLD As String

    ''' <summary>
    ''' As a Const, the value is fixed at compile time and cannot be assigned at run time, and
    ''' Private keeps it out of reach of code outside this class.
    ''' </summary>
    Private Const TopMostMsg As Int32 = &H1000
    ''' <summary>
    ''' Public fields like this can be read and written by any code holding a reference to the form.
    ''' That means their values can change between this class's own calls without any of its methods
    ''' running.
    ''' </summary>
    Public redproekt As Integer
    Public pamat As String
    Public nomprov As Integer
    ''' <summary>
    ''' Integer fields start at 0 until assigned, so a 0 here cannot be told apart from a value that
    ''' was deliberately set to 0.
    ''' </summary>
    Private RedOpora As Integer
    Public kartinka As String
    Public StarOpora As String
    Private StarPR As String
    Private NomerOpora As String
    Private BNomerOpora As Integer
    ''' <summary>
    ''' Public, unlike the surrounding Private fields, so code outside the form can read or set it
    ''' directly.
    ''' </summary>
    Public ZAVOD As String
    Private MOZHNO As Integer


    ''' <summary>
    ''' Private Integer state visible only to this class's code. It keeps its value between
    ''' event-handler calls on the same form instance, unlike a local variable.
    ''' </summary>
    Private Nonst As Integer
    Private stroka10 As Integer
    Private stroka11 As Integer

    ''' <summary>
    ''' Instance fields rather than locals, so a value stored in one handler is still there when a
    ''' later handler on the same form reads it, and it starts at 0 until first assigned.
    ''' </summary>
    Private rr As Integer
    Private colum As Integer
End Class
