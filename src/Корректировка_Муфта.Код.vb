' Partial Windows Forms dialog class that declares its child controls as WithEvents fields,
' releases its designer component container on disposal, and routes one button click to a shared
' routine elsewhere in the program. The controls are created and laid out by the designer half of
' this partial class. This half only declares them, so that Handles clauses such as the one on
' Button28_Click can bind to their events. The text currently shown in ComboBox10 is the only data
' this file passes onward. No field here is read or written by the shown methods except components
' and ComboBox10.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Корректировка_Муфта
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The disposing flag is False when the runtime finalizer calls Dispose. In that case
            ' only the base class cleans up, because the managed components may already be
            ' finalized. The null check covers a form whose designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally means the base Form still releases its window handle and
            ' controls even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents is required on these fields for any Handles clause to attach to them. Reassigning
    ''' one of these fields moves its event handlers to the new control.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox28L1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28P1 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox28L11 As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox28L111 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox28P11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28P111 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28L12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28P12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28L2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28P2 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox28L21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28L211 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28P21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28P211 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28L22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28P22 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Button28_Click reads this control's Text property, so a typed value is forwarded just as a
    ''' selected list item would be.
    ''' </summary>
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents ButtonH As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Const DISTANCE As Integer = 10   ' Distance between label and PictureBox or

    '  between PictureBox and the form
    Public koff As Integer = 1
    Const TopMostMsg As Integer = &H1000


    ''' <summary>
    ''' Each form instance creates its own Random when the form object is constructed, before any
    ''' designer initialization runs.
    ''' </summary>
    Dim rng As New Random

    ' Opens Редактор_траншеи's joint tab on the chosen joint variant, as Кабель_основная's Button28 does.
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Кабель_основная.МуфтаВРедакторе(ComboBox10.Text)
    End Sub

End Class
