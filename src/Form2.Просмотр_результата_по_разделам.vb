' Drives the results-by-section view. Picking a section in ToolStripComboBox1 fills DataGridView10
' from masdop1. Clicking column 2 of a row unpacks that row's detail string into DataGridView103,
' and edits in column 1 are written back to masdop1. The ll flag is 1 while the grid is being
' refilled, so the CellValueChanged handler does not write half-built rows back. In
' DataGridView101, a click on column 3 opens Информация1 with the properties of a matching row
' from Form1's dataset, and a click on the column 0 checkbox recolours the row; every handler
' swallows exceptions, so a failure leaves the screen partly updated.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Shows the detail table for a DataGridView10 row when its column 2 is clicked. masdop1 is
    ''' indexed by (selected section + 1, grid row, slot), and slot 1 holds the row's details as a
    ''' flat "*"-separated list.
    ''' </summary>
    Private Sub DataGridView10_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10.CellContentClick
        Try
            ' Both branches test the same slot, so at most one of them runs for a click on column
            ' 2; clicks on other columns do nothing.
            If DataGridView10.CurrentCell.ColumnIndex = 2 And masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentRow.Index, 1) <> "" Then
                Try
                    DataGridView103.Rows.Clear()
                    ' The row's column 0 text becomes the caption above the detail table.
                    TextBox25.Text = DataGridView10.Item(0, DataGridView10.CurrentRow.Index).Value
                    Dim s5 As String = masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentRow.Index, 1)
                    Dim ss As String = s5.Substring(0, s5.IndexOf("*")) + " " + s5.Substring(s5.IndexOf("*") + 1, s5.Length - s5.IndexOf("*") - 1)
                    Dim pu() As String = s5.Split("*"c)
                    ' Each detail row takes three fields. For example, "a*b*c*d*e*f" splits into 6
                    ' parts and gives 2 rows; with 7 parts, CInt(2.33) gives 2 rows and the extra
                    ' part is not shown.
                    DataGridView103.RowCount = CInt(pu.Length / 3)
                    DataGridView103.Refresh()
                    For i As Integer = 0 To DataGridView103.RowCount - 1
                        DataGridView103(0, i).Value = pu(i * 3 + 0)
                        DataGridView103(1, i).Value = pu(i * 3 + 1)
                        ' The third field of each triple gets superscript units, so "м2" and "м3"
                        ' display as "м²" and "м³".
                        DataGridView103(2, i).Value = pu(i * 3 + 2).Replace("м2", "м²").Replace("м3", "м³")
                    Next
                Catch ex As Exception
                End Try
                ' This sits outside the inner Try, so the second panel is collapsed and
                ' DataGridView104 is cleared even when parsing the detail string threw partway.
                SplitContainer9.Panel2Collapsed = True
                DataGridView104.Rows.Clear()
            End If
            ' A row with no detail string clears the table and restores the default captions of
            ' both text boxes.
            If DataGridView10.CurrentCell.ColumnIndex = 2 And masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentRow.Index, 1) = "" Then
                DataGridView103.Rows.Clear()
                TextBox25.Text = "Спецификация"
                TextBox72.Text = "Ведомость объёмов работ"
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds DataGridView10 for the newly chosen section from slot 0 of masdop1, where each
    ''' entry is stored as "col0^col1".
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' Setting ll to 1 stops DataGridView10_CellValueChanged from copying the cells back into
        ' masdop1 while rows are added and filled.
        ll = 1
        Try
            DataGridView10.Rows.Clear()
            ' Row indices 0 to 100 are scanned, and the loop stops at the first empty slot, so
            ' only a contiguous run of entries from index 0 is shown.
            For j As Integer = 0 To 100
                If masdop1(ToolStripComboBox1.SelectedIndex + 1, j, 0) <> "" Then
                    DataGridView10.Rows.Add()
                    ' An entry without "^" makes d1(1) throw; the outer Catch then ends the refill
                    ' early, leaving the rows added so far.
                    Dim d1 As String() = masdop1(ToolStripComboBox1.SelectedIndex + 1, j, 0).Split("^"c)
                    DataGridView10(0, DataGridView10.RowCount - 1).Value = d1(0)
                    DataGridView10(1, DataGridView10.RowCount - 1).Value = d1(1)
                Else
                    Exit For
                End If
            Next
            DataGridView10.Visible = True
            ' Clearing the current cell and the selection means no row looks chosen until the user
            ' clicks, and the detail table is reset to match.
            DataGridView10.CurrentCell = Nothing
            DataGridView10.ClearSelection()
            DataGridView103.Rows.Clear()
            TextBox25.Text = "Спецификация"
            TextBox72.Text = "Ведомость объёмов работ"
        Catch ex As Exception
        End Try
        ' ll is reset outside the Try, so write-back resumes even if the refill failed.
        ll = 0
    End Sub

    ''' <summary>
    ''' Keeps masdop1 in step with user edits to column 1 of DataGridView10.
    ''' </summary>
    Private Sub DataGridView10_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10.CellValueChanged
        Try
            ' The entry is rebuilt as column 0 + "^" + column 1 under the current section and row,
            ' the same format ToolStripComboBox1_SelectedIndexChanged splits. Nothing is written
            ' while ll is 1.
            If ll = 0 Then If DataGridView10.CurrentCell.ColumnIndex = 1 Then masdop1(ToolStripComboBox1.SelectedIndex + 1, DataGridView10.CurrentCell.RowIndex, 0) = DataGridView10.Item(0, DataGridView10.CurrentCell.RowIndex).Value + "^" + DataGridView10.Item(1, DataGridView10.CurrentCell.RowIndex).Value
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Handles two kinds of click on DataGridView101: opening the information window from column 3,
    ''' and toggling the row colour from the column 0 checkbox.
    ''' </summary>
    Private Sub DataGridView101_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView101.CellContentClick
        Try
            ' The window opens only for a checked row whose column 3 cell is neither red nor
            ' yellow.
            If DataGridView101.CurrentCell.ColumnIndex = 3 And DataGridView101.Rows(DataGridView101.CurrentRow.Index).Cells(0).Value = True And DataGridView101.Item(3, DataGridView101.CurrentRow.Index).Style.BackColor <> Color.Red And DataGridView101.Item(3, DataGridView101.CurrentRow.Index).Style.BackColor <> Color.Yellow Then
                Try
                    Информация1.ComboBox2.Items.Clear()
                    Информация1.ComboBox2.Items.Add(DataGridView101.Rows(DataGridView101.CurrentRow.Index).Cells(1).Value)
                    Информация1.ComboBox2.Text = DataGridView101.Rows(DataGridView101.CurrentRow.Index).Cells(1).Value
                Catch ex As Exception
                End Try
                Try
                    ' A dataset row matches when item 1 + " " + item 2 equals the name taken from
                    ' column 1 and item 7 equals column 4 of the clicked row.
                    For i As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2).ToString = Информация1.ComboBox2.Text And Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString = DataGridView101.Rows(DataGridView101.CurrentRow.Index).Cells(4).Value Then
                            Информация1.RichTextBox1.Text = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(5).ToString
                            Информация1.DataGridView1.Rows.Clear()
                            Информация1.DataGridView1.RowCount = 16
                            Информация1.DataGridView1.Item(0, 0).Value = "Масса провода, кг/км"
                            Информация1.DataGridView1.Item(1, 0).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(4).ToString
                            Информация1.DataGridView1.Item(0, 1).Value = "Наружный диаметр провода, мм"
                            Информация1.DataGridView1.Item(1, 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(3).ToString
                            Информация1.DataGridView1.Item(0, 2).Value = "Завод-изготовитель"
                            Информация1.DataGridView1.Item(1, 2).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString

                            Информация1.DataGridView1.Item(0, 3).Value = "Допустимый ток нагрузки, А"
                            Информация1.DataGridView1.Item(1, 3).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(14).ToString
                            Информация1.DataGridView1.Item(0, 4).Value = "Допустимый ток КЗ, кА"
                            Информация1.DataGridView1.Item(1, 4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(17).ToString
                            Информация1.DataGridView1.Item(0, 5).Value = "Удельное активное сопротивление, Ом/км:"
                            Информация1.DataGridView1.Item(1, 5).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(12).ToString
                            Информация1.DataGridView1.Item(0, 6).Value = "Удельное реактивное сопротивление, Ом/км:"
                            Информация1.DataGridView1.Item(1, 6).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(13).ToString
                            Информация1.DataGridView1.Item(0, 7).Value = "Прочность при растяжении жилы, кН:"
                            Информация1.DataGridView1.Item(1, 7).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(8).ToString
                            Информация1.DataGridView1.Item(0, 8).Value = "Максимальная температура эксплуатации, гр.С:"
                            Информация1.DataGridView1.Item(1, 8).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(19).ToString
                            Информация1.DataGridView1.Item(0, 9).Value = "Минимальная температура эксплуатации, гр.С:"
                            Информация1.DataGridView1.Item(1, 9).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(18).ToString
                            Информация1.DataGridView1.Item(0, 10).Value = "Минимальная температура монтажа, гр.С:"
                            Информация1.DataGridView1.Item(1, 10).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(20).ToString
                            Информация1.DataGridView1.Item(0, 15).Value = "ГОСТ:"
                            Информация1.DataGridView1.Item(1, 15).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(16).ToString
                            Информация1.DataGridView1.Item(0, 11).Value = "Количество фазных жил, шт.:"
                            Информация1.DataGridView1.Item(1, 11).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(21).ToString
                            Информация1.DataGridView1.Item(0, 12).Value = "Количество несущих / нулевых жил, шт.:"
                            Информация1.DataGridView1.Item(1, 12).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(22).ToString
                            Информация1.DataGridView1.Item(0, 13).Value = "Модуль упругости, Н/мм²:"
                            Информация1.DataGridView1.Item(1, 13).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(23).ToString
                            Информация1.DataGridView1.Item(0, 14).Value = "Температурный коэффициент линейного расширения, гр.-1:"
                            Информация1.DataGridView1.Item(1, 14).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(24).ToString
                            ' The second picture is shown only for a manufacturer whose name
                            ' contains "Zalnonix".
                            If Информация1.DataGridView1.Item(1, 2).Value.ToString.Contains("Zalnonix") Then Информация1.PictureBox2.Visible = True Else Информация1.PictureBox2.Visible = False
                            Информация1.PictureBox1.Image = Nothing
                            ' The picture is chosen from item 1 of the matched row. Any other
                            ' value leaves PictureBox1 empty, because it was cleared just before.
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-1" Then Информация1.PictureBox1.Image = My.Resources.СИП_1
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-2" Then Информация1.PictureBox1.Image = My.Resources.СИП_2
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-3" Then Информация1.PictureBox1.Image = My.Resources.СИП_3
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-4" Then Информация1.PictureBox1.Image = My.Resources.СИП_4
                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "АС" Then Информация1.PictureBox1.Image = My.Resources.Провод_АС
                            ' Only the first matching dataset row is shown.
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                Информация1.Show(Me)
                Информация1.provod = 6
            End If
        Catch ex As Exception
        End Try
        Try
            ' A click on the column 0 checkbox recolours every cell in the row: green when
            ' checked, white when unchecked.
            If DataGridView101.CurrentCell.ColumnIndex = 0 Then
                Dim row As DataGridViewRow = DataGridView101.Rows(DataGridView101.CurrentCell.RowIndex)
                If DataGridView101.Rows(DataGridView101.CurrentCell.RowIndex).Cells(0).Value = True Then
                    Try
                        Dim i As Integer
                        For i = 0 To DataGridView101.Columns.Count - 1
                            ' Cells already coloured red or yellow keep their colour in both
                            ' branches, so those markings survive toggling.
                            If DataGridView101.Item(i, row.Index).Style.BackColor <> Color.Red And DataGridView101.Item(i, row.Index).Style.BackColor <> Color.Yellow Then DataGridView101.Item(i, row.Index).Style.BackColor = Color.Green
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        Dim i As Integer
                        For i = 0 To DataGridView101.Columns.Count - 1
                            If DataGridView101.Item(i, row.Index).Style.BackColor <> Color.Red And DataGridView101.Item(i, row.Index).Style.BackColor <> Color.Yellow Then DataGridView101.Item(i, row.Index).Style.BackColor = Color.White
                        Next
                    Catch ex As Exception
                    End Try
                End If
                ' Moving the current cell away and back makes the grid leave the checkbox cell,
                ' which ends any edit still pending on it, and then returns focus to the same
                ' cell.
                Dim ss As Object = DataGridView101.CurrentCell
                DataGridView101.CurrentCell = Nothing
                DataGridView101.CurrentCell = ss
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
