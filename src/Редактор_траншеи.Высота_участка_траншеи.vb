' Trench-editor form logic that keeps a single "remainder" row in DataGridView1 in step with the
' item chosen in ComboBox8, and saves the three text boxes back into Baza. Each edit of TextBox1
' first turns dots into commas, then creates or refreshes that row from the matching record in
' Первоначальная_База.DataGridView6, then recomputes with PLOSHAD and, when MOZHNOIZM is 1, writes
' the inputs into the Baza row chosen by ComboBox2. The remainder row is found again later only by
' the "Остаток" tooltip on its column 1 cell, so that marker ties the first edit to every later
' one. TextBox2 accepts only digits, comma, period and backspace as typed keys.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The texts of TextBox1, TextBox2 and TextBox3 go into columns 2, 3 and 4 of the Baza row
    ''' picked by ComboBox2, but only from TextBox1's change handler.
    ''' </summary>
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Try
            Dim pos As Integer = TextBox1.SelectionStart
            ' The caret position is saved first because assigning Text moves the caret; the swap
            ' is one character for one, so the old position still fits, e.g. "3.5" becomes "3,5"
            ' with the caret where it was.
            If TextBox1.Text.Contains(".") Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = pos
            End If
        Catch ex As Exception
        End Try


        ' ComboBox2 selects the Baza row written at the end, so with no text there nothing beyond
        ' the dot swap is done.
        If ComboBox2.Text = "" Then
            Exit Sub
        End If

        If ComboBox8.SelectedItem <> Nothing Then
            ' With an empty grid, the remainder row is created from scratch.
            If DataGridView1.RowCount = 0 Then
                DataGridView1.Rows.Add()
                ' The number is the count after the add, so the first row gets "1".
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                ' This tooltip is the only marker used below to find the remainder row again, so
                ' it must be kept on column 1.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                Try
                    For u As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        ' The lookup key is column 1 and column 9 joined by one space; the first
                        ' matching record wins and the search stops.
                        If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, u).Value + " " + Первоначальная_База.DataGridView6.Item(9, u).Value Then
                            ' Split always gives at least one piece, so column 6 gets the text
                            ' before the first "^" (the whole text if there is none) and column 9
                            ' the full text, e.g. "A^B" gives "A" and "A^B". An empty cell makes
                            ' ToString throw, which ends the search with both columns unset.
                            Dim arr() As String = Первоначальная_База.DataGridView6.Item(12, u).Value.ToString.Split("^"c)
                            If arr.Length > 0 Then
                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = arr(0)
                            End If
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, u).Value
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                Try
                    ' If column 4 is not a combo box cell the cast throws and is caught, so the
                    ' "кв.м" value stays but the two unit choices are not removed.
                    Dim cb1 As DataGridViewComboBoxCell = DirectCast(DataGridView1.Item(4, DataGridView1.RowCount - 1), DataGridViewComboBoxCell)
                    cb1.Items.Remove("шт./п.м.")
                    cb1.Items.Remove("шт./через")
                Catch ex As Exception
                End Try
                DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                Try
                    ' Only columns 0 to 6 are coloured: light green when STILLEPRPO is 0, grey
                    ' when it is 1, and any other value leaves the default colour.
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
                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224) 'серый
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
                    ' PLOSHAD runs here for the new row and again after the branch, so it runs
                    ' twice on this path.
                    PLOSHAD()
                Catch ex As Exception
                End Try
            Else

                ' With rows present, the first row carrying the marker is refreshed in place and
                ' the loop stops there.
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    ' Reusing a row resets its text, lookup columns and unit locks, but leaves its
                    ' colours and unit list as they were set when it was made, and does not call
                    ' PLOSHAD inside the loop.
                    If DataGridView1.Item(1, i).ToolTipText = "Остаток" Then
                        DataGridView1.Item(1, i).Value = ComboBox8.Text
                        DataGridView1.Item(1, i).ToolTipText = "Остаток"
                        Try
                            For u As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, u).Value + " " + Первоначальная_База.DataGridView6.Item(9, u).Value Then
                                    Dim arr() As String = Первоначальная_База.DataGridView6.Item(12, u).Value.ToString.Split("^"c)
                                    If arr.Length > 0 Then
                                        DataGridView1.Item(6, i).Value = arr(0)
                                    End If
                                    DataGridView1.Item(9, i).Value = Первоначальная_База.DataGridView6.Item(12, u).Value
                                    Exit For
                                End If

                            Next
                        Catch ex As Exception

                        End Try
                        DataGridView1.Item(3, i).ReadOnly = True
                        DataGridView1.Item(4, i).Value = "кв.м"
                        DataGridView1.Item(4, i).ReadOnly = True
                        DataGridView1.Item(5, i).Value = ""
                        DataGridView1.Item(5, i).ReadOnly = True
                        DataGridView1.Item(8, i).Value = "Остаток"
                        Exit For
                    Else
                        ' A new remainder row is appended only when the last row is reached
                        ' without a marker; the loop bound was fixed at the start, so the appended
                        ' row is not visited again and the loop ends.
                        If i = DataGridView1.RowCount - 1 Then

                            DataGridView1.Rows.Add()
                            ' With three rows already, the appended row is numbered "4".
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                            Try
                                For u As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                    If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, u).Value + " " + Первоначальная_База.DataGridView6.Item(9, u).Value Then
                                        Dim arr() As String = Первоначальная_База.DataGridView6.Item(12, u).Value.ToString.Split("^"c)
                                        If arr.Length > 0 Then
                                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = arr(0)
                                        End If
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, u).Value
                                        Exit For
                                    End If

                                Next
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                            Try
                                Dim cb As DataGridViewComboBoxCell = DirectCast(DataGridView1.Item(4, DataGridView1.RowCount - 1), DataGridViewComboBoxCell)
                                cb.Items.Remove("шт./п.м.")
                                cb.Items.Remove("шт./через")
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                            Try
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
                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224) 'серый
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
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                Next
            End If

        End If
        Try
            ' This recompute runs whether or not an item is selected in ComboBox8.
            PLOSHAD()
        Catch ex As Exception
        End Try
        Try
            ' Writes happen only while MOZHNOIZM is 1; column 1 stores ComboBox3's index as text.
            ' An exception, for instance from an index of -1 when nothing is selected, abandons
            ' the remaining writes silently.
            If MOZHNOIZM = 1 Then
                Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
                Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
                Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
                Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text
            End If
        Catch ex As Exception

        End Try

    End Sub


    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' A key is blocked unless it is a digit, comma, backspace or period, e.g. "a" is dropped
        ' while "5", "," and "." pass through.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ",") AndAlso e.KeyChar <> ControlChars.Back AndAlso Not e.KeyChar = "." Then
            e.Handled = True
        End If
    End Sub
End Class
