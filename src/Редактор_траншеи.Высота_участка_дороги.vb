' Keeps a grid of trench items in step with the form's inputs. When TextBox1D changes, the handler
' turns dots into commas. It then makes sure DataGridView1D has one row tagged as the remainder
' for the item chosen in ComboBox8D, fills that row from the matching row of
' Первоначальная_База.DataGridView6, and recalculates through PLOSHADD. Next, while MOZHNOIZMD
' equals 1, it writes the current inputs into BazaD at the slot chosen in ComboBox2D. A second
' handler limits what can be typed into TextBox2D. Most steps sit in empty Try blocks, so a step
' that fails is skipped silently and the later steps still run.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning Text below raises TextChanged again inside this call, so the nested pass runs all
    ''' the later work once, and this outer pass then runs it a second time.
    ''' </summary>
    Private Sub TextBox1D_TextChanged(sender As Object, e As EventArgs) Handles TextBox1D.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so the old position is saved and put
            ' back. A dot and a comma are the same length, so the saved index is still valid:
            ' typing "3." with the caret at 2 gives "3," with the caret at 2.
            Dim pos As Integer = TextBox1D.SelectionStart
            If TextBox1D.Text.Contains(".") = True Then
                TextBox1D.Text = TextBox1D.Text.Replace(".", ",")
                TextBox1D.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
        ' With no text in ComboBox2D nothing happens, not even the recalculation or the save into
        ' BazaD.
        If ComboBox2D.Text = "" Then Exit Sub
        ' Rows are built only when ComboBox8D has a selected item; otherwise control goes straight
        ' to the recalculation and save below.
        If ComboBox8D.SelectedItem <> Nothing Then
            If DataGridView1D.RowCount = 0 Then
                DataGridView1D.Rows.Add()
                ' The row number is 1-based, since RowCount already includes the new row: the
                ' first row gets "1".
                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                ' This tooltip on column 1 is the marker that the Else branch searches for.
                ' Without it, the next edit would add a second remainder row instead of updating
                ' this one.
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' Linear search that stops at the first base row whose column 1 and column 9,
                    ' joined by one space, equal the combo text: "A" and "B" match "A B". If
                    ' nothing matches, columns 6 and 9 keep their current values.
                    For yy = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, yy).Value + " " + Первоначальная_База.DataGridView6.Item(9, yy).Value Then
                            ' Column 12 holds a "^"-separated string. Its first part goes to
                            ' column 6 and the whole string to column 9, so "p^q" gives "p" and
                            ' "p^q". A null column 12 makes ToString throw, the exception is
                            ' caught, and both columns stay unset.
                            Dim as1 As String() = Первоначальная_База.DataGridView6.Item(12, yy).Value.ToString.Split("^")
                            If as1.Length > 0 Then DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = as1(0)
                            DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, yy).Value
                            Exit For
                        End If
                    Next
                Catch ex3 As Exception

                End Try
                ' Columns 3 to 5 are locked, and the unit in column 4 is fixed to "кв.м" for the
                ' remainder row.
                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                Try
                    ' If the column 4 cell is not a combo box cell, the cast throws, the exception
                    ' is caught, and both unit options stay in the list.
                    Dim CMB As DataGridViewComboBoxCell = DirectCast(DataGridView1D.Item(4, DataGridView1D.RowCount - 1), DataGridViewComboBoxCell)
                    CMB.Items.Remove("шт./п.м.")
                    CMB.Items.Remove("шт./через")
                Catch ex As Exception

                End Try
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"

                Try
                    ' The background colour of columns 0 to 6 depends on STILLEPRPO: 0 gives light
                    ' green, 1 gives light grey, and any other value leaves the default colour.
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                Catch ex8 As Exception

                End Try
                Try
                    PLOSHADD()
                Catch ex As Exception

                End Try
            Else
                ' Searches for an existing remainder row and updates it in place, so the table
                ' holds only one such row.
                For ii = 0 To DataGridView1D.RowCount - 1
                    If DataGridView1D.Item(1, ii).ToolTipText = "Остаток" Then
                        ' The existing row gets the new text, the lookup, the locks and the
                        ' labels. The unit-list pruning and colouring from when it was created are
                        ' not redone here.
                        DataGridView1D.Item(1, ii).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, ii).ToolTipText = "Остаток"
                        Try
                            For yy = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, yy).Value + " " + Первоначальная_База.DataGridView6.Item(9, yy).Value Then
                                    Dim as1 As String() = Первоначальная_База.DataGridView6.Item(12, yy).Value.ToString.Split("^")
                                    If as1.Length > 0 Then DataGridView1D.Item(6, ii).Value = as1(0)
                                    DataGridView1D.Item(9, ii).Value = Первоначальная_База.DataGridView6.Item(12, yy).Value
                                    Exit For
                                End If
                            Next
                        Catch ex3 As Exception

                        End Try
                        DataGridView1D.Item(3, ii).ReadOnly = True
                        DataGridView1D.Item(4, ii).Value = "кв.м"
                        DataGridView1D.Item(4, ii).ReadOnly = True
                        DataGridView1D.Item(5, ii).Value = ""
                        DataGridView1D.Item(5, ii).ReadOnly = True
                        DataGridView1D.Item(8, ii).Value = "Остаток"

                        Exit For
                    ElseIf ii = DataGridView1D.RowCount - 1 Then
                        ' Reached only when the last row has been checked and none carried the
                        ' marker. The For bound was fixed when the loop started, so the loop ends
                        ' right after this row is added and filled the same way as a first row.
                        DataGridView1D.Rows.Add()
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                        Try
                            For yy = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, yy).Value + " " + Первоначальная_База.DataGridView6.Item(9, yy).Value Then
                                    Dim as1 As String() = Первоначальная_База.DataGridView6.Item(12, yy).Value.ToString.Split("^")
                                    If as1.Length > 0 Then DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = as1(0)
                                    DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, yy).Value
                                    Exit For
                                End If
                            Next
                        Catch ex3 As Exception

                        End Try
                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                        Try
                            Dim CMB As DataGridViewComboBoxCell = DirectCast(DataGridView1D.Item(4, DataGridView1D.RowCount - 1), DataGridViewComboBoxCell)
                            CMB.Items.Remove("шт./п.м.")
                            CMB.Items.Remove("шт./через")
                        Catch ex As Exception

                        End Try
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"

                        Try
                            If Первоначальная.STILLEPRPO = 0 Then
                                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                            End If
                        Catch ex8 As Exception

                        End Try
                        Try
                            PLOSHADD()
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        End If
        Try
            ' Runs after every change once ComboBox2D has text, whether or not a row was touched
            ' above.
            PLOSHADD()
        Catch ex As Exception

        End Try
        Try
            ' Saving happens only while MOZHNOIZMD is 1. The slot is the index selected in
            ' ComboBox2D: field 1 gets ComboBox3D's index as text (so "-1" when nothing is
            ' chosen), and fields 2 to 4 get the three text boxes. If the store rejects the index,
            ' the exception is caught and nothing is saved.
            If MOZHNOIZMD = 1 Then
                BazaD(ComboBox2D.SelectedIndex, 1) = CStr(ComboBox3D.SelectedIndex)
                BazaD(ComboBox2D.SelectedIndex, 2) = TextBox1D.Text
                BazaD(ComboBox2D.SelectedIndex, 3) = TextBox2D.Text
                BazaD(ComboBox2D.SelectedIndex, 4) = TextBox3D.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filters typed characters only, one key at a time.
    ''' </summary>
    Private Sub TextBox2D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2D.KeyPress
        ' Digits, commas and dots pass this test. A dot is allowed here, but only TextBox1D
        ' converts dots to commas.
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            ' Backspace (character 8) is let through so the user can delete; every other rejected
            ' key is marked Handled and never reaches the box.
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If
    End Sub
End Class
