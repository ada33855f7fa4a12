' Recolors the form when it loads and, when it closes, shows another form's toolbar and closes a
' further form. On load, the shared integer Первоначальная.STILLEPRPO picks the scheme. A value of
' 1 gives grays, 2 gives maroon with misty rose, and any other value leaves the designer colors
' unchanged. Both schemes recolor the same controls: the form, three grids, ToolStrip10 and its
' buttons, the split panels and menu items 4 to 8. Each handler swallows every exception, so a
' failing step silently ends the rest of that handler.
Partial Public Class Инфо
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ToolStrip10, ToolStripButton1 and 2, ToolStripMenuItem4 to 8, SplitContainer10 and
    ''' DataGridView3 declared here are the controls the load handler recolors alongside the form
    ''' itself.
    ''' </summary>
    Friend WithEvents ToolStrip10 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer10 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Handles the form's own Load event, so the scheme is applied before the form is first shown.
    ''' Everything sits in one Try with an empty Catch, so if any assignment throws, the later
    ''' assignments are skipped with no message and the form is left partly recolored.
    ''' </summary>
    Private Sub Оборудование_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' This branch is empty, so a value of 0 keeps the colors set in the designer. Any
            ' value other than 1 or 2 does the same, because no branch matches it.
            If Первоначальная.STILLEPRPO = 0 Then


            End If


            ' Example: with STILLEPRPO = 1, each grid gets dark gray headers (64, 64, 64) and
            ' light gray alternating rows (224, 224, 224). The toolbar is dark gray and its two
            ' buttons are light gray.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.Gray
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(64, 64, 64)
                DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                DataGridView3.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
                ToolStrip10.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripButton1.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton2.BackColor = Color.FromArgb(224, 224, 224)
                ' In this scheme the split panels go back to the system control color, whereas
                ' scheme 2 gives them a theme color.
                SplitContainer10.Panel1.BackColor = SystemColors.Control
                SplitContainer10.Panel2.BackColor = SystemColors.Control
                ' The menu items alternate, with 4, 6 and 8 light and 5 and 7 dark. Scheme 2 keeps
                ' the same pattern, using MistyRose for light and Maroon for dark.
                ToolStripMenuItem4.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem5.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem6.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem7.BackColor = Color.FromArgb(64, 64, 64)
                ToolStripMenuItem8.BackColor = Color.FromArgb(224, 224, 224)


            End If

            ' These are separate If blocks rather than ElseIf, but STILLEPRPO can equal only one
            ' value, so at most one scheme runs. Any new scheme needs the same full set of
            ' assignments, or controls it skips keep their previous colors.
            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView3.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.MistyRose
                DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = Color.MistyRose
                DataGridView3.AlternatingRowsDefaultCellStyle.BackColor = Color.MistyRose
                ToolStrip10.BackColor = Color.Maroon
                ToolStripButton1.BackColor = Color.MistyRose
                ToolStripButton2.BackColor = Color.MistyRose
                SplitContainer10.Panel1.BackColor = Color.MistyRose
                SplitContainer10.Panel2.BackColor = Color.MistyRose
                ToolStripMenuItem4.BackColor = Color.MistyRose
                ToolStripMenuItem5.BackColor = Color.Maroon
                ToolStripMenuItem6.BackColor = Color.MistyRose
                ToolStripMenuItem7.BackColor = Color.Maroon
                ToolStripMenuItem8.BackColor = Color.MistyRose

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs whenever this form starts closing, whatever the cause, and does not cancel the close.
    ''' </summary>
    Private Sub Инфо_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' Both statements share this inner Try. If making Каталог.ToolStrip1 visible throws,
            ' Аналог.Close is never reached. The inner Catch absorbs the error, so the outer Try
            ' never receives it.
            Try
                Каталог.ToolStrip1.Visible = True
                Аналог.Close()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub


End Class
