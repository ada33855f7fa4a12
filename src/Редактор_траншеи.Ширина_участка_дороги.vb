' Normalises what is typed into TextBox2D and keeps one marked "Остаток" row in DataGridView1D in
' step with the position chosen in ComboBox8D. On each text change the handler swaps dots for
' commas, then creates or updates that marked row, looking up its code in
' Первоначальная_База.DataGridView6 and fixing its unit and read-only cells. It then runs PLOSHADD
' and, when MOZHNOIZMD is 1, copies the current inputs into the BazaD row indexed by
' ComboBox2D.SelectedIndex. Every risky step sits in its own empty Try block, so a failure in one
' step leaves its cells untouched and the remaining steps still run. TextBox3D gets a keystroke
' filter that admits only digits, separators and backspace.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Private Sub TextBox2D_TextChanged(sender As Object, e As EventArgs) Handles TextBox2D.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so the position is saved first and put
            ' back afterwards. Each dot becomes one comma, so the length stays the same and the
            ' saved index is still valid.
            Dim n As Integer = TextBox2D.SelectionStart
            If TextBox2D.Text.Contains(".") Then
                ' Assigning Text raises TextChanged again, so the whole handler first runs
                ' re-entrantly on the comma-only text before this call carries on.
                TextBox2D.Text = TextBox2D.Text.Replace(".", ",")
                TextBox2D.SelectionStart = n
            End If
        Catch ex As Exception
        End Try

        ' With no ComboBox2D text there is no BazaD row to write to, so nothing is added,
        ' recalculated or stored.
        If ComboBox2D.Text = "" Then Exit Sub
        If ComboBox8D.SelectedItem <> Nothing Then
            ' The row holding the remainder is recognised later by the tooltip "Остаток" on column
            ' 1, not by its position. An empty grid gets that row created directly, numbered by
            ' the new row count ("1").
            If DataGridView1D.RowCount = 0 Then
                DataGridView1D.Rows.Add()
                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"

                'пробуем достать код позиции
                Try
                    ' A catalogue row matches when column 1, a space and column 9 joined equal the
                    ' ComboBox8D text. For example, "Труба" and "100" match "Труба 100". The first
                    ' match wins. Column 12 is split on "^": its first piece goes to column 6 and
                    ' the whole string to column 9. If a catalogue cell is empty or the lookup
                    ' fails, both columns are left as they were.
                    For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                            Dim LS() As String = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString.Split("^")
                            If LS.Length > 0 Then
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = LS(0)

                            End If
                            DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' The remainder row is fixed to square metres. Column 3 and the unit cell are
                ' locked, and the two per-piece unit options are removed from this cell's
                ' drop-down. If column 4 is not a combo-box cell, the cast throws and only the
                ' removal is skipped.
                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                Try
                    Dim cb As DataGridViewComboBoxCell = CType(DataGridView1D.Item(4, DataGridView1D.RowCount - 1), DataGridViewComboBoxCell)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"
                Try
                    ' The row is shaded across columns 0 to 6: light green when STILLEPRPO is 0
                    ' and light grey when it is 1. Any other value leaves the default colours.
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
                Catch ex As Exception
                End Try

                Try
                    PLOSHADD()
                Catch ex As Exception
                End Try
            Else
                ' Updates the first row marked "Остаток" in place and stops there, so only that
                ' row is changed. The combo-box item removal and shading are not repeated, because
                ' they were applied when the row was created.
                For i3 = 0 To DataGridView1D.RowCount - 1
                    If DataGridView1D.Item(1, i3).ToolTipText = "Остаток" Then
                        DataGridView1D.Item(1, i3).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, i3).ToolTipText = "Остаток"

                        'пробуем достать код позиции
                        Try
                            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                                    Dim LS() As String = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString.Split("^")
                                    If LS.Length > 0 Then
                                        DataGridView1D.Item(6, i3).Value = LS(0)

                                    End If
                                    DataGridView1D.Item(9, i3).Value = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try


                        DataGridView1D.Item(3, i3).ReadOnly = True
                        DataGridView1D.Item(4, i3).Value = "кв.м"
                        DataGridView1D.Item(4, i3).ReadOnly = True
                        DataGridView1D.Item(5, i3).Value = ""
                        DataGridView1D.Item(5, i3).ReadOnly = True
                        DataGridView1D.Item(8, i3).Value = "Остаток"
                        Exit For
                    Else
                        ' A new marked row is appended only after the last row has been checked
                        ' without finding a marker. VB evaluates the For bound once, so the loop
                        ' ends without visiting the row it just added.
                        If i3 = DataGridView1D.RowCount - 1 Then
                            DataGridView1D.Rows.Add()
                            DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                            DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                            DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                            'пробуем достать код позиции
                            Try
                                For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                    If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                                        Dim LS() As String = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString.Split("^")
                                        If LS.Length > 0 Then
                                            DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = LS(0)

                                        End If
                                        DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True
                            DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                            Try
                                Dim cb As DataGridViewComboBoxCell = CType(DataGridView1D.Item(4, DataGridView1D.RowCount - 1), DataGridViewComboBoxCell)
                                cb.Items.Remove("шт./п.м.")
                                cb.Items.Remove("шт./через")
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
                            Catch ex As Exception

                            End Try
                            Try
                                PLOSHADD()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            End If
        End If
        ' PLOSHADD runs on every path that gets past the ComboBox2D check, including when
        ' ComboBox8D has no selection. On the paths that just created a row it therefore runs a
        ' second time.
        Try
            PLOSHADD()
        Catch ex As Exception
        End Try
        Try
            ' Only when MOZHNOIZMD is 1 are the editor's current values written into BazaD at the
            ' ComboBox2D row. A SelectedIndex of -1, for typed text that matches no item, makes
            ' the array access throw, and the swallowed exception means nothing is stored.
            If MOZHNOIZMD = 1 Then
                BazaD(ComboBox2D.SelectedIndex, 1) = CStr(ComboBox3D.SelectedIndex) 'выбор материала
                BazaD(ComboBox2D.SelectedIndex, 2) = TextBox1D.Text 'выбор профиля
                BazaD(ComboBox2D.SelectedIndex, 3) = TextBox2D.Text 'выбор количество
                BazaD(ComboBox2D.SelectedIndex, 4) = TextBox3D.Text 'выбор диаметр
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox3D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3D.KeyPress
        ' Setting Handled suppresses any key other than a digit, a comma, a dot or backspace.
        ' Pasted text does not go through KeyPress, so it is not filtered here.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub

End Class
