' Declares the controls and shared state of a Windows Forms form, and supplies its constructor and
' disposal. The constructor calls InitializeComponent before the form is used. Because the control
' fields are declared WithEvents, any handlers bound to them with Handles clauses attach when
' those fields are assigned. Dispose releases the components container and then hands off to the
' base Form.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Механика_Редактор_опоры
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a control to a WithEvents field attaches its Handles-clause handlers, and
    ''' reassigning the field moves them to the new control.
    ''' </summary>
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents PictureBox10 As Windows.Forms.PictureBox
    Friend WithEvents Button1 As Windows.Forms.Button
    Friend WithEvents ToolStrip8 As Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As Windows.Forms.ToolStripLabel
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents RichTextBox2 As Windows.Forms.RichTextBox
    Friend WithEvents GroupBox3 As Windows.Forms.GroupBox
    Friend WithEvents RichTextBox1 As Windows.Forms.RichTextBox
    Friend WithEvents GroupBox5 As Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As Windows.Forms.PictureBox
    Friend WithEvents ToolStrip3 As Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton8 As Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox4 As Windows.Forms.GroupBox
    Friend WithEvents ToolStripLabel2 As Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton3 As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As Windows.Forms.ToolStripButton
    Friend WithEvents Button12 As Windows.Forms.Button
    Friend WithEvents Label192 As Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn21 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As Windows.Forms.DataGridViewImageColumn
    ''' <summary>
    ''' Despite its name, this is declared as a text-box column, so its cells hold plain text rather
    ''' than a drop-down list.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn6 As Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' One Random per form, reused for every draw, so values do not repeat the way separate
    ''' time-seeded instances created moments apart can.
    ''' </summary>
    Dim rng As Random = New Random
    ''' <summary>
    ''' A single ToolTip can serve many controls, each registered through SetToolTip.
    ''' </summary>
    Dim Tt As New System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Public and starting at 0, so other code can read or set it before or while the form is
    ''' shown.
    ''' </summary>
    Public MOZNO As Integer = 0

    Public PROEKT As Integer

    Private Const TopMostMsg As Integer = &H1000

    ''' <summary>
    ''' InitializeComponent must run first so that the control fields are set before any other
    ''' member touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose, not from the finalizer, and
            ' only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form then releases its own resources, including the window.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
