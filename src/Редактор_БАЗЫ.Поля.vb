' Declares the fields of the Редактор_БАЗЫ form: two binding sources, numbered and named grid text
' and image columns, tool strip controls and a tooltip, plus fields for a string, a random
' generator, a worker thread and a SQL Server Compact connection. Because the class is Partial,
' every other part of Редактор_БАЗЫ shares these fields, and all parts become one type at compile
' time. Methods in any part can attach to the WithEvents fields with Handles clauses, and
' assigning a new object to such a field moves those handlers to it. No field gets an object here,
' so each is Nothing until assigned.
Imports System.Data.OleDb
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Reflection.Emit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A BindingSource sits between a data source and the bound controls. These two are separate
    ''' instances, so each keeps its own current position and filter.
    ''' </summary>
    Friend WithEvents ПроводаZalnonixBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ПроводаZalnonixBindingSource1 As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' These columns are declared only by number, with no data member fixed in the declaration.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Image columns draw each cell value as a picture rather than text, and Column4 below is of
    ''' the same kind.
    ''' </summary>
    Friend WithEvents DataGridViewImageColumn10 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn11 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' A split button raises its own Click from the main part and opens its drop-down of the menu
    ''' items below from the arrow part.
    ''' </summary>
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These text columns are named after data fields, but the names alone do not bind them. The
    ''' DataPropertyName set on each column does.
    ''' </summary>
    Friend WithEvents НомерDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ИмяDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ТипDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ЦепьDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents СтойкаDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NстDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HстDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GстDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SстDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents УголDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ФотоDataGridViewImageColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ПроектDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents СпецификацияDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents КартинкаDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ВыборDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ОттяжкаDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ДополнениеDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ПроводDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Дополнительно1DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Дополнительно2DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ДопСпецификацияDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents СсылкаDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Оборудование As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Доп1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Доп2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Доп3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn5 As System.Windows.Forms.DataGridViewImageColumn

    ''' <summary>
    ''' A Const is folded into each place it is used at compile time, so a change only takes effect
    ''' after rebuilding.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000
    Dim Baza As String
    ''' <summary>
    ''' Reuse one Random across calls. New instances created in quick succession can repeat values
    ''' because they are seeded from the clock.
    ''' </summary>
    Dim rng As Random
    ''' <summary>
    ''' Code running on this thread must not touch the form's controls directly. Windows Forms
    ''' requires such calls to go through Invoke onto the UI thread.
    ''' </summary>
    Dim thread1 As System.Threading.Thread
    ''' <summary>
    ''' The connection must be opened before commands run on it and closed or disposed afterwards,
    ''' because SQL Server Compact holds the database file while it is open.
    ''' </summary>
    Dim cn As SqlCeConnection

End Class
