' Keeps the trench editor's remainder row and its stored values in step with the width field, and
' filters keystrokes in a second numeric field. When TextBox2T changes, any "." becomes ",". If
' ComboBox8T has a selection, the single DataGridView1T row tagged "Остаток" is created or
' refreshed from the matching record in Первоначальная_База.DataGridView6. PLOSHADT then
' recomputes. When MOZHNOIZMT is 1, the current field values are written into BazaT at the row
' chosen in ComboBox2T. Most steps swallow their own exceptions, so a failing step leaves the row
' partly filled and the handler continues.
Option Strict Off
Imports System.Data.OleDb
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Private Sub TextBox2T_TextChanged(sender As Object, e As EventArgs) Handles TextBox2T.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so it is saved here and restored below.
            ' Each "." and "," is one character, so the saved position stays valid. The assignment
            ' raises TextChanged again, and that nested call runs the rest of this body with the
            ' comma text before the outer call continues.
            Dim pos As Integer = TextBox2T.SelectionStart
            If TextBox2T.Text.Contains(".") Then
                TextBox2T.Text = TextBox2T.Text.Replace(".", ",")
                TextBox2T.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
        ' An empty ComboBox2T text skips everything below, including the write-back into BazaT.
        If ComboBox2T.Text = "" Then Exit Sub
        If ComboBox8T.SelectedItem <> Nothing Then
            ' With an empty grid, the first row becomes the remainder row.
            If DataGridView1T.RowCount = 0 Then
                DataGridView1T.Rows.Add()
                ' Column 0 holds the 1-based row number taken from RowCount after the add, so the
                ' first row gets "1".
                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                ' This tooltip on column 1 is the marker the Else branch searches for to find the
                ' remainder row again.
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' The lookup key is column 1 plus a space plus column 9 of DataGridView6, and
                    ' the first match wins. Column 12 holds a "^"-separated string: for "A^B",
                    ' column 6 gets "A" and column 9 gets "A^B". With no match, or a null column
                    ' 12 that throws on ToString, columns 6 and 9 stay unset.
                    For u = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, u).Value + " " + Первоначальная_База.DataGridView6.Item(9, u).Value Then
                            Dim masstring() As String = Первоначальная_База.DataGridView6.Item(12, u).Value.ToString.Split("^"c)
                            If masstring.Length > 0 Then
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = masstring(0)
                            End If
                            DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, u).Value
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' The remainder row locks column 3, fixes the unit in column 4 to "кв.м", clears
                ' and locks column 5, and labels column 8 "Остаток".
                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"
                Try
                    ' Option Strict Off lets the cell be narrowed to a combo cell without a cast.
                    ' The two piece-based units are removed so this row offers only area units. If
                    ' the cell is not a combo cell, the conversion throws and the removal is
                    ' skipped.
                    Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"
                Try
                    ' The row colour follows STILLEPRPO: 0 gives light green, 1 gives light grey,
                    ' and any other value leaves the default. Only columns 0 to 6 are coloured.
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                Catch ex As Exception
                End Try
                Try
                    PLOSHADT()
                Catch ex As Exception
                End Try
            Else
                ' The grid is scanned for the tagged row. The ElseIf appends a new row only when
                ' the last index is reached without a tag, so at most one remainder row is added
                ' per change. For example, with 3 untagged rows, at ii = 2 a fourth row numbered
                ' "4" is added. The loop bound was fixed before the add, so the loop ends there.
                For ii = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, ii).ToolTipText = "Остаток" Then
                        ' An existing remainder row is refreshed in place. Its colours and unit
                        ' list are not touched again, unlike a newly added row.
                        DataGridView1T.Item(1, ii).Value = ComboBox8T.Text
                        DataGridView1T.Item(1, ii).ToolTipText = "Остаток"
                        Try
                            For k = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value Then
                                    Dim masstring() As String = Первоначальная_База.DataGridView6.Item(12, k).Value.ToString.Split("^"c)
                                    If masstring.Length > 0 Then
                                        DataGridView1T.Item(6, ii).Value = masstring(0)
                                    End If
                                    DataGridView1T.Item(9, ii).Value = Первоначальная_База.DataGridView6.Item(12, k).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        DataGridView1T.Item(3, ii).ReadOnly = True
                        DataGridView1T.Item(4, ii).Value = "кв.м"
                        DataGridView1T.Item(4, ii).ReadOnly = True
                        DataGridView1T.Item(5, ii).Value = ""
                        DataGridView1T.Item(5, ii).ReadOnly = True
                        DataGridView1T.Item(8, ii).Value = "Остаток"
                        ' Exit For stops after the first tagged row, so only one row is ever
                        ' updated.
                        Exit For
                    ElseIf ii = DataGridView1T.RowCount - 1 Then
                        ' Builds the new row the same way as the empty-grid case, including unit
                        ' pruning and colouring.
                        DataGridView1T.Rows.Add()
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                        Try
                            For k = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value Then
                                    Dim masstring() As String = Первоначальная_База.DataGridView6.Item(12, k).Value.ToString.Split("^"c)
                                    If masstring.Length > 0 Then
                                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = masstring(0)
                                    End If
                                    DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, k).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"
                        Try
                            Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")
                        Catch ex As Exception

                        End Try
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"
                        Try
                            If Первоначальная.STILLEPRPO = 0 Then
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' PLOSHADT runs here for the new row and again below, so it runs twice
                            ' when a row is added.
                            PLOSHADT()
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If
        End If
        Try
            ' Runs whether or not ComboBox8T has a selection, so every edit recomputes.
            PLOSHADT()
        Catch ex As Exception
        End Try
        Try
            ' Only when MOZHNOIZMT is 1 is BazaT updated. The row is ComboBox2T.SelectedIndex,
            ' column 1 gets ComboBox3T's index as text, and columns 2 to 4 get the three text
            ' fields. A typed ComboBox2T text with SelectedIndex -1 throws on the index and is
            ' silently skipped. Column 3 receives the comma-normalized text.
            If MOZHNOIZMT = 1 Then
                BazaT(ComboBox2T.SelectedIndex, 1) = CStr(ComboBox3T.SelectedIndex)
                BazaT(ComboBox2T.SelectedIndex, 2) = TextBox1T.Text

                BazaT(ComboBox2T.SelectedIndex, 3) = TextBox2T.Text
                BazaT(ComboBox2T.SelectedIndex, 4) = TextBox3T.Text
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Typed characters other than digits, comma, period and backspace (Chr(8)) are suppressed.
    ''' Char.IsDigit also accepts non-ASCII decimal digits. Several separators can still be typed,
    ''' and pasted text does not pass through KeyPress. Unlike TextBox2T, this handler does not turn
    ''' "." into ",".
    ''' </summary>
    Private Sub TextBox3T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3T.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> Chr(8) Then
            e.Handled = True
        End If
    End Sub
End Class
