' Declares the fields of a Windows Forms window: its designer-built controls, five typed-dataset
' table adapters, two user32 entry points, and a large pool of variables that hold working state.
' The controls are Friend WithEvents fields, so a handler with a Handles clause, like the one here
' that opens the express panel, is attached through the field it names. None of the state
' variables is given an initial value. Numbers start at zero, while strings, arrays and untyped
' fields start at Nothing, so each must be assigned or ReDim'd before it is read. Being Partial,
' the class merges with any other Partial declaration of the same name into one form type.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports DocumentFormat.OpenXml
Imports Newtonsoft.Json.Linq
Imports DataTable = System.Data.DataTable


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one. Setting a field to Nothing
    ''' silently stops its events from reaching those handlers.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Show opens the panel modelessly, so this form stays usable while it is open. Show goes
    ''' through the Visual Basic default instance of that form, so repeated clicks reuse one window
    ''' until it is closed and disposed, after which a fresh instance is created.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Экспресс_панель.Show()
    End Sub
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' The three nested tab controls only group pages. Switching pages does not reload data unless
    ''' a handler is bound to their events.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly. A long handler blocks the window for as long as it runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread. Controls must be updated only from ProgressChanged or
    ''' RunWorkerCompleted, which are raised back on the UI thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn11 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn12 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Typed TableAdapters from Database1DataSet1, one per table. Each fills or updates the
    ''' matching DataTable of that dataset through its own connection.
    ''' </summary>
    Friend WithEvents Провода_УнкомтехTableAdapter As Database1DataSet1TableAdapters.Провода_УнкомтехTableAdapter
    Friend WithEvents Стойка_ж_бTableAdapter1 As Database1DataSet1TableAdapters.Стойка_ж_бTableAdapter
    Friend WithEvents ОпораTableAdapter1 As Database1DataSet1TableAdapters.ОпораTableAdapter
    Friend WithEvents ПроектTableAdapter1 As Database1DataSet1TableAdapters.ПроектTableAdapter
    Friend WithEvents КаталогTableAdapter1 As Database1DataSet1TableAdapters.КаталогTableAdapter

    ''' <summary>
    ''' Declared with an empty body because the runtime binds the call to the user32 export named by
    ''' EntryPoint. It returns True when the window was brought to the foreground.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetForegroundWindow")> _
    Public Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    Private Const DISTANCE As Integer = 10
    ''' <summary>
    ''' The trailing &amp; makes &amp;H1000&amp; a Long literal (4096). It is narrowed into this
    ''' Integer constant, which compiles only because the value fits.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000&

    ''' <summary>
    ''' Auto lets the marshaler choose the character set, so on current Windows the call resolves to
    ''' the wide-character export. The Integer result is whatever the target window returns for the
    ''' message.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" _
  (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer


    ''' <summary>
    ''' A Dim at class level is Private, like those further down, so only this class can read these
    ''' fields.
    ''' </summary>
    Dim ZAKR As Integer

    ''' <summary>
    ''' Fields declared with no As clause, such as this one, are Object and are bound late. Member
    ''' calls on them are resolved only at run time.
    ''' </summary>
    Public Activdoc21
    Public KOFF21 As Integer

    ''' <summary>
    ''' In one VB declaration an As clause types every preceding name that lacks its own. So TN and
    ''' TNS are both Double arrays, and they stay Nothing until ReDim gives them a size.
    ''' </summary>
    Public TN(), TNS() As Double, UGOL As Double
    ''' <summary>
    ''' All three names here are String, since the single trailing As String covers ObhandleKL and
    ''' ObhandlePRI too.
    ''' </summary>
    Public starOpora As String, ObhandleKL, ObhandlePRI As String
    Public PREDDL As Double

    Private koff As Integer
    Public koff1, koffBL As Integer
    Public svoistva() As String


    Public sohr As Integer

    ''' <summary>
    ''' Never assigned here, so it is Nothing. Calling Next before a Random is created throws a
    ''' NullReferenceException.
    ''' </summary>
    Private rng As Random

    Public Obhandle1, Obhandle2, Otmetka, Otmetka2 As String

    ''' <summary>
    ''' A two-dimensional String array with no bounds yet. ReDim Preserve can grow only its last
    ''' dimension.
    ''' </summary>
    Public VSEIMALINII(,) As String

    Public TN1(), TN2() As Double
    Public KOFshrift As Double

    Public ActName As String
    Public Activdoc0
    ''' <summary>
    ''' Every name on this line is String, including RAZtruba through ProectSH, because each group
    ''' ends in As String.
    ''' </summary>
    Public KofTR1, KofTR2, KofTR3, KofTR4, KofTR, KofTTR As String, RAZtruba, RAZgnb, put1, Podpisi, ProectSH As String


    Public POLYL, PEREKL As Integer
    Public MASHTAB As Double
    Public put As String
    Public RIS, RISMP As Double
    Public Smesh As Integer
    Public Smeshdlina As Double

    ''' <summary>
    ''' Untyped array, so its elements are Object. Values read from it need conversion before
    ''' arithmetic or string use.
    ''' </summary>
    Public masKABEL2024(,)
    Public ColorCAD(,) As Integer

    Public SvoistvIZM As Integer
    Public kolBLOK As Integer


    Public Obhandle100 As String, KOLObhandle As Integer

    ''' <summary>
    ''' thread1 is a Thread and the three names after it are String. Code running on that thread
    ''' must reach controls through Invoke, not directly.
    ''' </summary>
    Public thread1 As System.Threading.Thread, KOFprovod, marcaOPOR, zavodOPOR As String
    ''' <summary>
    ''' Kept as a Const so the same braces-and-hex text is used wherever it is compared or passed.
    ''' Its value is compiled into every place that reads it.
    ''' </summary>
    Public Const MyPropertyKey As String _
       = "{90CE424B-0E50-454d-80D1-103A3D746B99}"

    ''' <summary>
    ''' Const declarations without an As clause take their type from the literal under Option Infer.
    ''' Callers compile in the value itself rather than reading a field.
    ''' </summary>
    Public Const ALink_INTEGER = 70
    Public Const ALink_HANDLE = 5
    ''' <summary>
    ''' A fixed text key; being Const, it is copied into each use at compile time.
    ''' </summary>
    Public Const XRName As String = "Данные IvanPetrov"

    Public VINOSKAPROVOD, VINOSKAPROVODполная As String

    ''' <summary>
    ''' MOZHNOP, trd and the other Dim fields below are Private to this class, unlike the Public
    ''' ones around them.
    ''' </summary>
    Dim MOZHNOP As Integer
    Dim trd As System.Threading.Thread
    Public F2
    Public IZMNAIM1 As Integer
    Public izm100 As Integer
    Public SPISOKchep As String
    Public MASSIVPAM As String
    Dim Cont, ContTR As String
    Public linii As Integer, Namelinii As String
    Private OMAX, OKOF As Integer
    Public PICKET, PICKETL, PICKETAZH, TEKST, NACH, MOZHNO As String
    Public RAST As Double
    ''' <summary>
    ''' A mixed declarator list: OSTRUB, OSTRUB1, RASPVINOSKA, SKVAZHINA and Priaymok are Integer,
    ''' and SLOYOTM is String.
    ''' </summary>
    Public OSTRUB As Integer, SLOYOTM As String, OSTRUB1 As Integer, RASPVINOSKA As Integer, SKVAZHINA As Integer, Priaymok As Integer
    Public USMOZHNO, USFAIL, USEXCEL, USREVERS, USRADIUS As String
    Public nompol As Integer

    ''' <summary>
    ''' A second Private thread reference. It holds Nothing until a thread is assigned, so calling
    ''' IsAlive or Join on it before then throws.
    ''' </summary>
    Private thread10 As Threading.Thread
    Public KABMOZHNO, KABZAP, KABZAPTR, KABZAPOBR, KABZAPDOP As String
    Public VIDKAB As Integer
    Public RAZMEROZ As String

    ''' <summary>
    ''' Untyped two-dimensional array whose elements are Object. koldl is an Integer that starts at
    ''' zero.
    ''' </summary>
    Dim masdl(,)
    Dim koldl As Integer
    Dim Activdocdl

    Public Kolmuf As Integer
    Public VIDpostr As Integer
    Public ViborSh As String

End Class
