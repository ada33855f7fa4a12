' Routes a grid cell click and a toolbar button click on Form2 to handlers in Двойники, passing
' the form and its fields so that code works on this form's state.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Data.SQLite
Imports System.ComponentModel.Design
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing
Imports System.Math


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nomerspec is passed along with the form itself.
    ''' </summary>
    Private Sub DataGridView10k_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10K.CellClick
        Двойники.DataGridView10k_CellClick(Me, sender, e, Nomerspec)
    End Sub
    Public Nomerspec As Integer
    ''' <summary>
    ''' Six of the form's fields are passed along with the form.
    ''' </summary>
    Private Sub ToolStripButton59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton59.Click
        Двойники.ToolStripButton59_Click(Me, sender, e, PRAZDEL, PRAZDELV, PRAZDELgot, PRAZDELVgot, PSORT2, PSORTV2)
    End Sub
End Class
