' Handles the specification grids of the trench editor form. It toggles each tab's section list,
' clears or browses a record picture, and writes flag and text edits from DataGridView2D back into
' the packed string in BazaD. It also marks and unmarks rows with the "/тр.бл." suffix, edits a
' spec cell's two-part tag through context-menu text boxes, and moves spec rows up or down.
' stroka10D picks the grid row that the context-menu actions touch. koffs is raised while the menu
' fills its text boxes so their TextChanged handlers do not write back, and tag edits and row
' moves finish with BAZAIZMD(-1).
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.ComponentModel


Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index that ToolStripMenuItem4/5 and the tag editor use as their target row.
    ''' </summary>
    Public stroka10D As Integer   'текущая строка в поиске 
    ''' <summary>
    ''' The context menu loads the tag text boxes only when this equals 2.
    ''' </summary>
    Public stroka11D As Integer   'текущая строка в РЕЗУЛЬТАТЕ поиск

    ' Shows or hides the list under the tab's section tabs: all sections of the open trench (Button12) or the road
    ' crossing (Button12D), the spec grid of the joint, closed-crossing, metal, lighting and substation tabs.
    Private Sub Button12D_Click(sender As Object, e As EventArgs) Handles Button12D.Click, Button12.Click, Button12U.Click, Button12G.Click, Button12M.Click, Button12O.Click, Button12P.Click
        ' Select Case True runs the first Case whose test is True, so each button gets its own
        ' grid and tab pair, and Button12D falls through to Case Else.
        Select Case True
            Case sender Is Button12 : СписокПоказать(DataGridView2, TabControl3)
            Case sender Is Button12U : СписокПоказать(DataGridView2U, TabControl12)
            Case sender Is Button12G : СписокПоказать(DataGridView2G, TabControl8)
            Case sender Is Button12M : СписокПоказать(DataGridView2M, TabControl10)
            Case sender Is Button12O : СписокПоказать(DataGridView2O, TabControl16)
            Case sender Is Button12P : СписокПоказать(DataGridView2P, TabControl18)
            Case Else : СписокПоказать(DataGridView2D, TabControl6)
        End Select
    End Sub
    ''' <summary>
    ''' Showing the grid docks the tab control to the top, and hiding it docks the tab control back
    ''' to Fill. The parameter names are those of the road-crossing pair, but every pair is passed
    ''' through them.
    ''' </summary>
    Private Sub СписокПоказать(DataGridView2D As DataGridView, TabControl6 As TabControl)
        Try
            If DataGridView2D.Visible = False Then
                TabControl6.Dock = DockStyle.Top
                DataGridView2D.Visible = True
            Else
                DataGridView2D.Visible = False
                TabControl6.Dock = DockStyle.Fill
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Picture of the record (every tab through КартинкаУбрать / КартинкаВыбрать): clear, or take a file (copied on save).
    Private Sub КартинкаОчистить(ComboBox1D As ComboBox, PictureBox1D As PictureBox, ByRef PamkartinkaD As String)
        'ОЧИСТКА
        Try

            ' With no trench selected, both the picture box and the path are left untouched.
            If ComboBox1D.SelectedItem = Nothing Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            ' The box and the path are cleared together so the path the caller keeps matches what
            ' is shown.
            ReplacePicture(PictureBox1D, Nothing)
            PamkartinkaD = ""

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The paths are ByRef so the caller's own fields receive the chosen file.
    ''' </summary>
    Private Sub КартинкаОбзор(ComboBox1D As ComboBox, PictureBox1D As PictureBox, ByRef PamkartinkaD As String, ByRef PamkartinkaDOLD As String)
        'ОБЗОР
        Try

            If ComboBox1D.SelectedItem = Nothing Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1.Multiselect = False
            openFileDialog1.Filter = "Файлы изображения|*.jpg;*.gif;*.png;*.bmp;"

            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' If the file cannot be loaded as an image, Image.FromFile throws and the Catch
                ' swallows it. Because the path assignments come after this line, neither path
                ' changes in that case.
                ReplacePicture(PictureBox1D, Image.FromFile(openFileDialog1.FileNames(0)))
                PamkartinkaD = openFileDialog1.FileNames(0)
                ' Picking a new file always empties the old-path value, so only the new path stays
                ' set.
                PamkartinkaDOLD = ""
            Else

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView2D_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2D.CellValueChanged
        Try
            ' Columns 2, 8 and 12 map to fields 1, 7 and 9 of one '*'-separated unit inside the
            ' '^'-separated list kept in BazaD(nomerZapisi - 1, 6). Edits are written back only while
            ' MOZHNOIZMD is 1.
            If e.ColumnIndex = 2 Or e.ColumnIndex = 8 Or e.ColumnIndex = 12 Then
                If MOZHNOIZMD = 1 Then

                    Dim nomerZapisi As Integer
                    ' Column 0 holds the record number, which is 1-based, so BazaD is read at nomerZapisi
                    ' - 1.
                    nomerZapisi = CType(DataGridView2D.Item(0, e.RowIndex).Value, Integer)

                    Dim stol As Integer
                    stol = 0

                    Dim strokaNov As String
                    strokaNov = ""

                    Try
                        ' Counts how many rows directly above carry the same record number, which
                        ' gives this row's position in the record's '^' list. Example: column 0
                        ' holds 5,5,5,6 and row 2 is edited; rows 1 and 0 match, so stol = 2 and
                        ' the third unit is rewritten. Rows of one record must therefore be
                        ' contiguous and in unit order.
                        For i As Integer = e.RowIndex - 1 To 0 Step -1

                            ' The scan stops at the first row with a different record number. If a
                            ' read throws, stol keeps the count reached so far.
                            If DataGridView2D.Item(0, i).Value <> CStr(nomerZapisi) Then
                                Exit For
                            Else
                                stol = stol + 1
                            End If

                        Next

                    Catch ex As Exception

                    End Try

                    Dim strokaIZ As String = BazaD(nomerZapisi - 1, 6).ToString
                    ' Only the unit at index stol is rebuilt; every other unit is copied back
                    ' verbatim.
                    Dim usliA() As String = strokaIZ.Split("^")


                    For i As Integer = 0 To usliA.Length - 1
                        If i = stol Then
                            ' The unit must have at least ten '*' fields. Otherwise index 9
                            ' throws, the outer Catch drops the whole edit, and BazaD stays
                            ' unchanged.
                            Dim stavka1A() As String = usliA(i).Split("*")

                            ' A checked cell is stored as "1"; any other value is stored as "0".
                            If DataGridView2D.Item(2, e.RowIndex).Value = True Then
                                stavka1A(1) = "1"
                            Else
                                stavka1A(1) = "0"
                            End If

                            If DataGridView2D.Item(8, e.RowIndex).Value = True Then
                                stavka1A(7) = "1"
                            Else
                                stavka1A(7) = "0"
                            End If

                            stavka1A(9) = CStr(DataGridView2D.Item(12, e.RowIndex).Value)

                            ' Rejoins the fields with '*', keeping their original count and order.
                            Dim stavka2 As String = ""
                            For k As Integer = 0 To stavka1A.Length - 1
                                If k = 0 Then
                                    stavka2 = stavka1A(k)
                                Else
                                    stavka2 = stavka2 & "*" & stavka1A(k)
                                End If
                            Next
                            ' The list is reassembled in order. If stol is beyond the last unit,
                            ' the string is rewritten unchanged.
                            If i = 0 Then
                                strokaNov = stavka2
                            Else
                                strokaNov = strokaNov & "^" & stavka2
                            End If
                        Else
                            If i = 0 Then
                                strokaNov = usliA(i)
                            Else
                                strokaNov = strokaNov & "^" & usliA(i)
                            End If
                        End If
                    Next

                    ' Writes the rebuilt list back into the record, at the same 0-based slot that
                    ' was read.
                    BazaD(nomerZapisi - 1, 6) = strokaNov
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView2D_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2D.CellClick, DataGridView2G.CellClick, DataGridView2M.CellClick, DataGridView2O.CellClick, DataGridView2P.CellClick, DataGridView2U.CellClick
        ' The other sections' grids of the same layout: the grid clicked.
        Dim g As DataGridView = sender
        Try
            ' Only a click in column 13 opens the catalog info, using the row's columns 1 and 10.
            ' A header click has row index -1, so the read throws and is swallowed.
            If e.ColumnIndex = 13 Then Кабель_основная.INFOKATALOGKL(g.Item(1, e.RowIndex).Value, g.Item(10, e.RowIndex).Value) 'инфо каталог юл

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click, ToolStripMenuItem2.Click
        ' ToolStripMenuItem2 is the same item in ContextMenuStrip10 on DataGridView1T: the item's grid.
        Dim g As DataGridView = CType(CType(sender, ToolStripItem).Owner, ContextMenuStrip).SourceControl
        Try
            ' Removes the "/тр.бл." suffix from column 4 and makes column 5 editable again. Rows
            ' without the suffix are left alone.
            If g.Item(4, stroka10D).Value.ToString.Contains("/тр.бл.") Then
                g.Item(4, stroka10D).Value = g.Item(4, stroka10D).Value.ToString.Replace("/тр.бл.", "")
                g.Item(5, stroka10D).ReadOnly = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click, ToolStripMenuItem3.Click
        ' ToolStripMenuItem3 is the same item in ContextMenuStrip10 on DataGridView1T: the item's grid.
        Dim g As DataGridView = CType(CType(sender, ToolStripItem).Owner, ContextMenuStrip).SourceControl
        Try
            ' The suffix is refused for "м²" rows, and for "шт." rows whose column 8 is "Кабель"
            ' or "Труба".
            If g.Item(4, stroka10D).Value = "м²" Or (g.Item(8, stroka10D).Value = "Кабель" And g.Item(4, stroka10D).Value = "шт.") Or (g.Item(8, stroka10D).Value = "Труба" And g.Item(4, stroka10D).Value = "шт.") Then
                MsgBox("Для площади/кабеля/трубы изменить нельзя!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' The suffix is appended only once, so repeated clicks do not stack it. Column 5 is
            ' blanked and locked while the suffix is present.
            If g.Item(4, stroka10D).Value.ToString.Contains("/тр.бл.") = False Then
                g.Item(4, stroka10D).Value = g.Item(4, stroka10D).Value + "/тр.бл."
                g.Item(5, stroka10D).Value = ""
                g.Item(5, stroka10D).ReadOnly = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ContextMenuStrip3s_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip3S.Opening
        ' koffs = 1 makes both TextChanged handlers exit early while their boxes are filled here.
        ' It is reset to 0 at the end, even after an exception, because the reset sits outside the
        ' Try.
        koffs = 1
        Try
            If stroka11D = 2 Then
                'спецификация
                If DataGridView1D.Item(2, stroka10D).Tag <> "" Then
                    Dim chastiTega() As String
                    ' Tag is stored as "first*second". If it has no '*', chastiTega(1) throws and the
                    ' second box keeps its previous text.
                    chastiTega = DataGridView1D.Item(2, stroka10D).Tag.ToString.Split("*")
                    ToolStripTextBox5.Text = chastiTega(0)
                    ToolStripTextBox6.Text = chastiTega(1)
                Else
                    ToolStripTextBox5.Text = ""
                    ToolStripTextBox6.Text = ""
                End If
            End If

        Catch ex As Exception

        End Try

        koffs = 0
    End Sub

    Private Sub ToolStripTextBox5_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox5.TextChanged

        Try
            ' Skips the write-back while ContextMenuStrip3s_Opening is filling the boxes.
            If koffs <> 0 Then Exit Sub
            Dim position As Integer

            Try
                position = ToolStripTextBox5.SelectionStart
                ' Turns '.' into ',' and restores the caret position. Setting Text raises
                ' TextChanged again, and that second pass finds no dot left.
                If ToolStripTextBox5.Text.Contains(".") Then
                    ToolStripTextBox5.Text = ToolStripTextBox5.Text.Replace(".", ",")
                    ToolStripTextBox5.SelectionStart = position

                End If
            Catch ex As Exception

            End Try

            ' The tag is built only when both boxes have text, for example "1,5" and "2" give
            ' "1,5*2". If either box is empty, the tag is cleared.
            If ToolStripTextBox5.Text = "" Or ToolStripTextBox6.Text = "" Then
                DataGridView1D.Item(2, stroka10D).Tag = ""
            Else
                DataGridView1D.Item(2, stroka10D).Tag = ToolStripTextBox5.Text & "*" & ToolStripTextBox6.Text
            End If

            BAZAIZMD(-1)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same steps as ToolStripTextBox5_TextChanged; either box changing rebuilds the tag from both
    ''' boxes.
    ''' </summary>
    Private Sub ToolStripTextBox6_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox6.TextChanged

        Try
            If koffs <> 0 Then Exit Sub
            Dim position As Integer

            Try
                position = ToolStripTextBox6.SelectionStart
                If ToolStripTextBox6.Text.Contains(".") Then
                    ToolStripTextBox6.Text = ToolStripTextBox6.Text.Replace(".", ",")
                    ToolStripTextBox6.SelectionStart = position

                End If
            Catch ex As Exception

            End Try

            If ToolStripTextBox5.Text = "" Or ToolStripTextBox6.Text = "" Then
                DataGridView1D.Item(2, stroka10D).Tag = ""
            Else
                DataGridView1D.Item(2, stroka10D).Tag = ToolStripTextBox5.Text & "*" & ToolStripTextBox6.Text
            End If

            BAZAIZMD(-1)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TToolStripTextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox5.KeyPress
        ' Keeps only digits, Backspace, ',' and '.'. A typed '.' is later turned into ',' by the
        ' TextChanged handler.
        If (Not Char.IsDigit(e.KeyChar)) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub

    Private Sub TToolStripTextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox6.KeyPress
        If (Not Char.IsDigit(e.KeyChar)) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        'СПЕЦИФИКАЦИЯ ВВЕРХ не через контектс меню
        Try
            If DataGridView1D.RowCount = 0 Then
                MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If


            Dim buf As Integer

            ' The current row is kept so that its column 0 value can be swapped after the move.
            buf = DataGridView1D.CurrentRow.Index

            With DataGridView1D
                Dim j As Integer = .Rows.Count
                Dim i As Integer = .SelectedCells(0).OwningRow.Index
                ' The first row cannot move up.
                If i = 0 Then Exit Sub
                Dim c As Integer = .SelectedCells(0).OwningColumn.Index

                Dim r As DataGridViewRow = .Rows(i)
                ' Removing the row and inserting the same object moves the whole row with all its
                ' cells.
                .Rows.Remove(r)
                .Rows.Insert(i - 1, r)

                .ClearSelection()
                .Rows(i - 1).Cells(c).Selected = True
                .CurrentCell = .Rows(i - 1).Cells(c)
            End With

            Dim stavka As String

            ' Swaps column 0 between the two rows so the numbering stays in order. Example:
            ' numbers 1,2,3; moving index 2 up gives 1,3,2, and the swap restores 1,2,3.
            Try
                stavka = DataGridView1D.Item(0, buf).Value
                DataGridView1D.Item(0, buf).Value = DataGridView1D.Item(0, buf - 1).Value
                DataGridView1D.Item(0, buf - 1).Value = stavka
            Catch ex As Exception

            End Try

            ' Passes the new row order on through BAZAIZMD(-1), as the tag editor also does.
            BAZAIZMD(-1)

        Catch ex As Exception
            Try
                ' An error, such as having no selected cell, lands here. rng.Next(2000, 2000)
                ' always returns 2000, and the toast height is always 100.
                Dim Toast As New ToastForm(rng.Next(2000, 2000), ("Выделите строку/ячейку!!!")) With {
                    .Height = rng.Next(100, 100)}
                Toast.Show()
            Catch
            End Try
        End Try

    End Sub

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        'СПЕЦИФИКАЦИЯ ВНИЗ не через контектс меню
        Try
            If DataGridView1D.RowCount = 0 Then
                MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim buf As Integer

            buf = DataGridView1D.CurrentRow.Index

            With DataGridView1D
                Dim j As Integer = .Rows.Count
                Dim i As Integer = .SelectedCells(0).OwningRow.Index
                ' The last row cannot move down.
                If i = j - 1 Then Exit Sub
                Dim c As Integer = .SelectedCells(0).OwningColumn.Index

                Dim r As DataGridViewRow = .Rows(i)
                .Rows.Remove(r)
                .Rows.Insert(i + 1, r)

                .ClearSelection()
                .Rows(i + 1).Cells(c).Selected = True
                .CurrentCell = .Rows(i + 1).Cells(c)
            End With

            Dim stavka As String
            Try
                ' Mirror of the move-up swap, this time with the row below, so column 0 keeps its
                ' ascending order.
                stavka = DataGridView1D.Item(0, buf).Value
                DataGridView1D.Item(0, buf).Value = DataGridView1D.Item(0, buf + 1).Value
                DataGridView1D.Item(0, buf + 1).Value = stavka
            Catch ex As Exception

            End Try

            ' Passes the new row order on through BAZAIZMD(-1), as the move-up button does.
            BAZAIZMD(-1)

        Catch ex As Exception
            Try
                Dim Toast As New ToastForm(rng.Next(2000, 2000), ("Выделите строку/ячейку!!!")) With {
                    .Height = rng.Next(100, 100)}
                Toast.Show()
            Catch
            End Try

        End Try

    End Sub

End Class
