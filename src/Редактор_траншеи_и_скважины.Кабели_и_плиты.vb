' Handles the cable and slab sections of the trench and borehole editor form. Cable choices are
' filtered from the catalogue grid Первоначальная_База.DataGridView7 by three combo boxes, and
' slab choices come from DataGridView6. The add buttons copy the chosen catalogue entry, the typed
' coordinates and the layout option into DataGridView1K or DataGridView1P. Changes that affect the
' drawing end with PERERISOVKA. Clicks in the list grids open the layout drop-down, delete a row
' after confirmation, or toggle a marker; a marker in any of the four list grids shows Panel1 and
' sets PAR. The string Plita is set when a slab is picked and carries its three "^"-separated
' dimensions to both the size label and the add step.
Imports System.Text.RegularExpressions
Imports System.Math

Partial Public Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds ComboBox4K from the catalogue grid. A row stays only when it passes all three
    ''' filters: index starts at 0 for each row, and any failing filter sets it to 1. "!Все" in a
    ''' combo turns that filter off, and "!Производитель отсутствует" keeps only rows whose
    ''' manufacturer column (4) is empty. Nothing runs until all three combo boxes hold text, so the
    ''' list is not cleared while a filter is still blank.
    ''' </summary>
    Private Sub FILTR()
        Try
            If ComboBox1K.Text <> "" And ComboBox2K.Text <> "" And ComboBox3K.Text <> "" Then
                ComboBox4K.Items.Clear()

                Dim i, index As Integer
                For i = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                    index = 0
                    If ComboBox2K.Text <> "!Все" Then
                        If Первоначальная_База.DataGridView7.Item(5, i).Value <> ComboBox2K.Text Then index = 1
                    End If
                    If ComboBox1K.Text <> "!Все" Then
                        If ComboBox1K.Text = "!Производитель отсутствует" Then
                            If Первоначальная_База.DataGridView7.Item(4, i).Value <> "" Then index = 1
                        Else
                            If Первоначальная_База.DataGridView7.Item(4, i).Value <> ComboBox1K.Text Then index = 1
                        End If
                    End If
                    If ComboBox3K.Text <> "!Все" Then
                        If Первоначальная_База.DataGridView7.Item(7, i).Value <> ComboBox3K.Text Then index = 1
                    End If
                    ' The item text is column 1 and column 4 joined by a space. Button3_Click
                    ' rebuilds this same string to find the catalogue row again, so both places
                    ' must change together.
                    If index = 0 Then ComboBox4K.Items.Add(Первоначальная_База.DataGridView7.Item(1, i).Value + " " + Первоначальная_База.DataGridView7.Item(4, i).Value)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each of the three filter combos re-runs FILTR, so changing any one filter rebuilds the cable
    ''' list from scratch and drops its current selection.
    ''' </summary>
    Private Sub ComboBox1K_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1K.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox2K_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2K.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ComboBox3K_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3K.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the full selected text as a tooltip, so it can be read when it is wider than the box.
    ''' </summary>
    Private Sub ComboBox4k_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4K.SelectedIndexChanged
        Try
            ToolTip1.SetToolTip(ComboBox4K, ComboBox4K.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the chosen cable to DataGridView1K. A cable, a layout option and both coordinates are
    ''' required. kof99 is 1 while the row is filled and is set back to 0 on every way out,
    ''' including the three validation exits.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        kof99 = 1
        Try
            Try
                If ComboBox4K.SelectedIndex < 0 Then
                    MsgBox("Выберите кабель из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
                If ComboBox5K.SelectedIndex < 0 Then
                    MsgBox("Выберите вариант расположение кабеля!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
                If TextBox1K.Text = "" Or TextBox2K.Text = "" Then
                    MsgBox("Укажите координаты расположение кабеля!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' Column 0 gets the 1-based row number (RowCount after Add). Column 1's Tag 0 marks
            ' the row as unmarked for the toggle in DataGridView1k_CellClick, and column 7 starts
            ' empty.
            DataGridView1K.Rows.Add()
            DataGridView1K.Item(0, DataGridView1K.RowCount - 1).Value = CStr(DataGridView1K.RowCount)
            DataGridView1K.Item(1, DataGridView1K.RowCount - 1).Tag = 0
            DataGridView1K.Item(7, DataGridView1K.RowCount - 1).Value = ""
            Dim i As Integer
            ' The catalogue row is found by rebuilding the same "column 1 + space + column 4" text
            ' that FILTR put into ComboBox4K, and the first match wins. If nothing matches, the
            ' new row keeps only its number, its Tag and the empty column 7.
            For i = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                If Первоначальная_База.DataGridView7.Item(1, i).Value + " " + Первоначальная_База.DataGridView7.Item(4, i).Value = ComboBox4K.Text Then

                    DataGridView1K.Item(1, DataGridView1K.RowCount - 1).ToolTipText = ComboBox4K.Text
                    DataGridView1K.Item(1, DataGridView1K.RowCount - 1).Value = "Кабель " + Первоначальная_База.DataGridView7.Item(5, i).Value + " кВ"
                    DataGridView1K.Item(2, DataGridView1K.RowCount - 1).Value = TextBox1K.Text
                    DataGridView1K.Item(3, DataGridView1K.RowCount - 1).Value = TextBox2K.Text
                    ' & binds looser than +, so this is "№" & (SelectedIndex + 1), and the first
                    ' layout option gives "№1".
                    DataGridView1K.Item(4, DataGridView1K.RowCount - 1).Value = "№" & ComboBox5K.SelectedIndex + 1
                    DataGridView1K.Item(6, DataGridView1K.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(11, i).Value
                    Exit For
                End If
            Next

            DataGridView1K.ClearSelection()
            DataGridView1K.CurrentCell = Nothing
            ' kof99 goes back to 0 before PERERISOVKA, so the redraw runs after the fill is
            ' complete.
            kof99 = 0
            PERERISOVKA()

        Catch ex As Exception

        End Try
        kof99 = 0
    End Sub


    ''' <summary>
    ''' Column 4 holds the layout choice, which is edited through a drop-down. Clearing the current
    ''' cell as soon as it turns dirty ends the edit and commits the value at once. That raises
    ''' CellValueChanged, so the drawing updates without waiting for the user to leave the cell.
    ''' </summary>
    Private Sub DataGridView1k_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1K.CurrentCellDirtyStateChanged
        Try
            If DataGridView1K.CurrentCell.ColumnIndex() = 4 Then
                DataGridView1K.CurrentCell = Nothing
                DataGridView1K.ClearSelection()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1k_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1K.CellClick
        Try
            If e.ColumnIndex = 4 Then
                ' One click on column 4 makes it current, starts editing and sends F4. F4 opens
                ' the list of the editing combo box, so the choices appear on the first click.
                DataGridView1K.CurrentCell = DataGridView1K(e.ColumnIndex, e.RowIndex)
                If Not DataGridView1K.CurrentCell.IsInEditMode Then
                    DataGridView1K.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If

            ' Column 5 acts as a delete button for its row, and header clicks (RowIndex -1) are
            ' excluded. Only Yes continues; every other answer leaves the grid unchanged.
            If e.ColumnIndex = 5 And e.RowIndex >= 0 Then
                Dim TEXT As String = "Вы уверены, что хотите УДАЛИТЬ кабель???"
                Dim STYLE As MsgBoxStyle = vbYesNoCancel
                Dim TITLE As String = "Сообщение"

                Select Case MsgBox(TEXT, STYLE + vbQuestion + TopMostMsg, TITLE)
                    Case vbYes
                    Case vbNo, vbCancel, vbAbort, vbIgnore
                        Exit Sub
                End Select

                DataGridView1K.Rows.RemoveAt(e.RowIndex)

                ' After removal the numbers in column 0 are rewritten as 1..n. For example,
                ' deleting row 2 of 3 turns "1","3" into "1","2".
                Dim j As Integer
                For j = 0 To DataGridView1K.RowCount - 1
                    DataGridView1K.Item(0, j).Value = CStr(j + 1)
                Next
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100. The inner Try keeps a toast failure from stopping
                    ' the redraw.
                    Dim sb As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!") With {
                             .Height = rng.Next(100, 100)
                         }
                    sb.Show()
                Catch ex As Exception
                End Try
                PERERISOVKA()
            End If

            ' Clicking column 1 toggles the row's marker between Tag 0 on White and Tag 1 on Gold;
            ' any Tag other than 0 is reset to 0.
            If e.ColumnIndex = 1 Then
                If DataGridView1K.Item(1, e.RowIndex).Tag = 0 Then
                    DataGridView1K.Item(1, e.RowIndex).Tag = 1
                    DataGridView1K.Item(1, e.RowIndex).Style.BackColor = Color.Gold
                Else
                    DataGridView1K.Item(1, e.RowIndex).Tag = 0
                    DataGridView1K.Item(1, e.RowIndex).Style.BackColor = Color.White
                End If
                ' estMetka becomes 1 if any row in DataGridView1P, DataGridView1K, DataGridView1T
                ' or DataGridView1L has Tag 1, and each loop stops at its first hit. The marker
                ' state is therefore shared across the grids: Panel1 stays visible and PAR stays 1
                ' while at least one mark remains anywhere.
                Dim estMetka As Integer = 0
                Try


                    Dim j, i As Integer
                    For j = 0 To DataGridView1P.RowCount - 1
                        If DataGridView1P.Item(1, j).Tag = 1 Then
                            estMetka = 1
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1K.RowCount - 1
                        If DataGridView1K.Item(1, i).Tag = 1 Then
                            estMetka = 1
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1T.RowCount - 1
                        If DataGridView1T.Item(1, i).Tag = 1 Then
                            estMetka = 1
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1L.RowCount - 1
                        If DataGridView1L.Item(1, i).Tag = 1 Then
                            estMetka = 1
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
                If estMetka = 1 Then
                    PAR = 1
                    Panel1.Visible = True
                    TextBox1R.Focus()
                Else
                    PAR = 0
                    Panel1.Visible = False
                End If
                PERERISOVKA()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Every value change in the cable grid redraws. This includes the writes made by Button3_Click
    ''' while kof99 is 1 and the renumbering after a delete.
    ''' </summary>
    Private Sub DataGridView1k_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1K.CellValueChanged
        Try
            PERERISOVKA()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox1k_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1K.KeyPress
        'code to allow digits, "-", "backspace" only - ignore everything else
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "-" Then
            'check for backspace
            If e.KeyChar <> ControlChars.Back Then
                'stop the character
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox2k_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2K.KeyPress
        'code to allow digits and "backspace" only - ignore everything else'
        If Not Char.IsDigit(e.KeyChar) Then
            'check for backspace
            If e.KeyChar <> ControlChars.Back Then
                'stop the character
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hooks CellEditing3 to the editing text box for columns 2, 3, 6 and 7. The grid reuses one
    ''' editing control, so the handler is removed before it is added to keep it attached only once.
    ''' For the same reason it can still be attached while another column is edited, which is why
    ''' CellEditing3 checks the column itself.
    ''' </summary>
    Sub EditStart3(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1K.EditingControlShowing
        Try


            If DataGridView1K.RowCount > 0 Then

                If DataGridView1K.CurrentCell.ColumnIndex = 2 Or DataGridView1K.CurrentCell.ColumnIndex = 3 Or DataGridView1K.CurrentCell.ColumnIndex = 6 Or DataGridView1K.CurrentCell.ColumnIndex = 7 Then
                    RemoveHandler DataGridView1K.EditingControl.TextChanged, AddressOf CellEditing3
                    AddHandler DataGridView1K.EditingControl.TextChanged, AddressOf CellEditing3
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the editing text as it changes. Columns 2 and 3 keep digits and "-", column 6 keeps
    ''' digits and ",", and column 7 keeps digits only. Any rejected character is stripped, the
    ''' caret stays in place among the kept characters, and a red tooltip appears at the form's
    ''' centre for 3 seconds.
    ''' </summary>
    Sub CellEditing3(sender As Object, e As EventArgs)
        Try
            If DataGridView1K.CurrentCell.ColumnIndex = 2 Or DataGridView1K.CurrentCell.ColumnIndex = 3 Then

                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim strPattern As String = "[^0-9-]"
                If Regex.IsMatch(tb.Text, strPattern) Then
                    Dim cursorpos As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), strPattern, "").Length
                    tb.Text = Regex.Replace(tb.Text, strPattern, "")
                    ' The caret moves back by the number of rejected characters that stood before
                    ' it. For example, "12a" with the caret at 3 becomes
                    ' "12" with the caret at 2. Setting tb.Text raises TextChanged again, but the
                    ' cleaned text no longer matches, so that second pass does nothing.
                    tb.SelectionStart = cursorpos

                    Dim H As Integer
                    Dim W As Integer
                    ' Assigning a Double to an Integer rounds half to even. For example, a height
                    ' of 601 gives 300.5, which becomes 300.
                    H = Me.Height / 2
                    W = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, W, H, 3000)

                End If
            End If
            If DataGridView1K.CurrentCell.ColumnIndex = 6 Then

                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' The comma is the only separator allowed here, and "-" is not, so negative values
                ' cannot be typed into column 6.
                Dim strPattern As String = "[^0-9,]"
                If Regex.IsMatch(tb.Text, strPattern) Then
                    Dim cursorpos As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), strPattern, "").Length
                    tb.Text = Regex.Replace(tb.Text, strPattern, "")
                    tb.SelectionStart = cursorpos

                    Dim H As Integer
                    Dim W As Integer
                    H = Me.Height / 2
                    W = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число (c запятой)!!!", Me, W, H, 3000)

                End If
            End If
            If DataGridView1K.CurrentCell.ColumnIndex = 7 Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim strPattern As String = "[^0-9]"

                If Regex.IsMatch(tb.Text, strPattern) Then

                    Dim cursorpos As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), strPattern, "").Length
                    tb.Text = Regex.Replace(tb.Text, strPattern, "")
                    tb.SelectionStart = cursorpos

                    Dim H As Integer
                    Dim W As Integer
                    H = Me.Height / 2
                    W = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, W, H, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Looks up the picked slab in DataGridView6 among rows whose column 3 is "Плита", matching on
    ''' column 1 + space + column 9. It stores that row's column 7, the dimensions joined by "^", in
    ''' Plita for ComboBox2P_SelectedIndexChanged and Button4_Click.
    ''' </summary>
    Private Sub ComboBox1P_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1P.SelectedIndexChanged
        Try
            Dim i As Integer
            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Первоначальная_База.DataGridView6.Item(3, i).Value = "Плита" Then
                    If ComboBox1P.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                        Plita = Первоначальная_База.DataGridView6.Item(7, i).Value
                        ' Setting index 1 and then 0 makes SelectedIndexChanged fire even when
                        ' ComboBox2P was already on 0, so Label1P is rebuilt from the new Plita.
                        ' ComboBox3P returns to its first option, which Button4_Click writes as
                        ' "Гориз.".
                        ComboBox2P.SelectedIndex = 1
                        ComboBox2P.SelectedIndex = 0
                        ComboBox3P.SelectedIndex = 0
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Plita is split into three parts a^b^c, and the selected index picks which part is the length
    ''' L and which two form the section. With "100^200^3000", index 0 gives "100x200, L=3000мм",
    ''' index 1 gives "100x3000, L=200мм" and index 2 gives "200x3000, L=100мм". Any other part
    ''' count leaves the label as it was, and an empty Plita hides it.
    ''' </summary>
    Private Sub ComboBox2P_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2P.SelectedIndexChanged
        Try
            If Plita <> "" Then
                Dim astrSourceArray() As String
                astrSourceArray = Plita.Split("^"c)
                If astrSourceArray.Length = 3 Then
                    Label1P.Visible = True
                    If ComboBox2P.SelectedIndex = 0 Then
                        Label1P.Text = astrSourceArray(0) + "x" + astrSourceArray(1) + ", L=" + astrSourceArray(2) + "мм"
                    End If
                    If ComboBox2P.SelectedIndex = 1 Then
                        Label1P.Text = astrSourceArray(0) + "x" + astrSourceArray(2) + ", L=" + astrSourceArray(1) + "мм"
                    End If
                    If ComboBox2P.SelectedIndex = 2 Then
                        Label1P.Text = astrSourceArray(1) + "x" + astrSourceArray(2) + ", L=" + astrSourceArray(0) + "мм"
                    End If
                End If
            Else
                Label1P.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox1p_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1P.KeyPress
        'code to allow digits, "-", "backspace" only - ignore everything else
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "-" Then
            'check for backspace
            If e.KeyChar <> ControlChars.Back Then
                'stop the character
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox2P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2P.KeyPress
        'code to allow digits and "backspace" only - ignore everything else'
        If Not Char.IsDigit(e.KeyChar) Then
            'check for backspace
            If e.KeyChar <> ControlChars.Back Then
                'stop the character
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the picked slab to DataGridView1P, handling kof99 as Button3_Click does. It requires a
    ''' slab and both coordinates but does not check ComboBox2P.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        kof99 = 1
        Try
            Try
                If ComboBox1P.SelectedIndex < 0 Then
                    MsgBox("Выберите плиту из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
                If TextBox1P.Text = "" Or TextBox2P.Text = "" Then
                    MsgBox("Укажите координаты расположение плиты!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            DataGridView1P.Rows.Add()
            DataGridView1P.Item(0, DataGridView1P.RowCount - 1).Value = CStr(DataGridView1P.RowCount)

            DataGridView1P.Item(1, DataGridView1P.RowCount - 1).ToolTipText = ComboBox1P.Text
            DataGridView1P.Item(1, DataGridView1P.RowCount - 1).Tag = 0
            Dim i As Integer
            ' Column 1 gets the catalogue name alone, without column 9. The loop has no Exit For,
            ' so if several rows build the same text the last one wins. Unlike
            ' ComboBox1P_SelectedIndexChanged, it does not check column 3 for "Плита".
            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value = ComboBox1P.Text Then

                    DataGridView1P.Item(1, DataGridView1P.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(1, i).Value
                End If
            Next
            DataGridView1P.Item(2, DataGridView1P.RowCount - 1).Value = TextBox1P.Text
            DataGridView1P.Item(3, DataGridView1P.RowCount - 1).Value = TextBox2P.Text
            If ComboBox3P.SelectedIndex = 0 Then
                DataGridView1P.Item(4, DataGridView1P.RowCount - 1).Value = "Гориз."
            Else
                DataGridView1P.Item(4, DataGridView1P.RowCount - 1).Value = "Верт."
            End If

            Dim astrSourceArray() As String

            ' Columns 6 and 7 receive the two section sizes for the chosen orientation, smaller
            ' first, compared as numbers through CDbl. For example, Plita "200^100^3000" with
            ' index 0 compares 200 < 100, which is false, so column 6 gets "100" and column 7 gets
            ' "200". If Plita does not split into three parts, both columns stay empty.
            astrSourceArray = Plita.Split("^"c)
            If astrSourceArray.Length = 3 Then
                Label1P.Visible = True
                If ComboBox2P.SelectedIndex = 0 Then
                    If CDbl(astrSourceArray(0)) < CDbl(astrSourceArray(1)) Then
                        DataGridView1P.Item(6, DataGridView1P.RowCount - 1).Value = astrSourceArray(0)
                        DataGridView1P.Item(7, DataGridView1P.RowCount - 1).Value = astrSourceArray(1)
                    Else
                        DataGridView1P.Item(6, DataGridView1P.RowCount - 1).Value = astrSourceArray(1)
                        DataGridView1P.Item(7, DataGridView1P.RowCount - 1).Value = astrSourceArray(0)
                    End If
                End If
                If ComboBox2P.SelectedIndex = 1 Then
                    If CDbl(astrSourceArray(0)) < CDbl(astrSourceArray(2)) Then
                        DataGridView1P.Item(6, DataGridView1P.RowCount - 1).Value = astrSourceArray(0)
                        DataGridView1P.Item(7, DataGridView1P.RowCount - 1).Value = astrSourceArray(2)
                    Else
                        DataGridView1P.Item(6, DataGridView1P.RowCount - 1).Value = astrSourceArray(2)
                        DataGridView1P.Item(7, DataGridView1P.RowCount - 1).Value = astrSourceArray(0)
                    End If
                End If
                If ComboBox2P.SelectedIndex = 2 Then
                    If CDbl(astrSourceArray(1)) < CDbl(astrSourceArray(2)) Then
                        DataGridView1P.Item(6, DataGridView1P.RowCount - 1).Value = astrSourceArray(1)
                        DataGridView1P.Item(7, DataGridView1P.RowCount - 1).Value = astrSourceArray(2)
                    Else
                        DataGridView1P.Item(6, DataGridView1P.RowCount - 1).Value = astrSourceArray(2)
                        DataGridView1P.Item(7, DataGridView1P.RowCount - 1).Value = astrSourceArray(1)
                    End If
                End If
            End If

            DataGridView1P.ClearSelection()
            DataGridView1P.CurrentCell = Nothing

            kof99 = 0
            PERERISOVKA()
        Catch ex As Exception

        End Try
        kof99 = 0

    End Sub


    ''' <summary>
    ''' Commits column 4 on change as the cable grid does: clearing the current cell ends the edit,
    ''' so the new value is stored at once.
    ''' </summary>
    Private Sub DataGridView1P_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1P.CurrentCellDirtyStateChanged
        Try
            If DataGridView1P.CurrentCell.ColumnIndex() = 4 Then

                DataGridView1P.CurrentCell = Nothing
                DataGridView1P.ClearSelection()
            End If
        Catch ex As Exception


        End Try
    End Sub
End Class
