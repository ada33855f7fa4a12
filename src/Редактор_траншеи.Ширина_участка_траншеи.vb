' Handles edits to the width field of a trench section. On each TextBox2 change it swaps dots for
' commas and makes sure DataGridView1 holds an "Остаток" row for the material chosen in ComboBox8,
' filled from Первоначальная_База.DataGridView6. It then calls PLOSHAD and, when MOZHNOIZM is 1,
' writes the section's fields into Baza at the index of ComboBox2. TextBox3 gets a keystroke
' filter for numeric input. Most steps sit in empty Catch blocks, so a failure skips that step and
' the handler carries on.
Imports System.Data.SqlServerCe
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Management

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so its position is saved and put back
            ' after the swap. The assignment raises TextChanged again, and that nested call runs
            ' the rest of this handler before the outer call continues.
            Dim pos As Integer = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") = True Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try

        ' With no section chosen in ComboBox2, nothing below runs, including the save into Baza.
        If ComboBox2.Text = "" Then Exit Sub
        If ComboBox8.SelectedItem <> Nothing Then
            ' An empty grid means no "Остаток" row can exist yet, so the row is added as the first
            ' row.
            If DataGridView1.RowCount = 0 Then
                DataGridView1.Rows.Add()
                ' Column 0 holds the 1-based row number as text, so the first row gets "1".
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                ' The tooltip "Остаток" marks this row, and the search below uses that marker to
                ' find it again.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                Try
                    For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        ' A base row matches when its column 1, a space and its column 9 equal the
                        ' ComboBox8 text. Only the first match is used.
                        If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                            ' Column 12 of the base row is split on "^". Column 6 gets the part
                            ' before the first "^", and column 9 keeps the whole string, so "A^B"
                            ' gives "A" and "A^B".
                            Dim st = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString().Split("^")
                            If st.Length > 0 Then DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = st(0)
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i).Value
                            Exit For
                        End If
                    Next
                Catch
                End Try
                ' Columns 3, 4 and 5 are locked, which pins the unit to "кв.м" and leaves column 5
                ' empty for this row.
                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                Try
                    ' The two per-piece units are removed from this row's combo cell so that only
                    ' area units remain. If column 4 is not a combo cell, the cast throws and the
                    ' step is skipped.
                    Dim comboCell As DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                    comboCell.Items.Remove("шт./п.м.")
                    comboCell.Items.Remove("шт./через")
                Catch ex As Exception

                End Try
                DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                Try
                    ' Columns 0 to 6 are coloured by Первоначальная.STILLEPRPO: 0 gives light
                    ' green and 1 gives light grey. Any other value leaves the default colours.
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' The area is recalculated right after the row is added, and it is
                    ' recalculated again after the whole branch.
                    PLOSHAD()
                Catch
                End Try
            Else
                ' When rows already exist, the first row carrying the "Остаток" tooltip is updated
                ' in place. If the last row is reached without one, a new row is appended.
                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(1, i).ToolTipText = "Остаток" Then
                        DataGridView1.Item(1, i).Value = ComboBox8.Text
                        DataGridView1.Item(1, i).ToolTipText = "Остаток"
                        Try
                            For j = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, j).Value + " " + Первоначальная_База.DataGridView6.Item(9, j).Value Then
                                    Dim st2 = Первоначальная_База.DataGridView6.Item(12, j).Value.ToString().Split("^")
                                    If st2.Length > 0 Then DataGridView1.Item(6, i).Value = st2(0)
                                    DataGridView1.Item(9, i).Value = Первоначальная_База.DataGridView6.Item(12, j).Value
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                        ' An in-place update reassigns only the values and read-only flags. The
                        ' unit list and colours set when the row was created stay as they were.
                        DataGridView1.Item(3, i).ReadOnly = True
                        DataGridView1.Item(4, i).Value = "кв.м"
                        DataGridView1.Item(4, i).ReadOnly = True
                        DataGridView1.Item(5, i).Value = ""
                        DataGridView1.Item(5, i).ReadOnly = True
                        DataGridView1.Item(8, i).Value = "Остаток"
                        ' Stopping here means only the first marked row is refreshed, even if more
                        ' rows carry the marker.
                        Exit For
                    Else
                        ' This branch runs only on the last row, after every earlier row lacked
                        ' the marker. The loop bound was fixed when the loop began, so the
                        ' appended row is not visited.
                        If i = DataGridView1.RowCount - 1 Then
                            DataGridView1.Rows.Add()
                            ' From here on, the new row is built the same way as in the empty-grid
                            ' branch above.
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                            Try
                                For j = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                    If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, j).Value + " " + Первоначальная_База.DataGridView6.Item(9, j).Value Then
                                        Dim st2 = Первоначальная_База.DataGridView6.Item(12, j).Value.ToString().Split("^")
                                        If st2.Length > 0 Then DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = st2(0)
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, j).Value
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                            Try
                                Dim comboCell2 As DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                                comboCell2.Items.Remove("шт./п.м.")
                                comboCell2.Items.Remove("шт./через")
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                            Try
                                ' The same colouring rule applies here: 0 gives green, 1 gives
                                ' grey, and other values leave the defaults.
                                If Первоначальная.STILLEPRPO = 0 Then
                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then
                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                PLOSHAD()
                            Catch
                            End Try
                        End If
                    End If
                Next
            End If
        End If
        ' PLOSHAD runs on every change while a section is chosen, even when no material is
        ' selected in ComboBox8.
        Try
            PLOSHAD()
        Catch
        End Try
        Try
            ' Baza is written only while MOZHNOIZM is 1. The row is the ComboBox2 index, and
            ' columns 1 to 4 get the ComboBox3 index as text, then TextBox1, TextBox2 and
            ' TextBox3. A failure here, such as a bad index, is swallowed and nothing is stored.
            If MOZHNOIZM = 1 Then
                Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
                Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
                Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
                Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Only digits, comma, dot and Backspace get through, so typing "a" is dropped while "5" or ","
    ''' are kept. Pasted text does not raise KeyPress, so it bypasses this filter.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub
End Class
