' Loads a joint specification's stored fields into this form's controls and opens the trench
' editor (Редактор_траншеи) on a chosen specification. Specifications come from the rows of
' Первоначальная_База.DataGridView8: column 1 is the name, column 2 the type, and columns 3 and 5
' are delimited strings. Choosing a joint in ComboBox9 fills the text boxes and recomputes Kolmuf.
' The button handlers check that a name exists before they select it in the editor. Button27 and
' Button26 run startForm1 on thread1 around showing the editor, while МуфтаВРедакторе does not.
Imports System
Imports System.IO.Ports
Imports System.Threading
Imports System.ServiceProcess
Imports System.Data.SqlServerCe
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every exception is swallowed. A short column-5 string therefore fills only the fields before
    ''' the missing one and leaves the tooltip unset.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged
        Try
            TextBox25.Text = ""
            TextBox24.Text = ""
            TextBox22.Text = ""
            CheckBox14.Checked = False
            ' Only the first row matching both the name and the type "Муфта" is used, because of
            ' the Exit For.
            For st = 0 To Первоначальная_База.DataGridView8.Rows.Count() - 1
                If Первоначальная_База.DataGridView8.Item(1, st).Value = ComboBox9.Text And Первоначальная_База.DataGridView8.Item(2, st).Value = "Муфта" Then
                    ' Column 5 is split on "^": part 0 goes to TextBox25, part 1 to TextBox24,
                    ' part 3 sets the checkbox and part 4 goes to TextBox22. Part 2 is ignored
                    ' here.
                    Dim razdel() = Первоначальная_База.DataGridView8.Item(5, st).Value.ToString.Split("^")
                    TextBox25.Text = razdel(0)
                    TextBox24.Text = razdel(1)
                    If razdel(3) = "1" Then
                        CheckBox14.Checked = True
                    Else
                        CheckBox14.Checked = False
                    End If
                    TextBox22.Text = razdel(4)
                    Try
                        Kolmuf = 0
                        Dim razdel3() = Первоначальная_База.DataGridView8.Item(3, st).Value.ToString.Split("^") 'массив с номерами всех колодцев из кабеля
                        For st2 = 0 To razdel3.Length - 1
                            ' Each "^" segment is split on "*". Part 7 marks the kind, and part 2
                            ' is the count that gets added.
                            Dim razdel4() = razdel3(st2).Split("*")
                            If razdel4(7) = "Муфта" Then
                                Kolmuf += CInt(razdel4(2))
                            End If
                        Next
                        ' If no segment is a joint, Kolmuf falls back to 3. If parsing fails
                        ' midway, the catch keeps whatever partial sum was reached.
                        If Kolmuf = 0 Then
                            Kolmuf = 3
                        End If
                    Catch ex As Exception
                    End Try
                    ToolTip1.SetToolTip(Me.ComboBox9, Me.ComboBox9.Text)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button26_Click(sender As System.Object, e As System.EventArgs) Handles Button26.Click
        Try
            ' MASSIVPAM holds "#"-separated records. Each record is "key^list", and the key is
            ' compared with TextBox1M.Text.
            Dim razdel() As String = MASSIVPAM.Split("#")
            For st = 0 To razdel.Length - 1
                Dim razdel4() = razdel(st).Split("^")
                If TextBox1M.Text = razdel4(0) Then
                    Dim razdel5() = razdel4(1).Split("*")
                    ' The "*" list is read in groups of six, one per variant, and the ComboBox8
                    ' index picks the group. For example, 12 entries give bounds 0..1, and index 1
                    ' reads element 1*6+1 = 7 as the specification name.
                    For st2 = 0 To razdel5.Length / 6 - 1
                        If ComboBox8.SelectedIndex = st2 Then
                            Dim name_specific = razdel5(st2 * 6 + 1)
                            If name_specific = "" Then
                                MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            Else
                                Dim otvet As Integer = 0
                                ' The name counts as valid only if some row has it in column 1
                                ' with type "Открытая траншея". The loop does not stop early, so
                                ' it checks every row.
                                For i = 0 To Первоначальная_База.DataGridView8.Rows.Count() - 1
                                    If Первоначальная_База.DataGridView8.Item(1, i).Value = name_specific And Первоначальная_База.DataGridView8.Item(2, i).Value = "Открытая траншея" Then
                                        otvet = 1
                                    End If
                                Next
                                If otvet = 1 Then
                                    Try
                                        Try
                                            ' thread1 runs startForm1 only while the editor is
                                            ' being shown and set up. The Abort after that step is
                                            ' guarded separately, so failures there are ignored.
                                            thread1 = New Thread(AddressOf startForm1)
                                            thread1.Start()
                                        Catch ex As Exception
                                        End Try
                                        Редактор_траншеи.Show()
                                        Редактор_траншеи.WindowState = FormWindowState.Maximized
                                        Редактор_траншеи.ComboBox1.Text = name_specific
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        thread1.Abort()
                                    Catch ex As Exception
                                    End Try
                                Else
                                    MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                End If
                            End If
                            ' Once the selected group has been handled, both loops end. Only the
                            ' first record with a matching key is used.
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button27_Click(sender As System.Object, e As System.EventArgs) Handles Button27.Click
        Try
            Try
                ' An empty selection shows a toast instead of opening the editor.
                If ComboBox9.Text <> "" Then
                    Try
                        thread1 = New Thread(AddressOf startForm1)
                        thread1.Start()
                    Catch ex As Exception
                    End Try
                    Редактор_траншеи.Show()
                    Редактор_траншеи.WindowState = FormWindowState.Maximized
                    Редактор_траншеи.TabControl100.SelectedIndex = 1
                    ' The name is selected only if it is already an item in the editor's
                    ' ComboBox1U. The editor is still shown either way.
                    If Редактор_траншеи.ComboBox1U.Items.Contains(ComboBox9.Text) Then
                        Редактор_траншеи.ComboBox1U.Text = ComboBox9.Text
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                    Try
                        thread1.Abort()
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 and a height of 100.
                        Dim newToast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите из списка...!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                        newToast.Show()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                ' Any unexpected exception while preparing the editor shows the same "not in
                ' database" message.
                MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button28_Click(sender As System.Object, e As System.EventArgs) Handles Button28.Click
        МуфтаВРедакторе(ComboBox10.Text)
    End Sub

    ''' <summary>
    ''' Opens Редактор_траншеи's joint tab on the joint variant v (Button28 here and in Корректировка_Муфта).
    ''' </summary>
    Friend Sub МуфтаВРедакторе(v As String)
        ' Works like Button27 but never starts or aborts thread1, so callers get only the editor
        ' display and the selection.
        Try
            Try
                If v <> "" Then
                    Редактор_траншеи.Show()
                    Редактор_траншеи.WindowState = FormWindowState.Maximized
                    Редактор_траншеи.TabControl100.SelectedIndex = 1
                    ' When v is missing from ComboBox1U, the editor stays open on tab 1 with its
                    ' current selection and a message is shown.
                    If Редактор_траншеи.ComboBox1U.Items.Contains(v) Then
                        Редактор_траншеи.ComboBox1U.Text = v
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                Else
                    Try
                        ' An empty v produces the same fixed 2000 and 100 toast as Button27.
                        Dim newToast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите из списка...!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                        newToast.Show()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
