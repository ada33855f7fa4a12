' Handles the specification part of the trench editor: opening the cable-adding window, clearing a
' section's specification, moving rows, editing a pair of numbers kept in a cell's Tag through
' context-menu text boxes, and rebuilding DataGridView2T from stored strings. Specifications are
' held as text in column 6 of Baza and BazaT, with records joined by "^" and fields by "*", and
' the Tag pair uses the same "*" joining. The menu's Opening handler sets koffs to 1 while it
' fills the boxes, so the TextChanged handlers, which act only when koffs is 0, do not write that
' fill back. Every Tag edit and row move ends with BAZAIZM(-1), and stroka10 picks the row whose
' Tag is read and written.
Imports System.ComponentModel

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' CPECIZMT takes its number of trench sections from this box's item count, one BazaT row per
    ''' item.
    ''' </summary>
    Friend WithEvents ComboBox2T As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Stays 0 until the first click on ToolStripButton3 has filled Добавить_КЛ.ComboBox1, then 1,
    ''' so the category list is built only once.
    ''' </summary>
    Dim MOZHNO1 As Integer
    '####################################################################################################################################################################################################################################################################################################################################################
    '#########################################################################СПЕЦИФИКАЦИЯ#######################################################################################################################################################################################################################################################################
    '####################################################################################################################################################################################################################################################################################################################################################
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Any exception here is swallowed, so a failure leaves this form enabled and shows
        ' nothing.
        Try

            If ComboBox1.Text = "" Then MsgBox("Выберите траншею!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
            If ComboBox2.Text = "" Then MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
            ' On the first call the category box gets two fixed entries and then each distinct
            ' value from column 3 of DataGridView6. Contains keeps out repeats, so a value found
            ' in ten rows is listed once.
            If MOZHNO1 = 0 Then
                Добавить_КЛ.Show() : Добавить_КЛ.Varint = 1
                Добавить_КЛ.ComboBox1.Items.Clear()
                Добавить_КЛ.ComboBox1.Items.Add("!Все")
                Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
                For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Добавить_КЛ.ComboBox1.Items.Contains(Первоначальная_База.DataGridView6.Item(3, i).Value) = False Then
                        Добавить_КЛ.ComboBox1.Items.Add(Первоначальная_База.DataGridView6.Item(3, i).Value)
                    End If
                Next
                Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
                ' Later clicks skip the rebuild, so values added to DataGridView6 afterwards do
                ' not appear in the list.
                MOZHNO1 = 1
            Else
                Добавить_КЛ.Show() : Добавить_КЛ.Varint = 1
                ' Clearing the text and then putting it back raises TextChanged on ComboBox3
                ' twice, so whatever that box does on a text change runs again with the same text.
                Dim s1 As String = Добавить_КЛ.ComboBox3.Text
                Добавить_КЛ.ComboBox3.Text = ""
                Добавить_КЛ.ComboBox3.Text = s1
            End If
            ' This form is disabled after the add window is shown, so input goes to that window
            ' instead.
            Me.Enabled = False

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Try
            ' SelectedIndex is used directly as the row of Baza, so a section must be selected and
            ' not just typed.
            If ComboBox2.SelectedIndex = -1 Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            Dim s1 As String = "Вы уверены, что хотите ОЧИСТИТЬ спецификацию выбранного участка???"
            Dim messageBoxTitle As String
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            messageBoxTitle = "Сообщение"
            Dim response As MsgBoxResult = MsgBox(s1, buttons + MsgBoxStyle.Question + TopMostMsg, messageBoxTitle)
            ' With YesNoCancel only Yes carries on; Abort and Ignore cannot be returned by this
            ' dialog.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then Exit Sub
            DataGridView1.Rows.Clear()
            ' Emptying column 6 of the section's Baza row removes its stored specification before
            ' CPECIZM is called.
            Baza(ComboBox2.SelectedIndex, 6) = ""
            CPECIZM()
            Try
                ' rng.Next(2000, 2000) always returns 2000 because the lower and upper bounds are
                ' equal; the same holds for the height of 100.
                Dim messageForm As New ToastForm(rng.Next(2000, 2000), "Спецификация удалена!!!") With {.Height = rng.Next(100, 100)}
                messageForm.Show()
            Catch
            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        Try
            ' Only clicks in column 13 act; the row's column 1 and column 10 values are passed on.
            ' A header click has RowIndex -1, and the exception that follows is swallowed.
            If e.ColumnIndex = 13 Then
                Кабель_основная.INFOKATALOGKL(DataGridView2.Item(1, e.RowIndex).Value, DataGridView2.Item(10, e.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ContextMenuStrip1s_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1S.Opening, ContextMenuStrip2S.Opening
        ' With koffs at 1, filling the text boxes below raises TextChanged without rewriting the
        ' Tag or calling BAZAIZM.
        koffs = 1
        ' ContextMenuStrip2S is the same menu on DataGridView1T (boxes 3 and 4): the menu's grid and its two boxes.
        Dim m As ContextMenuStrip = sender
        Dim g As DataGridView = m.SourceControl
        Try
            If stroka11 = 2 Then
                ' The Tag holds "first*second". A Tag with no "*" makes mas(1) throw; the catch
                ' skips the rest, and koffs is still reset after the Try.
                If g.Item(2, stroka10).Tag <> "" Then
                    Dim mas As String() = g.Item(2, stroka10).Tag.ToString.Split("*")
                    m.Items(1).Text = mas(0)
                    m.Items(3).Text = mas(1)
                Else
                    m.Items(1).Text = ""
                    m.Items(3).Text = ""
                End If
            End If
        Catch ex As Exception

        End Try
        ' This reset sits outside the Try so that it runs even when filling the boxes fails.
        koffs = 0
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged, ToolStripTextBox3.TextChanged, ToolStripTextBox4.TextChanged
        ' Boxes 3 and 4 are the same pair in ContextMenuStrip2S on DataGridView1T: the box, its menu's pair and grid.
        Dim t As ToolStripTextBox = sender
        ' Menu items 1 and 3 must be ToolStripTextBox controls, because they are cast here for any
        ' menu that uses this handler.
        Dim t1 As ToolStripTextBox = t.Owner.Items(1), t2 As ToolStripTextBox = t.Owner.Items(3)
        Try
            If koffs = 0 Then
                Try
                    Dim m As Integer = t.SelectionStart
                    ' A dot becomes a comma and the caret is put back where it was. Setting Text
                    ' raises this handler again; that nested run finds no dot, writes the Tag and
                    ' calls BAZAIZM before this run does the same.
                    If t.Text.Contains(".") Then
                        t.Text = t.Text.Replace(".", ",")
                        t.SelectionStart = m
                    End If
                Catch ex As Exception

                End Try
                Dim g As DataGridView = CType(t.Owner, ContextMenuStrip).SourceControl
                ' The Tag is cleared unless both boxes hold text. For example "1,5" and "2" give
                ' "1,5*2", which the Opening handler splits back apart.
                If t1.Text = "" Or t2.Text = "" Then
                    g.Item(2, stroka10).Tag = ""
                Else
                    g.Item(2, stroka10).Tag = t1.Text & "*" & t2.Text
                End If
                Dim kst As Integer = -1
                BAZAIZM(kst)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripTextBox2_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox2.TextChanged
        Try
            If koffs = 0 Then
                Try
                    ' Works like the shared handler above, but it is fixed to ToolStripTextBox1 as
                    ' the first value and DataGridView1 as the grid.
                    Dim m As Integer = Me.ToolStripTextBox2.SelectionStart
                    If ToolStripTextBox2.Text.Contains(".") Then
                        ToolStripTextBox2.Text = ToolStripTextBox2.Text.Replace(".", ",")
                        Me.ToolStripTextBox2.SelectionStart = m
                    End If
                Catch ex As Exception

                End Try
                If ToolStripTextBox1.Text = "" Or ToolStripTextBox2.Text = "" Then
                    DataGridView1.Item(2, stroka10).Tag = ""
                Else
                    DataGridView1.Item(2, stroka10).Tag = ToolStripTextBox1.Text & "*" & ToolStripTextBox2.Text
                End If
                Dim kst As Integer = -1
                BAZAIZM(kst)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TToolStripTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress, ToolStripTextBox3.KeyPress, ToolStripTextBox4.KeyPress
        ' Lets through only digits, comma, dot and Backspace; setting Handled drops any other key.
        ' Dots are changed to commas later in TextChanged.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub TToolStripTextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Try
            If DataGridView1.RowCount = 0 Then MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
            ' The current row's index is taken before the move and used below for the column 0
            ' swap, which assumes the selected cell lies in the current row.
            Dim ТЕКУЩАЯ_СТРОКА1 = DataGridView1.CurrentRow.Index
            With DataGridView1
                Dim count As Integer = .Rows.Count
                Dim idx As Integer = .SelectedCells(0).OwningRow.Index
                ' The first row cannot move up; Return skips both the swap and BAZAIZM.
                If idx = 0 Then Return
                Dim colum = .SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = .Rows(idx)
                ' The row object is removed and inserted one place higher, and the same column is
                ' selected again so repeated clicks keep moving it.
                .Rows.Remove(row)
                .Rows.Insert(idx - 1, row)
                .ClearSelection()
                .Rows(idx - 1).Cells(colum).Selected = True
                .CurrentCell = .Rows(idx - 1).Cells(colum)
            End With
            Try
                ' Swapping column 0 back keeps the numbering in place. If row 3 shows "3" and
                ' moves to index 2, the values are swapped so index 2 still shows the number it
                ' had before.
                Dim Текст_строки_1 As String = DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1).Value
                DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1).Value = DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1 - 1).Value
                DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1 - 1).Value = Текст_строки_1
            Catch ex As Exception

            End Try
            BAZAIZM(-1)
        Catch
            Try
                Dim messageForm As New ToastForm(rng.Next(2000, 2000), "Выделите строку/ячейку!!!") With {.Height = rng.Next(100, 100)}
                messageForm.Show()
            Catch
            End Try
        End Try
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Try
            If DataGridView1.RowCount = 0 Then MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : Exit Sub
            Dim ТЕКУЩАЯ_СТРОКА1 = DataGridView1.CurrentRow.Index
            With DataGridView1
                Dim count As Integer = .Rows.Count
                Dim idx As Integer = .SelectedCells(0).OwningRow.Index
                ' The mirror of ToolStripButton5: the last row cannot move down, and the column 0
                ' swap uses the next row.
                If idx = count - 1 Then Return
                Dim colum = .SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = .Rows(idx)
                .Rows.Remove(row)
                .Rows.Insert(idx + 1, row)
                .ClearSelection()
                .Rows(idx + 1).Cells(colum).Selected = True
                .CurrentCell = .Rows(idx + 1).Cells(colum)
            End With
            Try
                Dim Текст_строки_1 As String = DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1).Value
                DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1).Value = DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1 + 1).Value
                DataGridView1.Item(0, ТЕКУЩАЯ_СТРОКА1 + 1).Value = Текст_строки_1
            Catch ex As Exception

            End Try
            BAZAIZM(-1)
        Catch
            Try
                Dim messageForm As New ToastForm(rng.Next(2000, 2000), "Выделите строку/ячейку!!!") With {.Height = rng.Next(100, 100)}
                messageForm.Show()
            Catch
            End Try
        End Try
    End Sub
    '#####################################################################################################################################################################################################################################################################################################################################################################
    '############################################################################################################################## ТОЛЬКО СПЕЦИФИКАЦИЯ ДЛЯ ТРАНШЕИ ######################################################################################################################
    '#####################################################################################################################################################################################################################################################################################################################################################################

    Private Sub CPECIZMT()
        ' Held at 0 while the grid is rebuilt and set to 1 only at the end.
        MOZHNOIZMT = 0
        Try
            DataGridView2T.Rows.Clear()
            For j1 = 0 To ComboBox2T.Items.Count - 1
                Try
                    ' Column 6 of BazaT holds the section's records; an empty value adds no rows
                    ' for that section.
                    If BazaT(j1, 6) <> "" Then
                        Dim mas1() As String = BazaT(j1, 6).ToString.Split("^")                 'спецификация старая
                        For y1 = 0 To mas1.Length - 1
                            ' Fields by index: 0 name to column 1, 1 and 7 as "0" for False or
                            ' anything else for True in columns 2 and 8, 2 to 3, 3 to 4, 4 unit to
                            ' 5, 5 to 6, 6 to 7, 8 to 10 and 9 to 12. Columns 9 and 11 are left
                            ' empty.
                            Dim mas As String() = mas1(y1).Split("*")
                            DataGridView2T.Rows.Add()
                            ' Column 0 shows the section number counted from 1, so section index 0
                            ' shows "1".
                            DataGridView2T.Item(0, DataGridView2T.RowCount - 1).Value = CStr(j1 + 1)
                            DataGridView2T.Item(1, DataGridView2T.RowCount - 1).Value = mas(0)
                            DataGridView2T.Item(1, DataGridView2T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If mas(1) = "0" Then
                                DataGridView2T.Item(2, DataGridView2T.RowCount - 1).Value = False
                            Else : DataGridView2T.Item(2, DataGridView2T.RowCount - 1).Value = True : End If
                            DataGridView2T.Item(3, DataGridView2T.RowCount - 1).Value = mas(2)
                            DataGridView2T.Item(4, DataGridView2T.RowCount - 1).Value = mas(3)
                            ' "м2" and "м3" are shown with superscripts as "м²" and "м³"; any
                            ' other unit is copied unchanged.
                            If mas(4) = "м2" Then DataGridView2T.Item(5, DataGridView2T.RowCount - 1).Value = "м²"
                            If mas(4) = "м3" Then DataGridView2T.Item(5, DataGridView2T.RowCount - 1).Value = "м³"
                            If mas(4) <> "м2" And mas(4) <> "м3" Then DataGridView2T.Item(5, DataGridView2T.RowCount - 1).Value = mas(4)
                            DataGridView2T.Item(6, DataGridView2T.RowCount - 1).Value = mas(5)
                            DataGridView2T.Item(7, DataGridView2T.RowCount - 1).Value = mas(6)
                            DataGridView2T.Item(6, DataGridView2T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If mas(7) = "0" Then
                                DataGridView2T.Item(8, DataGridView2T.RowCount - 1).Value = False
                            Else : DataGridView2T.Item(8, DataGridView2T.RowCount - 1).Value = True : End If
                            DataGridView2T.Item(10, DataGridView2T.RowCount - 1).Value = mas(8)
                            DataGridView2T.Item(12, DataGridView2T.RowCount - 1).Value = mas(9)
                            ' Only a 12-field record carries the Tag pair. For example "…*3*4"
                            ' gives the Tag "3*4"; 10 or 11 fields give an empty Tag.
                            If mas.Length = 12 Then
                                DataGridView2T.Item(2, DataGridView2T.RowCount - 1).Tag = mas(10) & "*" & mas(11)
                            Else : DataGridView2T.Item(2, DataGridView2T.RowCount - 1).Tag = "" : End If
                        Next
                    End If 'спецификация старая
                Catch ex As Exception

                End Try
                ' Selection is cleared after each section, so no row is left selected once the
                ' grid is rebuilt.
                DataGridView2T.CurrentCell = Nothing
                DataGridView2T.ClearSelection()
            Next
        Catch ex As Exception

        End Try
        MOZHNOIZMT = 1
    End Sub

End Class
