' The bodies Form2 and Form200 share (the cable-line section, PVIVOD1, price sheet, pole and КЛ-item dialogs), each standing once: a routine works on
' the calling form f, whose controls and fields it binds at its top to locals of the same names.
Module Двойники
    ''' <summary>
    ''' Added to the style of every confirmation MsgBox in this module, next to YesNoCancel and
    ''' Question. Form2's sort button uses its own constant of the same name in the same way.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' PVIVOD1 calls this once for each category named in PKATEGORIA whose count is not zero. It
    ''' passes the running number, that category's array and count, the category name and the
    ''' current section name. Because nomer is ByRef, the callback can advance the numbering that
    ''' PVIVOD1 goes on using. After the call, PVIVOD1 copies whatever rows DataGridView23 holds
    ''' into DataGridView5.
    ''' </summary>
    Delegate Sub Категория(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, text As String, razd As String)

    ' A control or field of form f by its member name (Friend and Private ones too).
    Function Поле(f As Form, имя As String) As Object
        ' NonPublic is included because controls declared Friend WithEvents become properties in
        ' VB, while plain fields such as rng, pred or masdop0 may be private. IgnoreCase lets a
        ' caller write DataGridView10K for a member declared with another case. Instance is
        ' required because no static members are looked up.
        Dim b = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase
        Dim p = f.GetType.GetProperty(имя, b)
        ' A property is tried before a field. If neither exists, GetField returns Nothing and the
        ' GetValue call throws, so a misspelt name fails at the call. Strings and numbers come
        ' back as copies, so writing to a local bound from them never reaches the form. Arrays,
        ' controls and Random come back as the form's own objects.
        Return If(p IsNot Nothing, p.GetValue(f), f.GetType.GetField(имя, b).GetValue(f))
    End Function

    ' Image cells the code leaves DBNull show empty (Mono's grid cannot format DBNull as an image).
    Sub ПустоеИзображение(sender As Object, e As DataGridViewCellFormattingEventArgs)
        ' Attach this to a grid's CellFormatting. PVIVOD1 and ToolStripButton53_Click put
        ' DBNull.Value into cells, and in an image column this makes such a cell draw as empty.
        ' Setting FormattingApplied stops the grid from formatting the value further. sender is
        ' late bound, so it must be a DataGridView or an object that has a Columns indexer.
        If e.Value Is DBNull.Value AndAlso TypeOf sender.Columns(e.ColumnIndex) Is DataGridViewImageColumn Then e.Value = Nothing : e.FormattingApplied = True
    End Sub

    ' The window whose catalogues the form uses: Form1 for Form2, Совместная_работа_ZENTATIX for Form200.
    Function Главная(f As Form) As Object
        ' The test looks only for Form2. Any other form, not just Form200, gets
        ' Совместная_работа_ZENTATIX, and every INFOKATALOG call below goes to the window returned
        ' here.
        If TypeOf f Is Form2 Then Return Form1
        Return Совместная_работа_ZENTATIX
    End Function

    ''' <summary>
    ''' Uses the same rule as Главная, so a form always reads its catalogues from the same window it
    ''' uses for INFOKATALOG. Every lookup in Кабель, Каталог_для_КЛ, Каталог and Траншея below goes
    ''' through this dataset.
    ''' </summary>
    Function Данные(f As Form) As Database1DataSet1
        Return If(TypeOf f Is Form2, Form1.Database1DataSet1, Совместная_работа_ZENTATIX.Database1DataSet1)
    End Function

    ' A changed cable line clears results made before it.
    Sub DataGridView10K_CellValueChanged(f As Form, pred As Integer)
        ' pred is passed by value here, so the caller decides whether the change counts. At 0 the
        ' three result grids are emptied and hidden, so a list built from the old cable line can
        ' no longer be shown or printed. Each result of Поле is cast to DataGridView by the For
        ' Each, so a missing or differently typed member throws here.
        If pred = 0 Then
            For Each g As DataGridView In {Поле(f, "DataGridView5"), Поле(f, "DataGridView500"), Поле(f, "DataGridView330")} : g.Rows.Clear() : g.Visible = False : Next
        End If
    End Sub

    ' Specification and photo, specification only, or photo only.
    Sub ToolStripComboBox3_SelectedIndexChanged(f As Form)
        ' There is no Try here, so a missing control name reaches the caller as an exception from
        ' Поле.
        Dim ToolStripComboBox3 As ToolStripComboBox = Поле(f, "ToolStripComboBox3"), SplitContainer15 As SplitContainer = Поле(f, "SplitContainer15")
        ' Index 2 collapses Panel1 and index 1 collapses Panel2. Index 0, or no selection (-1),
        ' leaves both panels open. DataGridView10k_CellClick sets index 1 after loading a picture,
        ' so the composition editor opens on its first panel only.
        SplitContainer15.Panel1Collapsed = ToolStripComboBox3.SelectedIndex = 2
        SplitContainer15.Panel2Collapsed = ToolStripComboBox3.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' This is a TextChanged handler on the grid's text-box editing control, wired up by
    ''' editStart12. It checks the current column again itself, so text typed in any column other
    ''' than 1 passes through unfiltered.
    ''' </summary>
    Sub CellEditing12(f As Form, ByVal sender As Object, ByVal e As EventArgs)
        Dim DataGridView400 As DataGridView = Поле(f, "DataGridView400"), Tt As ToolTip = Поле(f, "Tt")
        Try
            If (DataGridView400.CurrentCell.ColumnIndex = 1) Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim regex As String
                ' The unit in column 2 of the same row decides the filter. "шт." and "компл."
                ' allow digits only, and every other unit also allows the comma. Button29_Click
                ' gives a new row "шт.", so a fresh quantity accepts whole numbers only until the
                ' unit is changed.
                If DataGridView400(2, DataGridView400.CurrentCell.RowIndex).Value = "шт." Or DataGridView400(2, DataGridView400.CurrentCell.RowIndex).Value = "компл." Then
                    regex = "[^0-9]"
                Else
                    regex = "[^0-9,]"
                End If
                ' Assigning tb.Text below raises TextChanged again. The cleaned text no longer
                ' matches, so the second call does nothing and the recursion ends after one round.
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, regex) Then
                    ' Only the characters before the caret are cleaned and counted. Example: text
                    ' "12a3" with the caret after "a" (SelectionStart 3) gives the prefix "12a",
                    ' which cleans to "12", so pos is 2. The text becomes "123" and the caret
                    ' lands between 2 and 3.
                    Dim pos As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), regex, "").Length
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, regex, "")
                    ' This moves the caret back by the number of rejected characters that stood
                    ' before it.
                    tb.SelectionStart = pos
                    ' x takes half the height and y half the width, and Show receives them as (y,
                    ' x), so the tip appears at the centre of f's client area. The "1 *" product
                    ' is a Double that is rounded on assignment to Integer, e.g. a width of 801
                    ' gives 400.
                    Dim x As Integer = 1 * f.Height / 2
                    Dim y As Integer = 1 * f.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The tip stays for 3000 ms. Colours and title are set on the form's shared
                    ' ToolTip every time, so any other use of Tt afterwards keeps the dark-red
                    ' error look.
                    Tt.Show("Введите число!!!", f, y, x, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This mirrors CellEditing12 for column 4 of DataGridView10K, the number cell of a route row.
    ''' There is no unit check, so digits and a comma are always allowed. The caret is restored in
    ''' the same way.
    ''' </summary>
    Sub CellEditing120(f As Form, ByVal sender As Object, ByVal e As EventArgs)
        Dim DataGridView10K As DataGridView = Поле(f, "DataGridView10K"), Tt As ToolTip = Поле(f, "Tt")
        Try
            If (DataGridView10K.CurrentCell.ColumnIndex = 4) Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim regex As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, regex) Then
                    Dim pos As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), regex, "").Length
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, regex, "")
                    tb.SelectionStart = pos
                    Dim x As Integer = 1 * f.Height / 2
                    Dim y As Integer = 1 * f.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число (с запятой)!!!", f, y, x, 3000)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' This runs on EditingControlShowing. It hooks TextChanged only when column 1 is being edited,
    ''' because other columns of DataGridView400 (such as the unit list in column 2) show other
    ''' editing controls that the DirectCast in CellEditing12 could not take. The lambda captures f,
    ''' so the filter always works on the form that started the edit.
    ''' </summary>
    Sub editStart12(f As Form, ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim DataGridView400 As DataGridView = Поле(f, "DataGridView400")
        Try
            If (DataGridView400.CurrentCell.ColumnIndex = 1) Then
                AddHandler DataGridView400.EditingControl.TextChanged, Sub(s, a) CellEditing12(f, s, a)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Sub editStart120(f As Form, ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim DataGridView10K As DataGridView = Поле(f, "DataGridView10K")
        Try
            ' An empty grid has no current cell, so the count check avoids reading
            ' CurrentCell.ColumnIndex on Nothing.
            If DataGridView10K.RowCount > 0 Then
                If (DataGridView10K.CurrentCell.ColumnIndex = 4) Then
                    AddHandler DataGridView10K.EditingControl.TextChanged, Sub(s, a) CellEditing120(f, s, a)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The row comes from CurrentCell rather than from e. A click in column 3 opens the catalogue
    ''' card for the value in column 0 of the current row, through the window that Главная picks for
    ''' f.
    ''' </summary>
    Sub DataGridView7_CellContentClick(f As Form, sender As Object, e As DataGridViewCellEventArgs)
        Dim DataGridView7 As DataGridView = Поле(f, "DataGridView7")
        Try
            If DataGridView7.CurrentCell.ColumnIndex = 3 Then
                Главная(f).INFOKATALOG(DataGridView7.Item(0, DataGridView7.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Any pending edit in DataGridView7 makes the built list in DataGridView5 out of date, so that
    ''' list is cleared and hidden at the first change.
    ''' </summary>
    Sub DataGridView7_CurrentCellDirtyStateChanged(f As Form, sender As Object, e As EventArgs)
        Dim DataGridView5 As DataGridView = Поле(f, "DataGridView5"), DataGridView7 As DataGridView = Поле(f, "DataGridView7")
        Try
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            ' Setting CurrentCell to Nothing ends the edit, so a change in column 0 is committed
            ' at once instead of when the user leaves the cell. This fires CellValueChanged
            ' immediately.
            If DataGridView7.CurrentCell.ColumnIndex = 0 Then
                DataGridView7.ClearSelection()
                DataGridView7.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    Sub DataGridView6_CellValueChanged(f As Form, sender As Object, e As DataGridViewCellEventArgs)
        Dim DataGridView5 As DataGridView = Поле(f, "DataGridView5"), DataGridView6 As DataGridView = Поле(f, "DataGridView6"), ToolStripComboBox2 As ToolStripComboBox = Поле(f, "ToolStripComboBox2")
        ' ll arrives as a copy and is only read. masdop0 is an array, so the form's own array is
        ' written through this local.
        Dim ll As Integer = Поле(f, "ll"), masdop0 As String(,,) = Поле(f, "masdop0")
        Try
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            ' A non-zero ll skips the store. The grids above are still cleared either way.
            If ll = 0 Then

                If DataGridView6.CurrentCell.ColumnIndex = 1 Then

                    ' The first index is the ToolStripComboBox2 selection plus one, so list 0 is
                    ' never written from here. The second index is the grid row and the third is
                    ' slot 0. The value is "name^value", e.g. "X" and "1" give "X^1", the same
                    ' "name^flag" shape zapolnenie10 writes into masdop1 with "^0".
                    masdop0(ToolStripComboBox2.SelectedIndex + 1, DataGridView6.CurrentCell.RowIndex, 0) = DataGridView6.Item(0, DataGridView6.CurrentCell.RowIndex).Value + "^" + DataGridView6.Item(1, DataGridView6.CurrentCell.RowIndex).Value

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Sub ToolStripMenuItem15_Click(f As Form, sender As Object, e As EventArgs)
        Dim DataGridView5 As DataGridView = Поле(f, "DataGridView5")
        Try
            Dim i As Integer = 1
            Dim d As Integer = 1
            Dim k As Integer
            ' Yellow in column 1 marks a category row. It gets the next whole number and restarts
            ' d. Every other row becomes (i-1).d. Example: yellow, a, b, yellow, c gives 1, 1.1,
            ' 1.2, 2, 2.1. Rows before the first yellow row get "0.1", "0.2", and pink section
            ' rows are numbered like items.
            For k = 0 To DataGridView5.RowCount - 1
                If DataGridView5.Item(1, k).Style.BackColor = System.Drawing.Color.Yellow Then
                    DataGridView5.Item(0, k).Value = CStr(i)
                    i = i + 1
                    d = 1
                Else
                    DataGridView5.Item(0, k).Value = CStr(i - 1) & "." & CStr(d)
                    d = d + 1
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Sub Button29_Click(f As Form, sender As System.Object, e As System.EventArgs)
        Dim DataGridView4 As DataGridView = Поле(f, "DataGridView4"), DataGridView400 As DataGridView = Поле(f, "DataGridView400"), rng As Random = Поле(f, "rng")
        Try
            ' A row is added only when DataGridView4 has rows. With DataGridView4 empty the button
            ' does nothing and shows no toast.
            If DataGridView4.RowCount <> 0 Then
                ' Only the first row gets its unit list filled by hand. Later rows are added with
                ' row 0 as their template instead of building the list again.
                If DataGridView400.RowCount = 0 Then
                    DataGridView400.Rows.Add()
                    Dim comboCell As DataGridViewComboBoxCell = DirectCast(DataGridView400.Item(2, 0), DataGridViewComboBoxCell)
                    comboCell.Items.Add("шт.")
                    comboCell.Items.Add("кг")
                    comboCell.Items.Add("м")
                    comboCell.Items.Add("м²")
                    comboCell.Items.Add("м³")
                    comboCell.Items.Add("компл.")
                Else
                    DataGridView400.Rows.AddCopy(0)
                End If

                ' Clearing CurrentCell first ends any edit in progress before focus moves to
                ' column 0 of the new last row.
                DataGridView400.CurrentCell = Nothing
                DataGridView400.CurrentCell = DataGridView400(0, DataGridView400.RowCount - 1)
                DataGridView400(0, DataGridView400.RowCount - 1).Selected = True
                ' The default unit "шт." also sets CellEditing12 to accept digits only in column 1
                ' of this row.
                DataGridView400(2, DataGridView400.RowCount - 1).Value = "шт."

                Try
                    ' Random.Next returns the lower bound when both bounds are equal. So this
                    ' gives 2000 every time, and the height below is always 100. The same pattern
                    ' is used for every toast in this module.
                    Dim nt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    nt.Height = rng.Next(100, 100)
                    nt.Show()
                Catch
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The PRAZDEL… and PSORT… flags are ByRef because Поле hands strings back as copies, so the
    ''' reset below can only reach the form through these parameters. pred and stroka are read from
    ''' the form at call time.
    ''' </summary>
    Sub DataGridView400_CellValueChanged(f As Form, sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs, ByRef PRAZDELV As String, ByRef PRAZDELVgot As String, ByRef PSORTV2 As String)
        Dim DataGridView2 As DataGridView = Поле(f, "DataGridView2"), DataGridView330 As DataGridView = Поле(f, "DataGridView330"), DataGridView400 As DataGridView = Поле(f, "DataGridView400")
        Dim pred As Integer = Поле(f, "pred"), stroka As Integer = Поле(f, "stroka")
        ' pred is 1 while DataGridView400_CellContentClick removes a row and rebuilds the string
        ' itself, so changes raised during that removal are ignored here.
        If pred = 0 Then
            Try
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Or e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                    Dim s = ""
                    ' Every row contributes its four cells joined by "*", and rows are joined by
                    ' "*" as well, with none after the last. Example: rows (A, 2, шт., x) and (B,
                    ' 1, м, y) give "A*2*шт.*x*B*1*м*y". A reader must therefore split on "*" and
                    ' take the fields four at a time.
                    For i = 0 To DataGridView400.Rows.Count - 1
                        If i = DataGridView400.Rows.Count - 1 Then
                            s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value
                        Else
                            s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value + "*"
                        End If
                    Next
                    ' The string goes to column 8 of row stroka in DataGridView2, the row whose
                    ' items DataGridView400 is showing.
                    DataGridView2.Rows(stroka).Cells(8).Value = s
                    Try
                        ' Clearing the section strings and setting PSORTV2 to "0" makes the next
                        ' build start without grouping. DataGridView330 is emptied and hidden so
                        ' no list built from the old items stays on screen.
                        PRAZDELV = ""
                        PRAZDELVgot = ""
                        PSORTV2 = "0"
                        If DataGridView330.RowCount <> 0 Then
                            DataGridView330.Rows.Clear()
                            DataGridView330.Visible = False
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub DataGridView400_KeyDown(f As Form, sender As Object, e As System.Windows.Forms.KeyEventArgs, ByRef PRAZDELV As String, ByRef PRAZDELVgot As String, ByRef PSORTV2 As String)
        Dim DataGridView330 As DataGridView = Поле(f, "DataGridView330"), DataGridView400 As DataGridView = Поле(f, "DataGridView400"), DataGridView5 As DataGridView = Поле(f, "DataGridView5")
        Dim DataGridView500 As DataGridView = Поле(f, "DataGridView500")
        Try
            ' Delete empties only selected cells in column 3; other selected columns keep their
            ' values. Setting a cell's Value raises the grid's CellValueChanged, so
            ' DataGridView400_CellValueChanged writes the changed rows back to DataGridView2.
            If e.KeyCode = Keys.Delete Then
                For i = 0 To DataGridView400.SelectedCells.Count - 1
                    If DataGridView400.SelectedCells(i).ColumnIndex = 3 Then
                        DataGridView400.SelectedCells(i).Value = ""
                        Try
                            PRAZDELV = ""
                            PRAZDELVgot = ""
                            PSORTV2 = "0"
                            If DataGridView330.RowCount <> 0 Then
                                DataGridView330.Rows.Clear()
                                DataGridView330.Visible = False
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
            ' Ctrl+V puts the same clipboard text into every selected column-3 cell. Unlike
            ' Delete, it also clears and hides DataGridView5 and DataGridView500.
            If e.KeyCode = Keys.V And e.Control = True Then
                For i = 0 To DataGridView400.SelectedCells.Count - 1
                    If DataGridView400.SelectedCells(i).ColumnIndex = 3 Then
                        DataGridView400.SelectedCells(i).Value = Clipboard.GetText
                        Try
                            PRAZDELV = ""
                            PRAZDELVgot = ""
                            PSORTV2 = "0"
                            If DataGridView5.RowCount <> 0 Then
                                DataGridView5.Rows.Clear()
                                DataGridView5.Visible = False
                            End If
                            If DataGridView500.RowCount <> 0 Then
                                DataGridView500.Rows.Clear()
                                DataGridView500.Visible = False
                            End If
                            If DataGridView330.RowCount <> 0 Then
                                DataGridView330.Rows.Clear()
                                DataGridView330.Visible = False
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' All six section and sort flags are ByRef so that the reset reaches the form's fields.
    ''' </summary>
    Sub ToolStripButton59_Click(f As Form, ByVal sender As System.Object, ByVal e As System.EventArgs, ByRef PRAZDEL As String, ByRef PRAZDELV As String, ByRef PRAZDELgot As String, ByRef PRAZDELVgot As String, ByRef PSORT2 As String, ByRef PSORTV2 As String)
        Dim DataGridView10K As DataGridView = Поле(f, "DataGridView10K"), DataGridView30 As DataGridView = Поле(f, "DataGridView30"), DataGridView330 As DataGridView = Поле(f, "DataGridView330")
        Dim SplitContainer14 As SplitContainer = Поле(f, "SplitContainer14"), rng As Random = Поле(f, "rng")
        Try

            Dim str1 As String = "Очистить расчет???"
            Dim firstLine As String
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            firstLine = "Сообщение"
            Dim achet As Microsoft.VisualBasic.MsgBoxResult
            achet = MsgBox(str1, style + vbQuestion + TopMostMsg, firstLine)
            ' Only Yes goes on. Closing the box with its close button returns Cancel, which also
            ' exits.
            If achet = vbNo Or achet = vbCancel Or achet = vbAbort Or achet = vbIgnore Then
                Exit Sub
            End If

            ' All routes and the open composition editor are dropped together. Setting RowCount to
            ' 0 removes every row of the two grids.
            DataGridView10K.RowCount = 0
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.RowCount = 0
            Try
                PRAZDEL = ""
                PRAZDELV = ""
                PRAZDELgot = ""
                PRAZDELVgot = ""
                PSORT2 = "0"
                PSORTV2 = "0"
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception
            End Try
            Try
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With { _
                    .Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Sub DataGridView10k_CurrentCellDirtyStateChanged(f As Form, sender As Object, e As System.EventArgs)
        Dim DataGridView10K As DataGridView = Поле(f, "DataGridView10K")
        Try
            ' Column 2 holds the laying-variant list. Ending the edit at once commits the chosen
            ' item straight away, so CellValueChanged for it fires without leaving the cell.
            If DataGridView10K.CurrentCell.ColumnIndex = 2 Then
                DataGridView10K.ClearSelection()
                DataGridView10K.CurrentCell = Nothing
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Nomerspec is ByRef so the caller can keep the opened row in the form's field.
    ''' ToolStripButton52_Click and ToolStripButton61_Click read that field back with Поле, so the
    ''' row they save into or restore is the last one opened here.
    ''' </summary>
    Sub DataGridView10k_CellClick(f As Form, ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs, ByRef Nomerspec As Integer)
        Dim DataGridView100K As DataGridView = Поле(f, "DataGridView100K"), DataGridView10K As DataGridView = Поле(f, "DataGridView10K"), DataGridView30 As DataGridView = Поле(f, "DataGridView30")
        Dim PictureBox72 As PictureBox = Поле(f, "PictureBox72"), SplitContainer14 As SplitContainer = Поле(f, "SplitContainer14"), ToolStripComboBox3 As ToolStripComboBox = Поле(f, "ToolStripComboBox3")
        Dim put1 As String = Поле(f, "put1"), rng As Random = Поле(f, "rng")
        Dim Database1DataSet1 As Database1DataSet1 = Данные(f)
        Try
            If e.ColumnIndex = 2 Then
                DataGridView10K.CurrentCell = DataGridView10K.Item(e.ColumnIndex, e.RowIndex)
                If Not DataGridView10K.CurrentCell.IsInEditMode Then
                    ' BeginEdit(True) puts the variant cell into edit mode, and F4 is the Windows
                    ' key that opens a combo box's list. One click therefore shows the choices.
                    DataGridView10K.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            If e.ColumnIndex = 3 Then '!!! Состав

                Nomerspec = e.RowIndex
                Try
                    Dim Sostav As String
                    ' Header rows added by ToolStripButton53_Click have no variant in column 2, so
                    ' this check turns them away before their empty column 5 is read. A route row
                    ' must have a variant chosen before its composition can be opened.
                    If DataGridView10K(2, e.RowIndex).Value = "" Or DataGridView10K(2, e.RowIndex).Value = Nothing Then
                        SplitContainer14.Panel2Collapsed = True
                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите вариант прокладки!!!") With { _
                                .Height = rng.Next(100, 100)}
                            toast.Show()
                        Catch ex As Exception
                        End Try
                        Exit Sub
                    End If
                    ' Column 5 holds the composition string that ToolStripButton52_Click writes
                    ' back. Its shape depends on the row label in column 1.
                    Sostav = DataGridView10K(5, e.RowIndex).Value

                    REM!!! СОСТАВ каждой ячейки
                    If (DataGridView10K(1, Nomerspec).Value = "Закрытый переход") Then
                        ' A closed crossing record has no fields for columns 3 and 6, so those
                        ' columns are hidden. Every later field sits one index lower than in the
                        ' other branch, e.g. the unit is fields(3) here and fields(4) there.
                        Try

                            REM Заполнение массива ДОПОЛНИТЕЛЬНЫХ материалов DataGridView30
                            DataGridView30.Visible = True
                            DataGridView100K.Visible = False
                            DataGridView30.Columns(3).Visible = False
                            DataGridView30.Columns(6).Visible = False
                            DataGridView30.RowCount = 0
                            ' Column 5 of the route row holds the composition. Records are
                            ' separated by "^" and fields by "*". An empty string still gives one
                            ' record with one field, which throws on fields(1).
                            Dim ar() As String = Sostav.Split(New Char() {"^"c})
                            Dim entry As String

                            For Each entry In ar

                                REM Форма: пустая, Материал, кол-во, Величина, единица измерения, название нагрузки, коэфф запаса, проверка фильтра, проверка грунта,код нагрузки
                                DataGridView30.Rows.Add()
                                Dim fields() As String = entry.Split(New Char() {"*"c})
                                ' Column 0 shows the 1-based position of the row just added, so
                                ' rows are numbered 1, 2, 3 in record order.
                                DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = DataGridView30.RowCount.ToString
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = fields(0)
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                ' Only the exact text "1" checks the box; "0", an empty field or
                                ' any other text leaves it clear. ToolStripButton52_Click writes
                                ' "1" or "0" back, so the flag round-trips.
                                If fields(1) = "1" Then
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                                End If

                                DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = fields(2)

                                ' The stored units "м2" and "м3" are shown as "м²" and "м³". Any
                                ' other unit is copied unchanged. When saved, the superscript form
                                ' is written back, so a unit converted once stays in that form.
                                If fields(3) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                                If fields(3) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                                ' The comparisons read left to right as (fields(3) = "м2") =
                                ' False, and so on, so this branch means "neither code".
                                If fields(3) = "м2" = False And fields(3) = "м3" = False Then
                                    DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = fields(3)
                                End If


                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = fields(4)
                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If fields(5) = "1" Then
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                                End If
                                DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = fields(7)     '!!! будет код типа кабеля
                                ' A record with fewer than 8 fields throws on fields(7) above, and the
                                ' Catch around the whole branch drops that record and every record
                                ' after it. Column 9 gets fields(6) only when there are exactly 8
                                ' fields.
                                If fields.Length = 8 Then
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = fields(6)
                                Else
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                                End If
                                Try
                                    ' The type in the last field decides the table. "Кабель" looks
                                    ' up Кабель by "mark maker" (columns 1 and 4). Anything else
                                    ' looks up Каталог_для_КЛ by columns 1 and 9. The first
                                    ' matching row gives the tooltip and columns 12 and 14, and
                                    ' Exit For means a duplicate key never overrides it. A name
                                    ' with no match leaves those cells empty.
                                    If fields(7) = "Кабель" Then
                                        For i5 = 0 To Database1DataSet1.Кабель.Rows.Count - 1
                                            If fields(0) = Database1DataSet1.Кабель.Rows(i5)(1) + " " + Database1DataSet1.Кабель.Rows(i5)(4) Then
                                                DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Кабель.Rows(i5)(2)
                                                DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(i5)(3).ToString
                                                DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(i5)(5).ToString
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        For i5 = 0 To Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                            If fields(0) = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(1) + " " + Database1DataSet1.Каталог_для_КЛ.Rows(i5)(9) Then
                                                DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(2)
                                                DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(12).ToString
                                                DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(16).ToString
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            Try
                                ' The picture path is put1 followed by the file name in column 6
                                ' of the route row. When loading fails the old picture is freed
                                ' and none is shown. Either way the view switches to index 1.
                                ReplacePicture(PictureBox72, LoadImageCopy(put1 + DataGridView10K(6, e.RowIndex).Value))
                                ToolStripComboBox3.SelectedIndex = 1
                            Catch ex As Exception
                                ReplacePicture(PictureBox72, Nothing)
                                ToolStripComboBox3.SelectedIndex = 1
                            End Try

                        Catch ex As Exception

                        End Try
                    Else
                        REM Заполнение массива ДОПОЛНИТЕЛЬНЫХ материалов DataGridView30
                        DataGridView30.Visible = True
                        ' The regular layout shows columns 3 and 6 again, because its records
                        ' carry two more fields than a closed crossing.
                        DataGridView100K.Visible = False
                        DataGridView30.Columns(3).Visible = True
                        DataGridView30.Columns(6).Visible = True
                        DataGridView30.RowCount = 0
                        Dim ar() As String = Sostav.Split(New Char() {"^"c})
                        Dim entry As String

                        ' Field layout for this branch: 0 name, 1 flag for column 2, 2 and 3 for
                        ' columns 3 and 4, 4 unit, 5 and 6 for columns 6 and 7, 7 flag for column
                        ' 8, 8 type for column 13, and 9 for column 9. That matches the order in
                        ' which ToolStripButton52_Click writes a regular record.
                        For Each entry In ar

                            REM Форма: пустая, Материал, кол-во, Величина, единица измерения, название нагрузки, коэфф запаса, проверка фильтра, проверка грунта,код нагрузки
                            DataGridView30.Rows.Add()
                            Dim fields() As String = entry.Split(New Char() {"*"c})
                            DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = DataGridView30.RowCount.ToString
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = fields(0)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If fields(1) = "1" Then
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(3, DataGridView30.RowCount - 1).Value = fields(2)
                            DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = fields(3)


                            ' The same unit mapping as in the closed branch, read from field 4
                            ' because the two extra columns shift the unit one field further on.
                            If fields(4) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                            If fields(4) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                            If fields(4) = "м2" = False And fields(4) = "м3" = False Then
                                DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = fields(4)
                            End If
                            DataGridView30.Item(6, DataGridView30.RowCount - 1).Value = fields(5)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = fields(6)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If fields(7) = "1" Then
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = fields(8)     '!!! будет код типа кабеля
                            ' This branch needs at least 9 fields per record, because fields(8) is
                            ' read first. Column 9 gets fields(9) only when there are exactly 10
                            ' fields.
                            If fields.Length = 10 Then
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = fields(9)
                            Else
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                            End If
                            Try
                                ' The catalogue lookup is the same as in the closed branch, keyed
                                ' on field 8 here. Its inner Try keeps a failed lookup from
                                ' stopping the remaining records.
                                If fields(8) = "Кабель" Then
                                    For i5 = 0 To Database1DataSet1.Кабель.Rows.Count - 1
                                        If fields(0) = Database1DataSet1.Кабель.Rows(i5)(1) + " " + Database1DataSet1.Кабель.Rows(i5)(4) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Кабель.Rows(i5)(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(i5)(3).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(i5)(5).ToString
                                            Exit For
                                        End If
                                    Next
                                Else
                                    For i5 = 0 To Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                        If fields(0) = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(1) + " " + Database1DataSet1.Каталог_для_КЛ.Rows(i5)(9) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(12).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i5)(16).ToString
                                            Exit For
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        Try
                            ReplacePicture(PictureBox72, LoadImageCopy(put1 + DataGridView10K(6, e.RowIndex).Value))
                            ToolStripComboBox3.SelectedIndex = 1
                        Catch ex As Exception
                            ReplacePicture(PictureBox72, Nothing)
                            ToolStripComboBox3.SelectedIndex = 1
                        End Try
                    End If
                    ' The editor panel opens only after all records and the picture have been
                    ' processed. Clearing the current cell keeps the first row from looking
                    ' selected.
                    SplitContainer14.Panel2Collapsed = False
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' pred, the flags and the form's state are ByRef because Поле would hand these strings and
    ''' numbers back only as copies.
    ''' </summary>
    Sub DataGridView400_CellContentClick(f As Form, ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs, ByRef pred As Integer, ByRef PRAZDELV As String, ByRef PRAZDELVgot As String, ByRef PSORTV2 As String)
        Dim DataGridView2 As DataGridView = Поле(f, "DataGridView2"), DataGridView330 As DataGridView = Поле(f, "DataGridView330"), DataGridView400 As DataGridView = Поле(f, "DataGridView400")
        Dim rng As Random = Поле(f, "rng"), stroka As Integer = Поле(f, "stroka")
        Try
            ' Column 5 holds the delete button of an item row. pred goes to 1 before the row is
            ' removed, and DataGridView400_CellValueChanged reads the form's pred and does nothing
            ' while it is not 0.
            If e.ColumnIndex = 5 Then
                pred = 1
                DataGridView400.Rows.RemoveAt(e.RowIndex)
                Dim s = ""
                ' The remaining rows are re-serialised in the same "a*b*c*d*…" form as
                ' DataGridView400_CellValueChanged, so column 8 of DataGridView2 never keeps the
                ' deleted item.
                For i = 0 To DataGridView400.Rows.Count - 1
                    If i = DataGridView400.Rows.Count - 1 Then
                        s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value
                    Else
                        s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value + "*"
                    End If
                Next
                DataGridView2.Rows(stroka).Cells(8).Value = s
                Try
                    PRAZDELV = ""
                    PRAZDELVgot = ""
                    PSORTV2 = "0"
                    If DataGridView330.RowCount <> 0 Then
                        DataGridView330.Rows.Clear()
                        DataGridView330.Visible = False
                    End If
                Catch ex As Exception

                End Try
                Try
                    Dim nt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    nt.Height = rng.Next(100, 100)
                    nt.Show()
                Catch
                End Try
            End If
        Catch ex As Exception

        End Try
        Try
            ' A click on the unit cell opens its list at once, as DataGridView10k_CellClick does
            ' for the variant cell.
            If e.ColumnIndex = 2 Then
                DataGridView400.CurrentCell = DataGridView400(e.ColumnIndex, e.RowIndex)
                If DataGridView400.CurrentCell.IsInEditMode = False Then
                    DataGridView400.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
        ' This is reached on every path, because both blocks above catch their own errors, so pred
        ' always returns to 0 and later edits are written back again.
        pred = 0
    End Sub
    Sub ToolStripButton52_Click(f As Form, sender As Object, e As EventArgs, ByRef PRAZDEL As String, ByRef PRAZDELV As String, ByRef PRAZDELgot As String, ByRef PRAZDELVgot As String, ByRef PSORT2 As String, ByRef PSORTV2 As String)
        Dim DataGridView10K As DataGridView = Поле(f, "DataGridView10K"), DataGridView30 As DataGridView = Поле(f, "DataGridView30"), DataGridView330 As DataGridView = Поле(f, "DataGridView330")
        ' Nomerspec is the row last opened by DataGridView10k_CellClick. Saving goes into column 5
        ' of that row, whichever route is selected now.
        Dim DataGridView5 As DataGridView = Поле(f, "DataGridView5"), Nomerspec As Integer = Поле(f, "Nomerspec"), SplitContainer14 As SplitContainer = Поле(f, "SplitContainer14")
        Dim rng As Random = Поле(f, "rng")
        Try
            ' The layout chosen here must match the one used to load the editor, so the same
            ' column-1 label test is used.
            If DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход" Then
                Try
                    ' Clearing the current cell first commits an edit still in progress, so the
                    ' last typed value is included in the string.
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                    Dim name As String = ""
                    ' Each closed-crossing record becomes name*flag*c4*c5*c7*flag*c9*c13: eight
                    ' fields that DataGridView10k_CellClick reads back with column 9 at field 6
                    ' and column 13 at field 7. Example: A, checked, 5, м, B, clear, empty, Кабель
                    ' gives "A*1*5*м*B*0**Кабель". Records are joined by "^", with none before the
                    ' first.
                    For i As Integer = 0 To DataGridView30.RowCount - 1
                        If i = 0 Then
                            name = DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(9, i).Value + "*" + DataGridView30.Item(13, i).Value
                        Else
                            name = name + "^" + DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(9, i).Value + "*" + DataGridView30.Item(13, i).Value
                        End If
                    Next
                    ' Writing the value here leaves the cell's tooltip as it was, and
                    ' ToolStripButton61_Click restores from that tooltip.
                    DataGridView10K.Item(5, Nomerspec).Value = name

                    SplitContainer14.Panel2Collapsed = True
                    DataGridView30.RowCount = 0
                    If DataGridView5.RowCount <> 0 Then
                        DataGridView5.Rows.Clear()
                        DataGridView5.Visible = False
                    End If
                    Try
                        Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frm.Height = rng.Next(100, 100)
                        frm.Show()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            Else
                Try
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                    Dim name As String = ""
                    ' A regular record becomes name*flag*c3*c4*c5*c6*c7*flag*c13*c9. That gives
                    ' ten fields, with the type at index 8 and column 9 last, as the regular
                    ' branch of DataGridView10k_CellClick expects.
                    For i As Integer = 0 To DataGridView30.RowCount - 1
                        If i = 0 Then
                            name = DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(3, i).Value + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(6, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If

                            name = name + "*" + DataGridView30.Item(13, i).Value + "*" + DataGridView30.Item(9, i).Value
                        Else
                            name = name + "^" + DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If

                            name = name + "*" + DataGridView30.Item(3, i).Value + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(6, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If

                            name = name + "*" + DataGridView30.Item(13, i).Value + "*" + DataGridView30.Item(9, i).Value
                        End If
                    Next
                    DataGridView10K.Item(5, Nomerspec).Value = name
                    SplitContainer14.Panel2Collapsed = True
                    DataGridView30.RowCount = 0
                    Try
                        Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frm.Height = rng.Next(100, 100)
                        frm.Show()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try


            End If

            Try
                ' Every save resets the section strings and sort flags and drops both built lists,
                ' so no list from before the save stays on screen.
                PRAZDEL = ""
                PRAZDELV = ""
                PRAZDELgot = ""
                PRAZDELVgot = ""
                PSORT2 = "0"
                PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    Sub ToolStripButton53_Click(f As Form, sender As Object, e As System.EventArgs, ByRef PRAZDEL As String, ByRef PRAZDELV As String, ByRef PRAZDELgot As String, ByRef PRAZDELVgot As String, ByRef PSORT2 As String, ByRef PSORTV2 As String)
        Dim DataGridView10K As DataGridView = Поле(f, "DataGridView10K"), DataGridView30 As DataGridView = Поле(f, "DataGridView30"), DataGridView330 As DataGridView = Поле(f, "DataGridView330")
        Dim SplitContainer14 As SplitContainer = Поле(f, "SplitContainer14"), rng As Random = Поле(f, "rng")
        Dim Database1DataSet1 As Database1DataSet1 = Данные(f)
        Try
            ' Each click adds a block of six rows: one header row and the five laying variants а)
            ' to д). The numbering below assumes the grid holds only whole blocks.
            DataGridView10K.Rows.Add()
            ' RowCount already includes the new header. The first block gives (1-1)/6+1 = 1, and
            ' the second gives (7-1)/6+1 = 2, so CStr turns the exact Double into "2".
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Линия №" + CStr(((DataGridView10K.RowCount - 1) / 6) + 1)
            DataGridView10K(1, DataGridView10K.RowCount - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)
            ' The header row's variant and number cells are read-only. Its empty variant then
            ' makes DataGridView10k_CellClick refuse to open a composition for it.
            DataGridView10K(2, DataGridView10K.RowCount - 1).ReadOnly = True
            DataGridView10K(4, DataGridView10K.RowCount - 1).ReadOnly = True
            ' DBNull in column 3 leaves the header without the composition picture.
            ' ПустоеИзображение draws such a cell as empty when the column is an image column.
            DataGridView10K(3, DataGridView10K.RowCount - 1).Value = System.DBNull.Value
            For I = 0 To DataGridView10K.ColumnCount - 1
                ' Using the same colour for selection keeps a header row yellow even when it is
                ' selected.
                DataGridView10K(I, DataGridView10K.RowCount - 1).Style.BackColor = Color.Yellow
                DataGridView10K(I, DataGridView10K.RowCount - 1).Style.SelectionBackColor = Color.Yellow
            Next

            Dim combocell0 As DataGridViewComboBoxCell = Nothing
            Dim combocell1 As DataGridViewComboBoxCell = Nothing
            Dim combocell2 As DataGridViewComboBoxCell = Nothing
            Dim combocell3 As DataGridViewComboBoxCell = Nothing
            Dim combocell4 As DataGridViewComboBoxCell = Nothing

            DataGridView10K.Rows.Add()
            Try
                ' Each variant row gets the names (column 1) of the Траншея rows whose column 2
                ' equals its category. The Try keeps a failed read from stopping the row's labels
                ' below.
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                    If Database1DataSet1.Траншея.Rows(i).Item(2) = "Открытая траншея" Then
                        combocell0.Items.Add(Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "а)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Прокладка в траншее"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                    ' Rows б) and г) both list the "Коммуникация" entries of Траншея. The row
                    ' label in column 1 is what tells them apart.
                    If Database1DataSet1.Траншея.Rows(i).Item(2) = "Коммуникация" Then
                        combocell0.Items.Add(Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "б)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Пересечение коммуникаций"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                    If Database1DataSet1.Траншея.Rows(i).Item(2) = "Дорога" Then
                        combocell0.Items.Add(Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "в)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Пересечение дороги"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                    If Database1DataSet1.Траншея.Rows(i).Item(2) = "Коммуникация" Then
                        combocell0.Items.Add(Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "г)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Пересечение в футляре"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                    ' Only row д) gets the "Закрытый переход" entries, and its label in column 1
                    ' is the one that selects the 8-field layout everywhere else.
                    If Database1DataSet1.Траншея.Rows(i).Item(2) = "Закрытый переход" Then
                        combocell0.Items.Add(Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "д)."
            ' Each variant starts with "0" in column 4 and empty columns 6 and 7. Column 5, the
            ' composition, is left unset until it is saved.
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Закрытый переход"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.RowCount = 0
            Try
                PRAZDEL = ""
                PRAZDELV = ""
                PRAZDELgot = ""
                PRAZDELVgot = ""
                PSORT2 = "0"
                PSORTV2 = "0"
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception

            End Try
            Try
                Dim nt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                nt.Height = rng.Next(100, 100)
                nt.Show()
            Catch
            End Try
            DataGridView10K.CurrentCell = Nothing
            DataGridView10K.ClearSelection()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' ToolStripButton61_Click rebuilds the composition editor from the saved copy of the open row
    ''' and discards whatever is unsaved there.
    ''' </summary>
    Sub ToolStripButton61_Click(f As Form, sender As Object, e As EventArgs)
        Dim DataGridView100K As DataGridView = Поле(f, "DataGridView100K"), DataGridView10K As DataGridView = Поле(f, "DataGridView10K"), DataGridView30 As DataGridView = Поле(f, "DataGridView30")
        Dim Nomerspec As Integer = Поле(f, "Nomerspec"), rng As Random = Поле(f, "rng")
        Dim Database1DataSet1 As Database1DataSet1 = Данные(f)
        Try
            Dim message, title As String
            Dim style As MsgBoxStyle
            ' Set prompt.
            message = "Вы уверены, что хотите ОТМЕНИТЬ все изменения???"
            style = MsgBoxStyle.YesNoCancel
            ' Set title.
            title = "Сообщение"
            ' Display dialog box.
            Dim response As MsgBoxResult = MsgBox(message, style + MsgBoxStyle.Question + TopMostMsg, title)

            ' Only Yes goes on; the other answers leave the editor as it is.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            Try
                ' The restore reads the tooltip of column 5 on the row last opened, not its value,
                ' so it returns to what was stored in that tooltip. ToolStripButton52_Click only
                ' changes the value.
                Dim savedComposition As String = DataGridView10K.Item(5, Nomerspec).ToolTipText
                If DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход" Then
                    Try
                        ' These steps repeat the closed branch of DataGridView10k_CellClick: the
                        ' same hidden columns, the same field positions and the same catalogue
                        ' lookup. So a composition restored here fills exactly the columns an
                        ' opened one does.
                        DataGridView30.Visible = True
                        DataGridView100K.Visible = False
                        DataGridView30.Columns(3).Visible = False
                        DataGridView30.Columns(6).Visible = False

                        DataGridView30.RowCount = 0

                        ' An empty tooltip still splits into one element. One row is added, then
                        ' fields(1) throws and the catch keeps that partial row.
                        Dim records() As String = savedComposition.Split("^")

                        For i As Integer = 0 To records.Length - 1
                            DataGridView30.Rows.Add()

                            Dim fields() As String = records(i).Split("*")
                            DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = fields(0)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If fields(1) = "1" Then
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = fields(2)
                            If fields(3) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                            If fields(3) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                            If (fields(3) <> "м2") And (fields(3) <> "м3") Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = fields(3)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = fields(4)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If fields(5) = "1" Then
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = fields(7)
                            ' fields(7) is read above, so a record shorter than 8 fields has already
                            ' thrown. Column 9 is filled only when there are exactly 8 fields. Any
                            ' extra field leaves it blank.
                            If fields.Length = 8 Then
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = fields(6)
                            Else
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                            End If

                            Try

                                ' "Кабель" selects the Кабель table keyed by columns 1 and 4;
                                ' other types use Каталог_для_КЛ keyed by columns 1 and 9. The
                                ' first match wins.
                                If fields(7) = "Кабель" Then
                                    For ii As Integer = 0 To Database1DataSet1.Кабель.Rows.Count - 1
                                        If fields(0) = Database1DataSet1.Кабель.Rows(ii).Item(1) + " " + Database1DataSet1.Кабель.Rows(ii).Item(4) Then

                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Кабель.Rows(ii).Item(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(ii).Item(3).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(ii).Item(5).ToString

                                            Exit For
                                        End If
                                    Next
                                Else
                                    For ig As Integer = 0 To Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                        If fields(0) = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(1) + " " + Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(9) Then

                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(12).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(16).ToString

                                            Exit For
                                        End If
                                    Next
                                End If
                            Catch ex As Exception

                            End Try

                        Next
                    Catch ex As Exception

                    End Try
                Else
                    ' The regular restore shows columns 3 and 6 again and reads the 10-field
                    ' layout, with the type at field 8 and column 9 filled only from a tenth
                    ' field.
                    DataGridView30.Visible = True
                    DataGridView100K.Visible = False
                    DataGridView30.Columns(3).Visible = True
                    DataGridView30.Columns(6).Visible = True
                    DataGridView30.RowCount = 0
                    Dim records() As String = savedComposition.Split("^")

                    For i As Integer = 0 To records.Length - 1
                        DataGridView30.Rows.Add()

                        Dim fields() As String = records(i).Split("*")
                        DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                        DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = fields(0)
                        DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        If fields(1) = "1" Then
                            DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                        Else
                            DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                        End If
                        DataGridView30.Item(3, DataGridView30.RowCount - 1).Value = fields(2)
                        DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = fields(3)
                        If fields(4) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                        If fields(4) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                        If (fields(4) <> "м2") And (fields(4) <> "м3") Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = fields(4)
                        DataGridView30.Item(6, DataGridView30.RowCount - 1).Value = fields(5)
                        DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = fields(6)


                        DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft


                        If fields(7) = "1" Then
                            DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                        Else
                            DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                        End If

                        DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = fields(8)

                        If fields.Length = 10 Then
                            DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = fields(9)
                        Else
                            DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                        End If

                        Try

                            ' The lookup Try is per record, so one failed match leaves that row
                            ' without tooltip and columns 12 and 14 but goes on with the next
                            ' record.
                            If fields(8) = "Кабель" Then
                                For ii As Integer = 0 To Database1DataSet1.Кабель.Rows.Count - 1
                                    If fields(0) = Database1DataSet1.Кабель.Rows(ii).Item(1) + " " + Database1DataSet1.Кабель.Rows(ii).Item(4) Then

                                        DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Кабель.Rows(ii).Item(2)
                                        DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(ii).Item(3).ToString
                                        DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Кабель.Rows(ii).Item(5).ToString

                                        Exit For
                                    End If
                                Next
                            Else
                                For ig As Integer = 0 To Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                    If fields(0) = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(1) + " " + Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(9) Then

                                        DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(2)
                                        DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(12).ToString
                                        DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(16).ToString

                                        Exit For
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                End If
                Try
                    Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    frm.Height = rng.Next(100, 100)
                    frm.Show()
                Catch ex As Exception

                End Try
                ' The picture and the open panel are left as they were, and only the grid's
                ' selection is cleared after the rows are rebuilt.
                DataGridView30.CurrentCell = Nothing
                DataGridView30.ClearSelection()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    Sub DataGridView30_CellClick(f As Form, sender As Object, e As DataGridViewCellEventArgs)
        Dim DataGridView30 As DataGridView = Поле(f, "DataGridView30"), put1 As String = Поле(f, "put1"), rng As Random = Поле(f, "rng")
        Dim Database1DataSet1 As Database1DataSet1 = Данные(f)
        Try
            If e.ColumnIndex = 11 Then
                Dim message1 As String
                ' The question names the row by its number in column 0, the same number that is
                ' reassigned below after the deletion.
                message1 = "Вы действительно хотите удалить позицию №" + DataGridView30.Item(0, e.RowIndex).Value + "???"
                Dim title As String
                Dim style5 As MsgBoxStyle
                Dim response5 As MsgBoxResult

                style5 = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                response5 = MsgBox(message1, style5 + MsgBoxStyle.Question + TopMostMsg, title)
                ' Only Yes deletes.
                If response5 = MsgBoxResult.No Or
                    response5 = MsgBoxResult.Cancel Or response5 = MsgBoxResult.Abort Or response5 = MsgBoxResult.Ignore Then Exit Sub

                ' After removal the rows are renumbered 1 to n from the top, so column 0 again
                ' equals row position plus one.
                DataGridView30.Rows.RemoveAt(e.RowIndex)
                Try
                    For i = 0 To DataGridView30.RowCount - 1
                        DataGridView30.Item(0, i).Value = CStr(i + 1)
                    Next
                Catch ex As Exception
                End Try
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try
        Try
            If e.ColumnIndex = 10 Then
                ' Column 13 holds the type from the composition's type field. "Кабель" shows the
                ' cable card, and any other type shows the Каталог_для_КЛ card.
                If DataGridView30.Item(13, e.RowIndex).Value = "Кабель" Then 'если тип дэйта "Кабель"
                    Кабель_информация.DataGridView1.Rows.Clear()
                    For i = 0 To Database1DataSet1.Кабель.Rows.Count - 1
                        ' The key is "mark maker" from columns 1 and 4 of Кабель. The fixed row
                        ' indexes below hold because the info grid was cleared just before and
                        ' only the first match is filled.
                        If DataGridView30.Item(1, e.RowIndex).Value = Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Database1DataSet1.Кабель.Rows(i).Item(4) Then 'марка выбранной позиции и завод-изготовитель с БД совпадают
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Database1DataSet1.Кабель.Rows(i).Item(1)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Database1DataSet1.Кабель.Rows(i).Item(2)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Database1DataSet1.Кабель.Rows(i).Item(3)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Database1DataSet1.Кабель.Rows(i).Item(4)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                            Кабель_информация.DataGridView1.Item(1, 4).Value = Database1DataSet1.Кабель.Rows(i).Item(5)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Database1DataSet1.Кабель.Rows(i).Item(6)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = Database1DataSet1.Кабель.Rows(i).Item(7)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Database1DataSet1.Кабель.Rows(i).Item(8)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Database1DataSet1.Кабель.Rows(i).Item(9)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Database1DataSet1.Кабель.Rows(i).Item(10)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Database1DataSet1.Кабель.Rows(i).Item(11)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                            Кабель_информация.DataGridView1.Item(1, 11).Value = Database1DataSet1.Кабель.Rows(i).Item(12)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                            Кабель_информация.DataGridView1.Item(1, 12).Value = Database1DataSet1.Кабель.Rows(i).Item(13)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                            Кабель_информация.DataGridView1.Item(1, 13).Value = Database1DataSet1.Кабель.Rows(i).Item(14)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                            Кабель_информация.DataGridView1.Item(1, 14).Value = Database1DataSet1.Кабель.Rows(i).Item(15)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 15).Value = Database1DataSet1.Кабель.Rows(i).Item(16)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 16).Value = Database1DataSet1.Кабель.Rows(i).Item(17)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                            Кабель_информация.DataGridView1.Item(1, 17).Value = Database1DataSet1.Кабель.Rows(i).Item(18)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                            Кабель_информация.DataGridView1.Item(1, 18).Value = Database1DataSet1.Кабель.Rows(i).Item(19)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                            Кабель_информация.DataGridView1.Item(1, 19).Value = Database1DataSet1.Кабель.Rows(i).Item(20)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                            Кабель_информация.DataGridView1.Item(1, 20).Value = Database1DataSet1.Кабель.Rows(i).Item(21)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 21).Value = Database1DataSet1.Кабель.Rows(i).Item(22)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                            Кабель_информация.DataGridView1.Item(1, 22).Value = Database1DataSet1.Кабель.Rows(i).Item(23)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                            Кабель_информация.DataGridView1.Item(1, 23).Value = Database1DataSet1.Кабель.Rows(i).Item(24)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                            Кабель_информация.DataGridView1.Item(1, 24).Value = Database1DataSet1.Кабель.Rows(i).Item(25)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 25).Value = Database1DataSet1.Кабель.Rows(i).Item(26)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 26).Value = Database1DataSet1.Кабель.Rows(i).Item(27)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                            Кабель_информация.DataGridView1.Item(1, 27).Value = Database1DataSet1.Кабель.Rows(i).Item(28)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 28).Value = Database1DataSet1.Кабель.Rows(i).Item(29)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                            Кабель_информация.DataGridView1.Item(1, 29).Value = Database1DataSet1.Кабель.Rows(i).Item(30)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                            Кабель_информация.DataGridView1.Item(1, 30).Value = Database1DataSet1.Кабель.Rows(i).Item(31)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 31).Value = Database1DataSet1.Кабель.Rows(i).Item(32)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                            Кабель_информация.DataGridView1.Item(1, 32).Value = Database1DataSet1.Кабель.Rows(i).Item(33)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 33).Value = Database1DataSet1.Кабель.Rows(i).Item(34)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                            Кабель_информация.DataGridView1.Item(1, 34).Value = Database1DataSet1.Кабель.Rows(i).Item(35)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                            Кабель_информация.DataGridView1.Item(1, 35).Value = Database1DataSet1.Кабель.Rows(i).Item(36)

                            ' Rows 0 to 35 show items 1 to 36, item 37 is the picture file name,
                            ' and rows 36 to 40 show items 38, 39, 40, 42 and 43. An empty file
                            ' name hides the picture box.
                            If Database1DataSet1.Кабель.Rows(i).Item(37) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    ' put1 is joined to the stored name by plain concatenation, so
                                    ' the separator must come from put1 or from the stored name.
                                    ' The picture is read from a copy, so the file is not kept
                                    ' open, and the one it replaces is freed.
                                    If IO.File.Exists(put1 + Database1DataSet1.Кабель.Rows(i).Item(37)) Then
                                        ReplacePicture(Кабель_информация.PictureBox1, LoadImageCopy(put1 + Database1DataSet1.Кабель.Rows(i).Item(37)))
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        ReplacePicture(Кабель_информация.PictureBox1, Nothing)
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 36).Value = "Масса кабеля, кг/км"
                            Кабель_информация.DataGridView1.Item(1, 36).Value = Database1DataSet1.Кабель.Rows(i).Item(38)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                            Кабель_информация.DataGridView1.Item(1, 37).Value = Database1DataSet1.Кабель.Rows(i).Item(39)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                            Кабель_информация.DataGridView1.Item(1, 38).Value = Database1DataSet1.Кабель.Rows(i).Item(40)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                            Кабель_информация.DataGridView1.Item(1, 39).Value = Database1DataSet1.Кабель.Rows(i).Item(42)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 40).Value = Database1DataSet1.Кабель.Rows(i).Item(43)

                            Exit For
                        End If
                    Next

                    ' An empty info grid after the loop means no catalogue row matched, and the
                    ' title then says so.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                    Else
                        Кабель_информация.Text = "Информация"
                    End If

                Else
                    Кабель_информация.DataGridView1.Rows.Clear()

                    For i = 0 To Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 'перебираем строки таблицы КЛ с БД
                        ' The key here is "mark maker" from columns 1 and 9 of Каталог_для_КЛ. The
                        ' item's category (item 3) lands in row 2 and decides how the dimensions
                        ' are shown.
                        If DataGridView30.Item(1, e.RowIndex).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then 'марка выбранной позиции и завод-изготовитель с БД совпадают

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Кабель_информация.DataGridView1.Item(1, 0).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                            Кабель_информация.DataGridView1.Item(1, 1).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                            Кабель_информация.DataGridView1.Item(1, 2).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                            Кабель_информация.DataGridView1.Item(1, 3).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                            ' The mass is stored in a unit 1000 times finer than the one shown.
                            ' Example: 2500 becomes 2.500, written with the current culture's
                            ' decimal separator. An empty mass stays empty.
                            If Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5) = "" Then
                                Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                            Else
                                Кабель_информация.DataGridView1.Item(1, 4).Value = Format(CDbl(Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000, "0.000")
                            End If
                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                            Кабель_информация.DataGridView1.Item(1, 5).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(6)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                            Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                            ' For "Плита" and "Лоток", item 7 must hold "length^width^height".
                            ' Example: "2000^500^100" gives "2000 , 500 , 100". Any other part
                            ' count leaves the label "Размеры" and an empty value.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                Try
                                    Dim str() As String = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^")
                                    If str.Length = 3 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = str(0) + " , " + str(1) + " , " + str(2)
                                    End If
                                Catch ex As Exception

                                End Try

                            End If
                            ' For "Труба", item 7 must hold exactly two parts, diameter and wall
                            ' thickness. Other categories always show an empty "Размеры" row.
                            If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                Try
                                    Dim str() As String = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^")
                                    If str.Length = 2 Then
                                        Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                        Кабель_информация.DataGridView1.Item(1, 6).Value = str(0) + " , " + str(1)
                                    End If
                                Catch ex As Exception

                                End Try

                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                            Кабель_информация.DataGridView1.Item(1, 7).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                            Кабель_информация.DataGridView1.Item(1, 8).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)

                            ' Item 10 is the picture file, looked for under put1 in the same way
                            ' as the cable picture.
                            If Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10) = "" Then
                                Кабель_информация.PictureBox1.Visible = False
                            Else
                                Try
                                    If IO.File.Exists(put1 + Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10)) Then
                                        ReplacePicture(Кабель_информация.PictureBox1, LoadImageCopy(put1 + Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10)))
                                        Кабель_информация.PictureBox1.Visible = True
                                    Else
                                        ReplacePicture(Кабель_информация.PictureBox1, Nothing)
                                        Кабель_информация.PictureBox1.Visible = False
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 9).Value = "ГОСТ"
                            Кабель_информация.DataGridView1.Item(1, 9).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)

                            Кабель_информация.DataGridView1.Rows.Add()
                            Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                            Кабель_информация.DataGridView1.Item(1, 10).Value = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(13)

                            ' Items 14 and 15 are parallel "^" lists of names and values, added
                            ' from row 11 on. Example: "A^B" and "1^2" add rows A = 1 and B = 2.
                            ' If the value list is shorter, the first name without a value keeps
                            ' an empty value and later names are not shown.
                            If Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14) <> "" Then
                                Try
                                    Dim str() As String = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14).ToString.Split("^")
                                    Dim str2() As String = Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(15).ToString.Split("^")
                                    For j = 0 To str.Length - 1
                                        Кабель_информация.DataGridView1.Rows.Add()
                                        Кабель_информация.DataGridView1.Item(0, 11 + j).Value = str(j)
                                        Кабель_информация.DataGridView1.Item(1, 11 + j).Value = str2(j)
                                    Next
                                Catch ex As Exception

                                End Try
                            End If

                            Exit For
                        End If
                    Next

                    ' The same emptiness test sets the title for a catalogue item.
                    If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                        Кабель_информация.Text = "Такой позиции нет в базе!!!"
                    Else
                        Кабель_информация.Text = "Информация"
                    End If


                End If

                Try
                    ' A minimised card is only restored; otherwise it is shown with f as its
                    ' owner. The selection is cleared afterwards in both cases.
                    If Кабель_информация.WindowState = FormWindowState.Minimized Then
                        Кабель_информация.WindowState = FormWindowState.Normal
                    Else
                        Кабель_информация.Show(f)

                    End If
                Catch ex As Exception

                End Try
                Кабель_информация.DataGridView1.CurrentCell = Nothing
                Кабель_информация.DataGridView1.ClearSelection()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' PVIVOD1 builds DataGridView5, the preliminary list. The section and sort strings are read
    ''' once from the form, while nomer and the category arrays and counts come ByRef from the
    ''' caller and are passed on to PVIVKATEGORIA.
    ''' </summary>
    Sub PVIVOD1(f As Form, PVIVKATEGORIA As Категория, ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        Dim DataGridView23 As DataGridView = Поле(f, "DataGridView23"), DataGridView5 As DataGridView = Поле(f, "DataGridView5"), PKATEGORIA As String = Поле(f, "PKATEGORIA")
        Dim PRAZDEL As String = Поле(f, "PRAZDEL"), PRAZDELgot As String = Поле(f, "PRAZDELgot"), PSORT1 As String = Поле(f, "PSORT1")
        Dim PSORT2 As String = Поле(f, "PSORT2"), PSORT3 As String = Поле(f, "PSORT3")
        Try
            Dim PRAZDELstr As String = ""
            Dim PRAZDELstr1 As String = ""
            ' PSORT2 "1" groups the list by section. Each distinct name in PRAZDELgot gets a pink
            ' section row followed by the categories under it. Any other value builds one
            ' ungrouped pass.
            If PSORT2 = "1" Then

                Dim PRAZDELmass As String()
                PRAZDELmass = PRAZDEL.Split("^"c)
                Dim PRAZDELgotmass As String()
                PRAZDELgotmass = PRAZDELgot.Split("^"c)
                Dim razdel1 As Integer
                For razdel1 = 0 To PRAZDELgotmass.Length - 1
                    Dim pusto As Integer = 0
                    Dim PRAZDELgott As Integer
                    ' A name already seen earlier in the list is skipped, so "A^B^A" produces
                    ' sections A and B once each, in order of first appearance.
                    For PRAZDELgott = 0 To razdel1 - 1
                        If PRAZDELgotmass(razdel1) = PRAZDELgotmass(PRAZDELgott) Then
                            pusto = 1
                        End If
                    Next
                    If pusto = 0 Then
                        ' The staging grid is emptied once per section. The rows copied for a
                        ' section are therefore only those the callbacks add during that section.
                        DataGridView23.Rows.Clear()
                        PRAZDELstr1 = PRAZDELgotmass(razdel1)
                        If PRAZDELstr1 <> "" Then
                            Try
                                ' If the last row is already pink, the previous section produced
                                ' no items. Its row is reused for this section instead of leaving
                                ' an empty section in the list, and nomer is not advanced again.
                                If DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                    DataGridView5.Rows.Add()
                                    If PSORT3 = "0" Then
                                        nomer = nomer + 1
                                    End If
                                End If

                                If PSORT3 = "0" Then
                                    DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                End If
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = PRAZDELstr1
                                ' Pink across the whole row is the section marker that
                                ' Пронумеровать tests in column 0 and Сортировать tests in column
                                ' 1. So these rows are skipped or kept fixed when the list is
                                ' renumbered or sorted.
                                For iii = 0 To DataGridView5.ColumnCount - 1
                                    DataGridView5.Item(iii, DataGridView5.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next

                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                ' The empty cells 8 and 11 of a section row hold DBNull, which
                                ' ПустоеИзображение draws as empty in image columns.
                                DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value

                                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value


                            Catch ex As Exception

                            End Try
                        End If
                        Dim SpecMaterial As String()
                        ' Element 0 of the "^" list is skipped, so PKATEGORIA is expected to start
                        ' with "^" or with a leading entry that is not a category. The order of
                        ' the remaining names decides the order of the categories in the list.
                        SpecMaterial = PKATEGORIA.Split("^"c)
                        Dim iii1 As Integer
                        For iii1 = 1 To SpecMaterial.Length - 1
                            Dim korreq As Integer = 0

                            ' A category is used only if its name matches exactly and its count is
                            ' not zero. korreq records that at least one callback ran in this
                            ' step.
                            If SpecMaterial(iii1) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If


                            If SpecMaterial(iii1) = "Деревянные изделия" Then
                                If DEREVOKol <> 0 Then
                                    PVIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Металлические конструкции" Then
                                If STALKol <> 0 Then
                                    PVIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Линейная арматура" Then
                                If ARMKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Материалы" Then
                                If MATERKol <> 0 Then
                                    PVIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Стандартные изделия" Then
                                If STANDARTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then
                                    PVIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            If SpecMaterial(iii1) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then
                                    PVIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDELstr1)
                                    korreq = 1
                                End If
                            End If

                            Dim subNomer As Integer = 1
                            ' PSORT1 "1" sorts the staged rows by name (column 1) before they are
                            ' copied, so numbering follows alphabetical order.
                            If PSORT1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If

                            ' With PSORT3 "1" each category is copied as soon as it is staged and
                            ' numbered nomer.1, nomer.2…, and nomer then advances for the next
                            ' category. Example: nomer 3 with two rows gives 3.1 and 3.2, and the
                            ' next category starts at 4.
                            If PSORT3 = "1" Then
                                If korreq = 1 Then
                                    For iii2 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView5.Rows.Add()
                                        DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & subNomer
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag
                                        DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                        DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                        DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                        DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                        DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                        DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                        DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value

                                        ' An empty column 10 also puts DBNull into column 11 so
                                        ' that cell draws empty. Otherwise only column 10 is
                                        ' copied and column 11 keeps its default.
                                        If DataGridView23.Item(10, iii2).Value = "" Then
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                        End If
                                        subNomer = subNomer + 1
                                    Next
                                    If DataGridView23.Rows.Count <> 0 Then
                                        nomer += 1
                                    End If
                                End If

                            Else
                                ' With PSORT3 "0" nothing is copied until the last category of the
                                ' section. All staged rows then go out at once under the single
                                ' number nomer.
                                If iii1 = SpecMaterial.Length - 1 Then


                                    ' When there is no section name, a yellow "Спецификация ВЛ:"
                                    ' row heads the items. Its number is nomer without advancing
                                    ' it, so the items under it read nomer.1, nomer.2. Yellow in
                                    ' column 1 is the category marker that Пронумеровать and
                                    ' Сортировать recognise.
                                    If DataGridView23.RowCount <> 0 And PRAZDELstr1 = "" Then
                                        Try
                                            DataGridView5.Rows.Add()
                                            DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    For iii2 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView5.Rows.Add()
                                        DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & subNomer
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag

                                        DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                        DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                        DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                        DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                        DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                        DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                        DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value
                                        If DataGridView23.Item(10, iii2).Value = "" Then
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                        End If
                                        subNomer = subNomer + 1
                                    Next
                                End If

                            End If
                        Next
                    End If

                Next


                ' A pink row left last belongs to a section that produced no items. It is removed,
                ' and nomer is stepped back only under PSORT3 "0", the only case in which that row
                ' advanced it.
                If DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView5.Rows.RemoveAt(DataGridView5.Rows.Count - 1)
                    If PSORT3 = "0" Then nomer = nomer - 1
                End If

            Else

                ' In the ungrouped path there is one pass over the categories, with an empty
                ' section name passed on. With PSORT3 = "1" the grid is also cleared after each
                ' category is copied.
                DataGridView23.Rows.Clear()


                Dim SpecMaterial As String()
                SpecMaterial = PKATEGORIA.Split("^"c)
                Dim iii1 As Integer
                ' The ungrouped pass walks the categories once with an empty section name. The
                ' dispatch and the category order are the same as in the grouped path.
                For iii1 = 1 To SpecMaterial.Length - 1
                    Dim korreq As Integer = 0

                    If SpecMaterial(iii1) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then
                            PVIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDELstr)
                            korreq = 1
                        End If
                    End If


                    If SpecMaterial(iii1) = "Деревянные изделия" Then
                        If DEREVOKol <> 0 Then
                            PVIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Металлические конструкции" Then
                        If STALKol <> 0 Then
                            PVIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then
                            PVIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Линейная арматура" Then
                        If ARMKol <> 0 Then
                            PVIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Материалы" Then
                        If MATERKol <> 0 Then
                            PVIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Стандартные изделия" Then
                        If STANDARTKol <> 0 Then
                            PVIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then
                            PVIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then
                            PVIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    If SpecMaterial(iii1) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then
                            PVIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDELstr)
                            korreq = 1
                        End If
                    End If

                    Dim subNomer As Integer = 1
                    If PSORT1 = "1" Then
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If

                    ' Here the staging grid is cleared after each category is copied. So under
                    ' PSORT3 "1" each category's rows appear once, numbered nomer.1… before nomer
                    ' advances.
                    If PSORT3 = "1" Then
                        If korreq = 1 Then
                            For iii2 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & subNomer
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag
                                DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value
                                If DataGridView23.Item(10, iii2).Value = "" Then
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                End If

                                subNomer = subNomer + 1
                            Next
                            nomer += 1
                            DataGridView23.Rows.Clear()
                        End If

                    Else
                        ' Under PSORT3 "0" the whole list is copied after the last category,
                        ' headed by one yellow "Спецификация ВЛ:" row when anything was staged.
                        If iii1 = SpecMaterial.Length - 1 Then
                            If DataGridView23.RowCount <> 0 Then
                                Try
                                    DataGridView5.Rows.Add()
                                    DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Catch ex As Exception

                                End Try

                            End If
                            For iii2 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & subNomer
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, iii2).Value
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, iii2).Tag

                                DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, iii2).Value
                                DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, iii2).Value
                                DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, iii2).Value
                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, iii2).Value
                                DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, iii2).Value
                                DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, iii2).Value
                                DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, iii2).Value
                                If DataGridView23.Item(10, iii2).Value = "" Then
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, iii2).Value
                                End If

                                subNomer = subNomer + 1
                            Next

                        End If

                    End If

                Next

            End If

        Catch ex As Exception

        End Try
    End Sub
    Sub ToolStripButton63_Click(f As Form, sender As Object, e As EventArgs, ByRef MOZHNOK As Integer)
        Try

            ' MOZHNOK 0 means the category list of Добавить_КЛ has not been filled yet. It becomes
            ' 1 after the first fill, so later clicks open the dialog with the list and selection
            ' as they were left. Varint is set to 80 before every showing.
            If MOZHNOK = 0 Then
                Добавить_КЛ.Varint = 80

                Добавить_КЛ.ComboBox1.Items.Clear()
                Добавить_КЛ.ComboBox1.Items.Add("!Все")
                Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
                For i As Integer = 0 To Данные(f).Каталог_для_КЛ.Rows.Count - 1
                    ' Each distinct category (item 3) of Каталог_для_КЛ is added once after the
                    ' two "!" entries, in table order.
                    If Not Добавить_КЛ.ComboBox1.Items.Contains(Данные(f).Каталог_для_КЛ.Rows(i).Item(3)) Then
                        Добавить_КЛ.ComboBox1.Items.Add(Данные(f).Каталог_для_КЛ.Rows(i).Item(3))
                    End If
                Next
                Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
                MOZHNOK = 1
                Добавить_КЛ.ShowDialog()
            Else
                Добавить_КЛ.Varint = 80

                Добавить_КЛ.ShowDialog()
            End If

        Catch ex As Exception

        End Try

    End Sub
    Sub ToolStripButton40_Click(f As Form, sender As Object, e As EventArgs)
        Dim PVidSPEC As Integer = Поле(f, "PVidSPEC"), DataGridView5 As DataGridView = Поле(f, "DataGridView5"), DataGridView500 As DataGridView = Поле(f, "DataGridView500")
        Try
            ' PVidSPEC 1 prices the preliminary list in DataGridView5; any other value prices the
            ' per-pole list in DataGridView500. The two branches are otherwise the same.
            If PVidSPEC = 1 Then
                If DataGridView5.Rows.Count = 0 Then
                    MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Else
                    Стоимость.Show(f)

                    Стоимость.DataGridView1.RowCount = 0
                    Стоимость.DataGridView1.Visible = False

                    For i = 0 To DataGridView5.RowCount - 1
                        ' Only items whose maker (column 3) is "НИЛЕД" or "ВК" are priced. Rows
                        ' with the same mark and maker are merged and their quantities in column 5
                        ' summed. Example: mark X by ВК with 2 and then 3 gives one row with
                        ' quantity 5.
                        If DataGridView5.Item(3, i).Value = "НИЛЕД" Or DataGridView5.Item(3, i).Value = "ВК" Then
                            Dim voyti = 0
                            For j = 0 To Стоимость.DataGridView1.RowCount - 1
                                If DataGridView5.Item(3, i).Value = Стоимость.DataGridView1.Item(2, j).Value And DataGridView5.Item(2, i).Value = Стоимость.DataGridView1.Item(1, j).Value Then
                                    Стоимость.DataGridView1.Item(3, j).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, j).Value) + CDbl(DataGridView5.Item(5, i).Value))
                                    voyti = 1
                                    Exit For
                                End If
                            Next
                            If voyti = 0 Then
                                Стоимость.DataGridView1.Rows.Add()
                                Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                                Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView5.Item(2, i).Value
                                Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView5.Item(3, i).Value
                                Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView5.Item(5, i).Value))
                            End If
                        End If
                    Next


                    'находим цену
                    Try
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            For j = 0 To Данные(f).Каталог.Rows.Count - 1
                                ' The price row is the Каталог row whose column 1 equals the mark
                                ' and column 10 equals the maker. Columns 8 and 9 are parallel "^"
                                ' lists of names and values, and the value paired with "Стоимость,
                                ' руб." is the price.
                                If Данные(f).Каталог.Rows(j)(1).ToString = Стоимость.DataGridView1.Item(1, i).Value And Данные(f).Каталог.Rows(j)(10).ToString = Стоимость.DataGridView1.Item(2, i).Value Then
                                    Dim massivskolkosovpadeny As String() = Данные(f).Каталог.Rows(j)(8).ToString.Split("^")
                                    Dim massivilizn As String() = Данные(f).Каталог.Rows(j)(9).ToString.Split("^")
                                    For k = 0 To Math.Min(massivskolkosovpadeny.Length, massivilizn.Length) - 1
                                        ' The point is turned into a comma before CDbl, so the
                                        ' price is parsed as a decimal under a comma culture.
                                        ' Column 5 is the price times 1.2. Example: 100.5 becomes
                                        ' "100,5" and gives 120,60 with two decimals.
                                        If massivskolkosovpadeny(k) = "Стоимость, руб." Then
                                            Стоимость.DataGridView1.Item(4, i).Value = massivilizn(k).Replace(".", ",")
                                            Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next
                        Next
                    Catch
                    End Try

                    Try
                        Стоимость.DataGridView1.Rows.Add()
                        Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                        Dim itog As Double = 0
                        Dim itogsnds As Double = 0
                        ' The new ИТОГО row is inside the loop too. Its empty cells convert to 0,
                        ' so it adds nothing. Each total is the sum of price times quantity over
                        ' the priced rows, with the 1.2 factor included in the second total.
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            itog += CDbl(Стоимость.DataGridView1.Item(4, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                            itogsnds += CDbl(Стоимость.DataGridView1.Item(5, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                        Next
                        Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(itog, "0.00")
                        Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(itogsnds, "0.00")
                        For j = 0 To Стоимость.DataGridView1.ColumnCount - 1
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                        Next
                    Catch
                        MsgBox("Проверьте стоимость позиций в каталоге!!!", vbCritical + vbSystemModal, "Ошибка")
                    End Try

                    Стоимость.DataGridView1.Visible = True
                    Стоимость.DataGridView1.CurrentCell = Nothing
                    Стоимость.DataGridView1.ClearSelection()

                    ' f is disabled once the sheet is filled, so input goes only to Стоимость.
                    f.Enabled = False
                End If
            Else
                If DataGridView500.Rows.Count = 0 Then
                    MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Else
                    Стоимость.Show(f)

                    Стоимость.DataGridView1.RowCount = 0
                    Стоимость.DataGridView1.Visible = False

                    For i = 0 To DataGridView500.RowCount - 1
                        If DataGridView500.Item(3, i).Value = "НИЛЕД" Or DataGridView500.Item(3, i).Value = "ВК" Then
                            Dim voyti = 0
                            For j = 0 To Стоимость.DataGridView1.RowCount - 1
                                If DataGridView500.Item(3, i).Value = Стоимость.DataGridView1.Item(2, j).Value And DataGridView500.Item(2, i).Value = Стоимость.DataGridView1.Item(1, j).Value Then
                                    Стоимость.DataGridView1.Item(3, j).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, j).Value) + CDbl(DataGridView500.Item(5, i).Value))
                                    voyti = 1
                                    Exit For
                                End If
                            Next
                            If voyti = 0 Then
                                Стоимость.DataGridView1.Rows.Add()
                                Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                                Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView500.Item(2, i).Value
                                Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView500.Item(3, i).Value
                                Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView500.Item(5, i).Value))
                            End If
                        End If
                    Next


                    'находим цену
                    Try
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            For j = 0 To Данные(f).Каталог.Rows.Count - 1
                                If Данные(f).Каталог.Rows(j)(1).ToString = Стоимость.DataGridView1.Item(1, i).Value And Данные(f).Каталог.Rows(j)(10).ToString = Стоимость.DataGridView1.Item(2, i).Value Then
                                    Dim massivskolkosovpadeny As String() = Данные(f).Каталог.Rows(j)(8).ToString.Split("^")
                                    Dim massivilizn As String() = Данные(f).Каталог.Rows(j)(9).ToString.Split("^")
                                    For k = 0 To Math.Min(massivskolkosovpadeny.Length, massivilizn.Length) - 1
                                        If massivskolkosovpadeny(k) = "Стоимость, руб." Then
                                            Стоимость.DataGridView1.Item(4, i).Value = massivilizn(k).Replace(".", ",")
                                            Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next
                        Next
                    Catch
                    End Try

                    Try
                        Стоимость.DataGridView1.Rows.Add()
                        Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                        Dim itog As Double = 0
                        Dim itogsnds As Double = 0
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            itog += CDbl(Стоимость.DataGridView1.Item(4, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                            itogsnds += CDbl(Стоимость.DataGridView1.Item(5, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                        Next
                        Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(itog, "0.00")
                        Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(itogsnds, "0.00")
                        For j = 0 To Стоимость.DataGridView1.ColumnCount - 1
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                        Next
                    Catch
                        MsgBox("Проверьте стоимость позиций в каталоге!!!", vbCritical + vbSystemModal, "Ошибка")
                    End Try

                    Стоимость.DataGridView1.Visible = True
                    Стоимость.DataGridView1.CurrentCell = Nothing
                    Стоимость.DataGridView1.ClearSelection()

                    f.Enabled = False
                End If
            End If


        Catch
            Try
                Стоимость.Close()
                ' A quantity that CDbl cannot read ends up here. The sheet is closed and the
                ' message names the quantities.
                MsgBox("Проверьте количество позиций в спецификации!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            Catch
            End Try
        End Try
    End Sub
    Sub Button25_Click(f As Form, sender As Object, e As EventArgs, ByRef dobopor As Integer)
        Dim DataGridView3 As DataGridView = Поле(f, "DataGridView3")
        Try
            ' Every wire row must have a mark in column 0; the first empty one stops the command
            ' before the dialog opens.
            For i = 0 To DataGridView3.RowCount - 1
                If DataGridView3.Rows(i).Cells(0).Value = "" Or DataGridView3.Rows(i).Cells(0).Value = Nothing Then
                    MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Next

            ' dobopor is 1 exactly while the modal Добавить_опору dialog is open, and it returns
            ' to 0 after the dialog closes. The dialog result is not used.
            dobopor = 1
            Dim Панорама As New Добавить_опору
            If Панорама.ShowDialog(f) = Windows.Forms.DialogResult.OK Then
            Else
            End If
            dobopor = 0

        Catch
        End Try
    End Sub

    ' A picture read from a copy, so that the file is not kept locked.
    Function LoadImageCopy(path As String) As Image
        ' Image.FromFile keeps the file locked until that image is disposed. Copying it into a new
        ' Bitmap lets Using release the file at once. The returned bitmap belongs to the caller,
        ' and ReplacePicture frees it when it is replaced.
        Using img As Image = Image.FromFile(path)
            Return New Bitmap(img)
        End Using
    End Function

    ' Shows a new picture in pb and frees the one it replaces.
    Sub ReplacePicture(pb As PictureBox, newImage As Image)
        ' The old image is disposed only after the box shows the new one, and never when it is the
        ' same object, so passing the picture already shown does not destroy it. Passing Nothing
        ' clears the box and frees its picture.
        Dim old As Image = pb.Image
        pb.Image = newImage
        If old IsNot Nothing AndAlso old IsNot newImage Then old.Dispose()
    End Sub

    ' Closes a Word document without saving and shows Word again; Word is quit when this routine started it (neNado = 1).
    Sub CloseWordDoc(aDoc As Object, WordApp As Object, neNado As Integer)
        ' Each step has its own Try, so a document that fails to close still leaves Word visible
        ' or quit.
        Try
            aDoc.Close(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
        Catch ex As Exception
        End Try
        Try
            WordApp.Visible = True
            ' neNado 1 quits Word. Any other value leaves it running and visible for the user.
            If neNado = 1 Then
                WordApp.Quit()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Deletes the pieces an Explode added to the drawing; a piece that can't be deleted is left.
    Sub DeletePieces(pieces As Object)
        ' Each piece is deleted in its own Try, so one that refuses deletion does not stop the
        ' rest.
        For Each piece As Object In pieces
            Try
                piece.Delete()
            Catch
            End Try
        Next
    End Sub
End Module
