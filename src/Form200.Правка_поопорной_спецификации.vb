' Edits a specification held in DataGridView500, where row 0 holds per-column multipliers and the
' other rows are items grouped by cell colour: a pink column 0 or a yellow column 1. Three menu
' commands rewrite column 0 with outline numbers taken from those colours. A mouse down on column
' 1 or 2 fills ContextMenuStrip100 with catalog analogs of that row and records the row in
' stroka10, so choosing an item can overwrite the row from the Каталог table. Cells past column 11
' accept only digits and commas, and each change there recomputes the row's weighted total into
' column 5.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Numbers rows without a separate first level. Rows before the first yellow row get "0.n",
    ''' because nomer - 1 is 0 then. Yellow and pink rows are blanked. Every plain row after the
    ''' first yellow row gets a flat running number. Example: plain, plain, yellow, plain, plain
    ''' gives "0.1", "0.2", "", "1", "2". Row 0 is skipped by every numbering loop, as it holds the
    ''' multipliers.
    ''' </summary>
    Private Sub ToolStripMenuItem53_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem53.Click
        Try
            Dim nomer As Integer = 1
            Dim podnomer As Integer = 1
            ' zheltayaBylo switches from sub-numbering to flat numbering once a yellow row has
            ' been passed, and never switches back; podnomer is never reset.
            Dim zheltayaBylo As Integer = 0
            For i = 1 To DataGridView500.RowCount - 1
                If DataGridView500.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) = False Then
                    If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow = False Then
                        If zheltayaBylo = 1 Then
                            DataGridView500.Item(0, i).Value = CStr(nomer)
                            nomer = nomer + 1
                        Else
                            DataGridView500.Item(0, i).Value = nomer - 1 & "." & podnomer
                            podnomer = podnomer + 1
                        End If
                    Else
                        If i = 0 Then
                            DataGridView500.Item(0, i).Value = ""
                            nomer = nomer + 1
                        Else
                            DataGridView500.Item(0, i).Value = ""
                            zheltayaBylo = 1
                        End If
                    End If
                Else
                    DataGridView500.Item(0, i).Value = ""
                End If
            Next
            Try
                ' rng.Next(2000, 2000) returns 2000 because its bounds are equal, so the first
                ' constructor argument is always 2000 and the height always 100. A failure to show
                ' the toast is ignored, and the numbering already written stays.
                Dim MyToast As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                MyToast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Three-level numbering: a pink row is level 1, a yellow row is level 2 under the last pink
    ''' row, and any other row is level 3 under the last yellow row. Trace: pink, yellow, plain,
    ''' plain, yellow, plain, pink, plain gives "1", "1.1", "1.1.1", "1.1.2", "1.2", "1.2.1", "2",
    ''' "2.1". Each counter holds the next number at its level, hence the "- 1" when a parent number
    ''' is printed. nomerUrov1 = 1 means no pink row has been seen yet.
    ''' </summary>
    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        Try
            Dim nomerUrov1 As Integer = 1
            Dim vj As Integer = 1
            Dim nomerUrov2 As Integer = 1
            Dim nomerUrov3 As Integer = 1
            Dim rozovayaBylo As Integer = 0
            For i = 1 To DataGridView500.RowCount - 1
                If DataGridView500.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    ' If yellow rows came before the first pink row, level 1 continues after them
                    ' instead of restarting. For example, yellow, plain, pink numbers the yellow
                    ' row "1", the plain row "1.1" and the pink row "2".
                    If nomerUrov2 <> 1 And rozovayaBylo = 0 And nomerUrov1 = 1 Then
                        nomerUrov1 = nomerUrov2
                        rozovayaBylo = 1
                    End If
                    DataGridView500.Item(0, i).Value = CStr(nomerUrov1)
                    nomerUrov1 = nomerUrov1 + 1
                    ' Each pink row restarts levels 2 and 3.
                    nomerUrov2 = 1
                    nomerUrov3 = 1
                Else
                    If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Then
                        If nomerUrov1 = 1 Then
                            DataGridView500.Item(0, i).Value = CStr(nomerUrov2)
                            nomerUrov2 = nomerUrov2 + 1
                            nomerUrov3 = 1
                        Else
                            DataGridView500.Item(0, i).Value = nomerUrov1 - 1 & "." & nomerUrov2
                            nomerUrov2 = nomerUrov2 + 1
                            nomerUrov3 = 1
                        End If
                    Else
                        ' With no pink row yet, a plain row hangs under the last yellow row, so
                        ' before any yellow row it reads "0.n".
                        If nomerUrov1 = 1 Then
                            DataGridView500.Item(0, i).Value = nomerUrov2 - 1 & "." & nomerUrov3
                            nomerUrov3 = nomerUrov3 + 1
                        Else
                            ' nomerUrov2 = 1 means no yellow row has appeared since the last pink
                            ' one, so the plain row hangs directly under the pink row, as in
                            ' "2.1".
                            If nomerUrov2 = 1 Then
                                DataGridView500.Item(0, i).Value = nomerUrov1 - 1 & "." & nomerUrov3
                                nomerUrov3 = nomerUrov3 + 1
                            Else
                                DataGridView500.Item(0, i).Value = nomerUrov1 - 1 & "." & nomerUrov2 - 1 & "." & nomerUrov3
                                nomerUrov3 = nomerUrov3 + 1
                            End If
                        End If
                    End If
                End If
            Next
            Try
                Dim MyToast As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                MyToast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Two-level numbering. Pink rows are blanked. Each yellow row takes the next whole number and
    ''' resets the sub-counter, and plain rows get "parent.sub". Example: yellow, plain, plain,
    ''' yellow, plain gives "1", "1.1", "1.2", "2", "2.1". Plain rows before any yellow row get
    ''' "0.n".
    ''' </summary>
    Private Sub ToolStripMenuItem55_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem55.Click
        Try
            Dim vj1 As Integer = 1
            Dim vjj1 As Integer = 1
            Dim nomer As Integer = 1
            Dim podnomer As Integer = 1
            For i = 1 To DataGridView500.RowCount - 1
                If DataGridView500.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView500.Item(0, i).Value = ""
                Else
                    If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Then
                        DataGridView500.Item(0, i).Value = CStr(nomer)
                        nomer = nomer + 1
                        podnomer = 1
                    Else
                        DataGridView500.Item(0, i).Value = nomer - 1 & "." & podnomer
                        podnomer = podnomer + 1
                    End If
                End If
            Next
            Try
                Dim MyToast As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                MyToast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only columns 1 and 2 react, though the selection is cleared for any cell. stroka10 and
    ''' stroka11 keep the row and column for ContextMenuStrip100_Click. A header click has row index
    ''' -1, which throws when the cell is read; the outer Try swallows it, so the selection is
    ''' cleared and the menu is unchanged.
    ''' </summary>
    Private Sub DataGridView500_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView500.CellMouseDown
        Try
            DataGridView500.ClearSelection()
            If e.ColumnIndex = 2 Or e.ColumnIndex = 1 Then
                DataGridView500.Item(e.ColumnIndex, e.RowIndex).Selected = True
                stroka10 = e.RowIndex
                stroka11 = e.ColumnIndex
                Try
                    ContextMenuStrip100.Items.Clear()
                Catch ex As Exception
                End Try
                ' Rows whose column 1 is yellow or pink get no analog items, and their menu stays
                ' empty.
                If DataGridView500(1, stroka10).Style.BackColor = Color.Yellow = False And DataGridView500(1, stroka10).Style.BackColor = Color.FromArgb(255, 192, 192) = False Then
                    Try
                        ' "АНАЛОГИ" is a caption item; ContextMenuStrip100_Click returns at once
                        ' when it is clicked.
                        ContextMenuStrip100.Items.Add("АНАЛОГИ")
                    Catch ex As Exception
                    End Try
                    If stroka11 = 2 Or stroka11 = 1 Then
                        Try
                            ' A catalog row matches when its Item(1) and Item(10), joined by a
                            ' space, equal the grid's column 2 and column 3 joined the same way.
                            ' When column 2 is empty, column 1 is used instead. This mirrors how
                            ' ContextMenuStrip100_Click writes Item(1) into column 2 or column 1.
                            ' Only the first match is used.
                            For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1
                                If DataGridView500(2, stroka10).Value <> "" Then
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView500(2, stroka10).Value + " " + DataGridView500(3, stroka10).Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                            ' Item(14) holds the analogs as one string separated
                                            ' by "^". Each part becomes a menu item, whose text is
                                            ' later matched against the same Item(1) + " " +
                                            ' Item(10) key.
                                            Dim OIparams As String() = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(14).ToString.Split(New Char() {"^"c})
                                            For Each s As String In OIparams
                                                ContextMenuStrip100.Items.Add(s)
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Else
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView500(1, stroka10).Value + " " + DataGridView500(3, stroka10).Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                            Dim OIparams As String() = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(14).ToString.Split(New Char() {"^"c})
                                            For Each s As String In OIparams
                                                ContextMenuStrip100.Items.Add(s)
                                            Next
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the row saved in stroka10 with the catalog row whose Item(1) + " " + Item(10)
    ''' equals the clicked item's text, after a Yes/No/Cancel prompt. No and Cancel leave the grid
    ''' as is. Only the first matching catalog row is applied. The success message follows any Yes
    ''' answer, whether or not a row matched.
    ''' </summary>
    Private Sub ContextMenuStrip100_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip100.ItemClicked
        Try
            If e.ClickedItem.Text = "АНАЛОГИ" Then Exit Sub
            Dim Message, Capt As String
            Dim Response As MsgBoxResult
            Dim Style As MsgBoxStyle
            Message = "Заменить на аналог???"
            Style = MsgBoxStyle.YesNoCancel
            Capt = "Сообщение"
            Response = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Capt)
            Dim r As Object = e.ClickedItem.Text
            If Response = MsgBoxResult.Yes Then    ' Пользователь нажал кнопку Yes.
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) = r And r <> "АНАЛОГИ" Then
                        ' A non-empty Item(2) goes to column 1 with Item(1) in column 2. Otherwise
                        ' Item(1) goes to column 1 and column 2 is emptied. CellMouseDown relies
                        ' on this layout when it picks column 2 or column 1 for the lookup.
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2).ToString <> "" Then
                            DataGridView500(1, stroka10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            DataGridView500(2, stroka10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                        Else
                            DataGridView500(1, stroka10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            DataGridView500(2, stroka10).Value = ""
                        End If
                        DataGridView500(3, stroka10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                        Try
                            ' Item(4) is divided by 1000 and shown with three decimals, so 2500
                            ' becomes 2.500 with the current culture's separator. If Item(4) does
                            ' not convert, column 6 keeps its old value.
                            DataGridView500(6, stroka10).Value = Format((CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000), "0.000")
                        Catch ex As Exception
                        End Try
                        DataGridView500(7, stroka10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                        ' Column 9 gets only the first "^"-separated part of Item(21), and stays
                        ' empty when Item(21) is null or empty.
                        DataGridView500(9, stroka10).Value = ""
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot DBNull.Value Then
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                Dim OIparams21 As String() = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split(New Char() {"^"c})
                                DataGridView500(9, stroka10).Value = OIparams21(0)
                            End If
                        End If
                        ' A non-empty Item(20) is copied into column 10 and puts the бомба image
                        ' in column 11. Otherwise both cells are cleared, with DBNull for the
                        ' image cell.
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot DBNull.Value Then
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) = "" Then
                                DataGridView500(10, stroka10).Value = ""
                                DataGridView500(11, stroka10).Value = DBNull.Value
                            Else
                                DataGridView500(10, stroka10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                DataGridView500(11, stroka10).Value = My.Resources.бомба
                            End If
                        Else
                            DataGridView500(10, stroka10).Value = ""
                            DataGridView500(11, stroka10).Value = DBNull.Value
                        End If
                        Try
                            ' Column 11 is hidden first and shown again only if some row still has
                            ' text in column 10.
                            DataGridView500.Columns(11).Visible = False
                            For rowIndex = 0 To DataGridView500.Rows.Count - 1
                                If DataGridView500.Item(10, rowIndex).Value <> "" And DataGridView500.Item(10, rowIndex).Value <> Nothing Then
                                    DataGridView500.Columns(11).Visible = True
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Strips trailing zeros, then a bare separator, from column 6. Setting
                            ' j to the new length makes the loop's Step -1 land on the new last
                            ' character. Trace "2.500": "2.50", then "2.5", then stop at 5. Trace
                            ' "3.000": the zeros go, then the separator, leaving "3". Text without
                            ' a separator is left unchanged.
                            Dim stroka As String = DataGridView500(6, stroka10).Value
                            If stroka <> Nothing Or stroka <> "" Then
                                If stroka.Contains(",") Or stroka.Contains(".") Then
                                    For j = stroka.Length - 1 To 0 Step -1
                                        If stroka(j) = "0" Then
                                            stroka = stroka.Substring(0, stroka.Length - 1)
                                            j = stroka.Length
                                        Else
                                            If stroka(j) = "," Or stroka(j) = "." Then
                                                stroka = stroka.Substring(0, stroka.Length - 1)
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    DataGridView500(6, stroka10).Value = stroka
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        Exit For
                    End If
                Next
                MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delete empties, and Ctrl+V fills, every selected cell outside columns 8, 11 and 12. Ctrl+V
    ''' writes the whole clipboard text into each cell, without splitting it by rows or tabs.
    ''' </summary>
    Private Sub DataGridView500_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView500.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For i = 0 To DataGridView500.SelectedCells.Count - 1
                    If DataGridView500.SelectedCells(i).ColumnIndex <> 12 And DataGridView500.SelectedCells(i).ColumnIndex <> 8 And DataGridView500.SelectedCells(i).ColumnIndex <> 11 Then
                        DataGridView500.SelectedCells(i).Value = ""
                    End If
                Next
            End If
            If e.KeyCode = Keys.V And e.Control Then
                For i = 0 To DataGridView500.SelectedCells.Count - 1
                    If DataGridView500.SelectedCells(i).ColumnIndex <> 12 And DataGridView500.SelectedCells(i).ColumnIndex <> 8 And DataGridView500.SelectedCells(i).ColumnIndex <> 11 Then
                        DataGridView500.SelectedCells(i).Value = Clipboard.GetText()
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hooks CellEditing500 when a cell past column 11 starts editing. The grid can reuse its
    ''' editing control, so the handler is removed before it is added to keep a single subscription.
    ''' It stays attached when a lower column is edited later, which is why CellEditing500 checks
    ''' the column again.
    ''' </summary>
    Public Sub editStart5000(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView500.EditingControlShowing
        Try
            If DataGridView500.RowCount > 1 Then
                If DataGridView500.CurrentCell.ColumnIndex > 11 Then
                    RemoveHandler DataGridView500.EditingControl.TextChanged, AddressOf CellEditing500
                    AddHandler DataGridView500.EditingControl.TextChanged, AddressOf CellEditing500
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CellEditing500(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView500.CurrentCell.ColumnIndex > 11 Then
                ' The cast assumes a text-box editor; any other editor type throws, the exception
                ' is swallowed, and the text is not filtered.
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9,]"
                ' Only digits and commas are allowed. Anything else is stripped, and the cursor
                ' moves back by the number of rejected characters that stood before it.
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, pattern) Then
                    ' Here we define the position within the string
                    Dim selectionIndex = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                    ' Here we remove any unwanted letters/characters
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, pattern, "")
                    ' Here we place the cursor in position (ommitting the removed characters before it)
                    tb.SelectionStart = selectionIndex
                    ' Setting tb.Text above raises TextChanged and re-enters this method. The
                    ' cleaned text has nothing to strip, so that pass stops at the IsMatch test.
                    ' The tooltip then shows near the form's centre for 3000 ms.
                    Dim Height3 As Integer
                    Height3 = Me.Height / 2
                    Dim Width3 As Integer
                    Width3 = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число через запятую!!!", Me, Width3, Height3, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rows whose column 1 is yellow are group rows and get no total.
    ''' </summary>
    Private Sub DataGridView500_CellValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView500.CellValueChanged
        Try
            ' The handler takes plain EventArgs, so the row and column come from casting e to
            ' DataGridViewCellEventArgs.
            Dim r As Integer = CType(e, DataGridViewCellEventArgs).RowIndex
            If DataGridView500.Item(1, r).Style.BackColor = Color.Yellow = False Then
                ' The changed row is totalled, but only while the current cell is right of column
                ' 11, so the cells the list build writes keep the build's totals.
                If CType(e, DataGridViewCellEventArgs).ColumnIndex > 11 And DataGridView500.CurrentCell.ColumnIndex > 11 Then
                    Dim slojenie As Double = 0
                    ' The sum starts at column 13, so column 12 can be edited but is not counted.
                    ' Each value is multiplied by row 0's value in the same column, e.g. 2 × 1.5 +
                    ' 3 × 0.2 = 3.6. Empty cells are skipped. Text that fails to convert empties
                    ' column 5.
                    For i = 13 To DataGridView500.ColumnCount - 1
                        If DataGridView500(i, r).Value <> "" Then
                            slojenie = slojenie + (CDbl(DataGridView500(i, r).Value) * CDbl(DataGridView500(i, 0).Value))
                        End If
                    Next
                    ' Writing column 5 raises CellValueChanged again, but column 5 is not past 11,
                    ' so the handler does not recurse. A filled cell whose row 0 multiplier is
                    ' empty text makes CDbl fail with InvalidCastException, which also empties
                    ' column 5.
                    DataGridView500(5, r).Value = CStr(slojenie)
                End If
            End If
        Catch ex As InvalidCastException
            ' Only conversion failures are reported. Any other exception is ignored, and column 5
            ' keeps its last value.
            DataGridView500(5, CType(e, DataGridViewCellEventArgs).RowIndex).Value = ""
            Tt.Show("Введите число через запятую!!!", Me, Me.Width \ 2, Me.Height \ 2, 3000)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the form as a 660-pixel-high strip across the full width of the primary screen's
    ''' working area. Its bottom edge meets the bottom of that area, and Left works out to 0.
    ''' </summary>
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        Try
            WindowState = FormWindowState.Normal
            Height = 660
            Width = Screen.PrimaryScreen.WorkingArea.Width
            Top = Screen.PrimaryScreen.WorkingArea.Height - Height
            Left = Screen.PrimaryScreen.WorkingArea.Width - Width
            Me.BringToFront()
            ' The flags value 3 combines SWP_NOSIZE and SWP_NOMOVE, so the zero arguments are
            ' ignored and only the z-order changes. TopMost is set to False right after the form
            ' is raised.
            SetWindowPos(Me.Handle, HWND_TOPMOST, 0, 0, 0, 0, 3)
            TopMost = False
            Me.Update()
        Catch ex As Exception
        End Try
    End Sub
End Class
