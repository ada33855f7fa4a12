' Rebuilds Form1's project list and shows or hides tab pages. OBNOVLENIE keeps only Проект rows
' whose column 1 value appears in column 11 of some live Опора row. It then clears the
' support-related controls and grid, so no earlier selection stays on screen. TabShow hides a tab
' page by removing it, and shows it by inserting it again at a given position.
Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    Public Sub OBNOVLENIE()
        Try
            Try
                Form1.ComboBox1.Items.Clear()
                Form1.ComboBox1.Text = Nothing
                ' Errors during the scan are swallowed here, so the list may be left partly
                ' filled, but the resets below still run.
                Try
                    Dim mas(3) As Integer
                    Dim K As Integer
                    For jj As Integer = 0 To (Form1.Database1DataSet1.Проект.Rows.Count - 1)
                        K = 0
                        For Iskat As Integer = 0 To (Form1.Database1DataSet1.Опора.Rows.Count - 1)
                            ' AndAlso short-circuits, so deleted rows and DBNull values are
                            ' rejected before any Item read or comparison that would throw.
                            If Form1.Database1DataSet1.Проект.Rows(jj).RowState <> System.Data.DataRowState.Deleted AndAlso _
                               Form1.Database1DataSet1.Опора.Rows(Iskat).RowState <> System.Data.DataRowState.Deleted AndAlso _
                               Not IsDBNull(Form1.Database1DataSet1.Проект.Rows(jj).Item(1)) AndAlso _
                               Not IsDBNull(Form1.Database1DataSet1.Опора.Rows(Iskat).Item(11)) AndAlso _
                               Form1.Database1DataSet1.Проект.Rows(jj).Item(1) = Form1.Database1DataSet1.Опора.Rows(Iskat).Item(11) Then
                                K = 1   'элемент был найден поэтому K=1 и по новой искать в базе не надо 
                                Exit For
                            End If
                        Next
                        ' K marks that at least one support references this project, so each
                        ' project row is added at most once.
                        If K = 1 Then Form1.ComboBox1.Items.Add(Form1.Database1DataSet1.Проект.Rows(jj).Item(1))
                    Next
                Catch ex As Exception
                End Try

                Form1.RichTextBox1.Text = ""
                Form1.МаркаОпоры.Items.Clear()
                Form1.МаркаОпоры.Text = ""
                Form1.DataGridView2.Columns.Item(0).HeaderText = "Провод СИП (цепей: 1 шт.)"
                Form1.DataGridView2.Rows.Clear()
                ' This leaves the grid with a single empty row.
                Form1.DataGridView2.RowCount = 1
                Form1.DataGridView2.Refresh()
                Form1.DataGridView2.Columns.Item(1).Visible = False
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Public Sub TabShow(ByVal TabControlName As TabControl, _
                       ByVal TabPageName As Control, _
                       ByVal ShowHide_True_False As Boolean, _
                       Optional ByVal Index As Int32 = 0)
        ' Both branches check Contains first, so repeated calls with the same state change
        ' nothing.
        If ShowHide_True_False = True Then
            If TabControlName.Contains(TabPageName) = False Then
                TabControlName.TabPages.Insert(Index, TabPageName)
            End If
        ElseIf ShowHide_True_False = False Then
            If TabControlName.Contains(TabPageName) = True Then
                TabControlName.TabPages.Remove(TabPageName)
            End If
        End If
    End Sub

End Class
