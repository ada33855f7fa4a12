' Adds slabs, pipes and layers as rows of a trench section's item grid and keeps those rows
' consistent when they are edited, removed or given a work-volume variant. Two sets of controls,
' the plain ones and those ending in D, share each adding and editing method: the event handlers
' pick the set by sender and pass on its grid, its inputs and its PLOSHAD and BAZAIZM routines.
' Each new row is matched by name against Первоначальная_База.DataGridView6, which supplies its
' tooltip and its "^"-separated work-volume variants (all of them in column 9, the first in column
' 6). Its kind, «Плита», «Труба» or «Слой», goes into column 8. The fields stroka10 and stroka11
' keep the row and column of the last mouse-down in any of the listed grids, and the context menus
' and the dirty-state handler read them later. The field pam keeps a slab's count from before an
' edit so that ЯчейкаИзменена can rescale the slab's area.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Row and column of the last mouse-down cell, stored by DataGridView1_CellMouseDown for
    ''' whichever of its grids was pressed. They are not tied to one grid, so a menu or handler on
    ''' another grid reads the indices of that last press.
    ''' </summary>
    Public stroka10, stroka11 As Integer

    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged, ComboBox7D.SelectedIndexChanged
        ' ComboBox7D works on the D set of controls and PlitaD. Every other sender uses the plain
        ' set and Plita.
        If sender Is ComboBox7D Then ПлитаРазмер(PlitaD, Label13D, ComboBox7D, TextBox7D) Else ПлитаРазмер(Plita, Label13, ComboBox7, TextBox7)
    End Sub
    ''' <summary>
    ''' Shows the slab's cross-section and length and puts the cross-section area into TextBox7. The
    ''' selected index of ComboBox7 chooses which of the three "^"-separated sizes in Plita is the
    ''' length. For "500^300^2000", index 0 gives "500x300, L=2000мм" and 500·300/1,000,000 = 0.15;
    ''' index 1 gives "500x2000, L=300мм" and 1; index 2 gives "300x2000, L=500мм" and 0.6.
    ''' </summary>
    Private Sub ПлитаРазмер(Plita As String, Label13 As Label, ComboBox7 As ComboBox, TextBox7 As TextBox)
        Try
            If Plita <> "" Then 'Если выбранная плита в списке
                Dim stroka() As String = Plita.Split("^")
                ' If the string does not have exactly three parts, or ComboBox7 has no selection,
                ' nothing here is changed.
                If stroka.Length = 3 Then
                    Label13.Visible = True
                    If ComboBox7.SelectedIndex = 0 Then 'Если выбраны две длины
                        '0 длина
                        Label13.Text = stroka(0) & "x" & stroka(1) & ", L=" & stroka(2) & "мм"
                        ' The multiplication turns the string parts into numbers. A part that is
                        ' not a number throws after the label text is already set, and the empty
                        ' catch then leaves TextBox7 as it was.
                        TextBox7.Text = ((stroka(0) * stroka(1)) / 1000000)
                    End If
                    If ComboBox7.SelectedIndex = 1 Then 'Если выбраны две
                        '1 длина
                        Label13.Text = stroka(0) & "x" & stroka(2) & ", L=" & stroka(1) & "мм"
                        TextBox7.Text = ((stroka(0) * stroka(2)) / 1000000)
                    End If
                    If ComboBox7.SelectedIndex = 2 Then 'Если выбраны две длины
                        '2 длина
                        Label13.Text = stroka(1) & "x" & stroka(2) & ", L=" & stroka(0) & "мм"
                        TextBox7.Text = ((stroka(1) * stroka(2)) / 1000000)
                    End If
                End If
            Else
                ' With no slab chosen, the label is hidden and TextBox7 is emptied, and
                ' ДобавитьПлиту rejects that empty text as not numeric.
                Label13.Visible = False
                TextBox7.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click, Button9D.Click
        ' Button9D adds to the D grid with PlitaD, which is passed by reference so the add can
        ' clear it. Any other sender uses the plain set.
        If sender Is Button9D Then
            ДобавитьПлиту(ComboBox1D, ComboBox2D, ComboBox6D, TextBox6D, DataGridView1D, TextBox7D, PlitaD, ComboBox7D, AddressOf PLOSHADD, Label13D)
        Else
            ДобавитьПлиту(ComboBox1, ComboBox2, ComboBox6, TextBox6, DataGridView1, TextBox7, Plita, ComboBox7, AddressOf PLOSHAD, Label13)
        End If
    End Sub
    ' Adds a slab, a pipe (ДобавитьТрубу) or a layer (ДобавитьСлой) to the section of the open trench or the road crossing.
    Private Sub ДобавитьПлиту(ComboBox1 As ComboBox, ComboBox2 As ComboBox, ComboBox6 As ComboBox, TextBox6 As TextBox, DataGridView1 As DataGridView, TextBox7 As TextBox, ByRef Plita As String, ComboBox7 As ComboBox, PLOSHAD As Action, Label13 As Label)
        ' Every step sits in a Try with an empty catch, so a failure ends the add silently. A
        ' failure after Rows.Add leaves the partly filled row in the grid.
        Try
            ' The checks run in order: trench, section, slab, count, then the slab's area. The
            ' first one that fails shows its message and stops the add.
            If ComboBox1.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox2.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox6.Text = "" Then
                MsgBox("Выберите плиту из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' Empty text, the exact text "0" and a count that is not a number are rejected here.
            If TextBox6.Text = "" Or TextBox6.Text = "0" Or Not IsNumeric(TextBox6.Text) Then
                MsgBox("Укажите количество плит!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' ПлитаРазмер fills TextBox7, so the add is refused until a size option in ComboBox7
            ' has turned the slab's sizes into a number there.
            If Not IsNumeric(TextBox7.Text) Then
                MsgBox("Выберите плиту из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' The new row is the last one, so each cell below is addressed through RowCount - 1,
            ' and column 0 gets its 1-based position. Each value written raises CellValueChanged,
            ' so ЯчейкаИзменена, with its BAZAIZM(-1) call, runs while the row is still being
            ' filled.
            DataGridView1.Rows.Add()
            DataGridView1(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
            DataGridView1(1, DataGridView1.RowCount - 1).Value = ComboBox6.Text
            DataGridView1(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            'Проверка наличия такой плиты в первоначальной базе плит
            Try
                ' A slab is found when the combo text equals the base row's column 1 and column 9
                ' joined by a space. Only the first match is used. With no match, the tooltip and
                ' columns 6 and 9 stay empty.
                For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If ComboBox6.Text = Первоначальная_База.DataGridView6(1, i).Value + " " + Первоначальная_База.DataGridView6(9, i).Value Then
                        DataGridView1(1, DataGridView1.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6(2, i).Value
                        ' Column 12 of the base row holds the variants separated by "^". The first
                        ' becomes the shown value in column 6, and the whole string goes to column
                        ' 9, where ContextMenuStrip1_Opening reads the list back.
                        Dim stroka() As String = Первоначальная_База.DataGridView6(12, i).Value.ToString.Split("^")
                        If stroka.Length > 0 Then
                            DataGridView1(6, DataGridView1.RowCount - 1).Value = stroka(0)
                        End If
                        DataGridView1(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6(12, i).Value
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Column 2 is the count times the area of one slab, for example 4 × 0.15 = 0.6. The
            ' two values were checked to be numeric before the row was added.
            DataGridView1(2, DataGridView1.RowCount - 1).Value = CStr(TextBox6.Text * TextBox7.Text)
            DataGridView1(3, DataGridView1.RowCount - 1).Value = TextBox6.Text
            DataGridView1(4, DataGridView1.RowCount - 1).Value = "шт."
            DataGridView1(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Try
                ' Column 5 gets the length in metres for the chosen orientation, which is the size
                ' left out of the cross-section. For "500^300^2000", index 0 gives 2000/1000 = 2
                ' and index 2 gives 0.5.
                If Plita <> "" Then
                    Dim stroka() As String = Plita.Split("^")
                    If stroka.Length = 3 Then
                        If ComboBox7.SelectedIndex = 0 Then 'Если выбраны две длины
                            '0 длина
                            DataGridView1(5, DataGridView1.RowCount - 1).Value = CStr(stroka(2) / 1000)
                        End If
                        If ComboBox7.SelectedIndex = 1 Then 'Если выбраны две
                            '1 длина
                            DataGridView1(5, DataGridView1.RowCount - 1).Value = CStr(stroka(1) / 1000)
                        End If
                        If ComboBox7.SelectedIndex = 2 Then 'Если выбраны две длины
                            '2 длина
                            DataGridView1(5, DataGridView1.RowCount - 1).Value = CStr(stroka(0) / 1000)
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
            ' Column 8 is written only after the count. While column 3 is being filled, the row is
            ' not yet a «Плита» row, so ЯчейкаИзменена does not rescale its fresh area.
            DataGridView1(8, DataGridView1.RowCount - 1).Value = "Плита"
            Try
                ' PLOSHAD is the routine of the grid's own set, and it is called once the row is
                ' complete.
                PLOSHAD()
            Catch ex As Exception

            End Try
            Try
                ' Plita is ByRef, so clearing it clears the caller's Plita or PlitaD. Together
                ' with the emptied inputs, this readies the form for the next slab.
                Plita = ""
                ComboBox6.SelectedItem = Nothing
                ComboBox7.SelectedItem = Nothing
                TextBox6.Text = ""
                TextBox7.Text = ""
                Label13.Visible = False
                Label13.Text = ""
            Catch ex As Exception

            End Try
            ' Dropping the current cell and the selection leaves no cell of the new row marked.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            Try
                ' The notice appears only when every check passed; a failed check returns earlier
                ' with its error message instead.
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Плита добавлена!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged

    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click, Button15D.Click
        ' Button15D adds to the D grid with its own pipe list and count box. Button14 uses the
        ' plain set.
        If sender Is Button15D Then
            ДобавитьТрубу(ComboBox2D, ComboBox9D, TextBox11D, DataGridView1D, AddressOf PLOSHADD)
        Else
            ДобавитьТрубу(ComboBox2, ComboBox11, TextBox14, DataGridView1, AddressOf PLOSHAD)
        End If
    End Sub
    ''' <summary>
    ''' Adds a pipe row whose area is the count times the pipe's circular cross-section, with the
    ''' diameter taken from the base. Unlike the slab path, there is no trench check and no length,
    ''' and columns 4 and 5 are made read-only.
    ''' </summary>
    Private Sub ДобавитьТрубу(ComboBox2 As ComboBox, ComboBox11 As ComboBox, TextBox14 As TextBox, DataGridView1 As DataGridView, PLOSHAD As Action)
        Try
            If ComboBox2.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox11.Text = "" Then
                MsgBox("Выберите трубу из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' The count must be non-empty, numeric and not the exact text "0".
            If TextBox14.Text = "" Or TextBox14.Text = "0" Or Not IsNumeric(TextBox14.Text) Then
                MsgBox("Укажите количество труб!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView1.Rows.Add()
            DataGridView1(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
            'Трубы
            DataGridView1(1, DataGridView1.RowCount - 1).Value = ComboBox11.Text
            DataGridView1(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' D stays 0 when the pipe is not in the base or the first value of its column 7 is not
            ' a number, which makes the area 0.000.
            Dim D As Double = 0
            'Проверка наличия такой трубы в первоначальной базе
            Try
                For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If ComboBox11.Text = Первоначальная_База.DataGridView6(1, i).Value + " " + Первоначальная_База.DataGridView6(9, i).Value Then
                        DataGridView1(1, DataGridView1.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6(2, i).Value
                        'Расчет площади поперечного сечения трубы
                        Dim stroka() As String = Первоначальная_База.DataGridView6(7, i).Value.ToString.Split("^")
                        ' The first "^"-separated value of column 7 is taken as the diameter. If
                        ' the conversion throws, the inner catch keeps D at 0 while the rest of
                        ' the match is still used.
                        Try
                            If stroka.Length > 0 Then
                                D = stroka(0)
                            End If
                        Catch ex As Exception

                        End Try
                        ' Work-volume variants are handled as for slabs: the first goes into
                        ' column 6 and the full "^" string into column 9.
                        Dim stroka1() As String = Первоначальная_База.DataGridView6(12, i).Value.ToString.Split("^")
                        If stroka1.Length > 0 Then
                            DataGridView1(6, DataGridView1.RowCount - 1).Value = stroka1(0)
                        Else
                            DataGridView1(6, DataGridView1.RowCount - 1).Value = ""
                        End If
                        DataGridView1(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6(12, i).Value
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            DataGridView1(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Area = count · π · D² / 4 / 1,000,000, rounded to three places. For 2 pipes with D =
            ' 100 this is 2 · 3.14159 · 10000 / 4000000 ≈ 0.0157, shown as "0.016".
            DataGridView1(2, DataGridView1.RowCount - 1).Value = Format((TextBox14.Text * 3.141592653589793 * D * D / 4000000), "0.000")
            DataGridView1(3, DataGridView1.RowCount - 1).Value = TextBox14.Text
            DataGridView1(4, DataGridView1.RowCount - 1).Value = "шт."
            ' Unit and length are locked for pipe rows, and column 5 is left empty.
            DataGridView1(4, DataGridView1.RowCount - 1).ReadOnly = True
            DataGridView1(5, DataGridView1.RowCount - 1).ReadOnly = True
            ' With «Труба» in column 8, ЯчейкаИзменена does not rescale this row's area when its
            ' count changes, since it rescales only «Плита» rows.
            DataGridView1(8, DataGridView1.RowCount - 1).Value = "Труба"
            Try
                PLOSHAD()
            Catch ex As Exception

            End Try
            Try
                ComboBox11.SelectedItem = Nothing
                TextBox14.Text = ""
            Catch ex As Exception

            End Try
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            Try
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Труба добавлена!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox14_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox14.KeyDown
        Try
            ' Pressing Enter in the pipe-count box runs the plain-set pipe add through Button14.
            If e.KeyCode = Keys.Enter Then
                Button14.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click, Button8D.Click
        ' Button8D adds to the D grid. Any other sender uses the plain set.
        If sender Is Button8D Then
            ДобавитьСлой(ComboBox2D, ComboBox5D, TextBox5D, DataGridView1D, AddressOf PLOSHADD)
        Else
            ДобавитьСлой(ComboBox2, ComboBox5, TextBox5, DataGridView1, AddressOf PLOSHAD)
        End If
    End Sub
    ''' <summary>
    ''' Adds a layer row whose value is the area typed in TextBox5. The row has no count and no
    ''' length, and columns 3 to 5 are read-only.
    ''' </summary>
    Private Sub ДобавитьСлой(ComboBox2 As ComboBox, ComboBox5 As ComboBox, TextBox5 As TextBox, DataGridView1 As DataGridView, PLOSHAD As Action)
        Try
            If ComboBox2.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If ComboBox5.Text = "" Then
                MsgBox("Выберите слой из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' Only empty text and the exact text "0" are refused, and the area goes into column 2
            ' as typed.
            If TextBox5.Text = "" Or TextBox5.Text = "0" Then
                MsgBox("Укажите площадь!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            DataGridView1.Rows.Add()
            DataGridView1(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
            DataGridView1(1, DataGridView1.RowCount - 1).Value = ComboBox5.Text
            DataGridView1(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView1(2, DataGridView1.RowCount - 1).Value = TextBox5.Text
            DataGridView1(3, DataGridView1.RowCount - 1).Value = ""
            DataGridView1(3, DataGridView1.RowCount - 1).ReadOnly = True
            DataGridView1(4, DataGridView1.RowCount - 1).Value = "м²"
            DataGridView1(4, DataGridView1.RowCount - 1).ReadOnly = True
            DataGridView1(5, DataGridView1.RowCount - 1).Value = ""
            DataGridView1(5, DataGridView1.RowCount - 1).ReadOnly = True
            'Проверка наличия такого слоя в первоначальной базе
            Try
                ' Layers take only the work-volume variants from the base, with no tooltip.
                For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If ComboBox5.Text = Первоначальная_База.DataGridView6(1, i).Value + " " + Первоначальная_База.DataGridView6(9, i).Value Then
                        Dim stroka() As String = Первоначальная_База.DataGridView6(12, i).Value.ToString.Split("^")
                        If stroka.Length > 0 Then
                            DataGridView1(6, DataGridView1.RowCount - 1).Value = stroka(0)
                        End If
                        DataGridView1(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6(12, i).Value
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            DataGridView1(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' A «Слой» row is never rescaled by a count change in ЯчейкаИзменена.
            DataGridView1(8, DataGridView1.RowCount - 1).Value = "Слой"
            Try
                PLOSHAD()
            Catch ex As Exception

            End Try
            Try
                ComboBox5.SelectedItem = Nothing
                TextBox5.Text = ""
            Catch ex As Exception

            End Try
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
            Try
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Слой добавлен!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening, ContextMenuStrip3.Opening, ContextMenuStrip6.Opening, ContextMenuStrip7.Opening, ContextMenuStrip8.Opening, ContextMenuStrip9.Opening, ContextMenuStrip16.Opening, ContextMenuStrip17.Opening, ContextMenuStrip1O.Opening, ContextMenuStrip2O.Opening, ContextMenuStrip3O.Opening, ContextMenuStrip1P.Opening, ContextMenuStrip2P.Opening, ContextMenuStrip3P.Opening
        ' The same menu hangs on the columns of the other sections' grids: the menu opened and its grid.
        Dim m As ContextMenuStrip = sender
        Dim g As DataGridView = m.SourceControl
        Try
            ' Clearing first stops the variants of an earlier opening from piling up. If stroka11
            ' is outside the grid's columns, or the grid has no «Column5» column, the lookup
            ' throws and the menu stays empty.
            m.Items.Clear()
            If g.Columns(stroka11).HeaderText = "Объемы работ" Then
                ' The menu is rebuilt on every opening. It lists the variants of the last clicked
                ' row, and only when that click was on the «Объемы работ» column (6 in DataGridView1);
                ' the variants are in the column headed «Column5» (9 in DataGridView1).
                Dim stroka() As String = g(g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText = "Column5").Index, stroka10).Value.ToString.Split("^")
                ' Each "^"-separated part becomes one menu item, so "A^B" gives two items.
                If stroka.Length > 0 Then
                    For i = 0 To stroka.Length - 1
                        m.Items.Add(stroka(i))
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown, DataGridView1T.CellMouseDown, DataGridView1D.CellMouseDown, DataGridView2G.CellMouseDown, DataGridView2M.CellMouseDown, DataGridView2O.CellMouseDown, DataGridView2P.CellMouseDown, DataGridView2U.CellMouseDown
        ' The grids whose columns carry the joined context menus report their clicks here too.
        Dim g As DataGridView = sender
        Try
            g.ClearSelection()
            ' When the pressed cell is the count column, pam keeps that slab's current count,
            ' which ЯчейкаИзменена divides by after the change. Rows of other kinds get an empty
            ' pam.
            If e.ColumnIndex = 3 Then
                If g(8, e.RowIndex).Value = "Плита" Then
                    pam = g(3, e.RowIndex).Value
                Else
                    pam = ""
                End If
            End If
            ' Only the pressed cell stays selected, and its indices are stored for the context
            ' menu and the dirty-state handler. A press on a header has index -1, so the cell
            ' lookup throws before the indices are stored, and they keep the previous cell.
            g(e.ColumnIndex, e.RowIndex).Selected = True
            stroka10 = e.RowIndex
            stroka11 = e.ColumnIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores pam again when an edit starts, so a count edit begun from the keyboard, with no
    ''' mouse-down on that cell, still rescales from the right count.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEditQty(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit, DataGridView1D.CellBeginEdit
        Dim g As DataGridView = sender
        Try
            If e.ColumnIndex = 3 Then
                If g(8, e.RowIndex).Value = "Плита" Then
                    pam = g(3, e.RowIndex).Value
                Else
                    pam = ""
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ContextMenuStrip1_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked, ContextMenuStrip3.ItemClicked, ContextMenuStrip6.ItemClicked, ContextMenuStrip7.ItemClicked, ContextMenuStrip8.ItemClicked, ContextMenuStrip9.ItemClicked, ContextMenuStrip16.ItemClicked, ContextMenuStrip17.ItemClicked, ContextMenuStrip1O.ItemClicked, ContextMenuStrip2O.ItemClicked, ContextMenuStrip3O.ItemClicked, ContextMenuStrip1P.ItemClicked, ContextMenuStrip2P.ItemClicked, ContextMenuStrip3P.ItemClicked
        Try
            ' The chosen variant replaces the «Объемы работ» cell (the column the menu was opened
            ' on, 6 in DataGridView1) of the row that was last clicked, not of the row under the menu.
            CType(CType(sender, ContextMenuStrip).SourceControl, DataGridView)(stroka11, stroka10).Value = e.ClickedItem.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            ' A click in column 7 of the plain grid deletes that row.
            If e.ColumnIndex = 7 Then
                ' MOZHNOIZM is 0 while the row is removed, the rows are renumbered and PLOSHAD
                ' runs. It goes back to 1 before BAZAIZM receives the removed row's index.
                MOZHNOIZM = 0
                Dim stroka12 As Integer = e.RowIndex
                ' Removing the row whose name cell has the tooltip «Остаток» also clears the
                ' choice in ComboBox8.
                If DataGridView1(1, stroka12).ToolTipText = "Остаток" Then
                    ComboBox8.SelectedItem = Nothing
                End If
                DataGridView1.Rows.RemoveAt(e.RowIndex)
                Try
                    Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception
                End Try
                Try
                    ' Renumbering makes column 0 run 1, 2, 3 again. Removing row 2 of 4 turns the
                    ' numbers 1, 3, 4 into 1, 2, 3.
                    For i = 0 To DataGridView1.RowCount - 1
                        DataGridView1(0, i).Value = CStr(i + 1)
                    Next
                Catch ex As Exception

                End Try
                Try
                    PLOSHAD()
                Catch ex As Exception

                End Try
                MOZHNOIZM = 1
                BAZAIZM(stroka12)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged, DataGridView1D.CellValueChanged
        ' DataGridView1D uses PLOSHADD and BAZAIZMD, and the plain grid uses PLOSHAD and BAZAIZM.
        If sender Is DataGridView1D Then ЯчейкаИзменена(DataGridView1D, AddressOf PLOSHADD, AddressOf BAZAIZMD, e) Else ЯчейкаИзменена(DataGridView1, AddressOf PLOSHAD, AddressOf BAZAIZM, e)
    End Sub
    ' A cell of the section's item grid (open trench or road crossing) changed: the remainder and the section's record follow.
    Private Sub ЯчейкаИзменена(DataGridView1 As DataGridView, PLOSHAD As Action, BAZAIZM As Action(Of Integer), e As DataGridViewCellEventArgs)
        ' A change in the area column reruns PLOSHAD, except on the row whose name tooltip is
        ' «Остаток».
        Try
            'Пересчет площади
            If e.ColumnIndex = 2 And DataGridView1(1, e.RowIndex).ToolTipText <> "Остаток" Then
                Try
                    PLOSHAD()
                Catch ex As Exception

                End Try
            End If
            ' A new count on a slab row scales its area by the ratio of the new count to the old
            ' one, taken from pam: 0.6 for 4 slabs becomes 0.6 / 4 · 6 = 0.9 for 6. A zero pam
            ' sets the area to "0". The new area is itself a change in column 2, so it raises this
            ' handler again and reruns PLOSHAD.
            If e.ColumnIndex = 3 And DataGridView1(8, e.RowIndex).Value = "Плита" Then
                Try
                    If pam <> 0 Then
                        DataGridView1(2, e.RowIndex).Value = CStr((DataGridView1(2, e.RowIndex).Value / CDbl(pam)) * CDbl(DataGridView1(3, e.RowIndex).Value))
                    Else
                        DataGridView1(2, e.RowIndex).Value = "0"
                    End If
                Catch ex As Exception

                End Try

            End If
            ' After every cell change BAZAIZM gets -1, whereas the deletion in
            ' DataGridView1_CellClick passes the removed row's index.
            Dim index As Integer = -1
            BAZAIZM(index)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Try
            ' If the last click was on column 4 and the edit is still in it, the current cell is
            ' dropped as soon as it becomes dirty, which ends the edit.
            If stroka11 = 4 AndAlso DataGridView1.CurrentCell IsNot Nothing AndAlso DataGridView1.CurrentCell.ColumnIndex = 4 Then
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
