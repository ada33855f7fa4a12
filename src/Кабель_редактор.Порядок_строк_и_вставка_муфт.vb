' Reorders the rows of DataGridView1 and opens the editor forms that work on it. Two toolbar
' buttons move the selected row one step down or up, past the next visible row whose column 1
' value is checked. The point-number sort uses the same upward move many times: first as a
' selection sort of "Кабельная линия", "Закрытый переход" and "Муфта" rows by the numbers in
' column 3, then to pull each pipe row up to sit just under the row with the same column 3 value.
' The shared flag koff is 1 while a handler runs and is set back to 0 at its end. Other handlers
' resize the toolbar progress bar, show columns 16 and 19 before opening Кабель_редактор7 or
' Кабель_редактор9, and fill Кабель_редактор8 from the row at index stroka.
Imports System.Threading
Imports System
Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.String
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports System.Net.Mail
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that ToolStrip1_ItemClicked below can attach to it through Handles.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' &amp;H1000 is the same bit as MsgBoxStyle.SystemModal, so adding it to a MsgBox style keeps
    ''' the box above other windows.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000     'TopMost MsgBox constant

    ''' <summary>
    ''' Moves the selected row down past the next row that is both visible and checked in column 1.
    ''' Hidden or unchecked rows in between keep their places. If nothing is selected,
    ''' SelectedCells.Item(0) throws, the Catch swallows it, and nothing moves.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click

        ' koff stays 1 on every path until the Finish label, including the empty-grid message and
        ' any caught exception.
        koff = 1

        Try

            ' An empty grid stops the handler with an error box; the Try only guards the check
            ' itself.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception

        End Try

        With DataGridView1
            Try
                Dim nrow As Integer = .Rows.Count
                Dim row As Integer = .SelectedCells.Item(0).OwningRow.Index
                Dim Kolich As Integer = 1
                ' The last row has nothing below it, so there is no move.
                If row = (nrow - 1) Then GoTo Finish
                Dim Col As Integer = .SelectedCells.Item(0).OwningColumn.Index
                Dim CurRow As DataGridViewRow = .Rows(row)
                ' Kolich counts the rows that are skipped. The search gives up without moving once
                ' row + Kolich reaches the last index, so the target must be found before that.
                Do While Not (.Rows(row + Kolich).Visible) Or (.Rows(row + Kolich).Cells(1).Value = False)
                    Kolich += 1
                    If row + Kolich = (nrow - 1) Then GoTo Finish
                Loop
                ' After Remove, the target row's index drops by one, so Insert at row + Kolich
                ' puts the moved row just below it. Example: row 2 with target 4 (Kolich 2); the
                ' target becomes 3 and the moved row lands at 4.
                .Rows.Remove(CurRow)
                .Rows.Insert(row + Kolich, CurRow)
                .ClearSelection()
                .Rows(row + Kolich).Cells(Col).Selected = True
                ' Selection and the current cell follow the moved row, so pressing again keeps
                ' moving the same row.
                .CurrentCell = .Rows(row + Kolich).Cells(Col)
            Catch
            End Try
        End With

Finish:
        ' Blocks the UI thread for 100 ms before koff is cleared.
        Thread.Sleep(100)

        koff = 0

    End Sub

    ''' <summary>
    ''' Mirror of the move-down handler: moves the selected row up past the previous visible row
    ''' that is checked in column 1.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click

        koff = 1

        Try

            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception

        End Try

        With DataGridView1
            Try
                Dim nrow As Integer = .Rows.Count
                Dim row As Integer = .SelectedCells.Item(0).OwningRow.Index
                Dim Kolich As Integer = 1
                ' Row 0 has nothing above it.
                If row = 0 Then GoTo Finish
                Dim Col As Integer = .SelectedCells.Item(0).OwningColumn.Index
                Dim CurRow As DataGridViewRow = .Rows(row)

                ' The scan gives up once row - Kolich reaches index 0, so index 0 is never a
                ' target after a skip.
                Do While Not (.Rows(row - Kolich).Visible) Or (.Rows(row - Kolich).Cells(1).Value = False)
                    Kolich += 1
                    If row - Kolich = 0 Then GoTo Finish
                Loop

                ' Rows above the removed row keep their indices, so Insert at row - Kolich puts
                ' the moved row in the target's place and pushes the target down. Example: row 5
                ' with target 3 puts the moved row at 3 and the target at 4.
                .Rows.Remove(CurRow)
                .Rows.Insert(row - Kolich, CurRow)
                .ClearSelection()
                .Rows(row - Kolich).Cells(Col).Selected = True
                .CurrentCell = .Rows(row - Kolich).Cells(Col)
            Catch
            End Try
        End With

Finish:
        Thread.Sleep(100)

        koff = 0

    End Sub

    ''' <summary>
    ''' Sorts the visible "Кабельная линия", "Закрытый переход" and "Муфта" rows by the point
    ''' numbers in column 3. Then each visible pipe row is moved up to sit just under the first
    ''' other visible row that shares its column 3 text. Rows are moved only through the same
    ''' single-step upward move, so hidden or unchecked rows are never reordered.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click

        koff = 1

        Try

            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Finish
            End If
        Catch ex As Exception

        End Try

        ' When the filter is "!Все" and the list does not have exactly two items, the handler only
        ' warns and sorts nothing.
        If (ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2) Then
            MsgBox("Не рекомендуется нумеровать все линии в файле!!!", vbSystemModal + vbCritical, "Ошибка")
        Else

            Dim text_val As String = "Отсортировать по номеру точки???"
            Dim button_val As MsgBoxStyle = vbYesNoCancel
            Dim caption_val As String = "Сообщение"
            Dim result_yn As MsgBoxResult
            result_yn = MsgBox(text_val, button_val + MsgBoxStyle.Question + TopMostMsg, caption_val)

            ' Only a Yes answer goes on to the sort; every other result leaves the grid as it is.
            If (result_yn = vbNo) Or (result_yn = vbCancel) Or (result_yn = vbAbort) Or (result_yn = vbIgnore) Then

            Else

                Try
                    ' koff is 0 only while the four boxes are being checked and is set back to 1
                    ' before any row moves.
                    koff = 0
                    CheckBox2.Checked = True
                    CheckBox3.Checked = True
                    CheckBox4.Checked = True
                    CheckBox5.Checked = True
                    koff = 1
                Catch ex As Exception

                End Try

                Dim row As Integer = 0
                Try
                    ' Selection sort: for each qualifying index i, the smallest qualifying row
                    ' from i downward is found and then moved up to i.
                    For i = 0 To DataGridView1.RowCount - 1
                        If DataGridView1.Rows(i).Visible And (DataGridView1(6, i).Value = "Кабельная линия" Or DataGridView1(6, i).Value = "Закрытый переход" Or DataGridView1(6, i).Value = "Муфта") Then
                            ' Nom1 and Nom2 start at 10000, so the first row whose first number is
                            ' at most 10000 becomes the first candidate.
                            Dim Nom1 As String = "10000"
                            Dim Nom2 As String = "10000"

                            For j = i To DataGridView1.RowCount - 1
                                If DataGridView1.Rows(j).Visible And (DataGridView1(6, j).Value = "Кабельная линия" Or DataGridView1(6, j).Value = "Закрытый переход" Or DataGridView1(6, j).Value = "Муфта") Then
                                    Dim str As String = DataGridView1(3, j).Value
                                    ' Each run of digits in column 3 becomes one entry of pts;
                                    ' only the first two are used. Example: "12-3" gives {"12",
                                    ' "3"}.
                                    Dim matches = Regex.Matches(str, "[0-9]+(\[0-9]+)?")
                                    Dim matchList = matches.Cast(Of Object).Select(Function(M) CType(M, Match))
                                    Dim pts As String() = matchList.Select(Function(M) M.Groups(0).Value).ToArray()
                                    Dim nom1j As String = ""
                                    Dim nom2j As String = ""
                                    ' If column 3 has no digits, pts is empty and pts(0) throws;
                                    ' the outer Catch then ends the whole sort with no message.
                                    If pts.Length = 1 Then
                                        nom1j = pts(0)
                                    Else
                                        nom1j = pts(0)
                                        nom2j = pts(1)
                                    End If

                                    ' A row wins when its first number is smaller, or when the
                                    ' first numbers are equal and it has a single number or a
                                    ' smaller second one. A single-number winner sets Nom2 to -1,
                                    ' so later two-number rows with the same first number cannot
                                    ' beat it. Example: "5-2" then "5-1" picks "5-1", while a
                                    ' later "5" alone replaces both.
                                    If Not (CInt(Nom1) < CInt(nom1j)) Then
                                        If nom2j = "" Then
                                            Nom1 = nom1j
                                            Nom2 = "-1"
                                            row = j
                                        Else
                                            If CInt(Nom1) > CInt(nom1j) Then
                                                Nom1 = nom1j
                                                Nom2 = nom2j
                                                row = j
                                            Else
                                                If CInt(Nom2) > CInt(nom2j) Then
                                                    Nom1 = nom1j
                                                    Nom2 = nom2j
                                                    row = j
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                            Try
                                ' Each pass selects row y and moves it up past one visible checked
                                ' row. After each move y follows the picked row to its new index,
                                ' so the picked row climbs up to position i.
                                For y = row To i + 1 Step -1
                                    ' Hidden rows are skipped, and for them y simply counts down.
                                    If DataGridView1.Rows(y).Visible = True Then
                                        'ВЕРХ СТРОКИ ВЫБРАННОЙ
                                        DataGridView1.ClearSelection()
                                        DataGridView1.CurrentCell = DataGridView1(3, y)
                                        DataGridView1(3, y).Selected = True
                                        Try
                                            With DataGridView1
                                                Dim nrow As Integer = .Rows.Count
                                                ' row1 equals y, because that cell was just
                                                ' selected.
                                                Dim row1 As Integer = .SelectedCells.Item(0).OwningRow.Index
                                                Dim Kolich As Integer = 1
                                                ' Continue For moves on to the next y, not the next
                                                ' i.
                                                If row1 = 0 Then Continue For
                                                Dim Col As Integer = .SelectedCells.Item(0).OwningColumn.Index
                                                Dim CurRow As DataGridViewRow = .Rows(row1)
                                                Do While Not (.Rows(row1 - Kolich).Visible) Or (.Rows(row1 - Kolich).Cells(1).Value = False)
                                                    Kolich += 1
                                                    ' If the scan reaches index 0, this move is dropped
                                                    ' and y goes on counting down without being reset.
                                                    If row1 - Kolich = 0 Then Exit Try
                                                Loop
                                                .Rows.Remove(CurRow)
                                                .Rows.Insert(row1 - Kolich, CurRow)
                                                .ClearSelection()
                                                .Rows(row1 - Kolich).Cells(Col).Selected = True
                                                y = row1 - Kolich + 1
                                            End With
                                        Catch
                                        End Try
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        End If
                    Next

                    Try
                        ' Second pass over the visible "Трубный блок", "Труба под дорогой" and
                        ' "Труба с футляром" rows, which were not part of the sort.
                        For l = 0 To DataGridView1.RowCount - 1
                            If DataGridView1.Rows(l).Visible Then
                                If (DataGridView1(6, l).Value = "Трубный блок" Or DataGridView1(6, l).Value = "Труба под дорогой" Or DataGridView1(6, l).Value = "Труба с футляром") Then
                                    For r = 0 To DataGridView1.RowCount - 1
                                        If (l <> r) And DataGridView1.Rows(r).Visible Then
                                            ' The match is exact equality of the column 3 values,
                                            ' and only the first matching row r is used.
                                            If DataGridView1(3, r).Value = DataGridView1(3, l).Value Then
                                                Dim rr As Integer = r
                                                Try
                                                    ' When r lies below l, the range is empty and the
                                                    ' pipe row stays where it is.
                                                    For y1 = l To rr + 1 Step -1
                                                        ' Once y1 reaches rr + 1, the pipe row already sits
                                                        ' just below row r, so it is not moved again.
                                                        If DataGridView1.Rows(y1).Visible = True And y1 <> (rr + 1) Then
                                                            'ВЕРХ СТРОКИ ВЫБРАННОЙ
                                                            DataGridView1.ClearSelection()
                                                            DataGridView1.CurrentCell = DataGridView1(3, y1)
                                                            DataGridView1(3, y1).Selected = True
                                                            Try
                                                                With DataGridView1
                                                                    Dim nrow As Integer = .Rows.Count
                                                                    Dim row1 As Integer = .SelectedCells.Item(0).OwningRow.Index
                                                                    Dim Kolich As Integer = 1
                                                                    If row1 = 0 Then Continue For
                                                                    Dim Col As Integer = .SelectedCells.Item(0).OwningColumn.Index
                                                                    Dim CurRow As DataGridViewRow = .Rows(row1)
                                                                    Do While Not (.Rows(row1 - Kolich).Visible) Or (.Rows(row1 - Kolich).Cells(1).Value = False)
                                                                        Kolich += 1
                                                                        If row1 - Kolich = 0 Then Exit Try
                                                                    Loop
                                                                    .Rows.Remove(CurRow)
                                                                    .Rows.Insert(row1 - Kolich, CurRow)
                                                                    .ClearSelection()
                                                                    .Rows(row1 - Kolich).Cells(Col).Selected = True
                                                                    y1 = row1 - Kolich + 1
                                                                End With
                                                            Catch
                                                            End Try
                                                        End If
                                                    Next
                                                Catch ex As Exception

                                                End Try
                                                ' Leaves the search after the first match, whether
                                                ' or not a move took place.
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        ' Random.Next with equal bounds returns that bound, so the first argument
                        ' is always 2000 and the height is always 100.
                        Dim FinishForm As New ToastForm(rng.Next(2000, 2000), "Сортировка выполнена!!!")
                        FinishForm.Height = rng.Next(100, 100)
                        FinishForm.Show()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            End If

        End If

Finish:
        ' Reached on every exit, so koff always ends at 0.
        koff = 0

    End Sub

    ''' <summary>
    ''' Keeps the progress bar 192 pixels narrower than the toolbar; the width is only recomputed
    ''' when a toolbar item is clicked.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip1.ItemClicked
        Try
            ToolStripProgressBar1.Width = ToolStrip1.Width - 192
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows columns 16 and 19, updates the colour of ToolStripButton5 from
    ''' Первоначальная.STILLEPRPO, then opens Кабель_редактор7 owned by this form.
    ''' </summary>
    Private Sub ToolStripButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton16.Click
        Try
            DataGridView1.Columns(16).Visible = True
            DataGridView1.Columns(19).Visible = True

            ' Only the values 0 and 1 change the colour; any other value leaves it as it was.
            If Первоначальная.STILLEPRPO = 0 Then ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192)
            If Первоначальная.STILLEPRPO = 1 Then ToolStripButton5.BackColor = Color.FromArgb(224, 224, 224)

            Кабель_редактор7.Show(Me)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the coupling form Кабель_редактор8 from the row at index stroka, shows it at the mouse
    ''' position and disables this form. A failure while reading the row is swallowed by the inner
    ''' Try, and the form is still shown with whatever fields were set.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click, ToolStripMenuItem13.Click
        Try
            Try
                Кабель_редактор8.Label1.Text = "Расстояние от точки №" + DataGridView1.Rows(stroka).Cells(2).Value + DataGridView1.Rows(stroka).Cells(3).Value + ", м"

                ' The column 19 tooltip holds the distance inside fixed text. Removing the prefix
                ' and suffix leaves only the number, for example "12,5" from "Муфту соединительную
                ' ставим на расстоянии, м - 12,5 от начала участка!".
                If DataGridView1(19, stroka).ToolTipText.Contains("транспозиции") Then
                    Кабель_редактор8.TextBox1.Text = DataGridView1(19, stroka).ToolTipText.Replace("Муфту транспозиции ставим на расстоянии, м - ", "").Replace(" от начала участка!", "")
                Else
                    Кабель_редактор8.TextBox1.Text = DataGridView1(19, stroka).ToolTipText.Replace("Муфту соединительную ставим на расстоянии, м - ", "").Replace(" от начала участка!", "")
                End If
                ' A zero distance written as "0,0" is shown as "0".
                If Кабель_редактор8.TextBox1.Text = "0,0" Then
                    Кабель_редактор8.TextBox1.Text = "0"
                End If

                Dim naim As String = ""
                ' Column 18 holds "^"-separated entries. The text before the first "*" of each
                ' entry becomes a name in naim, followed by "**" and a tag.
                Dim prop_massiv() As String = DataGridView1.Rows(stroka).Cells(18).Value.ToString.Split("^")
                Try
                    ' With one item or fewer in ComboBox2, naim stays empty.
                    If ComboBox2.Items.Count > 1 Then
                        ' With no choice or the first item selected, every entry is tagged "Тран."
                        ' or "Соед." according to the tooltip.
                        If ComboBox2.SelectedIndex <= 0 Then
                            For i3 = 0 To prop_massiv.Length - 1
                                Dim propmassiv() As String = prop_massiv(i3).Split("*")
                                If naim = "" Then
                                    If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                        naim = propmassiv(0) + "**" + "Тран."
                                    Else
                                        naim = propmassiv(0) + "**" + "Соед."
                                    End If
                                Else
                                    If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                        naim = naim + "^" + propmassiv(0) + "**" + "Тран."
                                    Else
                                        naim = naim + "^" + propmassiv(0) + "**" + "Соед."
                                    End If
                                End If
                            Next
                        Else
                            ' Otherwise only the entry whose name equals the selected item gets
                            ' the coupling tag, and the rest get "Нет". Example: "A*x^B*y" with
                            ' "B" selected and a joint coupling gives "A**Нет^B**Соед.".
                            For i3 = 0 To prop_massiv.Length - 1
                                Dim propmassiv() As String = prop_massiv(i3).Split("*")
                                If naim = "" Then
                                    If propmassiv(0) = ComboBox2.SelectedItem Then
                                        If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                            naim = propmassiv(0) + "**" + "Тран."
                                        Else
                                            naim = propmassiv(0) + "**" + "Соед."
                                        End If
                                    Else
                                        naim = propmassiv(0) + "**" + "Нет"
                                    End If
                                Else
                                    If propmassiv(0) = ComboBox2.SelectedItem Then
                                        If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                            naim = naim + "^" + propmassiv(0) + "**" + "Тран."
                                        Else
                                            naim = naim + "^" + propmassiv(0) + "**" + "Соед."
                                        End If
                                    Else
                                        naim = naim + "^" + propmassiv(0) + "**" + "Нет"
                                    End If
                                End If
                            Next
                        End If
                    End If
                Catch ex As Exception

                End Try
                Кабель_редактор8.naim = naim
                Кабель_редактор8.varia = DataGridView1.Rows(stroka).Cells(24).Value
                ' A transposition tooltip sets the checkbox and the label "МТ-1"; any other
                ' tooltip sets "М-1".
                If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                    Кабель_редактор8.CheckBox15.Checked = True
                    Кабель_редактор8.TextBox4.Text = "МТ-1"
                Else
                    Кабель_редактор8.CheckBox15.Checked = False
                    Кабель_редактор8.TextBox4.Text = "М-1"
                End If
                Try
                    ' The coupling list is filled only while it is empty, so repeated openings do
                    ' not add duplicates. It takes column 1 of every DataGridView8 row whose
                    ' column 2 is "Муфта".
                    If Кабель_редактор8.ComboBox1.Items.Count = 0 Then
                        For muf = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1 Step 1
                            If Первоначальная_База.DataGridView8(2, muf).Value = "Муфта" Then
                                Кабель_редактор8.ComboBox1.Items.Add(Первоначальная_База.DataGridView8(1, muf).Value)
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
            Кабель_редактор8.Show(Me)
            Кабель_редактор8.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            ' This form is left disabled after Кабель_редактор8 opens, so input goes only to the
            ' editor.
            Me.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as ToolStripButton16_Click, but opens Кабель_редактор9.
    ''' </summary>
    Private Sub ToolStripButton18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton18.Click
        Try
            DataGridView1.Columns(16).Visible = True
            DataGridView1.Columns(19).Visible = True

            If Первоначальная.STILLEPRPO = 0 Then ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192)
            If Первоначальная.STILLEPRPO = 1 Then ToolStripButton5.BackColor = Color.FromArgb(224, 224, 224)

            Кабель_редактор9.Show(Me)

        Catch ex As Exception

        End Try
    End Sub

End Class
