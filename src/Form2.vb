' Declares grid columns (text and image), a button, a checkbox, a grid, a toolstrip button and
' separator, context menus and menu items as WithEvents fields of the form, and supplies
' pointer-enter handlers for one button and seven toolstrip buttons. Each handler gives keyboard
' focus to the form itself and selects it the moment the pointer arrives, and it discards any
' exception. The handlers share no state and read nothing from sender or e; they act on Me alone.
' Because the class is partial, a Handles clause compiles only against a WithEvents field declared
' somewhere in Form2.
Imports System.Data.OleDb
Imports DocumentFormat.OpenXml
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports System.Drawing.Imaging
Imports System.Management


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to these fields. Assigning a new instance to
    ''' one of them moves its Handles-bound handlers to that instance.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn67 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image column shows the cell style's NullValue for a null cell, which by default is a
    ''' placeholder image rather than a blank cell.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn5 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn12 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column54 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column60 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Button30 As System.Windows.Forms.Button
    ''' <summary>
    ''' CheckedChanged fires on every change of Checked, including changes made in code, so a
    ''' handler bound to it runs during programmatic updates too.
    ''' </summary>
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Declaring a column field attaches nothing to this grid; a column appears only once it is
    ''' added to the grid's Columns collection.
    ''' </summary>
    Friend WithEvents DataGridView500 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton72 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ContextMenuStrip opens only when it is assigned to a control's ContextMenuStrip property
    ''' or shown by code.
    ''' </summary>
    Friend WithEvents ContextMenuStrip90 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Each menu item raises Click when it is chosen, and the strip closes afterwards unless its
    ''' AutoClose is turned off.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem55 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn139 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn140 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip100 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DataGridViewTextBoxColumn141 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn142 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn143 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn144 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn145 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn146 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn35 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn147 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn148 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn36 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn37 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn69 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn70 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn71 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn72 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn75 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn17 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn76 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn77 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn18 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column72 As System.Windows.Forms.DataGridViewImageColumn

    ''' <summary>
    ''' With no Handles clause, this method is bound to an event only through AddHandler; its
    ''' signature fits the MouseEnter event of any control.
    ''' </summary>
    Private Sub Button6_MouseEnter(sender As Object, e As EventArgs)
        Try
            ' Focus and Select act on the form itself, not on the button under the pointer. The
            ' window gains focus before any click, so the first click reaches the button instead
            ' of being used to activate the window.
            Focus()
            ' Any exception from Focus or Select is discarded, so moving the pointer over a button
            ' never raises an error.
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Every MouseEnter handler here repeats the same Focus and Select pair, so a change to this
    ''' behaviour has to be made in each copy.
    ''' </summary>
    Private Sub Button4_MouseEnter(sender As Object, e As EventArgs) Handles Button4.MouseEnter
        Try
            ' Focus returns False when the form cannot take focus, for example while it is hidden
            ' or disabled; that result is ignored here.
            Focus()
            ' Select comes after Focus inside the same Try, so if Focus throws, Select is skipped
            ' for that pointer entry.
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ToolStrip items are not controls and never take focus themselves. Focusing the form on hover
    ''' is what lets a click on ToolStripButton20 to ToolStripButton26 take effect at once.
    ''' </summary>
    Private Sub ToolStripButton21_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton21.MouseEnter
        Try
            ' MouseEnter fires on each new entry of the pointer into the item, so this pair runs
            ' again every time the pointer leaves and comes back.
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton22_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton22.MouseEnter
        ' The sender is the hovered ToolStripButton, but it goes unused; the same form receives
        ' focus whichever button raised the event.
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton23_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton23.MouseEnter
        ' Focusing the form while it already holds focus leaves focus where it is, so repeated
        ' hovering has no visible effect.
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton24_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton24.MouseEnter
        ' Select on a top-level form also makes it the active window, which matters when another
        ' window of the application is in front.
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton25_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton25.MouseEnter
        ' A handler that moves focus this way can draw focus away from a text box inside the form
        ' that the user is typing in.
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton26_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton26.MouseEnter

        ' The empty Catch also hides exceptions thrown by focus events raised during Focus, such
        ' as Enter or GotFocus handlers elsewhere on the form.
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A Handles binding does not depend on where the method sits in the class, so listing the
    ''' handler for ToolStripButton20 after the one for ToolStripButton26 changes nothing.
    ''' </summary>
    Private Sub ToolStripButton20_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripButton20.MouseEnter
        Try
            Focus()
            [Select]()
        Catch ex As Exception
        End Try
    End Sub


End Class
