Partial Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridViewTextBoxColumn97 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip18 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn95 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn96 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn24 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column62 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridView130 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView13 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewComboBoxColumn3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn10 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents TabControl8 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage29 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage30 As System.Windows.Forms.TabPage
    Friend WithEvents ContextMenuStrip50 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem300 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem310 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem320 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem330 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem340 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem350 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem360 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem370 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem380 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem390 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem410 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem420 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem490 As System.Windows.Forms.ToolStripMenuItem
End Class
