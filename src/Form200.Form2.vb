' Handlers of Form200 taken over from their twins in Form2.
Partial Public Class Form200
    Sub editStart12(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView400.EditingControlShowing
        Try
            If (DataGridView400.CurrentCell.ColumnIndex = 1) Then
                AddHandler DataGridView400.EditingControl.TextChanged, AddressOf CellEditing12
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub CellEditing12(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If (DataGridView400.CurrentCell.ColumnIndex = 1) Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim regex As String
                If DataGridView400(2, DataGridView400.CurrentCell.RowIndex).Value = "шт." Or DataGridView400(2, DataGridView400.CurrentCell.RowIndex).Value = "компл." Then
                    regex = "[^0-9]"
                Else
                    regex = "[^0-9,]"
                End If
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, regex) Then
                    Dim pos As Integer = tb.SelectionStart
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, regex, "")
                    tb.SelectionStart = pos - 1
                    Dim x As Integer = 1 * Me.Height / 2
                    Dim y As Integer = 1 * Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число!!!", Me, y, x, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub editStart120(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView10K.EditingControlShowing
        Try
            If DataGridView10K.RowCount > 0 Then
                If (DataGridView10K.CurrentCell.ColumnIndex = 4) Then
                    AddHandler DataGridView10K.EditingControl.TextChanged, AddressOf CellEditing120
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub CellEditing120(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If (DataGridView10K.CurrentCell.ColumnIndex = 4) Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim regex As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, regex) Then
                    Dim pos As Integer = tb.SelectionStart
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, regex, "")
                    tb.SelectionStart = pos - 1
                    Dim x As Integer = 1 * Me.Height / 2
                    Dim y As Integer = 1 * Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число (с запятой)!!!", Me, y, x, 3000)
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub DataGridView7_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellContentClick
        Try
            If DataGridView7.CurrentCell.ColumnIndex = 3 Then
                Совместная_работа_ZENTATIX.INFOKATALOG(DataGridView7.Item(0, DataGridView7.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView7_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView7.CurrentCellDirtyStateChanged
        Try
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            If DataGridView7.CurrentCell.ColumnIndex = 0 Then
                DataGridView7.ClearSelection()
                DataGridView7.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView6_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellValueChanged
        Try
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            If ll = 0 Then
                If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                    masdop0(ToolStripComboBox2.SelectedIndex + 1, DataGridView6.CurrentCell.RowIndex, 0) = DataGridView6.Item(0, DataGridView6.CurrentCell.RowIndex).Value + "^" + DataGridView6.Item(1, DataGridView6.CurrentCell.RowIndex).Value
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        Try
            Dim i As Integer = 1
            Dim d As Integer = 1
            Dim k As Integer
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
    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        Try
            If DataGridView4.RowCount <> 0 Then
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
                DataGridView400.CurrentCell = Nothing
                DataGridView400.CurrentCell = DataGridView400(0, DataGridView400.RowCount - 1)
                DataGridView400(0, DataGridView400.RowCount - 1).Selected = True
                DataGridView400(2, DataGridView400.RowCount - 1).Value = "шт."
                Try
                    Dim nt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    nt.Height = rng.Next(100, 100)
                    nt.Show()
                Catch
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView400_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellValueChanged
        If pred = 0 Then
            Try
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Or e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                    Dim s = ""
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
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub DataGridView400_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView400.KeyDown
        Try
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
    Private Sub ToolStripButton59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton59.Click
        Try
            Dim str1 As String = "Очистить расчет???"
            Dim firstLine As String
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            firstLine = "Сообщение"
            Dim achet As Microsoft.VisualBasic.MsgBoxResult
            achet = MsgBox(str1, style + vbQuestion + TopMostMsg, firstLine)
            If achet = vbNo Or achet = vbCancel Or achet = vbAbort Or achet = vbIgnore Then
                Exit Sub
            End If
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
    Private Sub DataGridView10k_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView10K.CurrentCellDirtyStateChanged
        Try
            If Me.DataGridView10K.CurrentCell.ColumnIndex = 2 Then
                Me.DataGridView10K.ClearSelection()
                Me.DataGridView10K.CurrentCell = Nothing
            End If
        Catch
        End Try
    End Sub
    Private Sub DataGridView10k_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10K.CellClick
        Try
            If e.ColumnIndex = 2 Then
                Me.DataGridView10K.CurrentCell = Me.DataGridView10K.Item(e.ColumnIndex, e.RowIndex)
                If Not Me.DataGridView10K.CurrentCell.IsInEditMode Then
                    Me.DataGridView10K.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            If e.ColumnIndex = 3 Then '!!! Состав
                Nomerspec = e.RowIndex
                Try
                    Dim Cotait As String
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
                    Cotait = DataGridView10K(5, e.RowIndex).Value
                    REM!!! СОСТАВ каждой ячейки
                    If (DataGridView10K(1, Nomerspec).Value = "Закрытый переход") Then
                        Try
                            REM Заполнение массива ДОПОЛНИТЕЛЬНЫХ материалов DataGridView30
                            DataGridView30.Visible = True
                            DataGridView100K.Visible = False
                            DataGridView30.Columns(3).Visible = False
                            DataGridView30.Columns(6).Visible = False
                            DataGridView30.RowCount = 0
                            Dim ar() As String = Cotait.Split(New Char() {"^"c})
                            Dim painu As String
                            For Each painu In ar
                                REM Форма: пустая, Материал, кол-во, Величина, единица измерения, название нагрузки, коэфф запаса, проверка фильтра, проверка грунта,код нагрузки
                                DataGridView30.Rows.Add()
                                Dim mm() As String = painu.Split(New Char() {"*"c})
                                DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = DataGridView30.RowCount.ToString
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = mm(0)
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If mm(1) = "1" Then
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                                End If
                                DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = mm(2)
                                If mm(3) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                                If mm(3) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                                If mm(3) = "м2" = False And mm(3) = "м3" = False Then
                                    DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = mm(3)
                                End If
                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = mm(4)
                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If mm(5) = "1" Then
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                                End If
                                DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = mm(7)     '!!! будет код типа кабеля
                                If mm.Length = 8 Then
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = mm(6)
                                Else
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                                End If
                                Try
                                    If mm(7) = "Кабель" Then
                                        For i5 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                            If mm(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(4) Then
                                                DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(2)
                                                DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(3).ToString
                                                DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(5).ToString
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        For i5 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                            If mm(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(9) Then
                                                DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(2)
                                                DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(12).ToString
                                                DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(16).ToString
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            Try
                                PictureBox72.Image = System.Drawing.Image.FromFile(put1 + DataGridView10K(6, e.RowIndex).Value)
                                ToolStripComboBox3.SelectedIndex = 1
                            Catch ex As Exception
                                PictureBox72.Image = Nothing
                                ToolStripComboBox3.SelectedIndex = 1
                            End Try
                        Catch ex As Exception
                        End Try
                    Else
                        REM Заполнение массива ДОПОЛНИТЕЛЬНЫХ материалов DataGridView30
                        DataGridView30.Visible = True
                        DataGridView100K.Visible = False
                        DataGridView30.Columns(3).Visible = True
                        DataGridView30.Columns(6).Visible = True
                        DataGridView30.RowCount = 0
                        Dim ar() As String = Cotait.Split(New Char() {"^"c})
                        Dim painu As String
                        For Each painu In ar
                            REM Форма: пустая, Материал, кол-во, Величина, единица измерения, название нагрузки, коэфф запаса, проверка фильтра, проверка грунта,код нагрузки
                            DataGridView30.Rows.Add()
                            Dim mm() As String = painu.Split(New Char() {"*"c})
                            DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = DataGridView30.RowCount.ToString
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = mm(0)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If mm(1) = "1" Then
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(3, DataGridView30.RowCount - 1).Value = mm(2)
                            DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = mm(3)
                            If mm(4) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                            If mm(4) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                            If mm(4) = "м2" = False And mm(4) = "м3" = False Then
                                DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = mm(4)
                            End If
                            DataGridView30.Item(6, DataGridView30.RowCount - 1).Value = mm(5)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = mm(6)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If mm(7) = "1" Then
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = mm(8)     '!!! будет код типа кабеля
                            If mm.Length = 10 Then
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = mm(9)
                            Else
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                            End If
                            Try
                                If mm(8) = "Кабель" Then
                                    For i5 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                        If mm(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(4) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(3).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i5)(5).ToString
                                            Exit For
                                        End If
                                    Next
                                Else
                                    For i5 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                        If mm(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(9) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(12).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i5)(16).ToString
                                            Exit For
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        Try
                            PictureBox72.Image = System.Drawing.Image.FromFile(put1 + DataGridView10K(6, e.RowIndex).Value)
                            ToolStripComboBox3.SelectedIndex = 1
                        Catch ex As Exception
                            PictureBox72.Image = Nothing
                            ToolStripComboBox3.SelectedIndex = 1
                        End Try
                    End If
                    SplitContainer14.Panel2Collapsed = False
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView400_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellClick
        Try
            If e.ColumnIndex = 5 Then
                pred = 1
                DataGridView400.Rows.RemoveAt(e.RowIndex)
                Dim s = ""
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
            If e.ColumnIndex = 2 Then
                DataGridView400.CurrentCell = DataGridView400(e.ColumnIndex, e.RowIndex)
                If DataGridView400.CurrentCell.IsInEditMode = False Then
                    DataGridView400.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
        pred = 0
    End Sub
    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        Try
            If DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход" Then
                Try
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                    Dim name As String = ""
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
    Private Sub ToolStripButton53_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton53.Click
        Try
            DataGridView10K.Rows.Add()
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Линия №" + CStr(((DataGridView10K.RowCount - 1) / 6) + 1)
            DataGridView10K(1, DataGridView10K.RowCount - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)
            DataGridView10K(2, DataGridView10K.RowCount - 1).ReadOnly = True
            DataGridView10K(4, DataGridView10K.RowCount - 1).ReadOnly = True
            DataGridView10K(3, DataGridView10K.RowCount - 1).Value = System.DBNull.Value
            For I = 0 To DataGridView10K.ColumnCount - 1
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
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(2) = "Открытая траншея" Then
                        combocell0.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(1))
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
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(2) = "Коммуникация" Then
                        combocell0.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(1))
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
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(2) = "Дорога" Then
                        combocell0.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(1))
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
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(2) = "Коммуникация" Then
                        combocell0.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(1))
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
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(2) = "Закрытый переход" Then
                        combocell0.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch
            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "д)."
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
    Private Sub ToolStripButton61_Click(sender As Object, e As EventArgs) Handles ToolStripButton61.Click
        Try
            Dim message, title As String
            Dim style As MsgBoxStyle
            message = "Вы уверены, что хотите ОТМЕНИТЬ все изменения???"
            style = MsgBoxStyle.YesNoCancel
            title = "Сообщение"
            Dim response As MsgBoxResult = MsgBox(message, style + MsgBoxStyle.Question + TopMostMsg, title)
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            Try
                Dim ps As String = DataGridView10K.Item(5, Nomerspec).ToolTipText
                If DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход" Then
                    Try
                        DataGridView30.Visible = True
                        DataGridView100K.Visible = False
                        DataGridView30.Columns(3).Visible = False
                        DataGridView30.Columns(6).Visible = False
                        DataGridView30.RowCount = 0
                        Dim ps2() As String = ps.Split("^")
                        For i As Integer = 0 To ps2.Length - 1
                            DataGridView30.Rows.Add()
                            Dim ps3() As String = ps2(i).Split("*")
                            DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = ps3(0)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If ps3(1) = "1" Then
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = ps3(2)
                            If ps3(3) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                            If ps3(3) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                            If (ps3(3) <> "м2") And (ps3(3) <> "м3") Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = ps3(3)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = ps3(4)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If ps3(5) = "1" Then
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = ps3(7)
                            If ps3.Length = 8 Then
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ps3(6)
                            Else
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                            End If
                            Try
                                If ps3(7) = "Кабель" Then
                                    For ii As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                        If ps3(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(4) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(3).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(5).ToString
                                            Exit For
                                        End If
                                    Next
                                Else
                                    For ig As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                        If ps3(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(9) Then
                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(12).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(16).ToString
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
                    DataGridView30.Visible = True
                    DataGridView100K.Visible = False
                    DataGridView30.Columns(3).Visible = True
                    DataGridView30.Columns(6).Visible = True
                    DataGridView30.RowCount = 0
                    Dim ps2() As String = ps.Split("^")
                    For i As Integer = 0 To ps2.Length - 1
                        DataGridView30.Rows.Add()
                        Dim ps3() As String = ps2(i).Split("*")
                        DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                        DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = ps3(0)
                        DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        If ps3(1) = "1" Then
                            DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                        Else
                            DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                        End If
                        DataGridView30.Item(3, DataGridView30.RowCount - 1).Value = ps3(2)
                        DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = ps3(3)
                        If ps3(4) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                        If ps3(4) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                        If (ps3(4) <> "м2") And (ps3(4) <> "м3") Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = ps3(4)
                        DataGridView30.Item(6, DataGridView30.RowCount - 1).Value = ps3(5)
                        DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = ps3(6)
                        DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        If ps3(7) = "1" Then
                            DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                        Else
                            DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                        End If
                        DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = ps3(8)
                        If ps3.Length = 10 Then
                            DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ps3(9)
                        Else
                            DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                        End If
                        Try
                            If ps3(8) = "Кабель" Then
                                For ii As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                    If ps3(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(4) Then
                                        DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(2)
                                        DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(3).ToString
                                        DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(ii).Item(5).ToString
                                        Exit For
                                    End If
                                Next
                            Else
                                For ig As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                    If ps3(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(9) Then
                                        DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(2)
                                        DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(12).ToString
                                        DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(16).ToString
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
                DataGridView30.CurrentCell = Nothing
                DataGridView30.ClearSelection()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
