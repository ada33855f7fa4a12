' Shows a cable catalog as a list (DataGridView1) with a details panel, both fed from the catalog
' grid Первоначальная_База.DataGridView6. A click in list column 0 finds the matching catalog row
' by position and manufacturer, fills the property grid, dimension boxes, photo list and
' characteristics grid, and swaps the split panels to show details; ToolStripButton15 swaps them
' back. A click in column 4 asks for confirmation, returns to the list, deletes the matching bound
' row through the catalog adapter and then removes the list row. Every filter combo box and the
' search box call FILTR, and the hover handlers color rows according to Первоначальная.STILLEPRPO.
Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index into DataGridView6 of the opened item; it is set only when the column-0 click finds a
    ''' match, so otherwise it keeps its earlier value.
    ''' </summary>
    Dim INDPOS As Integer
    ''' <summary>
    ''' List row index of the opened item, set together with INDPOS.
    ''' </summary>
    Dim INDTAB As Integer
    ''' <summary>
    ''' Position and manufacturer of the opened item joined by one space, e.g. position "A" and
    ''' manufacturer "B" give "A B".
    ''' </summary>
    Dim IMAPOS As String

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView10 As System.Windows.Forms.DataGridView
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Wired to CellClick. It holds two independent Try blocks, one for column 0 (open details) and
    ''' one for column 4 (delete); a header click has RowIndex -1 and matches neither, and errors
    ''' are swallowed.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
                ' Shows the details panel and hides the list; this happens before the search, so
                ' the panel opens even if no catalog row matches.
                SplitContainer2.Panel2Collapsed = False
                SplitContainer1.Panel1Collapsed = True
                ' Clears the characteristics grid before the search, so a failed match leaves it
                ' empty while DataGridView2 keeps the previous item's values.
                DataGridView3.RowCount = 0

                ' Linear scan; the first row whose position (catalog column 1) and manufacturer
                ' (column 9) equal list columns 0 and 2 wins, because of the Exit For below.
                For k = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If DataGridView1.Item(0, e.RowIndex).Value = Первоначальная_База.DataGridView6.Item(1, k).Value And DataGridView1.Item(2, e.RowIndex).Value = Первоначальная_База.DataGridView6.Item(9, k).Value Then
                        INDPOS = k
                        INDTAB = e.RowIndex
                        IMAPOS = Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value
                        ' Ten fixed label/value rows; row 4 holds the type and is read back below
                        ' and by DataGridView2_CellValueChanged.
                        DataGridView2.RowCount = 10

                        DataGridView2.Item(0, 0).Value = "Позиция"
                        DataGridView2.Item(1, 0).Value = Первоначальная_База.DataGridView6.Item(1, k).Value
                        DataGridView2.Item(0, 1).Value = "Наименование"
                        DataGridView2.Item(1, 1).Value = Первоначальная_База.DataGridView6.Item(2, k).Value
                        DataGridView2.Item(0, 2).Value = "Завод-изготовитель"
                        DataGridView2.Item(1, 2).Value = Первоначальная_База.DataGridView6.Item(9, k).Value

                        DataGridView2.Item(0, 3).Value = "Назначение"
                        DataGridView2.Item(1, 3).Value = Первоначальная_База.DataGridView6.Item(13, k).Value

                        DataGridView2.Item(0, 4).Value = "Тип/подкатегория"
                        DataGridView2.Item(1, 4).Value = Первоначальная_База.DataGridView6.Item(3, k).Value

                        ' Assigning row 4 above raises DataGridView2_CellValueChanged, which
                        ' resets the boxes to defaults; this block runs afterwards and overwrites
                        ' them with the stored sizes.
                        If DataGridView2.Item(1, 4).Value = "Плита" Then
                            Label10.Visible = True
                            Label11.Visible = True
                            Label12.Visible = True
                            Label20.Visible = False
                            Label10.Text = "L1, мм"
                            Label11.Text = "L2, мм"
                            Label12.Text = "L3, мм"
                            TextBox3.Visible = True
                            TextBox4.Visible = True
                            TextBox5.Visible = True
                            TextBox6.Visible = False
                            If Первоначальная_База.DataGridView6.Item(7, k).Value <> "" Then
                                ' Column 7 holds sizes separated by "^"; a plate needs exactly
                                ' three, e.g. "1000^500^20" gives L1=1000, L2=500, L3=20, and any
                                ' other count shows zeros.
                                Dim vv() As String = Первоначальная_База.DataGridView6.Item(7, k).Value.ToString.Split("^")
                                If vv.Length = 3 Then
                                    TextBox3.Text = vv(0)
                                    TextBox4.Text = vv(1)
                                    TextBox5.Text = vv(2)
                                Else
                                    TextBox3.Text = "0"
                                    TextBox4.Text = "0"
                                    TextBox5.Text = "0"
                                End If
                            Else
                                TextBox3.Text = "0"
                                TextBox4.Text = "0"
                                TextBox5.Text = "0"
                            End If
                        End If

                        ' A pipe takes two to four "^" parts, e.g. "110^4.2" gives D=110, S=4.2
                        ' and blanks the other two boxes; a value with no "^" yields one part and
                        ' blanks all four, while more than four parts match no branch and the
                        ' boxes keep what they held.
                        If DataGridView2.Item(1, 4).Value = "Труба" Then
                            Label10.Visible = True
                            Label11.Visible = True
                            Label12.Visible = True
                            Label20.Visible = True
                            TextBox3.Visible = True
                            TextBox4.Visible = True
                            TextBox5.Visible = True
                            TextBox6.Visible = True
                            Label10.Text = "D, мм"
                            Label11.Text = "S, мм"
                            Label12.Text = "SN, кН/м²"
                            If Первоначальная_База.DataGridView6.Item(7, k).Value <> "" Then
                                Dim vv() As String = Первоначальная_База.DataGridView6.Item(7, k).Value.ToString.Split("^")

                                If vv.Length = 2 Then
                                    TextBox3.Text = vv(0)
                                    TextBox4.Text = vv(1)
                                    TextBox5.Text = ""
                                    TextBox6.Text = ""
                                End If

                                If vv.Length = 3 Then
                                    TextBox3.Text = vv(0)
                                    TextBox4.Text = vv(1)
                                    TextBox5.Text = vv(2)
                                    TextBox6.Text = ""
                                End If

                                If vv.Length = 4 Then
                                    TextBox3.Text = vv(0)
                                    TextBox4.Text = vv(1)
                                    TextBox5.Text = vv(2)
                                    TextBox6.Text = vv(3)
                                End If

                                If vv.Length < 2 Then
                                    TextBox3.Text = ""
                                    TextBox4.Text = ""
                                    TextBox5.Text = ""
                                    TextBox6.Text = ""
                                End If
                            Else
                                TextBox3.Text = ""
                                TextBox4.Text = ""
                                TextBox5.Text = ""
                                TextBox6.Text = ""
                            End If
                        End If

                        ' The empty Then leaves plate and pipe settings as set above; any other
                        ' type hides every dimension label and box.
                        If DataGridView2.Item(1, 4).Value = "Плита" Or DataGridView2.Item(1, 4).Value = "Труба" Then

                        Else
                            Label10.Visible = False
                            Label11.Visible = False
                            Label12.Visible = False
                            Label20.Visible = False
                            TextBox3.Visible = False
                            TextBox4.Visible = False
                            TextBox5.Visible = False
                            TextBox6.Visible = False
                        End If

                        DataGridView2.Item(0, 5).Value = "Категория"
                        DataGridView2.Item(1, 5).Value = Первоначальная_База.DataGridView6.Item(4, k).Value

                        DataGridView2.Item(0, 6).Value = "Масса, г"
                        DataGridView2.Item(1, 6).Value = Первоначальная_База.DataGridView6.Item(5, k).Value
                        DataGridView2.Item(0, 7).Value = "Единица измерения"
                        DataGridView2.Item(1, 7).Value = Первоначальная_База.DataGridView6.Item(8, k).Value
                        DataGridView2.Item(0, 8).Value = "ГОСТ"
                        DataGridView2.Item(1, 8).Value = Первоначальная_База.DataGridView6.Item(11, k).Value

                        DataGridView2.Item(0, 9).Value = "Напряжение, кВ"
                        DataGridView2.Item(1, 9).Value = Первоначальная_База.DataGridView6.Item(17, k).Value

                        ' Column 6 goes to TextBox2 unchanged.
                        TextBox2.Text = Первоначальная_База.DataGridView6.Item(6, k).Value

                        ' The photo list is cleared even when column 12 is empty, so the previous
                        ' item's photos do not remain; otherwise its "^"-separated names are added
                        ' and the first is shown.
                        ComboBox5.Items.Clear()
                        If Первоначальная_База.DataGridView6.Item(12, k).Value <> "" Then
                            Dim FOTO() As String = Первоначальная_База.DataGridView6.Item(12, k).Value.Split("^")
                            For ii = 0 To FOTO.Length - 1
                                ComboBox5.Items.Add(FOTO(ii))
                            Next
                            ComboBox5.Text = ComboBox5.Items(0)
                        End If

                        ' Column 14 holds characteristic names and column 15 their values, paired
                        ' by index; if the counts differ nothing is added, e.g. "A^B" with "1"
                        ' gives 2 against 1 and an empty grid.
                        If Первоначальная_База.DataGridView6.Item(15, k).Value <> "" And Первоначальная_База.DataGridView6.Item(14, k).Value <> "" Then
                            Dim PRGABL() As String = Первоначальная_База.DataGridView6.Item(14, k).Value.ToString.Split("^")
                            Dim PRGVALUE() As String = Первоначальная_База.DataGridView6.Item(15, k).Value.ToString.Split("^")
                            If PRGABL.Length = PRGVALUE.Length Then
                                For jj = 0 To PRGABL.Length - 1
                                    DataGridView3.Rows.Add()
                                    ' The replacements turn "мм2" and "мм3" into superscript units
                                    ' for display only; the catalog text is not changed.
                                    DataGridView3.Item(0, DataGridView3.RowCount - 1).Value = PRGABL(jj).Replace("мм2", "мм²").Replace("мм3", "мм³")
                                    DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = PRGVALUE(jj)
                                Next
                            End If
                        End If

                        Exit For
                    End If
                Next

                ' Clears current cell and selection in both detail grids so no cell appears
                ' highlighted after the fill.
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()
                DataGridView3.CurrentCell = Nothing
                DataGridView3.ClearSelection()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Column 4 of the list acts as the delete button.
            If e.ColumnIndex = 4 And e.RowIndex >= 0 Then
                Dim vopros As String = "Вы уверены, что хотитете УДАЛИТЬ " + DataGridView1.Item(0, e.RowIndex).Value + " из каталога???"
                Dim capt As String = "Сообщение"
                Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim ActionMessage_Render As MsgBoxResult

                ' Only Yes proceeds; No, Cancel or closing the box leaves catalog and list
                ' untouched.
                ActionMessage_Render = MsgBox(vopros, style + MsgBoxStyle.Question + TopMostMsg, capt)

                If ActionMessage_Render = MsgBoxResult.Yes Then

                    Try
                        ' Returns to the list view first, so the details panel is closed whichever
                        ' item was open.
                        ToolStripButton15.PerformClick()
                    Catch ex As Exception

                    End Try

                    Try
                        ' If no catalog row matches, the loop ends without an exception and the
                        ' list row below is still removed.
                        For k = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                            ' Uses the same position and manufacturer match as the details view.
                            ' Only the first match is removed, as a deleted row of the bound
                            ' table (a grid row removed under Mono leaves it), so the adapter
                            ' then deletes it from the database.
                            If Первоначальная_База.DataGridView6.Item(1, k).Value = DataGridView1.Item(0, e.RowIndex).Value And Первоначальная_База.DataGridView6.Item(9, k).Value = DataGridView1.Item(2, e.RowIndex).Value Then
                                CType(Первоначальная_База.DataGridView6.Rows(k).DataBoundItem, DataRowView).Delete()
                                Первоначальная.daКаталогКЛ.Update(Первоначальная.dsКаталогКЛ.Tables(0))
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                        ' Exit Sub also skips the count refresh and the notification, so the list
                        ' row is not removed.
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, capt)
                        Exit Sub
                    End Try

                    ' The list row is removed only when the catalog step, which has its own Try,
                    ' completes.
                    DataGridView1.Rows.RemoveAt(e.RowIndex)
                    Try
                        ' KOLICHESTVO runs after the list row is gone; its errors are ignored.
                        KOLICHESTVO()
                    Catch ex As Exception

                    End Try
                    Try
                        ' Failures while showing the notification are ignored and do not undo the
                        ' deletion.
                        Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                        frm.Height = rng.Next(100, 100)
                        frm.Show()
                    Catch ex As Exception

                    End Try

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Undoes the hover coloring of CellMouseMove by setting white background and black text on
    ''' every cell of the row left; header cells (index -1) are skipped.
    ''' </summary>
    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        Try
            If Not e.ColumnIndex = -1 And Not e.RowIndex = -1 Then
                For k = 0 To DataGridView1.ColumnCount - 1
                    DataGridView1.Item(k, e.RowIndex).Style.BackColor = Color.White
                    DataGridView1.Item(k, e.RowIndex).Style.ForeColor = Color.Black
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every mouse move and colors the whole row: STILLEPRPO 0 gives a light green
    ''' background with the text color unchanged, 1 gives gray with white text, and any other value
    ''' changes nothing.
    ''' </summary>
    Private Sub DataGridView1_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        Try
            If Not e.ColumnIndex = -1 And Not e.RowIndex = -1 Then
                For k = 0 To DataGridView1.ColumnCount - 1
                    If Первоначальная.STILLEPRPO = 0 Then DataGridView1.Item(k, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView1.Item(k, e.RowIndex).Style.BackColor = Color.Gray
                        DataGridView1.Item(k, e.RowIndex).Style.ForeColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same restore logic as DataGridView1_CellMouseLeave, applied to DataGridView10.
    ''' </summary>
    Private Sub DataGridView10_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs)
        Try
            If Not e.ColumnIndex = -1 And Not e.RowIndex = -1 Then
                For k = 0 To DataGridView10.ColumnCount - 1
                    DataGridView10.Item(k, e.RowIndex).Style.BackColor = Color.White
                    DataGridView10.Item(k, e.RowIndex).Style.ForeColor = Color.Black
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same hover coloring as DataGridView1_CellMouseMove, applied to DataGridView10.
    ''' </summary>
    Private Sub DataGridView10_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs)
        Try
            If Not e.ColumnIndex = -1 And Not e.RowIndex = -1 Then
                For k = 0 To DataGridView10.ColumnCount - 1
                    If Первоначальная.STILLEPRPO = 0 Then DataGridView10.Item(k, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView10.Item(k, e.RowIndex).Style.BackColor = Color.Gray
                        DataGridView10.Item(k, e.RowIndex).Style.ForeColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores the list view; the delete path also calls it through PerformClick.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Try
            SplitContainer2.Panel2Collapsed = True
            SplitContainer1.Panel1Collapsed = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reacts to changes in row 4 (type), including the value written when an item is opened, and
    ''' only sets up the dimension controls with default values.
    ''' </summary>
    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        Try
            If e.RowIndex = 4 Then
                ' A plate shows three boxes reset to "0" and hides the fourth label and box.
                If DataGridView2.Item(1, 4).Value = "Плита" Then
                    Label10.Visible = True
                    Label11.Visible = True
                    Label12.Visible = True
                    Label20.Visible = False
                    Label10.Text = "L1, мм"
                    Label11.Text = "L2, мм"
                    Label12.Text = "L3, мм"
                    TextBox3.Visible = True
                    TextBox4.Visible = True
                    TextBox5.Visible = True
                    TextBox6.Visible = False
                    TextBox3.Text = "0"
                    TextBox4.Text = "0"
                    TextBox5.Text = "0"
                End If

                ' A pipe shows only the D and S boxes reset to "0" and hides the third label and
                ' box; Label20 and TextBox6 keep their current state.
                If DataGridView2.Item(1, 4).Value = "Труба" Then
                    Label10.Visible = True
                    Label11.Visible = True
                    Label12.Visible = False
                    Label10.Text = "D, мм"
                    Label11.Text = "S, мм"
                    TextBox3.Visible = True
                    TextBox4.Visible = True
                    TextBox5.Visible = False
                    TextBox3.Text = "0"
                    TextBox4.Text = "0"
                End If

                ' Any type other than plate or pipe hides all four labels and boxes.
                If DataGridView2.Item(1, 4).Value <> "Плита" And DataGridView2.Item(1, 4).Value <> "Труба" Then
                    Label10.Visible = False
                    Label11.Visible = False
                    Label12.Visible = False
                    Label20.Visible = False
                    TextBox3.Visible = False
                    TextBox4.Visible = False
                    TextBox5.Visible = False
                    TextBox6.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each filter combo box re-filters the list at once through FILTR, and its errors are ignored.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' FILTR runs before the clear button is updated; Button1 is visible only while the search text
    ''' is non-empty.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            FILTR()
            If TextBox1.Text = "" Then
                Button1.Visible = False
            Else
                Button1.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged, which re-filters and hides Button1; the selection is
    ''' then cleared so no list row appears selected.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            TextBox1.Text = ""
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub
End Class
