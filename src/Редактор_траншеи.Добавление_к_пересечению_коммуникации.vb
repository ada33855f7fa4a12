' Editor form logic that builds the specification grid DataGridView1T for the selected trench
' section from the catalog in Первоначальная_База.DataGridView6. Pipes, layers and slabs each have
' an add handler that checks the inputs, appends one row and finds the catalog row whose column 1
' + " " + column 9 equals the chosen text. That row supplies the tooltip, sizes and the
' "^"-separated group string. Each handler then calls PLOSHADT(), clears its inputs and shows a
' ToastForm. Picking a slab in ComboBox6T stores its dimensions in PlitaT, and ComboBox7T turns
' them into a section area in TextBox7T, which Button9T reads. Toolbar buttons open Добавить_КЛ or
' clear the section's stored specification in BazaT.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 4096 is the value of MsgBoxStyle.SystemModal, so adding it makes the clear-confirmation box
    ''' system-modal like the error boxes.
    ''' </summary>
    Private Const TopMostMsg As Integer = 4096

    ''' <summary>
    ''' These controls are declared WithEvents so the Handles clauses below can bind their events.
    ''' </summary>
    Friend WithEvents DataGridView1T As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox7T As System.Windows.Forms.TextBox
    Friend WithEvents Label13T As System.Windows.Forms.Label
    Friend WithEvents ComboBox7T As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox6T As System.Windows.Forms.TextBox
    Friend WithEvents Button9T As System.Windows.Forms.Button
    Friend WithEvents ComboBox6T As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox5T As System.Windows.Forms.TextBox
    Friend WithEvents Button8T As System.Windows.Forms.Button
    Friend WithEvents ComboBox5T As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox11T As System.Windows.Forms.TextBox
    Friend WithEvents Button15T As System.Windows.Forms.Button
    Friend WithEvents ComboBox9T As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Adds one pipe row. Any exception not caught by an inner Try ends the handler silently
    ''' through the outer Catch, which can leave a partly filled row.
    ''' </summary>
    Private Sub Button15T_Click(sender As Object, e As EventArgs) Handles Button15T.Click
        Try
            ' The checks run in order and the first failure shows its message and returns, so no
            ' row is added until all pass.
            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If ComboBox9T.Text = "" Then
                MsgBox("Выберите трубу из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            ' Only the exact text "0" is rejected as zero. A value such as "0.0" passes and gives
            ' an area of 0.000.
            If TextBox11T.Text = "" Or TextBox11T.Text = "0" Or Not IsNumeric(TextBox11T.Text) Then
                MsgBox("Укажите количество труб!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If

            ' The row is added before any conversion. The count has been checked to be numeric
            ' above.
            DataGridView1T.Rows.Add()
            ' The number comes from RowCount right after the add, so rows are numbered 1, 2, 3… in
            ' the order they were added.
            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox9T.Text
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Stays 0 when no catalog row matches or its first size part does not parse, and the
            ' area then formats as "0.000".
            Dim DIAMETR As Double = 0
            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    ' The combo text must equal catalog name + " " + column 9 exactly, and only
                    ' the first match is used because of the Exit For.
                    If ComboBox9T.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, i).Value

                        ' Column 7 holds "^"-separated sizes, and only the first part is read as
                        ' the pipe diameter.
                        Dim Razm() As String = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                        Try
                            If Razm.Length > 0 Then DIAMETR = CDbl(Razm(0))
                        Catch ex As Exception

                        End Try

                        ' The first "^" part of column 12 goes to column 6, and the whole string
                        ' is kept in column 9.
                        Dim GRUPA() As String = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString.Split("^")
                        If GRUPA.Length > 0 Then
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = GRUPA(0)
                        Else
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = ""
                        End If

                        DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i).Value
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Column 2 holds count × π × D² / 4 000 000. For D = 100 and count 2, this is 62831.85
            ' / 4000000 = 0.0157, shown as "0.016".
            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = Format(CDbl(TextBox11T.Text) * Math.PI * DIAMETR * DIAMETR / 4000000, "0.000")
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = TextBox11T.Text
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "шт."
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
            ' Column 8 tags the row kind: "Труба", "Слой" or "Плита" in the three add handlers.
            DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Труба"

            Try
                ' PLOSHADT() runs in its own Try, so a failure there does not stop the input reset
                ' and toast that follow.
                PLOSHADT()
            Catch ex As Exception

            End Try

            Try
                ComboBox9T.SelectedItem = Nothing
                TextBox11T.Text = ""
            Catch ex As Exception

            End Try

            DataGridView1T.CurrentCell = Nothing
            DataGridView1T.ClearSelection()

            Try
                ' rng.Next(2000, 2000) always returns 2000 and rng.Next(100, 100) always returns
                ' 100, so every toast gets the same values.
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Труба добавлена!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in the count box runs the full Button15T click path, including all of its
    ''' checks.
    ''' </summary>
    Private Sub TextBox11T_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox11T.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button15T.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds one layer row. The area is taken as typed, with no quantity or length.
    ''' </summary>
    Private Sub Button8T_Click(sender As Object, e As EventArgs) Handles Button8T.Click
        Try
            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If ComboBox5T.Text = "" Then
                MsgBox("Выберите слой из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            ' No numeric check is made here, so any non-empty text other than "0" is copied into
            ' column 2 as it stands.
            If TextBox5T.Text = "" Or TextBox5T.Text = "0" Then
                MsgBox("Укажите площадь!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            DataGridView1T.Rows.Add()
            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox5T.Text
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = TextBox5T.Text
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = ""
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
            ' The unit is fixed to "м²", and the quantity and length cells are left empty and
            ' locked.
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "м²"
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True

            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If ComboBox5T.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                        ' Same group lookup as for pipes. A row with no catalog match keeps empty
                        ' columns 6 and 9.
                        Dim GRUPA() As String = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString.Split("^")
                        If GRUPA.Length > 0 Then
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = GRUPA(0)
                        End If
                        DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i).Value
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Слой"

            Try
                PLOSHADT()
            Catch ex As Exception

            End Try

            Try
                ComboBox5T.SelectedItem = Nothing
                TextBox5T.Text = ""
            Catch ex As Exception

            End Try

            DataGridView1T.CurrentCell = Nothing
            DataGridView1T.ClearSelection()

            Try
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Слой добавлен!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox5T_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5T.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button8T.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only catalog rows of kind "Плита" in column 3 are considered. If none matches, PlitaT keeps
    ''' its previous value.
    ''' </summary>
    Private Sub ComboBox6T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6T.SelectedIndexChanged
        Try

            For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Первоначальная_База.DataGridView6.Item(3, i).Value = "Плита" Then
                    If ComboBox6T.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                        ' Column 7 holds the slab dimensions as "a^b^c", which ComboBox7T's
                        ' handler and Button9T both parse.
                        PlitaT = Первоначальная_База.DataGridView6.Item(7, i).Value
                        ' Setting index 1 and then 0 forces SelectedIndexChanged to fire even when
                        ' 0 was already selected, so the label and area refresh for the new slab.
                        ' This needs at least two orientation items, or the error is swallowed.
                        ComboBox7T.SelectedIndex = 1
                        ComboBox7T.SelectedIndex = 0
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Derives the displayed cross-section and its area from the three PlitaT dimensions according
    ''' to the chosen orientation.
    ''' </summary>
    Private Sub ComboBox7T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7T.SelectedIndexChanged
        Try
            If PlitaT <> "" Then

                Dim Razm() As String = PlitaT.Split("^")
                ' Anything other than exactly three parts leaves the label and TextBox7T as they
                ' were.
                If Razm.Length = 3 Then
                    Label13T.Visible = True

                    ' With PlitaT "1000^150^2000", index 0 shows "1000x150, L=2000мм" and area
                    ' 1000 × 150 / 1000000 = 0.15. Index 1 uses 1000×2000 with L=150, and index 2
                    ' uses 150×2000 with L=1000.
                    If ComboBox7T.SelectedIndex = 0 Then
                        Label13T.Text = Razm(0) + "x" + Razm(1) + ", L=" + Razm(2) + "мм"
                        ' The Double is turned into text with the current culture, which is the
                        ' same culture CDbl in Button9T uses to parse it back.
                        TextBox7T.Text = CDbl(Razm(0)) * CDbl(Razm(1)) / 1000000
                    End If
                    If ComboBox7T.SelectedIndex = 1 Then
                        Label13T.Text = Razm(0) + "x" + Razm(2) + ", L=" + Razm(1) + "мм"
                        TextBox7T.Text = CDbl(Razm(0)) * CDbl(Razm(2)) / 1000000
                    End If
                    If ComboBox7T.SelectedIndex = 2 Then
                        Label13T.Text = Razm(1) + "x" + Razm(2) + ", L=" + Razm(0) + "мм"
                        TextBox7T.Text = CDbl(Razm(1)) * CDbl(Razm(2)) / 1000000
                    End If

                End If
            Else
                ' The reset in Button9T clears PlitaT before clearing the combos, so the events
                ' raised there end up in this branch.
                Label13T.Visible = False
                TextBox7T.Text = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds one slab row. Unlike the pipe and layer handlers, it also requires a trench in
    ''' ComboBox1T.
    ''' </summary>
    Private Sub Button9T_Click(sender As Object, e As EventArgs) Handles Button9T.Click
        Try
            If ComboBox1T.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If ComboBox6T.Text = "" Then
                MsgBox("Выберите плиту из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If TextBox6T.Text = "" Or TextBox6T.Text = "0" Or Not IsNumeric(TextBox6T.Text) Then
                MsgBox("Укажите количество плит!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            ' TextBox7T is numeric only after an orientation has produced an area, so this catches
            ' a slab chosen without valid dimensions.
            If Not IsNumeric(TextBox7T.Text) Then
                MsgBox("Выберите плиту из списка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If

            DataGridView1T.Rows.Add()
            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox6T.Text
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            Try
                For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If ComboBox6T.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, i).Value
                        ' The same "^" group lookup as for pipes and layers fills columns 6 and 9.
                        Dim Razm() As String = Первоначальная_База.DataGridView6.Item(12, i).Value.ToString.Split("^")
                        If Razm.Length > 0 Then DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = Razm(0)
                        DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, i).Value
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Area equals slab count × the section area in TextBox7T, e.g. 4 × 0.15 = 0.6. Both
            ' values were checked to be numeric before the row was added.
            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = CStr(CDbl(TextBox6T.Text) * CDbl(TextBox7T.Text))
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = TextBox6T.Text
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "шт."

            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            Try
                ' Column 5 gets the slab length in metres from the dimension not used in the
                ' section. With "1000^150^2000" and index 0, this is 2000 / 1000 = "2".
                If PlitaT <> "" Then
                    Dim Razm() As String = PlitaT.Split("^")
                    If Razm.Length = 3 Then

                        If ComboBox7T.SelectedIndex = 0 Then DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = CStr(CDbl(Razm(2)) / 1000)
                        If ComboBox7T.SelectedIndex = 1 Then DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = CStr(CDbl(Razm(1)) / 1000)
                        If ComboBox7T.SelectedIndex = 2 Then DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = CStr(CDbl(Razm(0)) / 1000)
                    End If
                End If
            Catch ex As Exception

            End Try

            DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Плита"

            Try
                PLOSHADT()
            Catch ex As Exception

            End Try

            Try
                ' PlitaT is cleared before the combos so their change events hide Label13T and
                ' clear TextBox7T instead of recomputing.
                PlitaT = ""
                ComboBox6T.SelectedItem = Nothing
                ComboBox7T.SelectedItem = Nothing
                TextBox6T.Text = ""
                TextBox7T.Text = ""
                Label13T.Visible = False
                Label13T.Text = ""
            Catch ex As Exception

            End Try

            DataGridView1T.CurrentCell = Nothing
            DataGridView1T.ClearSelection()

            Try
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Плита добавлена!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox6T_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6T.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button9T.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens Добавить_КЛ after a trench and a section are chosen.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Try
            If ComboBox1T.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            If ComboBox2T.Text = "" Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If


            ' MOZHNO1 = 0 marks the first opening, when the category list is built. After that the
            ' list is reused.
            If MOZHNO1 = 0 Then
                Добавить_КЛ.Show()
                Добавить_КЛ.Varint = 2

                Добавить_КЛ.ComboBox1.Items.Clear()
                Добавить_КЛ.ComboBox1.Items.Add("!Все")
                Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")

                ' Column 3 values of the catalog are added once each, because Contains skips any
                ' already present, after the two fixed "!" entries.
                For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Добавить_КЛ.ComboBox1.Items.Contains(Первоначальная_База.DataGridView6.Item(3, i).Value) = False Then
                        Добавить_КЛ.ComboBox1.Items.Add(Первоначальная_База.DataGridView6.Item(3, i).Value)
                    End If
                Next
                Добавить_КЛ.ComboBox1.SelectedItem = "!Все"

                MOZHNO1 = 1
            Else
                Добавить_КЛ.Show()
                Добавить_КЛ.Varint = 2
                ' Setting the text to empty and back leaves it unchanged but raises TextChanged on
                ' ComboBox3 twice.
                Dim TextS As String = Добавить_КЛ.ComboBox3.Text
                Добавить_КЛ.ComboBox3.Text = ""
                Добавить_КЛ.ComboBox3.Text = TextS
            End If

            ' Disabling this form leaves Добавить_КЛ as the only one of the two that accepts
            ' input.
            Me.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Try
            ' Uses SelectedIndex instead of Text because the index is needed below as the BazaT
            ' row.
            If ComboBox2T.SelectedIndex = -1 Then
                MsgBox("Выберите участок траншеи!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If

            Dim Вопрос As String
            Dim Заголовок As String
            Dim Кнопки As MsgBoxStyle
            Dim Result As MsgBoxResult
            Вопрос = "Вы уверены, что хотите ОЧИСТИТЬ спецификацию выбранного участка???"
            Кнопки = MsgBoxStyle.YesNoCancel
            Заголовок = "Сообщение"
            Result = MsgBox(Вопрос, Кнопки + MsgBoxStyle.Question + TopMostMsg, Заголовок)
            ' Only a Yes answer continues; every other button returns without changes.
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then Exit Sub

            ' The grid is cleared before BazaT is touched. A section is known to be selected here,
            ' so SelectedIndex points at a valid BazaT row.
            DataGridView1T.Rows.Clear()
            ' Column 6 of the section's BazaT row is emptied, so the cleared specification is also
            ' cleared in stored data.
            BazaT(ComboBox2T.SelectedIndex, 6) = ""

            ' CPECIZMT() is outside an inner Try, so if it throws, the outer Catch skips the
            ' toast.
            CPECIZMT()
            Try
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Спецификация удалена!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
