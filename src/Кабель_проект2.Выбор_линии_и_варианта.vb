' Shows, for the line picked in DataGridView1 and the variant picked in DataGridView2, the data
' decoded from the text in MASSIV, where records are separated by "#", sections by "^" and fields
' by "*". The line handler rebuilds the variant list, the circuit grids DataGridView3 and
' DataGridView5, the six dropdown rows of DataGridView4 and the text boxes and check boxes. The
' variant handler then refreshes only the per-variant circuit flags and dropdowns. Both handlers
' act only while MENIAEMVN is 0 and compare against LINIA and VARIAN, the indices now on screen,
' so the line handler must store LINIA before a variant change reads MASSIV. The remaining
' handlers filter keystrokes in the numeric boxes, turn "." into "," and switch boxes between
' editable and read-only.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Кабель_проект2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The view is rebuilt only when the picked row differs from LINIA, so repeated
    ''' SelectionChanged events for the same row change nothing; any MENIAEMVN other than 0
    ''' suppresses the handler entirely.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        If MENIAEMVN = 0 Then
            Try
                ' When the grid has no current row, CurrentRow is Nothing; the exception is
                ' swallowed by the outer Try and LINIA keeps its old value.
                Dim nomlin As Integer = DataGridView1.CurrentRow.Index
                If LINIA <> nomlin Then
                    Try
                        ' The other grids are cleared and the first tab is shown before OBNOVIT
                        ' runs, so OBNOVIT still sees LINIA and VARIAN pointing at the previously
                        ' shown line and variant.
                        DataGridView3.CurrentCell = Nothing
                        DataGridView4.CurrentCell = Nothing
                        DataGridView3.ClearSelection()
                        DataGridView4.ClearSelection()
                        DataGridView5.ClearSelection()
                        TabControl3.SelectedIndex = 0
                        OBNOVIT()
                    Catch ex As Exception
                    End Try
                    ' Column 2 holds the check-mark image; it is cleared on every row and then set
                    ' on the chosen one, so exactly one row shows it.
                    For q = 0 To DataGridView1.RowCount - 1
                        DataGridView1.Item(2, q).Value = DBNull.Value
                    Next
                    DataGridView1.Item(2, nomlin).Value = My.Resources.button_ok_9181
                    Try
                        DataGridView2.RowCount = 0
                        ' The row index selects the record, so MASSIV must hold one record per row
                        ' of DataGridView1 in the same order; sostav(1) holds six fields per
                        ' variant, the first being the name shown in column 1.
                        Dim s() As String = MASSIV.Split("#")
                        Dim s1 As String = s(nomlin)
                        Dim sostav() As String = s1.Split("^")
                        Dim obz() As String = sostav(1).Split("*")
                        ' kol is the last variant index, kept as a Double: 12 fields give 1 (two
                        ' variants), 7 give about 0.17 (one variant), and an empty section splits
                        ' into one empty field, giving about -0.83 and no rows.
                        Dim kol As Double = obz.Length / 6 - 1
                        For q = 0 To kol
                            DataGridView2.Rows.Add()
                            DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = obz(q * 6)
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).ToolTipText = "Редактирование варианта"
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = DBNull.Value
                            ' Column 3 numbers the variants from 1, so row q shows "№" followed by
                            ' q+1.
                            DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = "№" & q + 1
                        Next
                        DataGridView2.CurrentCell = Nothing
                        DataGridView2.ClearSelection()
                        ' VARIAN is set to 0 before row 0 is selected, so the variant handler, if
                        ' this selection raises it, does not treat it as a change of variant.
                        If DataGridView2.RowCount > 0 Then
                            VARIAN = 0
                            DataGridView2.Rows(0).Selected = True
                            DataGridView2.Item(2, 0).Value = My.Resources.button_ok_9181
                        End If
                        Try
                            DataGridView3.RowCount = 0
                            DataGridView5.RowCount = 0
                            ' sostav(2) lists the circuits: each circuit name is followed by one
                            ' flag per variant, so each circuit takes vr = variant count + 1
                            ' fields.
                            If sostav(2) <> "" Then
                                Dim cepi() As String = sostav(2).Split("*")
                                ' Example: two variants and three circuits give nine fields, vr =
                                ' 3 and kol2 = 9 / 3 = 3, and circuit q's flag for variant v sits
                                ' at q*3 + 1 + v.
                                Dim kol2 As Integer = cepi.Length / (DataGridView2.RowCount + 1)
                                Dim vr As Integer = DataGridView2.RowCount + 1
                                For q = 0 To kol2 - 1
                                    DataGridView3.Rows.Add()
                                    DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = cepi(q * vr)
                                    ' VARIAN is 0 here when variants were loaded. With no variants
                                    ' it still holds the value from the previously shown line, so
                                    ' no flag is read and the box stays unchecked.
                                    If DataGridView2.RowCount > 0 AndAlso cepi(q * vr + 1 + VARIAN) = "1" Then
                                        DataGridView3.Item(3, DataGridView3.RowCount - 1).Value = True
                                    Else
                                        DataGridView3.Item(3, DataGridView3.RowCount - 1).Value = False
                                    End If
                                    DataGridView3.Item(0, DataGridView3.RowCount - 1).ToolTipText = "Редактирование цепи"
                                    ' DataGridView5 gets the same circuit names in the same order,
                                    ' so row q means the same circuit in both grids.
                                    DataGridView5.Rows.Add()
                                    DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = cepi(q * vr)
                                Next
                                ' sostav(4) holds one value per circuit for column 2 of
                                ' DataGridView3; it is applied only when its count equals the
                                ' circuit count, otherwise that column stays empty.
                                If sostav.Length >= 5 Then
                                    Dim oborud() As String = sostav(4).Split("*")
                                    If DataGridView3.RowCount = oborud.Length Then
                                        For q = 0 To DataGridView3.RowCount - 1
                                            DataGridView3.Item(2, q).Value = oborud(q)
                                        Next
                                    End If
                                End If
                                ' Sections 5 and 6 are optional and fill columns 2 and 3 of
                                ' DataGridView5 under the same count check; a failure here is
                                ' contained, so the selection clearing below still runs.
                                Try
                                    If sostav.Length >= 6 Then
                                        If sostav(5) <> "" Then
                                            Dim oborud() As String = sostav(5).Split("*")
                                            If DataGridView5.RowCount = oborud.Length Then
                                                For q = 0 To DataGridView5.RowCount - 1
                                                    DataGridView5.Item(2, q).Value = oborud(q)
                                                Next
                                            End If
                                        End If
                                    End If
                                    If sostav.Length >= 7 Then
                                        If sostav(6) <> "" Then
                                            Dim oborud() As String = sostav(6).Split("*")
                                            If DataGridView5.RowCount = oborud.Length Then
                                                For q = 0 To DataGridView5.RowCount - 1
                                                    DataGridView5.Item(3, q).Value = oborud(q)
                                                Next
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                ' Clearing the current cell and the selection leaves no circuit
                                ' row highlighted after the reload.
                                DataGridView3.CurrentCell = Nothing
                                DataGridView3.ClearSelection()
                                DataGridView5.CurrentCell = Nothing
                                DataGridView5.ClearSelection()
                            End If
                        Catch ex As Exception
                            ' When a section is missing or malformed, the grids keep whatever rows
                            ' were added before the failure, but no row stays selected.
                            DataGridView3.CurrentCell = Nothing
                            DataGridView3.ClearSelection()
                            DataGridView5.CurrentCell = Nothing
                            DataGridView5.ClearSelection()
                        End Try
                        Try
                            ' Column 1 of DataGridView4 has six combo cells; a stored value is
                            ' shown only when it is one of that cell's items, so an unknown value
                            ' leaves the cell empty.
                            Dim ComboBox1 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 0), DataGridViewComboBoxCell)
                            Dim ComboBox2 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 1), DataGridViewComboBoxCell)
                            Dim ComboBox3 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 2), DataGridViewComboBoxCell)
                            Dim ComboBox4 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 3), DataGridViewComboBoxCell)
                            Dim ComboBox5 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 4), DataGridViewComboBoxCell)
                            Dim ComboBox6 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 5), DataGridViewComboBoxCell)
                            Try
                                ' All six cells are cleared first, so the previous line's values
                                ' do not survive when the new line's value is missing or not in
                                ' the list.
                                DataGridView4.Item(1, 0).Value = Nothing
                                DataGridView4.Item(1, 1).Value = Nothing
                                DataGridView4.Item(1, 2).Value = Nothing
                                DataGridView4.Item(1, 3).Value = Nothing
                                DataGridView4.Item(1, 4).Value = Nothing
                                DataGridView4.Item(1, 5).Value = Nothing
                                ' Only the first variant's fields 1 to 5 are applied here, which
                                ' matches VARIAN = 0; row 5 is not filled by this handler.
                                If ComboBox1.Items.Contains(obz(1)) Then
                                    DataGridView4.Item(1, 0).Value = obz(1)
                                End If
                                If ComboBox2.Items.Contains(obz(2)) Then
                                    DataGridView4.Item(1, 1).Value = obz(2)
                                End If
                                If ComboBox3.Items.Contains(obz(3)) Then
                                    DataGridView4.Item(1, 2).Value = obz(3)
                                End If
                                If ComboBox4.Items.Contains(obz(4)) Then
                                    DataGridView4.Item(1, 3).Value = obz(4)
                                End If
                                If ComboBox5.Items.Contains(obz(5)) Then
                                    DataGridView4.Item(1, 4).Value = obz(5)
                                End If
                            Catch ex As Exception

                            End Try
                            DataGridView4.CurrentCell = Nothing
                            DataGridView4.ClearSelection()
                        Catch ex As Exception

                        End Try
                        ' DataGridView4 can be edited only when the line has at least one variant.
                        If DataGridView2.RowCount = 0 Then
                            DataGridView4.Enabled = False
                        Else
                            DataGridView4.Enabled = True
                        End If
                        Try
                            ' sostav(3) holds fixed-position fields: fields 0, 2, 4, 7 and 9 go to
                            ' text boxes, fields 1, 5, 6 and 8 are "1"/other flags for the check
                            ' boxes, and field 3 is the ComboBox1 item. Setting the check boxes
                            ' and ComboBox1 raises their change handlers, which switch the paired
                            ' boxes between read-only and editable.
                            If sostav(3) <> "" Then
                                Dim cpr() As String = sostav(3).Split("*")
                                TextBox1.Text = cpr(0)
                                If cpr(1) = "1" Then
                                    CheckBox1.Checked = True
                                Else
                                    CheckBox1.Checked = False
                                End If
                                TextBox2.Text = cpr(2)
                                ' This is the form's ComboBox1; the combo-cell local of the same
                                ' name exists only inside the Try block above.
                                ComboBox1.SelectedItem = cpr(3)
                                TextBox3.Text = cpr(4)
                                If cpr(5) = "1" Then
                                    CheckBox2.Checked = True
                                Else
                                    CheckBox2.Checked = False
                                End If
                                If cpr(6) = "1" Then
                                    CheckBox3.Checked = True
                                Else
                                    CheckBox3.Checked = False
                                End If
                                TextBox4.Text = cpr(7)
                                If cpr(8) = "1" Then
                                    CheckBox4.Checked = True
                                Else
                                    CheckBox4.Checked = False
                                End If
                                TextBox5.Text = cpr(9)

                                ' Fields 10 to 13 are optional; a record with only ten fields
                                ' shows "0" in TextBox6 to TextBox9.
                                If cpr.Length > 10 Then
                                    TextBox6.Text = cpr(10)
                                    TextBox7.Text = cpr(11)
                                    TextBox8.Text = cpr(12)
                                    TextBox9.Text = cpr(13)
                                Else
                                    TextBox6.Text = "0"
                                    TextBox7.Text = "0"
                                    TextBox8.Text = "0"
                                    TextBox9.Text = "0"
                                End If
                            Else
                                ' An empty section resets every field; clearing ComboBox1 gives
                                ' SelectedIndex -1, so its handler makes TextBox3 editable and
                                ' white.
                                TextBox1.Text = ""
                                TextBox2.Text = ""
                                TextBox3.Text = ""
                                ComboBox1.SelectedItem = Nothing
                                CheckBox1.Checked = False
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                CheckBox4.Checked = False
                                TextBox4.Text = ""
                                TextBox5.Text = ""
                                TextBox6.Text = "0"
                                TextBox7.Text = "0"
                                TextBox8.Text = "0"
                                TextBox9.Text = "0"
                            End If
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try
                End If
                ' LINIA is updated even when the row did not change, and is left alone only when
                ' an exception reaches the outer Try.
                LINIA = nomlin
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The variant menu opens only from column 0 of the row whose data is on screen; clicks on
    ''' other rows or columns do nothing here.
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        Try
            If e.RowIndex <> -1 Then
                If e.ColumnIndex = 0 And VARIAN = e.RowIndex Then
                    ContextMenuStrip2.Show(MousePosition.X, MousePosition.Y)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub dataGridView2_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles DataGridView2.CellPainting
        Try
            ' With the right border of column 1 removed, no divider is drawn between the variant
            ' name and the check-mark column.
            If e.ColumnIndex = 1 Then
                e.AdvancedBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only variant-dependent parts change here: the circuit flags in column 3 of DataGridView3 and
    ''' the DataGridView4 dropdowns. Circuit names, the sostav(3) fields and DataGridView5 stay as
    ''' the line handler set them.
    ''' </summary>
    Private Sub DataGridView2_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView2.SelectionChanged
        If MENIAEMVN = 0 Then
            Try
                Dim nomvar As Integer = DataGridView2.CurrentRow.Index
                If VARIAN <> nomvar Then
                    For q = 0 To DataGridView2.RowCount - 1
                        DataGridView2.Item(2, q).Value = DBNull.Value
                    Next
                    DataGridView2.Item(2, nomvar).Value = My.Resources.button_ok_9181
                    ' OBNOVIT runs before VARIAN is updated, so it still sees the previous variant
                    ' index.
                    OBNOVIT()
                    VARIAN = nomvar
                    Try
                        ' The record is found through LINIA, so this handler depends on the line
                        ' handler having stored the index of the line now shown.
                        Dim s() As String = MASSIV.Split("#")
                        Dim s1 As String = s(LINIA)
                        Dim sostav() As String = s1.Split("^")
                        Dim obz() As String = sostav(1).Split("*")
                        If sostav(2) <> "" Then
                            Dim cepi() As String = sostav(2).Split("*")
                            Dim kol2 As Integer = cepi.Length / (DataGridView2.RowCount + 1)
                            Dim vr As Integer = DataGridView2.RowCount + 1
                            For q = 0 To kol2 - 1
                                ' The flag offset uses the new VARIAN: with two variants (vr = 3),
                                ' choosing variant 1 reads index q*3 + 2 for circuit q, which is
                                ' index 8 for the third circuit.
                                If cepi(q * vr + 1 + VARIAN) = "1" Then
                                    DataGridView3.Item(3, q).Value = True
                                Else
                                    DataGridView3.Item(3, q).Value = False
                                End If
                            Next
                            DataGridView3.CurrentCell = Nothing
                            DataGridView3.ClearSelection()
                        End If
                        Try
                            Dim ComboBox1 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 0), DataGridViewComboBoxCell)
                            Dim ComboBox2 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 1), DataGridViewComboBoxCell)
                            Dim ComboBox3 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 2), DataGridViewComboBoxCell)
                            Dim ComboBox4 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 3), DataGridViewComboBoxCell)
                            Dim ComboBox5 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 4), DataGridViewComboBoxCell)
                            Dim ComboBox6 As DataGridViewComboBoxCell = CType(DataGridView4.Item(1, 5), DataGridViewComboBoxCell)
                            Try
                                ' Variant v's fields start at v*6 in obz, so its settings are
                                ' v*6+1 to v*6+5; for variant 1 these are indices 7 to 11. Each
                                ' cell is cleared individually when its value is not in the list.
                                If ComboBox1.Items.Contains(obz(VARIAN * 6 + 1)) Then
                                    DataGridView4.Item(1, 0).Value = obz(VARIAN * 6 + 1)
                                Else
                                    DataGridView4.Item(1, 0).Value = Nothing
                                End If
                                If ComboBox2.Items.Contains(obz(VARIAN * 6 + 2)) Then
                                    DataGridView4.Item(1, 1).Value = obz(VARIAN * 6 + 2)
                                Else
                                    DataGridView4.Item(1, 1).Value = Nothing
                                End If
                                If ComboBox3.Items.Contains(obz(VARIAN * 6 + 3)) Then
                                    DataGridView4.Item(1, 2).Value = obz(VARIAN * 6 + 3)
                                Else
                                    DataGridView4.Item(1, 2).Value = Nothing
                                End If
                                If ComboBox4.Items.Contains(obz(VARIAN * 6 + 4)) Then
                                    DataGridView4.Item(1, 3).Value = obz(VARIAN * 6 + 4)
                                Else
                                    DataGridView4.Item(1, 3).Value = Nothing
                                End If
                                If ComboBox5.Items.Contains(obz(VARIAN * 6 + 5)) Then
                                    DataGridView4.Item(1, 4).Value = obz(VARIAN * 6 + 5)
                                Else
                                    DataGridView4.Item(1, 4).Value = Nothing
                                End If
                                Try
                                    ' Row 5 reads index VARIAN*6+6 in its own Try, so an index
                                    ' beyond obz leaves rows 0 to 4 already set.
                                    If ComboBox6.Items.Contains(obz(VARIAN * 6 + 6)) Then
                                        DataGridView4.Item(1, 5).Value = obz(VARIAN * 6 + 6)
                                    Else
                                        DataGridView4.Item(1, 5).Value = Nothing
                                    End If
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try
                            DataGridView4.CurrentCell = Nothing
                            DataGridView4.ClearSelection()
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        Try
            ' Nomsolbec records the clicked circuit row for use outside this handler; a header
            ' click stores -1.
            Nomsolbec = e.RowIndex
            If e.ColumnIndex = 0 Then
                ContextMenuStrip3.Show(MousePosition.X, MousePosition.Y)
            Else
                ' A click outside column 0 only clears the highlight, so no circuit row stays
                ' selected.
                DataGridView3.ClearSelection()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView3_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        Try
            ' The row is recorded on every mouse-button press, not only on a completed click, so
            ' Nomsolbec also follows right-button presses.
            Nomsolbec = e.RowIndex
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView4_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView4.CurrentCellDirtyStateChanged
        Try
            ' When a dropdown in column 1 becomes dirty, removing the current cell ends editing,
            ' so the picked value is committed at once instead of when the cell loses focus.
            If DataGridView4.CurrentCell.ColumnIndex = 1 Then
                DataGridView4.CurrentCell = Nothing
                DataGridView4.ClearSelection()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            If e.ColumnIndex = 0 Then
                ' The row menu is offered only when that row's dropdown holds a value.
                If DataGridView4.Item(1, DataGridView4.CurrentCell.RowIndex).Value <> "" And DataGridView4.Item(1, DataGridView4.CurrentCell.RowIndex).Value <> Nothing Then ContextMenuStrip4.Show(MousePosition.X, MousePosition.Y)
            End If
            If e.ColumnIndex = 1 Then
                ' Making the clicked cell current, starting the edit and sending F4 opens the
                ' dropdown list with a single click; the IsInEditMode check keeps F4 from being
                ' sent to a cell that is already being edited.
                DataGridView4.CurrentCell = DataGridView4.Item(e.ColumnIndex, e.RowIndex)
                If DataGridView4.CurrentCell.IsInEditMode = False Then
                    DataGridView4.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
            If e.ColumnIndex = 2 Then
                ' Column 2 clears the row's dropdown value; the toast always gets 2000 and a
                ' height of 100, because Random.Next returns the lower bound when both bounds are
                ' equal.
                DataGridView4.Item(1, e.RowIndex).Value = Nothing
                Try
                    Dim myToast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                    .Height = rng.Next(100, 100)
                    }
                    myToast.Show()
                Catch ex As Exception

                End Try
            End If
            If e.ColumnIndex = 3 Then
                ' Column 3 reuses the action of ToolStripMenuItem7 by simulating a click on it.
                ToolStripMenuItem7.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' TextBox1 accepts digits plus "/", "." and "-"; any other key except backspace is
        ' discarded by setting Handled.
        If Not Char.IsDigit(e.KeyChar) AndAlso
           CStr(e.KeyChar) <> "/" AndAlso
           CStr(e.KeyChar) <> "." AndAlso
           CStr(e.KeyChar) <> "-" Then
            ' Если не проверять на символ, отличный от BACK_SPACE, то нельзя отредактировать текст
            If e.KeyChar <> ChrW(8) Then
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' CheckBox1 unlocks TextBox2; unchecked, the box becomes read-only and its colour follows
    ''' Первоначальная.STILLEPRPO, where 0 gives green and 1 light grey, while any other value
    ''' leaves the colour unchanged.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            TextBox2.ReadOnly = False
            TextBox2.BackColor = Color.White
        Else
            TextBox2.ReadOnly = True
            If Первоначальная.STILLEPRPO = 0 Then
                TextBox2.BackColor = Color.Green
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                TextBox2.BackColor = Color.FromArgb(224, 224, 224)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule for CheckBox3 and TextBox4.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            TextBox4.ReadOnly = False
            TextBox4.BackColor = Color.White
        Else
            TextBox4.ReadOnly = True
            If Первоначальная.STILLEPRPO = 0 Then
                TextBox4.BackColor = Color.Green
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                TextBox4.BackColor = Color.FromArgb(224, 224, 224)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule for CheckBox4 and TextBox5.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            TextBox5.ReadOnly = False
            TextBox5.BackColor = Color.White
        Else
            TextBox5.ReadOnly = True
            If Первоначальная.STILLEPRPO = 0 Then
                TextBox5.BackColor = Color.Green
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                TextBox5.BackColor = Color.FromArgb(224, 224, 224)
            End If
        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        ' TextBox2 takes digits with "," or "." as the decimal mark; its TextChanged handler then
        ' turns any "." into ",".
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            ' Если не проверять на символ, отличный от BACK_SPACE, то нельзя отредактировать текст
            If e.KeyChar <> ChrW(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Try
            ' Setting Text moves the caret, so its position is saved first and restored
            ' afterwards; the replacement keeps the length, so the caret returns to the same
            ' character. Writing Text raises TextChanged again, but the second pass finds no "."
            ' and stops.
            Dim pozitia As Integer = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = pozitia
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' Item 0 of ComboBox1 locks TextBox3 with the same STILLEPRPO colouring as the check
            ' boxes; any other selection, including none (-1), makes it editable.
            If ComboBox1.SelectedIndex = 0 Then
                If Первоначальная.STILLEPRPO = 0 Then
                    TextBox3.BackColor = Color.Green
                End If
                If Первоначальная.STILLEPRPO = 1 Then
                    TextBox3.BackColor = Color.FromArgb(224, 224, 224)
                End If
                TextBox3.ReadOnly = True
            Else
                TextBox3.ReadOnly = False
                TextBox3.BackColor = Color.White
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Same key filter as TextBox2.
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            ' Если не проверять на символ, отличный от BACK_SPACE, то нельзя отредактировать текст
            If e.KeyChar <> ChrW(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            ' Same "." to "," conversion and caret restore as TextBox2.
            Dim pozitia As Integer = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = pozitia
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Same key filter as TextBox2.
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            ' Если не проверять на символ, отличный от BACK_SPACE, то нельзя отредактировать текст
            If e.KeyChar <> ChrW(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        Try
            ' Same "." to "," conversion and caret restore as TextBox2.
            Dim pozitia As Integer = TextBox4.SelectionStart
            If TextBox4.Text.Contains(".") Then
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = pozitia
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Same key filter as TextBox2.
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            ' Если не проверять на символ, отличный от BACK_SPACE, то нельзя отредактировать текст
            If e.KeyChar <> ChrW(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            ' Same "." to "," conversion and caret restore as TextBox2.
            Dim pozitia As Integer = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = pozitia
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler filters keys for TextBox6 to TextBox9 with the same digit and decimal-mark rule;
    ''' it only filters keys.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress, TextBox7.KeyPress, TextBox8.KeyPress, TextBox9.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso CStr(e.KeyChar) <> "," AndAlso CStr(e.KeyChar) <> "." Then
            ' Если не проверять на символ, отличный от BACK_SPACE, то нельзя отредактировать текст
            If e.KeyChar <> ChrW(8) Then
                e.Handled = True
            End If
        End If

    End Sub

End Class
