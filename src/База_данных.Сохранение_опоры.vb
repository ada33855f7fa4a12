Imports System.IO
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel

Imports AxAcroPDFLib

Imports System.Data.SqlServerCe
Imports Word = Microsoft.Office.Interop.Word

Imports iTextSharp.text.pdf
Imports System.Drawing.Printing

Partial Public Class База_данных
    Inherits System.Windows.Forms.Form


#Region "Редактирование в базе"
    ''' <summary>
    ''' Handler for the save button. RedOpora decides the path: 2 adds a new support row, 1 rewrites
    ''' the row whose id equals NomerOpora. Every answer except Cancel, Abort and Ignore ends by
    ''' returning the form to view mode and resetting RedOpora to 0.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        ' An exception that escapes every inner block lands in the empty Catch at the very end,
        ' which skips showing the form again and resetting RedOpora.
        Try
            ' Three tab pages means the form is in view mode. The calls to TabShow near the end
            ' bring the view pages back, so this count and those calls must stay consistent.
            If TabControl1.TabPages.Count = 3 Then
                ' The box is system-modal. The handler then returns without touching RedOpora or
                ' any control, so nothing changes in view mode.
                MsgBox("Сохранить опору можно только в режиме редактирования!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
            Dim message As String = "Сохранить изменения в БАЗУ ДАННЫХ???"
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim title As String = "Сообщение"
            ' The style is the sum of YesNoCancel, Question and TopMostMsg. Only Yes saves
            ' anything, No discards the typed values, and Cancel leaves the form in edit mode with
            ' everything as typed.
            Dim response2 As MsgBoxResult = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, title)
            ' The selection is captured before anything changes, so the No branch can select the
            ' same item again.
            Dim VYBOROPOR As Integer = ListBox1.SelectedIndex
            ' Abort and Ignore are treated exactly like Cancel. The early return skips the
            ' view-mode block, so the edit controls stay enabled and RedOpora keeps its value.
            If response2 = MsgBoxResult.Cancel Or response2 = MsgBoxResult.Abort Or response2 = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            ' No keeps nothing that was typed. Execution falls through to the view-mode block
            ' below, which locks the controls and sets RedOpora to 0.
            If response2 = MsgBoxResult.No Then
                ' The edit button gets its view-mode icon and caption back, and the save button
                ' and its separator are hidden. The view-mode block repeats the same four
                ' assignments later.
                Try
                    ToolStripButton13.Image = My.Resources.Редактировать.ToBitmap
                    ToolStripButton13.Text = "Редактировать опору в БАЗЕ"
                    ToolStripSeparator15.Visible = False
                    ToolStripButton14.Visible = False
                Catch ex As Exception
                End Try

                ' ClearSelected and then the old index force a fresh SelectedIndexChanged even
                ' though the index is the same. With no item the list is left alone.
                If ListBox1.Items.Count > 0 Then
                    ListBox1.ClearSelected()
                    ' If nothing was selected before the dialog, VYBOROPOR is -1, and this
                    ' assignment leaves the list with no selection.
                    ListBox1.SelectedIndex = VYBOROPOR
                End If
            End If
            ' Everything in the Yes branch runs inside one Try. Any validation failure returns
            ' from the whole handler and leaves the form in edit mode so the user can correct the
            ' value. An unexpected exception shows one message, and the form still returns to view
            ' mode.
            If response2 = MsgBoxResult.Yes Then
                ' The grids whose cells are read below are all taken out of edit first, in the
                ' same step.
                Try
                    ' Clearing CurrentCell ends any cell edit in progress, so the values read
                    ' below include what the user just typed.
                    DataGridView1.CurrentCell = Nothing
                    DataGridView2.CurrentCell = Nothing
                    DataGridView3.CurrentCell = Nothing
                    DataGridView7.CurrentCell = Nothing
                    ' DataGridView100 and DataGridView200 are cleared again just before their rows
                    ' are flattened into column 17.
                    DataGridView100.CurrentCell = Nothing
                    DataGridView200.CurrentCell = Nothing

                    ' The mark is stripped of @, ^, $ and # before it is compared with existing
                    ' rows and stored. ^ is the list separator in the stored strings built below.
                    DataGridView2(1, 1).Value = DataGridView2(1, 1).Value.ToString.Replace("@", "").Replace("^", "").Replace("$", "").Replace("#", "")
                    ' Insert path. The new id is one more than the largest id found in column 0.
                    If RedOpora = 2 Then

                        ' nomerLEP starts at 0, and the duplicate scan below raises it to the
                        ' largest id in column 0. For example, ids 3, 7 and 5 leave 7 here, and
                        ' the new row later gets 8.
                        Dim nomerLEP As Integer = 0

                        ' If this check itself throws, the empty Catch lets the save go on to the
                        ' size checks.
                        Try
                            ' The placeholder text means no type has been chosen yet.
                            If DataGridView2(1, 2).Value = "<-ЗАПОЛНИТЕ->" Then
                                MsgBox("Укажите тип опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' An empty size gets its own message here, before the numeric test
                            ' below would try to convert it.
                            If TextBox28.Text = "" Then
                                MsgBox("Установите размер опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            ' The text is compared with a Double, so VB converts it to a number
                            ' with the current culture first. The limit is in metres, as the
                            ' message says.
                            If TextBox28.Text < 0.3 Then
                                MsgBox("Размер опоры не д.б. меньше 0,3 м!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            ' The brace size is checked only while its box is visible. It must be
                            ' at least 0.3 m and no larger than the support size.
                            If TextBox10.Visible = True Then
                                ' Only an empty brace box gets this message. Non-numeric text
                                ' reaches the conversions below and falls into the Catch with the
                                ' general size message.
                                If TextBox10.Text = "" Then
                                    MsgBox("Установите размер подкоса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If TextBox10.Text < 0.3 Then
                                    MsgBox("Размер подкоса не д.б. меньше 0,3 м!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                ' CDbl makes this a numeric comparison. A direct text comparison
                                ' would be ordinal, where "10" sorts before "9".
                                If CDbl(TextBox28.Text) < CDbl(TextBox10.Text) Then
                                    MsgBox("Размер опоры не д.б. меньше размера подкоса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                        Catch ex As Exception
                            ' Any conversion failure in the size checks ends here and stops the
                            ' save. Examples are letters, or a decimal separator that the current
                            ' culture does not accept.
                            MsgBox("Проверьте размеры опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try
                        ' The project name must be empty or equal to a ListBox1 item. The "!"
                        ' marks added further down are ignored when matching.
                        Try
                            ' nn works as a found flag. It becomes 1 when the project cell is
                            ' empty or matches a list entry.
                            Dim nn As Integer = 0
                            For i As Integer = 0 To ListBox1.Items.Count - 1
                                If ListBox1.Items(i).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                    nn = 1
                                    Exit For
                                End If
                            Next

                            ' VB's loose comparison treats a Nothing cell as equal to "", so an
                            ' unset project cell also passes this rule.
                            If DataGridView2(1, 0).Value = "" Then
                                nn = 1
                            End If
                            If nn = 0 Then
                                MsgBox("Выберите имя типового проекта из списка или сделайте его пустым!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' A support cannot be saved without at least one post in ComboBox30.
                            If ComboBox30.Items.Count = 0 Then
                                MsgBox("Добавь к опоре стойку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            ' One pass both finds the largest id and rejects a second row with the
                            ' same mark (column 1) and project (column 11). An empty table leaves
                            ' nomerLEP at 0, so the first row gets id 1.
                            For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                ' Column 0 is compared through late binding, so ids are ordered as
                                ' numbers, and the largest seen so far is kept.
                                If Form1.Database1DataSet1.Опора.Rows(i)(0) > nomerLEP Then
                                    nomerLEP = Form1.Database1DataSet1.Опора.Rows(i)(0)
                                End If
                                ' The project in column 11 goes through ToString, so a DBNull
                                ' project becomes "" and matches an empty project cell.
                                If DataGridView2(1, 1).Value = Form1.Database1DataSet1.Опора.Rows(i)(1) And DataGridView2(1, 0).Value = Form1.Database1DataSet1.Опора.Rows(i)(11).ToString Then
                                    MsgBox("Опора с такой маркой и типовым проектом уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            Next

                        Catch ex As Exception
                        End Try
                        Try
                            ' Names in the first column of Proect can be kept only when the
                            ' project cell is read-only. Typing or choosing one in an editable
                            ' cell is refused.
                            For i As Object = 0 To Proect.GetUpperBound(0) Step 1
                                If DataGridView2(1, 0).Value = Proect(i, 0) Then
                                    If DataGridView2(1, 0).ReadOnly = False Then
                                        MsgBox("Проекты TALRIVIO выбрать нельзя!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        Exit Sub
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Index 1 needs both guy values, which are stored below as
                            ' "TextBox25*TextBox26" in column 15.
                            If ComboBox6.SelectedIndex = 1 Then
                                ' Either box being empty stops the save. Their KeyPress handlers
                                ' let only digits and Backspace be typed, so this test deals with
                                ' emptiness only.
                                If TextBox25.Text = "" Or TextBox26.Text = "" Then
                                    MsgBox("Установите параметры оттяжек!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If
                            End If
                        Catch ex As Exception
                        End Try



                        ' Empty boxes are set to "0" so the numeric comparisons and stored strings
                        ' below never see empty text. The boxes keep the "0" after the save. MOCH
                        ' and kk are 1 only while this happens.
                        Try

                            ' Raising kk before the boxes are filled keeps TextBox30_TextChanged
                            ' and TextBox31_TextChanged from rebuilding stoica when "0" is written
                            ' into TextBox30 or TextBox31. Both handlers require kk to be 0.
                            MOCH = 1
                            kk = 1
                            If TextBox30.Text = "" Then
                                TextBox30.Text = "0"
                            End If

                            If TextBox31.Text = "" Then
                                TextBox31.Text = "0"
                            End If

                            If TextBox32.Text = "" Then
                                TextBox32.Text = "0"
                            End If

                            If TextBox33.Text = "" Then
                                TextBox33.Text = "0"
                            End If


                            If TextBox34.Text = "" Then
                                TextBox34.Text = "0"
                            End If
                            ' Both flags go back to 0 as soon as the boxes are filled, so later
                            ' typing rebuilds stoica as usual.
                            MOCH = 0
                            kk = 0

                            ' Each ComboBox2 index from 3 to 13 has its own dimension check here
                            ' and its own code in column 18 further down. Indices 0 to 2 are not
                            ' checked.
                            If ComboBox2.SelectedIndex = 3 Then
                                ' Sizes in TextBox28 and TextBox10 are in metres, while the
                                ' lengths here are in millimetres, hence the factor 1000. For
                                ' example, a 0.4 m support needs a length of at least 400.
                                If TextBox32.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина траверсы меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            ' Indices 4 and 5 use the same rule as index 3, a length of at least
                            ' the support size in millimetres. Only the message text differs.
                            If ComboBox2.SelectedIndex = 4 Then
                                If TextBox32.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина подкоса меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 5 Then
                                If TextBox32.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина консоли меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 6 Then
                                ' The minimum is half the support size plus half the brace size,
                                ' in millimetres. For example, 0.4 m and 0.3 m give 200 + 150 =
                                ' 350.
                                If TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                    MsgBox("Длина подкоса меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 7 Then
                                ' The post count is compared as text, so only exactly "1" or "2"
                                ' passes. Values such as "01" or "2 " are refused.
                                If TextBox27.Text = "1" Or TextBox27.Text = "2" Then

                                Else
                                    MsgBox("Количество стоек м.б. 1 или 2!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                Try
                                    ' stoica holds one entry per post variant, separated by "^".
                                    ' Each entry is split on "*", and field 4 is the distance
                                    ' compared with the support size.
                                    Dim stoicas() As String = stoica.Split("^")
                                    ' Field 0 of each entry is the post key, field 1 the post
                                    ' count, and fields 2 to 4 the TextBox30, TextBox31 and
                                    ' TextBox32 values, as TextBox30_TextChanged and
                                    ' TextBox31_TextChanged write them. The first empty or short
                                    ' distance stops the save.
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        ' An empty distance is refused with the same message as a
                                        ' short one.
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        ' The right side is a Double, so field 4 is converted and
                                        ' compared as a number. For example, 0.4 m needs 400 or
                                        ' more.
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If


                            ' Index 8 has no post-count rule. It only checks every entry's field 4
                            ' against the support size times 1000.
                            If ComboBox2.SelectedIndex = 8 Then


                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            If ComboBox2.SelectedIndex = 9 Then
                                ' Index 9 allows exactly the texts "1" or "3" for the post count.
                                ' Its distances are then checked like those of index 7.
                                If TextBox27.Text = "1" Or TextBox27.Text = "3" Then

                                Else
                                    MsgBox("Количество стоек м.б. 1 или 3!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If

                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If

                            If ComboBox2.SelectedIndex = 10 Then
                                If TextBox34.Text = "" Then
                                    MsgBox("Установите угол поворота!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If

                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        ' For these indices field 4 may hold two brace lengths as
                                        ' "a/b". Each part must reach the half-and-half minimum,
                                        ' and a single value is checked on its own.
                                        If stoicas2(4).Contains("/") = False Then
                                            If stoicas2(4) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                Exit Sub
                                            End If
                                        Else
                                            Dim stoicas3() As String = stoicas2(4).Split("/")
                                            ' Only a value with exactly one "/" has its two parts
                                            ' checked.
                                            If stoicas3.Length = 2 Then
                                                ' An empty first part, as in "/300", is refused with
                                                ' the message for brace 1.
                                                If stoicas3(0) = "" Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(0) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                ' Likewise "400/" leaves the second part empty and
                                                ' is refused with the message for brace 2.
                                                If stoicas3(1) = "" Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(1) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                            End If

                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            ' Index 11 runs the same brace-length check as index 10, but it has no
                            ' requirement for TextBox34.
                            If ComboBox2.SelectedIndex = 11 Then
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4).Contains("/") = False Then
                                            If stoicas2(4) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                Exit Sub
                                            End If
                                        Else
                                            Dim stoicas3() As String = stoicas2(4).Split("/")
                                            If stoicas3.Length = 2 Then
                                                If stoicas3(0) = "" Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(0) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(1) = "" Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(1) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                            End If

                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                            If ComboBox2.SelectedIndex = 12 Then
                                ' Index 12 allows exactly "2" or "3" posts, again as text.
                                If TextBox27.Text = "2" Or TextBox27.Text = "3" Then

                                Else
                                    MsgBox("Количество стоек м.б. 2 или 3!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                ' Empty boxes were already turned into "0" above, so "0" is what
                                ' an unfilled distance looks like here.
                                If TextBox33.Text = "" Or TextBox33.Text = "0" Then
                                    MsgBox("Не заполнено расстояние S!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между подкосами для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        ' For index 12, field 4 must reach half the support size
                                        ' plus half the brace size. For example, 0.5 m and 0.4 m
                                        ' give 250 + 200 = 450.
                                        If stoicas2(4) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                            MsgBox("Расстояние между подкосами для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                            If ComboBox2.SelectedIndex = 13 Then

                                ' Index 13 has the same post-count rule as index 12, but it checks
                                ' TextBox33 and the distances with the full-size factor of 1000.
                                If TextBox27.Text = "2" Or TextBox27.Text = "3" Then

                                Else
                                    MsgBox("Количество стоек м.б. 2 или 3!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If TextBox33.Text = "" Or TextBox33.Text = "0" Then
                                    MsgBox("Не заполнена длина подкоса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If
                                ' The brace length for index 13 is in millimetres and must be at
                                ' least the support size times 1000.
                                If TextBox33.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина подкоса меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        ' For index 13 the post distances use the full size. For
                                        ' example, 0.5 m needs at least 500.
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                        Catch ex As Exception
                            ' Reached when a size or length box outside the nested Try blocks
                            ' holds text that cannot be converted. The save stops with a general
                            ' message.
                            MsgBox("Проверьте размеры опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try




                        ' Work list rows need a name, a quantity and a unit. The note column is
                        ' optional.
                        Try
                            ' The work list is read row by row. The first incomplete row stops the
                            ' save with a message naming the missing column.
                            For i = 0 To DataGridView7.RowCount - 1

                                ' A cell that was never filled holds Nothing, and VB compares that
                                ' equal to "", so either half of the Or catches it.
                                If DataGridView7(0, i).Value = "" Or DataGridView7(0, i).Value = Nothing Then
                                    MsgBox("Заполните наименование в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                ' An empty quantity stops here. A quantity that is present but not
                                ' numeric is caught by the Double assignment further down.
                                If DataGridView7(1, i).Value = "" Or DataGridView7(1, i).Value = Nothing Then
                                    MsgBox("Заполните столбец количество в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If DataGridView7(2, i).Value = "" Or DataGridView7(2, i).Value = Nothing Then
                                    MsgBox("Заполните единицы измерения в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                ' k100 is never used. The assignment exists to force the quantity
                                ' into a Double: a non-numeric quantity throws and lands in the
                                ' Catch below, which refuses the save.
                                Dim k100 As Double = DataGridView7(1, i).Value
                                ' "*" and "^" are removed from the name and note because they
                                ' separate fields and rows in spec.
                                DataGridView7(0, i).Value = DataGridView7(0, i).Value.ToString.Replace("*", "").Replace("^", "")
                                DataGridView7(3, i).Value = DataGridView7(3, i).Value.ToString.Replace("*", "").Replace("^", "")
                            Next
                        Catch ex As Exception
                            ' Any exception inside the loop above ends here with the quantity
                            ' message and no save.
                            MsgBox("Проверьте столбец количество в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try
                        Try
                            ' spec is expected to have six "^"-separated parts. Part 4 is replaced
                            ' by the work list, and the other five are written back unchanged.
                            Dim chastiSpec() As String = spec.Split("^")
                            ' vedomostRabot stays empty for an empty work list, so part 4 of spec
                            ' is then stored empty.
                            Dim vedomostRabot As String = ""

                            ' Rows are read in grid order, so the stored work list keeps the order
                            ' shown to the user.
                            For i As Integer = 0 To DataGridView7.RowCount - 1

                                If i = 0 Then
                                    ' Rows are flattened into one "*" list of four fields each.
                                    ' For example, two rows give "n1*q1*u1*c1*n2*q2*u2*c2".
                                    vedomostRabot = DataGridView7(0, i).Value + "*" + DataGridView7(1, i).Value + "*" + DataGridView7(2, i).Value + "*" + DataGridView7(3, i).Value
                                Else
                                    ' Each later row begins with "*", so the list never starts or
                                    ' ends with a separator.
                                    vedomostRabot = vedomostRabot + "*" + DataGridView7(0, i).Value + "*" + DataGridView7(1, i).Value + "*" + DataGridView7(2, i).Value + "*" + DataGridView7(3, i).Value
                                End If

                            Next
                            chastiSpec(4) = vedomostRabot
                            ' Only parts 0 to 5 are joined back, so spec leaves this step with
                            ' exactly six "^"-separated parts.
                            spec = chastiSpec(0) + "^" + chastiSpec(1) + "^" + chastiSpec(2) + "^" + chastiSpec(3) + "^" + chastiSpec(4) + "^" + chastiSpec(5)
                        Catch ex As Exception
                        End Try

                        ' spec must stay under 2000 characters, so 1999 passes and 2000 is
                        ' refused. The same limit applies to dopol below.
                        Try
                            If spec.Length < 2000 Then

                            Else
                                MsgBox("Спецификация переполнена, удалите лишнее или соберите сборочный узел!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' dopol is not changed in this handler. Only its length is checked
                            ' before it goes whole into column 16.
                            If dopol.Length < 2000 Then

                            Else
                                MsgBox("Дополнительное оборудование переполнено, удалите лишнее!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        ' The id is taken only after all checks pass, so a refused save uses no
                        ' id.
                        nomerLEP = nomerLEP + 1
                        ' All writes to the new row and the database Update share this Try. Its
                        ' Catch ends the save with an error message and leaves the form in edit
                        ' mode.
                        Try
                            ' newTourRow takes its columns from the table schema. Column 0 is set
                            ' before Add, so the row enters the table already carrying its id.
                            Dim newTourRow As DataRow
                            ' The row is added with only its id, then filled through Rows(Count -
                            ' 1). This relies on Rows.Add appending the row at the end.
                            newTourRow = Form1.Database1DataSet1.Tables("Опора").NewRow()
                            newTourRow(0) = nomerLEP
                            Form1.Database1DataSet1.Опора.Rows.Add(newTourRow)
                            ' Column 1 takes the cleaned mark and column 2 the type, from rows 1
                            ' and 2 of DataGridView2.
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(1) = DataGridView2(1, 1).Value
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(2) = DataGridView2(1, 2).Value
                            ' Column 3 takes the row 3 value as is for index 0, or with "+1" or
                            ' "+2" appended for indices 1 and 2. For example, "10" with index 2 is
                            ' stored as "10+2".
                            If ComboBox13.SelectedIndex = 0 Then
                                ' If ComboBox13 has no selection, none of these three assignments
                                ' runs, and column 3 of the new row is left unset.
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(3) = DataGridView2(1, 3).Value
                            End If
                            If ComboBox13.SelectedIndex = 1 Then
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(3) = DataGridView2(1, 3).Value + "+1"
                            End If
                            If ComboBox13.SelectedIndex = 2 Then
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(3) = DataGridView2(1, 3).Value + "+2"
                            End If

                            ' Columns 4, 6, 7 and 8 start empty so that the loop below can append
                            ' to them. Column 5 holds the post count text from TextBox27.
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(4) = ""
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(5) = TextBox27.Text
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(6) = ""
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(7) = ""
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(8) = ""
                            ' Columns 4, 6, 7 and 8 are rebuilt from stoica, one "^"-separated
                            ' item per post entry. Column 4 gets "name*column 11" of the matching
                            ' concrete post. Columns 6, 7 and 8 get fields 2, 3 and 4 of the
                            ' entry.
                            If stoica <> "" Then
                                ' Split gives one entry per post. Field 4 of an entry for types 2,
                                ' 10 and 11 may carry a second value after "/".
                                Dim zapisiStoek() As String = stoica.Split("^")
                                ' Entries are walked in stoica order, so the joined columns list
                                ' the posts in the same order.
                                For i As Integer = 0 To zapisiStoek.Length - 1
                                    Dim polyaStoiki() As String = zapisiStoek(i).Split("*")

                                    ' The concrete post table is scanned once for each entry to
                                    ' find the post that the entry's key names.
                                    For j As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                        ' An entry matches a concrete post when "column 1" + " " +
                                        ' "column 11" of that post equals field 0. An entry with
                                        ' no match adds nothing.
                                        If Form1.Database1DataSet1._Стойка_ж_б.Rows(j)(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(j)(11) = polyaStoiki(0) Then
                                            ' The last entry gets no trailing "^". For example,
                                            ' two matched posts give "A*x^B*y" in column 4.
                                            If i = zapisiStoek.Length - 1 Then
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(4) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(4) + Form1.Database1DataSet1._Стойка_ж_б.Rows(j)(1) + "*" + Form1.Database1DataSet1._Стойка_ж_б.Rows(j)(11)
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(6) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(6) + polyaStoiki(2)
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(7) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(7) + polyaStoiki(3)
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(8) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(8) + polyaStoiki(4)
                                            Else
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(4) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(4) + Form1.Database1DataSet1._Стойка_ж_б.Rows(j)(1) + "*" + Form1.Database1DataSet1._Стойка_ж_б.Rows(j)(11) + "^"
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(6) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(6) + polyaStoiki(2) + "^"
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(7) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(7) + polyaStoiki(3) + "^"
                                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(8) = Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(8) + polyaStoiki(4) + "^"
                                            End If

                                            ' The scan stops at the first matching concrete post,
                                            ' so a name that appears twice in that table is used
                                            ' only once.
                                            Exit For
                                        End If
                                    Next
                                Next

                            End If

                            ' An empty row 4 value is stored as "0" and also shown as "0" in the
                            ' grid.
                            If DataGridView2(1, 4).Value = "" Then
                                DataGridView2(1, 4).Value = "0"
                            End If
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(9) = DataGridView2(1, 4).Value
                            ' A project cell holding Nothing is turned into "", so column 11 is
                            ' written with empty text rather than Nothing.
                            If DataGridView2(1, 0).Value = Nothing Then
                                DataGridView2(1, 0).Value = ""
                            End If
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(11) = DataGridView2(1, 0).Value
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(20) = DataGridView2(1, 5).Value

                            ' Column 12 stores the whole spec string, which was checked above to
                            ' be shorter than 2000 characters.
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(12) = spec
                            Try
                                ' A newly chosen picture is copied into the folder in put, and
                                ' only its file name is stored in column 13.
                                If kartinka <> "" And kartinka <> Nothing Then
                                    ' Column 13 is cleared first. If the copy throws, the empty
                                    ' Catch leaves it empty rather than naming a file that was not
                                    ' copied.
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(13) = ""
                                    ' If the name is taken, a counter is put in front until a free
                                    ' name is found. For example, if photo.jpg and 1photo.jpg
                                    ' exist, the copy becomes 2photo.jpg.
                                    If File.Exists(put + FileIO.FileSystem.GetName(kartinka)) Then
                                        ' nn starts at 1, so the first name tried after the
                                        ' original is "1" followed by the original file name.
                                        Dim nn As Integer = 1
                                        Dim nn2 As String = FileIO.FileSystem.GetName(kartinka)
                                        While File.Exists(put + FileIO.FileSystem.GetName(nn2))
                                            nn2 = nn & FileIO.FileSystem.GetName(kartinka)
                                            nn = nn + 1
                                        End While

                                        ' The target name was just found free, so this copy does
                                        ' not overwrite.
                                        File.Copy(kartinka, put + nn2)
                                        ' GetName strips the folder from the target path again, so
                                        ' only the final name, such as 2photo.jpg, is stored.
                                        Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(13) = FileIO.FileSystem.GetName(put + nn2)
                                    Else
                                        File.Copy(kartinka, put + FileIO.FileSystem.GetName(kartinka), True)
                                        Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(13) = FileIO.FileSystem.GetName(kartinka)
                                    End If
                                    ' kartinka is cleared so the same file is not copied again on
                                    ' the next save.
                                    kartinka = ""

                                Else

                                    ' With no new picture chosen, column 13 is left empty.
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(13) = ""
                                End If
                            Catch ex As Exception
                            End Try
                            Try


                                ' ComboBox5 sets the role in column 14: 1 is ОП, 2 is ОУП, 3 is
                                ' ОУА and 4 is ОА. Index 0 leaves it empty.
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(14) = ""
                                If ComboBox5.SelectedIndex = 1 Then Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(14) = "ОП"
                                If ComboBox5.SelectedIndex = 2 Then Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(14) = "ОУП"
                                If ComboBox5.SelectedIndex = 3 Then Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(14) = "ОУА"
                                If ComboBox5.SelectedIndex = 4 Then Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(14) = "ОА"
                                ' Within one project, only one row may hold a given role for the
                                ' same column 3 value. Any other row with that role has its role
                                ' cleared. Rows without a project are not affected.
                                If DataGridView2(1, 0).Value <> "" Then
                                    ' Index 0 and no selection (-1) both skip the clearing,
                                    ' because the new row then has no role to make unique.
                                    If ComboBox5.SelectedIndex > 0 Then
                                        For j As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                            ' The new row is the last one, so Count - 1 <> j keeps
                                            ' it from clearing its own role. The match needs the
                                            ' same role, the same column 3 value and the same
                                            ' project.
                                            If Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(14) = Form1.Database1DataSet1.Опора.Rows(j).Item(14) And Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(3) = Form1.Database1DataSet1.Опора.Rows(j).Item(3) And Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(11) = Form1.Database1DataSet1.Опора.Rows(j).Item(11) And Form1.Database1DataSet1.Опора.Rows.Count - 1 <> j Then
                                                Form1.Database1DataSet1.Опора.Rows(j).Item(14) = ""
                                            End If
                                        Next
                                    End If
                                End If

                            Catch ex As Exception
                                ' A failure while setting or clearing roles stops the save here,
                                ' before Update is called, and leaves the form in edit mode.
                                MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End Try

                            ' Column 15 stays empty unless ComboBox6 index is 1.
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(15) = ""


                            Try
                                If ComboBox6.SelectedIndex = 1 Then
                                    ' For example, guy values 12 and 3 are stored as "12*3".
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(15) = TextBox25.Text + "*" + TextBox26.Text

                                End If
                            Catch ex As Exception
                            End Try

                            ' Column 16 takes dopol as it stands, and column 17 is then rebuilt
                            ' from the two layout grids.
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(16) = dopol
                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(17) = ""
                            ' Column 17 holds the DataGridView100 rows, then "^", then the
                            ' DataGridView200 rows, three "*"-separated fields per row.
                            Try
                                DataGridView100.CurrentCell = Nothing
                                DataGridView200.CurrentCell = Nothing

                                Try
                                    ' Empty cells become empty text so every row adds exactly
                                    ' three fields to the string.
                                    For i = 0 To DataGridView100.RowCount - 1
                                        If DataGridView100(0, i).Value = Nothing Then
                                            DataGridView100(0, i).Value = ""


                                        End If
                                        If DataGridView100(1, i).Value = Nothing Then
                                            DataGridView100(1, i).Value = ""

                                        End If
                                        If DataGridView100(2, i).Value = Nothing Then
                                            DataGridView100(2, i).Value = ""

                                        End If
                                    Next
                                    For i = 0 To DataGridView200.RowCount - 1
                                        If DataGridView200(0, i).Value = Nothing Then
                                            DataGridView200(0, i).Value = ""


                                        End If
                                        If DataGridView200(1, i).Value = Nothing Then
                                            DataGridView200(1, i).Value = ""

                                        End If
                                        If DataGridView200(2, i).Value = Nothing Then
                                            DataGridView200(2, i).Value = ""

                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                                ' raspSleva and raspSprava are flattened like the work list, but
                                ' with three fields per row.
                                Dim raspSleva As String = ""
                                Dim raspSprava As String = ""
                                For i = 0 To DataGridView100.RowCount - 1
                                    If i = 0 Then
                                        raspSleva = DataGridView100(0, i).Value + "*" + DataGridView100(1, i).Value + "*" + DataGridView100(2, i).Value
                                    Else
                                        ' As in the work list, only rows after the first begin
                                        ' with "*".
                                        raspSleva = raspSleva + "*" + DataGridView100(0, i).Value + "*" + DataGridView100(1, i).Value + "*" + DataGridView100(2, i).Value
                                    End If
                                Next


                                For i = 0 To DataGridView200.RowCount - 1
                                    If i = 0 Then
                                        ' The DataGridView200 rows form the part after "^" in
                                        ' column 17.
                                        raspSprava = DataGridView200(0, i).Value + "*" + DataGridView200(1, i).Value + "*" + DataGridView200(2, i).Value
                                    Else
                                        raspSprava = raspSprava + "*" + DataGridView200(0, i).Value + "*" + DataGridView200(1, i).Value + "*" + DataGridView200(2, i).Value
                                    End If
                                Next
                                ' Two empty grids store an empty string rather than a lone "^".
                                ' For example, one row in each grid gives "a*b*c^d*e*f".
                                If raspSleva = "" And raspSprava = "" Then
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(17) = ""
                                Else
                                    ' One empty grid still produces a "^", with data on one side
                                    ' only. For example, one row in DataGridView100 alone gives
                                    ' "a*b*c^".
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(17) = raspSleva + "^" + raspSprava
                                End If



                            Catch ex As Exception
                            End Try
                            Try
                                ' Column 23 stores the ComboBox12 index as text. With nothing
                                ' selected this is "-1".
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(23) = CStr(ComboBox12.SelectedIndex)
                            Catch ex As Exception
                            End Try
                            Try
                                ' Column 19 is the ComboBox10 index, then the support size in
                                ' millimetres, then optionally a 0/1 flag and the brace size in
                                ' millimetres. For example, index 1 with 0.5 m and 0.3 m gives
                                ' "1*500*1*300".
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = ""
                                If ComboBox10.SelectedIndex = 0 Then
                                    ' With ComboBox11 hidden, index 0 keeps only the support size.
                                    If ComboBox11.Visible = False Then
                                        ' TextBox28.Text * 1000 converts the size to a number
                                        ' before the product is joined as text. For example, a
                                        ' support size of 0.45 m gives "0*450".
                                        Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "0*" & TextBox28.Text * 1000
                                    Else
                                        ' This is a text comparison, so "0.5" and "0.50" count as
                                        ' different sizes and produce the longer form.
                                        If TextBox28.Text = TextBox10.Text Then
                                            ' Equal texts store the short form. For example, 0.4
                                            ' and 0.4 give "0*400".
                                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "0*" & TextBox28.Text * 1000
                                        Else
                                            ' Different sizes give the long form with flag 0. For
                                            ' example, 0.5 m and 0.3 m give "0*500*0*300".
                                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "0*" & TextBox28.Text * 1000 & "*0*" & TextBox10.Text * 1000
                                        End If
                                    End If

                                End If
                                If ComboBox10.SelectedIndex = 1 Then
                                    If ComboBox11.Visible = False Then
                                        Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "1*" & TextBox28.Text * 1000
                                    Else
                                        If TextBox28.Text = TextBox10.Text Then
                                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "1*" & TextBox28.Text * 1000
                                        Else
                                            Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "1*" & TextBox28.Text * 1000 & "*1*" & TextBox10.Text * 1000
                                        End If
                                    End If

                                End If
                                ' Index 2 always stores both sizes. Its second flag is 0 when
                                ' ComboBox11 index is 0, and 1 otherwise. Index 2 exists only
                                ' while ComboBox10 has its third item, which the view-mode block
                                ' adds back.
                                If ComboBox10.SelectedIndex = 2 Then
                                    ' Any ComboBox11 index other than 0, including no selection,
                                    ' stores flag 1.
                                    If ComboBox11.SelectedIndex = 0 Then
                                        ' For example, 0.6 m and 0.4 m with ComboBox11 index 0
                                        ' give "2*600*0*400".
                                        Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "2*" & TextBox28.Text * 1000 & "*0*" & TextBox10.Text * 1000
                                    Else
                                        Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(19) = "2*" & TextBox28.Text * 1000 & "*1*" & TextBox10.Text * 1000
                                    End If

                                End If
                            Catch ex As Exception
                            End Try
                            Try

                                ' Column 18 gets a code for the ComboBox2 index, plus "*" and the
                                ' matching length where one is kept. The length comes from
                                ' TextBox32 for indices 3, 5 and 6, from TextBox33 for 7, 9, 12
                                ' and 13, and from TextBox34 for 10. Indices 0 to 2 store an empty
                                ' string.
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = ""
                                If ComboBox2.SelectedIndex = 3 Then
                                    ' Index 3 stores code 2 followed by the TextBox32 length,
                                    ' which the check above required to be at least the support
                                    ' size in millimetres.
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "2*" + TextBox32.Text
                                End If
                                If ComboBox2.SelectedIndex = 4 Then
                                    ' Indices 4, 8 and 11 store only a code, "3", "10" and "6",
                                    ' with no length after it.
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "3"
                                End If

                                If ComboBox2.SelectedIndex = 5 Then
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "1*" + TextBox32.Text
                                End If


                                ' Index 6 stores code 0. For example, a TextBox32 length of 350 is
                                ' stored as "0*350".
                                If ComboBox2.SelectedIndex = 6 Then
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "0*" + TextBox32.Text
                                End If
                                If ComboBox2.SelectedIndex = 7 Then
                                    ' Index 7 stores code 4 followed by TextBox33, which after the
                                    ' fill above holds at least "0".
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "4*" + TextBox33.Text
                                End If

                                If ComboBox2.SelectedIndex = 8 Then
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "10"
                                End If

                                If ComboBox2.SelectedIndex = 9 Then
                                    ' Index 9 stores code 5 followed by TextBox33.
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "5*" + TextBox33.Text
                                End If


                                ' Index 10 stores code 7 followed by the TextBox34 value. For
                                ' example, 45 gives "7*45".
                                If ComboBox2.SelectedIndex = 10 Then
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "7*" + TextBox34.Text
                                End If


                                If ComboBox2.SelectedIndex = 11 Then
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "6"
                                End If
                                If ComboBox2.SelectedIndex = 12 Then
                                    ' Indices 12 and 13 store codes 9 and 8 with TextBox33. Their
                                    ' checks above refused an empty or "0" value.
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "9*" + TextBox33.Text
                                End If
                                If ComboBox2.SelectedIndex = 13 Then
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(18) = "8*" + TextBox33.Text
                                End If
                            Catch ex As Exception
                            End Try
                            Try

                                ' Column 21 is cleared on every save.
                                Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(21) = ""

                            Catch ex As Exception
                            End Try
                            Try
                                ' Column 22 is written only when the table has at least 24
                                ' columns. With fewer columns the checkbox state is not stored.
                                If Form1.Database1DataSet1.Опора.Columns.Count > 23 Then
                                    Dim nn As String = ""

                                    ' Checkboxes 100 to 107 append digits in this order: 1, 2, 3,
                                    ' 4, 8, 5, 6, 7. For example, 100, 104 and 105 checked give
                                    ' "185".
                                    If CheckBox100.Checked = True Then nn = nn + "1"
                                    If CheckBox101.Checked = True Then nn = nn + "2"
                                    If CheckBox102.Checked = True Then nn = nn + "3"
                                    If CheckBox103.Checked = True Then nn = nn + "4"
                                    ' CheckBox104 adds "8" before CheckBox105 adds "5", so the
                                    ' digits are not in ascending order. All eight boxes checked
                                    ' give "12348567".
                                    If CheckBox104.Checked = True Then nn = nn + "8"
                                    If CheckBox105.Checked = True Then nn = nn + "5"
                                    If CheckBox106.Checked = True Then nn = nn + "6"
                                    If CheckBox107.Checked = True Then nn = nn + "7"
                                    ' With no box checked, column 22 gets an empty string.
                                    Form1.Database1DataSet1.Опора.Rows(Form1.Database1DataSet1.Опора.Rows.Count - 1).Item(22) = nn
                                End If
                            Catch ex As Exception
                            End Try

                            ' Update writes the added row to the database. AcceptChanges then
                            ' marks the table as unchanged.
                            Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)

                            Form1.Database1DataSet1.Опора.AcceptChanges()
                        Catch ex As Exception
                            ' The Exit Sub below leaves the form in edit mode and RedOpora
                            ' unchanged, so the user can try to save again.
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try
                        ''''''''''''''''''''''''''''Смотрим есть ли эта опора в ведомостях проекта'''''''''''''''
                        Try
                            ' A project counts as complete when its rows hold the roles ОП, ОА and
                            ' ОУА. ОУП is not required. A complete project loses its "!" in
                            ' ListBox1.
                            If DataGridView2(1, 0).Value <> "" Then
                                ' Slots 0, 2 and 3 record whether ОП, ОА and ОУА were found among
                                ' the project's rows.
                                Dim estRoli(3) As Integer
                                estRoli(0) = 0
                                estRoli(1) = 0
                                estRoli(2) = 0
                                estRoli(3) = 0
                                For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    ' Only rows of this project count. ToString turns a DBNull
                                    ' project into "".
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(11).ToString = DataGridView2(1, 0).Value Then
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОП" Then estRoli(0) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОА" Then estRoli(2) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУА" Then estRoli(3) = 1
                                        ' Once all three roles have been seen, the "!" is removed
                                        ' and the row loop ends, so the last-row test below is not
                                        ' reached.
                                        If estRoli(0) = 1 And estRoli(2) = 1 And estRoli(3) = 1 Then
                                            For j As Integer = 0 To ListBox1.Items.Count - 1
                                                If ListBox1.Items(j).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                                    ' Replace removes every "!" in the item, not only
                                                    ' one at the end.
                                                    ListBox1.Items(j) = ListBox1.Items(j).ToString.Replace("!", "")
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        End If
                                    End If
                                    ' After the last row, a project still missing a required role
                                    ' gets one "!" appended, never a second one.
                                    If i = Form1.Database1DataSet1.Опора.Rows.Count - 1 And (estRoli(0) = 0 Or estRoli(3) = 0 Or estRoli(2) = 0) Then
                                        ' This test runs on the table's last row, whatever project
                                        ' that row belongs to, so the project is judged only after
                                        ' the full scan.
                                        For j As Integer = 0 To ListBox1.Items.Count - 1
                                            If ListBox1.Items(j).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                                If ListBox1.Items(j).ToString.Contains("!") = False Then
                                                    ' For example, an item "P1" becomes "P1!". An item
                                                    ' that already holds a "!" is left as it is.
                                                    ListBox1.Items(j) = ListBox1.Items(j) + "!"
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            Else
                                ' With no project set, the project in StarPR is checked again
                                ' instead, because this support no longer counts towards it.
                                Dim estRoli(3) As Integer
                                estRoli(0) = 0
                                estRoli(1) = 0
                                estRoli(2) = 0
                                estRoli(3) = 0
                                For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    ' Column 11 of each row is compared as text with StarPR. The
                                    ' role test is the same as in the branch above.
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(11).ToString = StarPR Then
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОП" Then estRoli(0) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОА" Then estRoli(2) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУА" Then estRoli(3) = 1
                                        If estRoli(0) = 1 And estRoli(2) = 1 And estRoli(3) = 1 Then
                                            For j As Integer = 0 To ListBox1.Items.Count - 1
                                                If ListBox1.Items(j).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                                    ListBox1.Items(j) = ListBox1.Items(j).ToString.Replace("!", "")
                                                    Exit For
                                                End If
                                            Next

                                            Exit For
                                        End If
                                    End If
                                    If i = Form1.Database1DataSet1.Опора.Rows.Count - 1 And (estRoli(0) = 0 Or estRoli(3) = 0 Or estRoli(2) = 0) Then
                                        For j As Integer = 0 To ListBox1.Items.Count - 1
                                            If ListBox1.Items(j).ToString.Replace("!", "") = StarPR Then
                                                If ListBox1.Items(j).ToString.Contains("!") = False Then
                                                    ListBox1.Items(j) = ListBox1.Items(j) + "!"
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            Try
                                ' The row 3 value, without any "+1" or "+2" suffix, is added to
                                ' ToolStripComboBox1 once.
                                If ToolStripComboBox1.Items.Contains(DataGridView2(1, 3).Value) = False Then
                                    ToolStripComboBox1.Items.Add(DataGridView2(1, 3).Value)
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        Try
                            ' After an insert OBNTAB always runs. In the edit path it runs only
                            ' when izmeneno shows a change.
                            OBNTAB()
                        Catch ex As Exception
                        End Try
                    End If
                    ' Edit path. The checks repeat those of the insert path. The duplicate check
                    ' skips the row being edited, and no new id is taken.
                    If RedOpora = 1 Then
                        ' izmeneno is local, so every save starts with no change recorded.
                        Dim izmeneno As Integer = 0
                        Try

                            ' The size checks match those of the insert path message for message,
                            ' including the conversion of the text with the current culture.
                            If TextBox28.Text = "" Then
                                MsgBox("Установите размер опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            If TextBox28.Text < 0.3 Then
                                MsgBox("Размер опоры не д.б. меньше 0,3 м!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            If TextBox10.Visible = True Then
                                If TextBox10.Text = "" Then
                                    MsgBox("Установите размер подкоса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If TextBox10.Text < 0.3 Then
                                    MsgBox("Размер подкоса не д.б. меньше 0,3 м!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                ' CDbl keeps this comparison numeric, as in the insert path.
                                If CDbl(TextBox28.Text) < CDbl(TextBox10.Text) Then
                                    MsgBox("Размер опоры не д.б. меньше размера подкоса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Проверьте размеры опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try
                        Try
                            ' The project-name rule is the same as for inserts: the name must be
                            ' empty or equal to a ListBox1 item once the "!" is removed.
                            Dim nn As Integer = 0
                            For i As Integer = 0 To ListBox1.Items.Count - 1
                                If ListBox1.Items(i).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                    nn = 1
                                    Exit For
                                End If
                            Next

                            If DataGridView2(1, 0).Value = "" Then
                                nn = 1
                            End If
                            If nn = 0 Then
                                MsgBox("Выберите имя типового проекта из списка или сделайте его пустым!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' The wording differs a little from the insert path, but the rule is
                            ' the same: at least one post must be present.
                            If ComboBox30.Items.Count = 0 Then
                                MsgBox("Добавьте к опоре стойку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                            For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                ' The row whose id equals NomerOpora is left out, so saving a
                                ' support under its own mark and project passes.
                                If DataGridView2(1, 1).Value = Form1.Database1DataSet1.Опора.Rows(i)(1) And DataGridView2(1, 0).Value = Form1.Database1DataSet1.Опора.Rows(i)(11).ToString And NomerOpora <> Form1.Database1DataSet1.Опора.Rows(i).Item(0) Then
                                    MsgBox("Опора с такой маркой и типовым проектом уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' The same guard as in the insert path refuses an editable project
                            ' cell whose name is in the first column of Proect.
                            For i As Object = 0 To Proect.GetUpperBound(0) Step 1
                                If DataGridView2(1, 0).Value = Proect(i, 0) Then
                                    If DataGridView2(1, 0).ReadOnly = False Then
                                        MsgBox("Проекты TALRIVIO выбрать нельзя!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        Exit Sub
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' The guy values are required under the same rule as for inserts.
                            If ComboBox6.SelectedIndex = 1 Then
                                If TextBox25.Text = "" Or TextBox26.Text = "" Then
                                    MsgBox("Установите параметры оттяжек!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        Try

                            ' kk is raised for the same reason as in the insert path, so that
                            ' filling empty boxes with "0" does not rewrite stoica.
                            MOCH = 1
                            kk = 1
                            If TextBox30.Text = "" Then
                                TextBox30.Text = "0"
                            End If

                            If TextBox31.Text = "" Then
                                TextBox31.Text = "0"
                            End If

                            If TextBox32.Text = "" Then
                                TextBox32.Text = "0"
                            End If

                            If TextBox33.Text = "" Then
                                TextBox33.Text = "0"
                            End If


                            If TextBox34.Text = "" Then
                                TextBox34.Text = "0"
                            End If
                            MOCH = 0
                            kk = 0

                            ' The per-type checks from here to index 13 are the same as in the
                            ' insert path. A rule changed in one path has to be changed in the
                            ' other too.
                            If ComboBox2.SelectedIndex = 3 Then
                                If TextBox32.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина траверсы меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 4 Then
                                If TextBox32.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина подкоса меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 5 Then
                                If TextBox32.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина консоли меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 6 Then
                                If TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                    MsgBox("Длина подкоса меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                            End If
                            If ComboBox2.SelectedIndex = 7 Then
                                If TextBox27.Text = "1" Or TextBox27.Text = "2" Then

                                Else
                                    MsgBox("Количество стоек м.б. 1 или 2!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If


                            If ComboBox2.SelectedIndex = 8 Then
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            If ComboBox2.SelectedIndex = 9 Then
                                If TextBox27.Text = "1" Or TextBox27.Text = "3" Then

                                Else
                                    MsgBox("Количество стоек м.б. 1 или 3!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If

                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If

                            If ComboBox2.SelectedIndex = 10 Then
                                If TextBox34.Text = "" Then
                                    MsgBox("Установите угол поворота!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4).Contains("/") = False Then
                                            If stoicas2(4) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                Exit Sub
                                            End If
                                        Else
                                            Dim stoicas3() As String = stoicas2(4).Split("/")
                                            If stoicas3.Length = 2 Then
                                                If stoicas3(0) = "" Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(0) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(1) = "" Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(1) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                            End If

                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            If ComboBox2.SelectedIndex = 11 Then
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4).Contains("/") = False Then
                                            If stoicas2(4) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                MsgBox("Длины подкосов для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                Exit Sub
                                            End If
                                        Else
                                            Dim stoicas3() As String = stoicas2(4).Split("/")
                                            If stoicas3.Length = 2 Then
                                                If stoicas3(0) = "" Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(0) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №1 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(1) = "" Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                                If stoicas3(1) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                                    MsgBox("Длина подкоса №2 для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    Exit Sub
                                                End If
                                            End If

                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                            If ComboBox2.SelectedIndex = 12 Then
                                If TextBox27.Text = "2" Or TextBox27.Text = "3" Then

                                Else
                                    MsgBox("Количество стоек м.б. 2 или 3!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If TextBox33.Text = "" Or TextBox33.Text = "0" Then
                                    MsgBox("Не заполнено расстояние S!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между подкосами для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4) < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                                            MsgBox("Расстояние между подкосами для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                            If ComboBox2.SelectedIndex = 13 Then

                                If TextBox27.Text = "2" Or TextBox27.Text = "3" Then

                                Else
                                    MsgBox("Количество стоек м.б. 2 или 3!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If TextBox33.Text = "" Or TextBox33.Text = "0" Then
                                    MsgBox("Не заполнена длина подкоса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                Else

                                End If
                                If TextBox33.Text < TextBox28.Text * 1000 Then
                                    MsgBox("Длина подкоса меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                Try
                                    Dim stoicas() As String = stoica.Split("^")
                                    For i As Integer = 0 To stoicas.Length - 1
                                        Dim stoicas2() As String = stoicas(i).Split("*")
                                        If stoicas2(4) = "" Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                        If stoicas2(4) < TextBox28.Text * 1000 Then
                                            MsgBox("Расстояние между стойками для некоторых вариантов стоек меньше размера опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            Exit Sub
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                        Catch ex As Exception
                            MsgBox("Проверьте размеры опоры!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try

                        Try
                            ' The work-list checks, the spec rebuild and the two length limits
                            ' that follow repeat the insert path.
                            For i = 0 To DataGridView7.RowCount - 1

                                If DataGridView7(0, i).Value = "" Or DataGridView7(0, i).Value = Nothing Then
                                    MsgBox("Заполните наименование в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If DataGridView7(1, i).Value = "" Or DataGridView7(1, i).Value = Nothing Then
                                    MsgBox("Заполните столбец количество в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                If DataGridView7(2, i).Value = "" Or DataGridView7(2, i).Value = Nothing Then
                                    MsgBox("Заполните единицы измерения в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Exit Sub
                                End If
                                Dim k100 As Double = DataGridView7(1, i).Value
                                DataGridView7(0, i).Value = DataGridView7(0, i).Value.ToString.Replace("*", "").Replace("^", "")
                                DataGridView7(3, i).Value = DataGridView7(3, i).Value.ToString.Replace("*", "").Replace("^", "")
                            Next
                        Catch ex As Exception
                            MsgBox("Проверьте столбец количество в ведомости работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try
                        Try
                            ' Part 4 of spec is replaced by the flattened work list, as for
                            ' inserts.
                            Dim chastiSpec() As String = spec.Split("^")
                            Dim vedomostRabot As String = ""

                            For i As Integer = 0 To DataGridView7.RowCount - 1

                                If i = 0 Then
                                    vedomostRabot = DataGridView7(0, i).Value + "*" + DataGridView7(1, i).Value + "*" + DataGridView7(2, i).Value + "*" + DataGridView7(3, i).Value
                                Else
                                    vedomostRabot = vedomostRabot + "*" + DataGridView7(0, i).Value + "*" + DataGridView7(1, i).Value + "*" + DataGridView7(2, i).Value + "*" + DataGridView7(3, i).Value
                                End If

                            Next

                            chastiSpec(4) = vedomostRabot
                            spec = chastiSpec(0) + "^" + chastiSpec(1) + "^" + chastiSpec(2) + "^" + chastiSpec(3) + "^" + chastiSpec(4) + "^" + chastiSpec(5)
                        Catch ex As Exception
                        End Try
                        Try

                            ' The limit is the same 2000 characters as for inserts.
                            If spec.Length < 2000 Then

                            Else
                                MsgBox("Спецификация переполнена, удалите лишнее или соберите сборочный узел!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If

                        Catch ex As Exception
                        End Try
                        Try

                            If dopol.Length < 2000 Then

                            Else
                                MsgBox("Дополнительное оборудование переполнено, удалите лишнее!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try

                        ' If no row has the id in NomerOpora, the loop ends without writing
                        ' anything, Update is not called and izmeneno stays 0.
                        Try


                            ' The row to rewrite is found by id in column 0. Only that row is
                            ' written, and the loop stops after the Update.
                            For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                If NomerOpora = Form1.Database1DataSet1.Опора.Rows(i)(0) Then
                                    ' izmeneno becomes 1 when the mark, type, column 3, column 9,
                                    ' project or role changes. Only these changes trigger OBNTAB
                                    ' at the end.
                                    If Form1.Database1DataSet1.Опора.Rows(i)(1) <> DataGridView2(1, 1).Value Then izmeneno = 1
                                    Form1.Database1DataSet1.Опора.Rows(i)(1) = DataGridView2(1, 1).Value
                                    ' Each old value is compared before the assignment that
                                    ' replaces it. Reversing the two steps would always find them
                                    ' equal.
                                    If Form1.Database1DataSet1.Опора.Rows(i)(2) <> DataGridView2(1, 2).Value Then izmeneno = 1

                                    Form1.Database1DataSet1.Опора.Rows(i)(2) = DataGridView2(1, 2).Value
                                    ' The old column 3 value is compared with the row 3 text
                                    ' before any "+1" or "+2" is appended.
                                    If Form1.Database1DataSet1.Опора.Rows(i)(3) <> DataGridView2(1, 3).Value Then izmeneno = 1

                                    ' With no ComboBox13 selection, none of these three
                                    ' assignments runs, and column 3 keeps its old value.
                                    If ComboBox13.SelectedIndex = 0 Then
                                        Form1.Database1DataSet1.Опора.Rows(i)(3) = DataGridView2(1, 3).Value
                                    End If
                                    If ComboBox13.SelectedIndex = 1 Then
                                        Form1.Database1DataSet1.Опора.Rows(i)(3) = DataGridView2(1, 3).Value + "+1"
                                    End If
                                    If ComboBox13.SelectedIndex = 2 Then
                                        Form1.Database1DataSet1.Опора.Rows(i)(3) = DataGridView2(1, 3).Value + "+2"
                                    End If

                                    Form1.Database1DataSet1.Опора.Rows(i)(4) = ""
                                    ' Column 5 takes the post count text from TextBox27, and the
                                    ' post columns are rebuilt from scratch.
                                    Form1.Database1DataSet1.Опора.Rows(i)(5) = TextBox27.Text
                                    Form1.Database1DataSet1.Опора.Rows(i)(6) = ""
                                    Form1.Database1DataSet1.Опора.Rows(i)(7) = ""
                                    Form1.Database1DataSet1.Опора.Rows(i)(8) = ""
                                    If stoica <> "" Then
                                        Dim zapisiStoek() As String = stoica.Split("^")
                                        For j As Integer = 0 To zapisiStoek.Length - 1
                                            Dim polyaStoiki() As String = zapisiStoek(j).Split("*")
                                            Form1.Database1DataSet1.Опора.Rows(i)(5) = TextBox27.Text
                                            For k As Integer = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                                ' A post is matched by column 1, a space and column
                                                ' 11 of the concrete post, as in the insert path.
                                                If Form1.Database1DataSet1._Стойка_ж_б.Rows(k)(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows(k)(11) = polyaStoiki(0) Then
                                                    If j = zapisiStoek.Length - 1 Then
                                                        Form1.Database1DataSet1.Опора.Rows(i)(4) = Form1.Database1DataSet1.Опора.Rows(i)(4) + Form1.Database1DataSet1._Стойка_ж_б.Rows(k)(1) + "*" + Form1.Database1DataSet1._Стойка_ж_б.Rows(k)(11)
                                                        Form1.Database1DataSet1.Опора.Rows(i)(6) = Form1.Database1DataSet1.Опора.Rows(i)(6) + polyaStoiki(2)
                                                        Form1.Database1DataSet1.Опора.Rows(i)(7) = Form1.Database1DataSet1.Опора.Rows(i)(7) + polyaStoiki(3)
                                                        Form1.Database1DataSet1.Опора.Rows(i)(8) = Form1.Database1DataSet1.Опора.Rows(i)(8) + polyaStoiki(4)
                                                    Else
                                                        Form1.Database1DataSet1.Опора.Rows(i)(4) = Form1.Database1DataSet1.Опора.Rows(i)(4) + Form1.Database1DataSet1._Стойка_ж_б.Rows(k)(1) + "*" + Form1.Database1DataSet1._Стойка_ж_б.Rows(k)(11) + "^"
                                                        Form1.Database1DataSet1.Опора.Rows(i)(6) = Form1.Database1DataSet1.Опора.Rows(i)(6) + polyaStoiki(2) + "^"
                                                        Form1.Database1DataSet1.Опора.Rows(i)(7) = Form1.Database1DataSet1.Опора.Rows(i)(7) + polyaStoiki(3) + "^"
                                                        Form1.Database1DataSet1.Опора.Rows(i)(8) = Form1.Database1DataSet1.Опора.Rows(i)(8) + polyaStoiki(4) + "^"
                                                    End If

                                                    Exit For
                                                End If
                                            Next
                                        Next
                                        ' In the edit path every "/" in column 8 is stored as "*".
                                        ' For example, a brace pair "1200/1300" becomes
                                        ' "1200*1300".
                                        Form1.Database1DataSet1.Опора.Rows(i)(8) = Form1.Database1DataSet1.Опора.Rows(i)(8).ToString.Replace("/", "*")
                                    End If

                                    If DataGridView2(1, 4).Value = "" Then
                                        DataGridView2(1, 4).Value = "0"
                                    End If
                                    If Form1.Database1DataSet1.Опора.Rows(i)(9) <> DataGridView2(1, 4).Value Then izmeneno = 1
                                    Form1.Database1DataSet1.Опора.Rows(i)(9) = DataGridView2(1, 4).Value
                                    If DataGridView2(1, 0).Value = Nothing Then
                                        DataGridView2(1, 0).Value = ""
                                    End If
                                    ' ToString turns an old DBNull project into "", so an empty
                                    ' project saved again as empty does not count as a change.
                                    If Form1.Database1DataSet1.Опора.Rows(i)(11).ToString <> DataGridView2(1, 0).Value Then izmeneno = 1
                                    Form1.Database1DataSet1.Опора.Rows(i)(11) = DataGridView2(1, 0).Value
                                    Form1.Database1DataSet1.Опора.Rows(i)(20) = DataGridView2(1, 5).Value
                                    Form1.Database1DataSet1.Опора.Rows(i)(12) = spec
                                    Try
                                        ' The picture handling matches the insert path: a new file
                                        ' gets a free name in put, and column 13 is cleared when
                                        ' no new file was chosen.
                                        If kartinka <> "" And kartinka <> Nothing Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(13) = ""
                                            If File.Exists(put + FileIO.FileSystem.GetName(kartinka)) Then
                                                Dim nn As Integer = 1
                                                Dim nn2 As String = FileIO.FileSystem.GetName(kartinka)
                                                While File.Exists(put + FileIO.FileSystem.GetName(nn2))
                                                    nn2 = nn & FileIO.FileSystem.GetName(kartinka)
                                                    nn = nn + 1
                                                End While

                                                File.Copy(kartinka, put + nn2)
                                                Form1.Database1DataSet1.Опора.Rows(i)(13) = FileIO.FileSystem.GetName(put + nn2)
                                            Else
                                                File.Copy(kartinka, put + FileIO.FileSystem.GetName(kartinka), True)
                                                Form1.Database1DataSet1.Опора.Rows(i)(13) = FileIO.FileSystem.GetName(kartinka)
                                            End If
                                            kartinka = ""

                                        Else

                                            Form1.Database1DataSet1.Опора.Rows(i)(13) = ""
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        ' ten keeps the old role, so the change test at the end of
                                        ' this block can set izmeneno.
                                        Dim ten As String = Form1.Database1DataSet1.Опора.Rows(i)(14)
                                        Form1.Database1DataSet1.Опора.Rows(i)(14) = ""
                                        ' The role codes are the same as in the insert path: 1 ОП,
                                        ' 2 ОУП, 3 ОУА, 4 ОА.
                                        If ComboBox5.SelectedIndex = 1 Then Form1.Database1DataSet1.Опора.Rows(i)(14) = "ОП"
                                        If ComboBox5.SelectedIndex = 2 Then Form1.Database1DataSet1.Опора.Rows(i)(14) = "ОУП"
                                        If ComboBox5.SelectedIndex = 3 Then Form1.Database1DataSet1.Опора.Rows(i)(14) = "ОУА"
                                        If ComboBox5.SelectedIndex = 4 Then Form1.Database1DataSet1.Опора.Rows(i)(14) = "ОА"
                                        If DataGridView2(1, 0).Value <> "" Then
                                            If ComboBox5.SelectedIndex > 0 Then
                                                For j As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                                    ' i <> j keeps the edited row from clearing its own
                                                    ' new role.
                                                    If Form1.Database1DataSet1.Опора.Rows(i)(14) = Form1.Database1DataSet1.Опора.Rows(j).Item(14) And Form1.Database1DataSet1.Опора.Rows(i)(3) = Form1.Database1DataSet1.Опора.Rows(j).Item(3) And Form1.Database1DataSet1.Опора.Rows(i)(11) = Form1.Database1DataSet1.Опора.Rows(j).Item(11) And i <> j Then
                                                        Form1.Database1DataSet1.Опора.Rows(j).Item(14) = ""
                                                    End If
                                                Next
                                            End If
                                        End If
                                        ' A role cleared on other rows by the loop above does not
                                        ' set izmeneno. Only the edited row's role is compared.
                                        If Form1.Database1DataSet1.Опора.Rows(i)(14) <> ten Then izmeneno = 1
                                    Catch ex As Exception
                                        ' A failure in the role step stops the save here, before
                                        ' Update is called for this row.
                                        MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                        Exit Sub
                                    End Try
                                    ' Column 15 is cleared first, so switching ComboBox6 away from
                                    ' index 1 removes the stored guy values.
                                    Form1.Database1DataSet1.Опора.Rows(i)(15) = ""

                                    Try
                                        If ComboBox6.SelectedIndex = 1 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(15) = TextBox25.Text + "*" + TextBox26.Text

                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Form1.Database1DataSet1.Опора.Rows(i)(16) = dopol
                                    ' Column 17 is cleared and rebuilt from the two layout grids,
                                    ' as for inserts.
                                    Form1.Database1DataSet1.Опора.Rows(i)(17) = ""

                                    Try

                                        DataGridView100.CurrentCell = Nothing
                                        DataGridView200.CurrentCell = Nothing

                                        Try
                                            ' The grid loops use l because i already indexes the
                                            ' row being rewritten.
                                            For l = 0 To DataGridView100.RowCount - 1
                                                If DataGridView100(0, l).Value = Nothing Then
                                                    DataGridView100(0, l).Value = ""
                                                End If
                                                If DataGridView100(1, l).Value = Nothing Then
                                                    DataGridView100(1, l).Value = ""
                                                End If
                                                If DataGridView100(2, l).Value = Nothing Then
                                                    DataGridView100(2, l).Value = ""
                                                End If
                                            Next
                                            For l = 0 To DataGridView200.RowCount - 1
                                                If DataGridView200(0, l).Value = Nothing Then
                                                    DataGridView200(0, l).Value = ""
                                                End If
                                                If DataGridView200(1, l).Value = Nothing Then
                                                    DataGridView200(1, l).Value = ""
                                                End If
                                                If DataGridView200(2, l).Value = Nothing Then
                                                    DataGridView200(2, l).Value = ""
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try

                                        Dim raspSleva As String = ""
                                        Dim raspSprava As String = ""
                                        For l = 0 To DataGridView100.RowCount - 1
                                            If l = 0 Then
                                                raspSleva = DataGridView100(0, l).Value + "*" + DataGridView100(1, l).Value + "*" + DataGridView100(2, l).Value
                                            Else
                                                raspSleva = raspSleva + "*" + DataGridView100(0, l).Value + "*" + DataGridView100(1, l).Value + "*" + DataGridView100(2, l).Value
                                            End If
                                        Next
                                        For l = 0 To DataGridView200.RowCount - 1
                                            If l = 0 Then
                                                raspSprava = DataGridView200(0, l).Value + "*" + DataGridView200(1, l).Value + "*" + DataGridView200(2, l).Value
                                            Else
                                                raspSprava = raspSprava + "*" + DataGridView200(0, l).Value + "*" + DataGridView200(1, l).Value + "*" + DataGridView200(2, l).Value
                                            End If
                                        Next
                                        If raspSleva = "" And raspSprava = "" Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(17) = ""
                                        Else
                                            Form1.Database1DataSet1.Опора.Rows(i)(17) = raspSleva + "^" + raspSprava
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Try

                                        Form1.Database1DataSet1.Опора.Rows(i)(23) = CStr(ComboBox12.SelectedIndex)
                                    Catch ex As Exception
                                    End Try
                                    Try

                                        ' Column 19 follows the same layout as in the insert path:
                                        ' variant index, support size in millimetres, and
                                        ' optionally a flag and the brace size.
                                        Form1.Database1DataSet1.Опора.Rows(i)(19) = ""
                                        If ComboBox10.SelectedIndex = 0 Then
                                            If ComboBox11.Visible = False Then
                                                Form1.Database1DataSet1.Опора.Rows(i)(19) = "0*" & TextBox28.Text * 1000
                                            Else
                                                If TextBox28.Text = TextBox10.Text Then
                                                    Form1.Database1DataSet1.Опора.Rows(i)(19) = "0*" & TextBox28.Text * 1000
                                                Else
                                                    Form1.Database1DataSet1.Опора.Rows(i)(19) = "0*" & TextBox28.Text * 1000 & "*0*" & TextBox10.Text * 1000
                                                End If
                                            End If

                                        End If
                                        If ComboBox10.SelectedIndex = 1 Then
                                            If ComboBox11.Visible = False Then
                                                Form1.Database1DataSet1.Опора.Rows(i)(19) = "1*" & TextBox28.Text * 1000
                                            Else
                                                If TextBox28.Text = TextBox10.Text Then
                                                    Form1.Database1DataSet1.Опора.Rows(i)(19) = "1*" & TextBox28.Text * 1000
                                                Else
                                                    Form1.Database1DataSet1.Опора.Rows(i)(19) = "1*" & TextBox28.Text * 1000 & "*1*" & TextBox10.Text * 1000

                                                End If
                                            End If

                                        End If
                                        If ComboBox10.SelectedIndex = 2 Then
                                            If ComboBox11.SelectedIndex = 0 Then
                                                Form1.Database1DataSet1.Опора.Rows(i)(19) = "2*" & TextBox28.Text * 1000 & "*0*" & TextBox10.Text * 1000
                                            Else
                                                Form1.Database1DataSet1.Опора.Rows(i)(19) = "2*" & TextBox28.Text * 1000 & "*1*" & TextBox10.Text * 1000
                                            End If

                                        End If
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        ' Column 18 is rebuilt with the same code for each type as
                                        ' in the insert path.
                                        Form1.Database1DataSet1.Опора.Rows(i)(18) = ""
                                        If ComboBox2.SelectedIndex = 3 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "2*" + TextBox32.Text
                                        End If
                                        If ComboBox2.SelectedIndex = 4 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "3"
                                        End If

                                        If ComboBox2.SelectedIndex = 5 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "1*" + TextBox32.Text
                                        End If


                                        If ComboBox2.SelectedIndex = 6 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "0*" + TextBox32.Text
                                        End If
                                        If ComboBox2.SelectedIndex = 7 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "4*" + TextBox33.Text
                                        End If

                                        If ComboBox2.SelectedIndex = 8 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "10"
                                        End If

                                        If ComboBox2.SelectedIndex = 9 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "5*" + TextBox33.Text
                                        End If


                                        If ComboBox2.SelectedIndex = 10 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "7*" + TextBox34.Text
                                        End If


                                        If ComboBox2.SelectedIndex = 11 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "6"
                                        End If
                                        If ComboBox2.SelectedIndex = 12 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "9*" + TextBox33.Text
                                        End If
                                        If ComboBox2.SelectedIndex = 13 Then
                                            Form1.Database1DataSet1.Опора.Rows(i)(18) = "8*" + TextBox33.Text
                                        End If

                                    Catch ex As Exception
                                    End Try

                                    Try
                                        ' Column 22 is written under the same column-count
                                        ' condition as in the insert path.
                                        If Form1.Database1DataSet1.Опора.Columns.Count > 23 Then
                                            Dim nn As String = ""

                                            If CheckBox100.Checked = True Then nn = nn + "1"
                                            If CheckBox101.Checked = True Then nn = nn + "2"
                                            If CheckBox102.Checked = True Then nn = nn + "3"
                                            If CheckBox103.Checked = True Then nn = nn + "4"
                                            If CheckBox104.Checked = True Then nn = nn + "8"
                                            If CheckBox105.Checked = True Then nn = nn + "5"
                                            If CheckBox106.Checked = True Then nn = nn + "6"
                                            If CheckBox107.Checked = True Then nn = nn + "7"
                                            Form1.Database1DataSet1.Опора.Rows(i)(22) = nn
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' Update runs once for the matched row, and the following Exit
                                    ' For ends the search.
                                    Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)

                                    Form1.Database1DataSet1.Опора.AcceptChanges()
                                    Exit For

                                End If
                            Next
                        Catch ex As Exception
                            ' Any failure while rewriting or writing the row ends here and leaves
                            ' the form in edit mode.
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End Try

                        ''''''''''''''''''''''''''''''Смотрим есть ли эта опора в ведомостях проекта''''''
                        Try
                            ' The project's "!" mark is recomputed after an edit in the same way
                            ' as after an insert.
                            If DataGridView2(1, 0).Value <> "" Then
                                Dim estRoli(3) As Integer
                                estRoli(0) = 0
                                estRoli(1) = 0
                                estRoli(2) = 0
                                estRoli(3) = 0
                                For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(11).ToString = DataGridView2(1, 0).Value Then
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОП" Then estRoli(0) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОА" Then estRoli(2) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУА" Then estRoli(3) = 1
                                        If estRoli(0) = 1 And estRoli(2) = 1 And estRoli(3) = 1 Then
                                            For j As Integer = 0 To ListBox1.Items.Count - 1
                                                If ListBox1.Items(j).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                                    ListBox1.Items(j) = ListBox1.Items(j).ToString.Replace("!", "")
                                                    Exit For
                                                End If
                                            Next

                                            Exit For
                                        End If
                                    End If
                                    If i = Form1.Database1DataSet1.Опора.Rows.Count - 1 And (estRoli(0) = 0 Or estRoli(3) = 0 Or estRoli(2) = 0) Then
                                        For j As Integer = 0 To ListBox1.Items.Count - 1
                                            If ListBox1.Items(j).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                                If ListBox1.Items(j).ToString.Contains("!") = False Then
                                                    ListBox1.Items(j) = ListBox1.Items(j) + "!"
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            Else
                                Dim estRoli(3) As Integer
                                estRoli(0) = 0
                                estRoli(1) = 0
                                estRoli(2) = 0
                                estRoli(3) = 0
                                For i As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    If Form1.Database1DataSet1.Опора.Rows(i).Item(11).ToString = StarPR Then
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОП" Then estRoli(0) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОА" Then estRoli(2) = 1
                                        If Form1.Database1DataSet1.Опора.Rows(i).Item(14) = "ОУА" Then estRoli(3) = 1
                                        If estRoli(0) = 1 And estRoli(2) = 1 And estRoli(3) = 1 Then
                                            For j As Integer = 0 To ListBox1.Items.Count - 1
                                                If ListBox1.Items(j).ToString.Replace("!", "") = StarPR Then
                                                    ListBox1.Items(j) = ListBox1.Items(j).ToString.Replace("!", "")
                                                    Exit For
                                                End If
                                            Next

                                            Exit For
                                        End If
                                    End If
                                    If i = Form1.Database1DataSet1.Опора.Rows.Count - 1 And (estRoli(0) = 0 Or estRoli(3) = 0 Or estRoli(2) = 0) Then
                                        For j As Integer = 0 To ListBox1.Items.Count - 1
                                            If ListBox1.Items(j).ToString.Replace("!", "") = StarPR Then
                                                If ListBox1.Items(j).ToString.Contains("!") = False Then
                                                    ListBox1.Items(j) = ListBox1.Items(j) + "!"
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            Try
                                If ToolStripComboBox1.Items.Contains(DataGridView2(1, 3).Value) = False Then
                                    ToolStripComboBox1.Items.Add(DataGridView2(1, 3).Value)
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        ' An edit that changes only notes, pictures, sizes or lengths leaves
                        ' izmeneno at 0, so OBNTAB is skipped.
                        Try
                            If izmeneno = 1 Then OBNTAB()
                        Catch ex As Exception
                        End Try
                    End If
                    ' OBNOVLENIE runs after either path once Yes was chosen.
                    OBNOVLENIE()
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 and a height of 100.
                        Dim Toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                        ' Show is non-modal, so the handler goes on at once while the toast is
                        ' displayed.
                        Toast.Show()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    ' After this message, the view-mode block below still runs and locks the
                    ' controls.
                    MsgBox("Изменения не сохранились, обратись к разработчику!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
                ' The toolbar is reset here and again inside the view-mode block, so the No and
                ' Yes paths end with the same buttons.
                Try
                    ToolStripButton13.Image = My.Resources.Редактировать.ToBitmap
                    ToolStripButton13.Text = "Редактировать опору в БАЗЕ"
                    ToolStripSeparator15.Visible = False
                    ToolStripButton14.Visible = False
                Catch ex As Exception
                End Try
            End If


            ' The form is hidden while the controls switch back to view mode. It is shown again at
            ' the end even if a step fails, because that line is outside this Try.
            Try
                Me.Visible = False
                ' This inner Try lets the list selection below still run if resetting a control
                ' fails.
                Try
                    ' From here on, the editing controls are disabled or hidden, and highlights
                    ' left from validation go back to black.
                    Label36.Enabled = False
                    CheckBox100.Enabled = False
                    CheckBox101.Enabled = False
                    CheckBox102.Enabled = False
                    CheckBox103.Enabled = False
                    CheckBox104.Enabled = False
                    CheckBox105.Enabled = False
                    CheckBox106.Enabled = False
                    CheckBox107.Enabled = False
                    ComboBox9.Enabled = False


                    ToolStrip7.Visible = False
                    ToolStrip9.Visible = False
                    ToolStrip10.Visible = False
                    ToolStrip11.Visible = False
                    ToolStrip13.Visible = False

                    Button1.Visible = False
                    Button2.Visible = False
                    ToolStrip12.Visible = False
                    DataGridView100.Columns(3).Visible = False
                    DataGridView200.Columns(3).Visible = False
                    ' Columns 1 and 3 of DataGridView1 and column 1 of DataGridView3 become
                    ' read-only again, with black text.
                    DataGridView1.Columns(1).ReadOnly = True
                    DataGridView1.Columns(3).ReadOnly = True
                    DataGridView1.Columns(5).Visible = False
                    DataGridView1.Columns(1).DefaultCellStyle.ForeColor = Color.Black
                    DataGridView1.Columns(3).DefaultCellStyle.ForeColor = Color.Black
                    DataGridView3.Columns(1).ReadOnly = True
                    DataGridView3.Columns(5).Visible = False
                    DataGridView3.Columns(1).DefaultCellStyle.ForeColor = Color.Black

                    ' All four work-list columns become read-only. These are the four fields
                    ' stored per row in part 4 of spec.
                    DataGridView7.Columns(0).ReadOnly = True
                    DataGridView7.Columns(1).ReadOnly = True
                    DataGridView7.Columns(2).ReadOnly = True
                    DataGridView7.Columns(3).ReadOnly = True

                    DataGridView7.Columns(5).Visible = False
                    DataGridView7.Columns(0).DefaultCellStyle.ForeColor = Color.Black
                    DataGridView7.Columns(1).DefaultCellStyle.ForeColor = Color.Black
                    DataGridView7.Columns(2).DefaultCellStyle.ForeColor = Color.Black
                    DataGridView7.Columns(3).DefaultCellStyle.ForeColor = Color.Black

                    SplitContainer7.Panel1Collapsed = False
                    SplitContainer11.Panel1Collapsed = False
                    TabShow(TabControl1, TabPage4, True, 0)
                    TabShow(TabControl1, TabPage5, True, 1)
                    DataGridView2.ContextMenuStrip = Nothing
                    Try
                        ToolStripButton13.Image = My.Resources.Редактировать.ToBitmap
                        ToolStripButton13.Text = "Редактировать опору в БАЗЕ"
                        ToolStripSeparator15.Visible = False
                        ToolStripButton14.Visible = False
                    Catch ex As Exception
                    End Try
                    Try
                        ComboBox2.Enabled = False
                        TextBox27.Enabled = False

                        ' Disabling TextBox10 also stops TextBox10_TextChanged from changing
                        ' labels or pictures, because that handler works only while the box is
                        ' enabled.
                        ComboBox10.Enabled = False
                        ComboBox11.Enabled = False
                        TextBox10.Enabled = False
                        ComboBox12.Enabled = False
                        ComboBox13.Enabled = False
                        TextBox10.ForeColor = System.Drawing.Color.Black
                        Try
                            ' ComboBox10 gets its third item back when only two are present, so a
                            ' stored index of 2 can be shown.
                            If ComboBox10.Items.Count = 2 Then
                                ComboBox10.Items.Add("Треугольник")
                            End If
                        Catch ex As Exception
                        End Try
                        TextBox28.Enabled = False
                        ComboBox6.Enabled = False
                        TextBox25.Enabled = False
                        TextBox26.Enabled = False
                        ComboBox5.Enabled = False
                        ' In view mode TabControl1 has three pages, so TextBox30_TextChanged and
                        ' TextBox31_TextChanged, which require a single page, no longer rewrite
                        ' stoica.
                        TextBox30.Enabled = False
                        TextBox31.Enabled = False
                        TextBox32.Enabled = False
                        TextBox33.Enabled = False
                        TextBox34.Enabled = False
                        Button4.Visible = False
                        Button5.Visible = False
                        ' Red text set during editing is reset to black in every size and length
                        ' box.
                        TextBox25.ForeColor = System.Drawing.Color.Black
                        TextBox26.ForeColor = System.Drawing.Color.Black
                        TextBox27.ForeColor = System.Drawing.Color.Black
                        TextBox28.ForeColor = System.Drawing.Color.Black
                        TextBox30.ForeColor = System.Drawing.Color.Black
                        TextBox31.ForeColor = System.Drawing.Color.Black
                        TextBox32.ForeColor = System.Drawing.Color.Black
                        TextBox33.ForeColor = System.Drawing.Color.Black
                        TextBox34.ForeColor = System.Drawing.Color.Black

                        DataGridView100.Columns(0).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                        DataGridView100.Columns(1).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                        DataGridView100.Columns(2).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                        DataGridView200.Columns(0).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                        DataGridView200.Columns(1).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                        DataGridView200.Columns(2).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                    Catch ex As Exception
                    End Try
                    Try
                        ' Column 1 of DataGridView2 becomes read-only, and the whole grid is
                        ' disabled a few steps later.
                        DataGridView2.Columns(1).ReadOnly = True
                        DataGridView2(1, 1).Style.ForeColor = Color.Black
                        DataGridView2(1, 2).Style.ForeColor = Color.Black
                        DataGridView2(1, 3).Style.ForeColor = Color.Black
                        DataGridView2(1, 4).Style.ForeColor = Color.Black
                        DataGridView2(1, 5).Style.ForeColor = Color.Black
                        PictureBox2.ContextMenuStrip = Nothing
                        DataGridView2.Enabled = False
                    Catch ex As Exception
                    End Try
                    ' The third tab page gets the focus, the parameters caption and a light green
                    ' background.
                    TabControl1.TabPages(2).Focus()
                    TabControl1.TabPages(2).Text = "Параметры опоры"
                    TabControl1.TabPages(2).BackColor = Color.FromArgb(192, 255, 192)
                    ToolStrip2.Visible = True

                    Try
                        ' ComboBox7 gets ContextMenuStrip3 back. The same assignment is repeated
                        ' after the form is shown again.
                        ComboBox7.ContextMenuStrip = ContextMenuStrip3
                    Catch ex As Exception
                    End Try
                    Try
                        DataGridView100.Enabled = False
                        DataGridView200.Enabled = False
                    Catch ex As Exception
                    End Try

                Catch ex As Exception

                End Try


                ' The spec tab title carries the saved mark.
                TabControl3.TabPages(1).Text = "и спецификация опоры " + DataGridView2(1, 1).Value

                ' Both branches select the saved support in the lists again after OBNOVLENIE.
                If RedOpora <> 1 Then
                    ' RedOpora still holds its edit-mode value here, so after No the branch taken
                    ' follows the mode that was active.
                    Try
                        ' A support with a project is found through that project: its ListBox1
                        ' item, its row in DataGridView10 and its mark in ListBox3.
                        If DataGridView2(1, 0).Value <> "" Then
                            For i As Integer = 0 To ListBox1.Items.Count - 1
                                If ListBox1.Items(i).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                    ' Setting -1 first makes the assignment raise
                                    ' SelectedIndexChanged even when item i was already selected.
                                    ListBox1.SelectedIndex = -1
                                    ListBox1.SelectedIndex = i
                                    Try
                                        For j As Integer = 0 To DataGridView10.RowCount - 1
                                            ' DataGridView10 rows are matched by column 1 against
                                            ' the selected project with its "!" removed.
                                            If DataGridView10(1, j).Value = ListBox1.SelectedItem.ToString.Replace("!", "") Then
                                                ' Moving to row 1 first makes the later move to row
                                                ' j a real change. This needs at least two rows, and
                                                ' otherwise the Catch skips the selection.
                                                DataGridView10.CurrentCell = DataGridView10(0, 1)
                                                DataGridView10.ClearSelection()
                                                DataGridView10.CurrentCell = DataGridView10(0, j)
                                                DataGridView10.Rows(j).Selected = True
                                                ' Setting FirstDisplayedScrollingRowIndex scrolls
                                                ' the grid so that row j is the top visible row.
                                                DataGridView10.FirstDisplayedScrollingRowIndex = j

                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try

                                    ' ListBox3 is searched by the mark. If it has no such item,
                                    ' its selection is left alone.
                                    If ListBox3.Items.Contains(DataGridView2(1, 1).Value) Then
                                        ListBox3.ClearSelected()
                                        ' ClearSelected runs first so that selecting the same item
                                        ' again still counts as a change.
                                        ListBox3.SelectedItem = DataGridView2(1, 1).Value

                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            ' A support without a project is looked up under the first ListBox1
                            ' item, in rows whose column 4 is empty and whose column 1 equals the
                            ' mark.
                            ListBox1.SelectedIndex = -1
                            ' On an empty ListBox1, setting index 0 throws, and the surrounding
                            ' Catch skips the rest of the selection.
                            ListBox1.SelectedIndex = 0
                            Try
                                For j As Integer = 0 To DataGridView10.RowCount - 1
                                    If DataGridView10(4, j).Value = "" And DataGridView10(1, j).Value = DataGridView2(1, 1).Value Then
                                        DataGridView10.CurrentCell = DataGridView10(0, 1)
                                        DataGridView10.ClearSelection()
                                        DataGridView10.CurrentCell = DataGridView10(0, j)
                                        DataGridView10.Rows(j).Selected = True
                                        DataGridView10.FirstDisplayedScrollingRowIndex = j

                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                Else
                    ' The edit branch repeats the same selection steps as the insert branch.
                    Try
                        If DataGridView2(1, 0).Value <> "" Then
                            For i As Integer = 0 To ListBox1.Items.Count - 1
                                If ListBox1.Items(i).ToString.Replace("!", "") = DataGridView2(1, 0).Value Then
                                    ListBox1.SelectedIndex = -1
                                    ListBox1.SelectedIndex = i
                                    Try
                                        For j As Integer = 0 To DataGridView10.RowCount - 1
                                            If DataGridView10(1, j).Value = ListBox1.SelectedItem.ToString.Replace("!", "") Then
                                                DataGridView10.CurrentCell = DataGridView10(0, 1)
                                                DataGridView10.ClearSelection()
                                                DataGridView10.CurrentCell = DataGridView10(0, j)
                                                DataGridView10.Rows(j).Selected = True
                                                DataGridView10.FirstDisplayedScrollingRowIndex = j
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try

                                    If ListBox3.Items.Contains(DataGridView2(1, 1).Value) Then
                                        ListBox3.ClearSelected()
                                        ListBox3.SelectedItem = DataGridView2(1, 1).Value

                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            ListBox1.SelectedIndex = -1
                            ListBox1.SelectedIndex = 0
                            Try
                                For j As Integer = 0 To DataGridView10.RowCount - 1
                                    If DataGridView10(4, j).Value = "" And DataGridView10(1, j).Value = DataGridView2(1, 1).Value Then
                                        DataGridView10.CurrentCell = DataGridView10(0, 1)
                                        DataGridView10.ClearSelection()
                                        DataGridView10.CurrentCell = DataGridView10(0, j)
                                        DataGridView10.Rows(j).Selected = True
                                        DataGridView10.FirstDisplayedScrollingRowIndex = j
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                End If

            Catch ex As Exception

            End Try
            Me.Visible = True
            ' RedOpora goes back to 0 on every path that gets this far, including No.
            RedOpora = 0
            ' The context menu is assigned once more after the form is visible again, repeating
            ' the assignment in the view-mode block.
            Try
                ComboBox7.ContextMenuStrip = ContextMenuStrip3
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
