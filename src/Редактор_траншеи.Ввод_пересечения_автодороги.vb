' Handles input on the editor's panels: it filters keystrokes, turns dots into commas, checks grid
' cell edits and keeps one remainder row in DataGridView1D. Each change to TextBox3D does three
' things in order. It makes sure a row flagged "Остаток" exists and is filled for the ComboBox8D
' entry, using data from Первоначальная_База.DataGridView6. It then calls PLOSHADD. When
' MOZHNOIZMD is 1, it copies the D-panel fields into BazaD at the ComboBox2D index. EditStart2
' attaches CellEditing2 to the grid's editing control, and CellEditing2 removes disallowed
' characters from columns 2, 3 and 5 as the user types.
Imports System.Text.RegularExpressions
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning Text below raises TextChanged again before this call finishes. The nested call
    ''' runs the whole handler on the comma text, and then the outer call carries on and runs the
    ''' rest a second time.
    ''' </summary>
    Private Sub TextBox3D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3D.TextChanged
        Try
            ' Assigning Text moves the caret to the start. Replacing "." with "," changes no
            ' length, so the saved offset still points to the same place.
            Dim Poz As Integer = TextBox3D.SelectionStart
            If TextBox3D.Text.Contains(".") Then
                TextBox3D.Text = TextBox3D.Text.Replace(".", ",")
                TextBox3D.SelectionStart = Poz
            End If
        Catch ex As Exception
        End Try

        ' ComboBox2D's selected index is the BazaD row written at the end. With no text there, the
        ' handler does no row upkeep, no PLOSHADD call and no BazaD write.
        If ComboBox2D.Text = "" Then : Exit Sub : End If

        If ComboBox8D.SelectedItem <> Nothing Then
            ' An empty grid gets its first row here, already flagged as the remainder row. Later
            ' changes find and reuse that row in the Else branch.
            If DataGridView1D.RowCount = 0 Then
                DataGridView1D.Rows.Add()
                ' Column 0 holds the 1-based row number. After the first Add, RowCount is 1, so
                ' the cell gets "1".
                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text

                ' This tooltip text on column 1 is the marker the Else branch searches for. A row
                ' without it is never treated as the remainder row.
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' A source row matches when its column 1, a space and its column 9 together
                    ' equal ComboBox8D.Text; for example "A" and "B" match "A B". The first match
                    ' wins. Its column 12 is split on "^": the part before the first "^" goes to
                    ' column 6 and the whole string to column 9. If column 12 holds Nothing,
                    ' ToString throws, the Catch swallows it, and columns 6 and 9 stay empty.
                    For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                        If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                            Dim split() As String = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString.Split(New Char() {CType("^", Char)})
                            If split.Length > 0 Then
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = split(0)
                            End If
                            DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' The remainder row is fixed to area units. Column 3 is locked, column 4 is set to
                ' "кв.м" and locked, column 5 is cleared and locked, and column 8 is labelled
                ' "Остаток".
                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                Try
                    ' If column 4 is not a combo-box cell, the cast throws. The Try lets the rest
                    ' of the setup go on, with the unit list left unchanged.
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
                    ' STILLEPRPO 0 gives columns 0–6 a light green (192,255,192) and 1 gives them
                    ' a light grey (224,224,224). Any other value leaves the default colours.
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' Called as soon as the new row is built. The handler calls PLOSHADD again at
                    ' its end.
                    PLOSHADD()
                Catch ex As Exception
                End Try
            Else
                ' Scans for the first flagged row and refreshes it. If the scan reaches the last
                ' row without finding one, it appends a new flagged row. The For bound is fixed
                ' when the loop starts, so the appended row is never visited.
                For i As Integer = 0 To DataGridView1D.RowCount - 1 Step +1
                    If DataGridView1D.Item(1, i).ToolTipText = "Остаток" Then
                        DataGridView1D.Item(1, i).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, i).ToolTipText = "Остаток"
                        Try
                            For i2 As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                                If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, i2).Value + " " + Первоначальная_База.DataGridView6.Item(9, i2).Value Then
                                    Dim split() As String = Первоначальная_База.DataGridView6.Item(12, i2).Value.ToString.Split(New Char() {CType("^", Char)})
                                    If split.Length > 0 Then
                                        DataGridView1D.Item(6, i).Value = split(0)
                                    End If
                                    DataGridView1D.Item(9, i).Value = Первоначальная_База.DataGridView6.Item(12, i2).Value.ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' A reused row keeps its number and colours, and its column-4 combo items
                        ' are not trimmed. Only its name, the looked-up values and the locked unit
                        ' cells are refreshed.
                        DataGridView1D.Item(3, i).ReadOnly = True
                        DataGridView1D.Item(4, i).Value = "кв.м"
                        DataGridView1D.Item(4, i).ReadOnly = True
                        DataGridView1D.Item(5, i).Value = ""
                        DataGridView1D.Item(5, i).ReadOnly = True
                        DataGridView1D.Item(8, i).Value = "Остаток"
                        Exit For
                    End If

                    ' This test comes after the flag test, so a flagged last row exits before
                    ' anything is appended. Example: three rows, none flagged; at i = 2 row 4 is
                    ' added and numbered "4".
                    If i = DataGridView1D.RowCount - 1 Then
                        DataGridView1D.Rows.Add()
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"

                        Try
                            For i2 As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1 Step +1
                                If ComboBox8D.Text = Первоначальная_База.DataGridView6.Item(1, i2).Value + " " + Первоначальная_База.DataGridView6.Item(9, i2).Value Then
                                    Dim split() As String = Первоначальная_База.DataGridView6.Item(12, i2).Value.ToString.Split(New Char() {CType("^", Char)})
                                    If split.Length > 0 Then
                                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = split(0)
                                    End If
                                    DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i2).Value.ToString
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
                                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            PLOSHADD()
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If

        End If


        ' Runs on every change that gets past the ComboBox2D check, whether or not ComboBox8D has
        ' a selection.
        Try
            PLOSHADD()
        Catch ex As Exception
        End Try
        Try
            ' Only when MOZHNOIZMD is 1 are the fields stored. Columns 1–4 of the row get
            ' ComboBox3D's index as text and the text of TextBox1D, TextBox2D and TextBox3D. Any
            ' failure during the write is swallowed by the Catch.
            If MOZHNOIZMD = 1 Then
                BazaD(ComboBox2D.SelectedIndex, 1) = CStr(ComboBox3D.SelectedIndex)
                BazaD(ComboBox2D.SelectedIndex, 2) = TextBox1D.Text
                BazaD(ComboBox2D.SelectedIndex, 3) = TextBox2D.Text
                BazaD(ComboBox2D.SelectedIndex, 4) = TextBox3D.Text
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button12D_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12D.MouseHover, Button12P.MouseHover
        Try
            ' The hint follows DataGridView2D's visibility (DataGridView2P's for Button12P): while the
            ' grid is shown, the button offers to expand the image.
            If If(sender Is Button12P, DataGridView2P, DataGridView2D).Visible = True Then
                ToolTip1.SetToolTip(sender, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(sender, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same expand/collapse hint rule as above, for Button12M and DataGridView2M.
    ''' </summary>
    Private Sub Button12m_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12M.MouseHover
        Try
            If DataGridView2M.Visible = True Then
                ToolTip1.SetToolTip(Button12M, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Button12M, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same hint rule for Button12O and DataGridView2O.
    ''' </summary>
    Private Sub Button12o_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12O.MouseHover
        Try
            If DataGridView2O.Visible = True Then
                ToolTip1.SetToolTip(Button12O, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Button12O, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only digits and Backspace get through; setting Handled drops any other key. Char.IsDigit
    ''' also accepts Unicode decimal digits from other scripts.
    ''' </summary>
    Private Sub TextBox4D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same digit-and-Backspace filter as TextBox4D.
    ''' </summary>
    Private Sub TextBox11D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Comma and dot are also allowed. TextBox5D_TextChanged turns any dot into a comma, so the
    ''' stored separator is always a comma.
    ''' </summary>
    Private Sub TextBox5D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the caret where it was. The Text assignment raises TextChanged once more, and that
    ''' second pass finds no dot and does nothing.
    ''' </summary>
    Private Sub TextBox5D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5D.TextChanged
        Try
            Dim Poz As Integer = TextBox5D.SelectionStart
            If TextBox5D.Text.Contains(".") Then
                TextBox5D.Text = TextBox5D.Text.Replace(".", ",")
                TextBox5D.SelectionStart = Poz
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-Backspace filter as TextBox4D.
    ''' </summary>
    Private Sub TextBox6D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same decimal filter as TextBox5D; it works together with TextBox7D_TextChanged.
    ''' </summary>
    Private Sub TextBox7D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same dot-to-comma step with caret restore as TextBox5D.
    ''' </summary>
    Private Sub TextBox7D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7D.TextChanged
        Try
            Dim Poz As Integer = TextBox7D.SelectionStart
            If TextBox7D.Text.Contains(".") Then
                TextBox7D.Text = TextBox7D.Text.Replace(".", ",")
                TextBox7D.SelectionStart = Poz
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-Backspace filter as TextBox4D.
    ''' </summary>
    Private Sub TextBox22D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox22D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same decimal filter as TextBox5D; it works together with TextBox24D_TextChanged.
    ''' </summary>
    Private Sub TextBox24D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox24D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same dot-to-comma step with caret restore as TextBox5D.
    ''' </summary>
    Private Sub TextBox24D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox24D.TextChanged
        Try
            Dim Poz As Integer = TextBox24D.SelectionStart
            If TextBox24D.Text.Contains(".") Then
                TextBox24D.Text = TextBox24D.Text.Replace(".", ",")
                TextBox24D.SelectionStart = Poz
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox5D; it works together with TextBox25D_TextChanged.
    ''' </summary>
    Private Sub TextBox25D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox25D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same dot-to-comma step with caret restore as TextBox5D.
    ''' </summary>
    Private Sub TextBox25D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox25D.TextChanged
        Try
            Dim Poz As Integer = TextBox25D.SelectionStart
            If TextBox25D.Text.Contains(".") Then
                TextBox25D.Text = TextBox25D.Text.Replace(".", ",")
                TextBox25D.SelectionStart = Poz
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox5D; it works together with TextBox26D_TextChanged.
    ''' </summary>
    Private Sub TextBox26D_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox26D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same dot-to-comma step with caret restore as TextBox5D.
    ''' </summary>
    Private Sub TextBox26D_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox26D.TextChanged
        Try
            Dim Poz As Integer = TextBox26D.SelectionStart
            If TextBox26D.Text.Contains(".") Then
                TextBox26D.Text = TextBox26D.Text.Replace(".", ",")
                TextBox26D.SelectionStart = Poz
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses its editing control from one cell to the next. Removing the handler before
    ''' adding it keeps a single subscription; without that, each edit would add another copy and
    ''' CellEditing2 would run several times per keystroke. The handler is not removed for other
    ''' columns, so CellEditing2 checks the current column itself.
    ''' </summary>
    Public Sub EditStart2(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1D.EditingControlShowing

        Try
            If DataGridView1D.RowCount > 0 Then
                If DataGridView1D.CurrentCell.ColumnIndex = 2 Or DataGridView1D.CurrentCell.ColumnIndex = 3 Or DataGridView1D.CurrentCell.ColumnIndex = 5 Then
                    RemoveHandler DataGridView1D.EditingControl.TextChanged, AddressOf CellEditing2
                    AddHandler DataGridView1D.EditingControl.TextChanged, AddressOf CellEditing2
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' On each text change it removes characters outside the allowed set, puts the caret back in
    ''' place and shows a 3-second red balloon. Column 3 depends on the unit in column 4 of the same
    ''' row; columns 2 and 5 always allow digits, comma and minus.
    ''' </summary>
    Public Sub CellEditing2(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView1D.CurrentCell.ColumnIndex = 3 Then
                ' If the editing control is not a text box, CType throws and the Catch ignores the
                ' change.
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                ' Whole units, "шт." and "компл.", allow digits only. Any other unit also allows
                ' comma and minus.
                If DataGridView1D.Item(4, DataGridView1D.CurrentCell.RowIndex).Value = "шт." Or DataGridView1D.Item(4, DataGridView1D.CurrentCell.RowIndex).Value = "компл." Then
                    pattern = "[^0-9]"
                    If Regex.IsMatch(tb.Text, pattern) Then
                        ' b2 is the length of the cleaned text before the caret. Example: text
                        ' "1a23" with the caret after "2" (offset 3) gives prefix "1a2", cleaned
                        ' to "12", so b2 = 2. The text becomes "123" and the caret lands between
                        ' "2" and "3".
                        Dim b2 As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                        ' This assignment raises TextChanged again. The cleaned text no longer
                        ' matches the pattern, so the nested call does nothing.
                        tb.Text = Regex.Replace(tb.Text, pattern, "")
                        ' The caret moves back by the number of rejected characters that stood
                        ' before it.
                        tb.SelectionStart = b2
                        ' The balloon is placed at half the form's height and width, as offsets
                        ' from its upper-left corner. The Double result is rounded to even on
                        ' assignment, so a height of 601 gives 300.5 and then 300.
                        Dim y As Integer = (Me.Height) / 2
                        Dim x As Integer = (Me.Width) / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число!!!", Me, x, y, 3000)
                    End If
                Else
                    ' The "-" at the end of the class is a literal minus. A dot is not in the set,
                    ' so here it is removed rather than turned into a comma.
                    pattern = "[^0-9,-]"
                    If Regex.IsMatch(tb.Text, pattern) Then
                        Dim b2 As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                        tb.Text = Regex.Replace(tb.Text, pattern, "")
                        tb.SelectionStart = b2
                        Dim y As Integer = (Me.Height) / 2
                        Dim x As Integer = (Me.Width) / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, x, y, 3000)
                    End If
                End If

            End If
            ' This is a separate If, not an ElseIf, but column 3 cannot also be 2 or 5, so at most
            ' one block runs per change.
            If DataGridView1D.CurrentCell.ColumnIndex = 2 Or DataGridView1D.CurrentCell.ColumnIndex = 5 Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                pattern = "[^0-9,-]"
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim b2 As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                    tb.Text = Regex.Replace(tb.Text, pattern, "")
                    tb.SelectionStart = b2
                    Dim y As Integer = (Me.Height) / 2
                    Dim x As Integer = (Me.Width) / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, x, y, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inserts "Ø" at TextBox21D's caret and replaces any selected text.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Try
            TextBox21D.SelectedText = "Ø"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-Backspace filter as TextBox4D.
    ''' </summary>
    Private Sub TextBox4U_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same digit-and-Backspace filter as TextBox4D.
    ''' </summary>
    Private Sub TextBox7U_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same decimal filter as TextBox5D; it works together with TextBox5U_TextChanged.
    ''' </summary>
    Private Sub TextBox5U_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same dot-to-comma step with caret restore as TextBox5D.
    ''' </summary>
    Private Sub TextBox5U_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5U.TextChanged
        Try
            Dim Poz As Integer = TextBox5U.SelectionStart
            If TextBox5U.Text.Contains(".") Then
                TextBox5U.Text = TextBox5U.Text.Replace(".", ",")
                TextBox5U.SelectionStart = Poz
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
