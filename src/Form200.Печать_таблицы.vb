' Prints the general specification grid: the toolbar button checks that data exists and that the
' specification kind allows printing, then asks for confirmation. It hides three columns of
' DataGridView5 while DataGridViewPrinter prints it, then restores them. A helper copies any
' grid's columns and cell values into a DataSet table and reports errors in a message box.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Management
Partial Public Class Form200
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        Try
            ' Printing is refused only when both grids are empty; if only DataGridView500 has
            ' rows, printing still goes ahead with DataGridView5.
            If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", vbCritical + vbSystemModal, "Ошибка")

            ElseIf PVidSPEC = 2 Then
                MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", vbCritical + vbSystemModal, "Ошибка")
            Else
                Dim message As String
                Dim buttons As MsgBoxStyle
                Dim title As String
                message = "Вы уверены, что хотите распечатать ТАБЛИЦУ???"
                buttons = vbYesNoCancel
                title = "Сообщение"

                Dim reply As MsgBoxResult
                reply = MsgBox(message, buttons + vbQuestion + TopMostMsg, title)
                ' Only a Yes answer continues to printing.
                If reply = vbNo Or reply = vbCancel Or reply = vbAbort Or reply = vbIgnore Then
                    Exit Sub
                End If

                ' Column 11 may already be hidden, so its state is recorded here and it is made
                ' visible again only if it was visible before.
                Dim DataGridView5Variant As Integer = 0
                If DataGridView5.Columns(11).Visible = True Then DataGridView5Variant = 1
                Try
                    DataGridView5.Columns(8).Visible = False
                    DataGridView5.Columns(11).Visible = False
                    DataGridView5.Columns(13).Visible = False


                    DataGridViewPrinter.StartPrint(Me.DataGridView5, True, True, "Предварительная спецификация!", "Исключительно для расчета ПИРов!!!")


                Finally
                    ' This runs even when printing throws, so the on-screen grid always gets these
                    ' columns back.
                    DataGridView5.Columns(8).Visible = True
                    If DataGridView5Variant = 1 Then DataGridView5.Columns(11).Visible = True
                    DataGridView5.Columns(13).Visible = True
                End Try

            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try

    End Sub

    ''' <summary>
    ''' Each grid column becomes a DataColumn with the same name, and cells are copied by column
    ''' index, so the table keeps the grid's column order; on any error it returns Nothing.
    ''' </summary>
    Private Function dgridViewTods(ByVal dgv As DataGridView) As DataSet
        Dim ds As New DataSet
        Try
            ds.Tables.Add("Invoices")
            Dim dt As DataColumn
            Dim dr As DataRow
            For Each str As DataGridViewColumn In dgv.Columns

                dt = New DataColumn(str.Name)

                ds.Tables("Invoices").Columns.Add(dt)
            Next
            Dim ncon As Integer = (dgv.Columns.Count - 1)
            For i = 0 To (dgv.Rows.Count - 1)
                dr = ds.Tables("Invoices").Rows.Add()
                For Each cell As DataGridViewColumn In dgv.Columns
                    dr(cell.Index) = dgv.Rows(i).Cells(cell.Index).Value
                Next
            Next
            Return ds
        Catch ex As Exception
            MsgBox("CRITICAL ERROR : Exception caught while converting dataGridView to DataSet (dgvtods).. " & vbLf & ex.Message)
            Return Nothing
        End Try

    End Function
End Class
