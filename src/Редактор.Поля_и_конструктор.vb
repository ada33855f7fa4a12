' Holds the editor form's grid columns, file dialog and shared state: a large three-dimensional
' string array, a folder path under the startup directory, counters and eight string slots that
' the form's other parts read and write. The constructor builds the designer controls and then
' lets the background worker be cancelled. A set of near-identical mouse-enter handlers moves
' keyboard focus onto the form whenever the pointer reaches a toolbar button. A shared reflection
' helper switches on double buffering for any control passed to it.
Imports System.Xml.Serialization
Imports Newtonsoft
Imports System.IO.Compression
Imports Newtonsoft.Json

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The columns are declared WithEvents so that Handles clauses can attach to them. Column12 is
    ''' a button column, Column21 and Column22 show images, and the checkbox columns let cells hold
    ''' boolean values.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' A class-level Dim is private to the form. These two fields start as empty strings rather
    ''' than Nothing.
    ''' </summary>
    Dim progIDstr As String = ""
    Dim Obhandle As String = ""

    ''' <summary>
    ''' VB array bounds are upper indexes, so this allocates 2001 × 101 × 16 = 3,231,616 string
    ''' slots, each Nothing until assigned. Valid indexes run from 0 to 2000, 0 to 100 and 0 to 15.
    ''' </summary>
    Public Tablica(2000, 100, 15) As String
    Public koff As Integer = 1
    ''' <summary>
    ''' StartupPath has no trailing separator, so the literal adds one before the folder name and
    ''' another after it. A file name can then be appended directly, for example put + "a.txt".
    ''' </summary>
    Public put As String = System.Windows.Forms.Application.StartupPath + "\Файлы\"

    ''' <summary>
    ''' A single Random is created with the form and reused, so numbers drawn in quick succession do
    ''' not repeat the way fresh, clock-seeded instances might.
    ''' </summary>
    Dim rng As Random = New Random()

    ''' <summary>
    ''' This field has no As clause, so it is typed Object and holds a boxed Integer 1, unlike the
    ''' Integer fields around it.
    ''' </summary>
    Public POSLKOF = 1
    Public NOVIYBlock As Integer = 0

    Public REDSPEC As Integer = 0

    ''' <summary>
    ''' All eight slots begin as empty strings, so comparisons and concatenations on them work
    ''' before any code assigns them.
    ''' </summary>
    Public pam1 As String = ""
    Public pam2 As String = ""
    Public pam3 As String = ""
    Public pam4 As String = ""
    Public pam5 As String = ""
    Public pam6 As String = ""
    Public pam7 As String = ""
    Public pam8 As String = ""

    ''' <summary>
    ''' SPE and ZNA are private to the form, while ZNA1 is Public and can be read or set by other
    ''' code.
    ''' </summary>
    Dim SPE As Integer = 1

    Dim ZNA As Integer = 0
    Public ZNA1 As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run first because it creates BackgroundWorker1. Touching the worker
    ''' earlier would throw a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Without this flag, calling CancelAsync on the worker throws InvalidOperationException.
        ' With it, CancelAsync sets CancellationPending for the worker's code to check.
        BackgroundWorker1.WorkerSupportsCancellation = True
    End Sub



    ''' <summary>
    ''' Calls Focus on the form and then Select, so the form takes keyboard focus as soon as the
    ''' pointer enters the button. The empty Catch discards any exception, so a failed focus change
    ''' never interrupts mouse movement. Buttons 2 to 13 repeat the same body.
    ''' </summary>
    Private Sub ToolStripButton1_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton2_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton3_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton4_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton5_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton5.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton6_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton6.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton7_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton7.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton8_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton8.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton9_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton9.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton10_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton10.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton11_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton11.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton12_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton12.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton13_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ToolStripButton13.MouseEnter
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the handlers above, those for buttons 14, 15 and 16 have no Handles clause, so this
    ''' declaration alone does not attach them to any event.
    ''' </summary>
    Private Sub ToolStripButton14_MouseEnter(sender As System.Object, e As System.EventArgs)
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton15_MouseEnter(sender As System.Object, e As System.EventArgs)
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton16_MouseEnter(sender As System.Object, e As System.EventArgs)
        Try
            Me.Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' DoubleBuffered is a protected property of Control, so code outside a control's own class can
    ''' only set it through reflection. The NonPublic, Instance and SetProperty flags select that
    ''' property setter on the given object. Because the method is Shared, it can be called without
    ''' a form instance.
    ''' </summary>
    Public Shared Sub SetDoubleBuffered(control As Control)
        ' set instance non-public property with name "DoubleBuffered" to true
        GetType(Control).InvokeMember("DoubleBuffered", _
            System.Reflection.BindingFlags.SetProperty Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic, _
            Nothing, control, New Object() {True})
    End Sub


End Class
