' Validates and prints the preliminary specification grid after the user confirms, and copies a
' grid's contents into a DataSet. The print handler refuses to run when both specification grids
' are empty or when the form-level PVidSPEC equals 2. Otherwise it hands DataGridView5 to
' DataGridViewPrinter, with columns 8 and 11 hidden only while printing. Any failure is shown in a
' message box rather than propagated.
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class Form2
    Inherits System.Windows.Forms.Form



    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click

        Try


            If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If


            If PVidSPEC = 2 Then
                MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim textstr As String
            textstr = "Вы уверены, что хотите распечатать ТАБЛИЦУ???"
            Dim cont As Integer = (MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg)
            Dim title As String = "Сообщение"
            Dim result As MsgBoxResult
            result = MsgBox(textstr, cont, title)

            ' Any other answer, such as Yes, goes on to print.
            If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then

            Else
                ' The grid needs at least 12 columns; a missing index throws, the Catch shows
                ' the error and nothing prints.
                Try
                    DataGridView5.Columns(8).Visible = False
                    DataGridView5.Columns(11).Visible = False
                    DataGridViewPrinter.StartPrint(DataGridView5, True, True, "Предварительная спецификация!", "Исключительно для расчета ПИРов!!!")
                Finally
                    If DataGridView5.Columns.Count > 8 Then DataGridView5.Columns(8).Visible = True
                    If DataGridView5.Columns.Count > 11 Then DataGridView5.Columns(11).Visible = True
                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub


    Private Function dgridViewTods(ByVal dgv As DataGridView) As DataSet

        Try

            ' One table named Invoices gets a column per grid column, so two grid columns with the
            ' same name make Add throw and the Catch returns Nothing. Cells are copied by column
            ' index, which matches because columns were added in grid order.
            Dim ds As New DataSet
            ds.Tables.Add("Invoices")

            For Each column As DataGridViewColumn In dgv.Columns
                Dim col As New DataColumn(column.Name)
                ds.Tables("Invoices").Columns.Add(col)
            Next

            Dim hostrow, hostcol As Integer
            hostcol = dgv.Columns.Count - 1

            For hostrow = 0 To dgv.Rows.Count - 1
                Dim row As DataRow = ds.Tables("Invoices").Rows.Add()
                For Each column As DataGridViewColumn In dgv.Columns
                    row(column.Index) = dgv.Rows(hostrow).Cells(column.Index).Value
                Next
            Next

            dgridViewTods = ds

        Catch ex As Exception

            ' After this message the caller receives Nothing and must check for it.
            MsgBox("CRITICAL ERROR : Exception caught while converting dataGridView to DataSet (dgvtods).. " & vbLf & ex.Message)
            dgridViewTods = Nothing

        End Try

    End Function
End Class
