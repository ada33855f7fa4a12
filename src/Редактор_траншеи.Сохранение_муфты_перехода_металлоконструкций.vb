' Saves the record shown on one editor tab (the joint pit, the closed crossing or the metal) into
' the shared grid Первоначальная_База.DataGridView8, then writes the table back through
' Первоначальная.daТраншея. Each tab's Save and Save-as buttons pass that tab's controls, its
' field 5 string and its SVOISTVA index to one shared routine. Save overwrites the row at the
' tab's record index and leaves a status of "2" as it is. Save as asks for a name in a modal
' dialog and appends a new row with status "2" and the next id. Both build the same "^"- and
' "*"-joined cable string from the tab's grid before writing.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set to 0 before the name dialog of Save as and read after it closes; if it is still 0, the
    ''' joint-pit save stops there.
    ''' </summary>
    Public MOZHNOU As Integer

    ''' <summary>
    ''' Row of DataGridView8 that holds the joint-pit record; Button2U_Click passes it to
    ''' СохранитьСпец, whose parameter of the same name hides this field.
    ''' </summary>
    Private bnomerU As Integer

    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox


    ''' <summary>
    ''' One handler for the three Save buttons, and the sender picks the tab: Button2G saves the
    ''' crossing with SVOISTVA index 4, Button29 saves the metal with 7, and any other sender saves
    ''' the joint pit with 3.
    ''' </summary>
    Private Sub Button2U_Click(sender As Object, e As EventArgs) Handles Button2U.Click, Button2G.Click, Button29.Click
        If sender Is Button2G Then
            СохранитьСпец(ComboBox1G, TextBox30G, bnomerG, PamkartinkaG, PamkartinkaGOLD, DataGridView2G, ПараметрыПерехода(), ComboBox31G, TextBox32G, TextBox33G, TextBox34G, 4)
        ElseIf sender Is Button29 Then
            ' The metal record's field 5 stays as stored (nothing reads or builds it).
            СохранитьСпец(ComboBox1M, TextBox30M, bnomerM, PamkartinkaM, PamkartinkaMOLD, DataGridView2M, Первоначальная_База.DataGridView8.Item(5, bnomerM).Value & "", ComboBox31M, TextBox32M, TextBox33M, TextBox34M, 7)
        Else
            СохранитьСпец(ComboBox1U, TextBox30U, bnomerU, PamkartinkaU, PamkartinkaUOLD, DataGridView2U, ПараметрыМуфты(), ComboBox31U, TextBox32U, TextBox33U, TextBox34U, 3)
        End If
    End Sub
    ''' <summary>
    ''' The save of a record whose items are one spec grid (the joint pit, the closed crossing, the metal): the tab's controls, record
    ''' row, picture, grid, field 5 (its parameters) and the SVOISTVA index of its status.
    ''' </summary>
    Private Sub СохранитьСпец(ComboBox1U As ComboBox, TextBox30U As TextBox, bnomerU As Integer, ByRef PamkartinkaU As String, ByRef PamkartinkaUOLD As String, DataGridView2U As DataGridView, Поле5 As String, ComboBox31U As ComboBox, TextBox32U As TextBox, TextBox33U As TextBox, TextBox34U As TextBox, св As Integer)

        ' The demo build stops here, before any check or write.
        If Первоначальная.DEMO <> 0 Then
            MsgBox("Сохранить можно только для полной версии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "DEMO версия")
            Exit Sub
        End If

        Try
            ' Both the chosen record and its name must be filled; if either is empty, the save
            ' ends with nothing written.
            If ComboBox1U.Text = "" Then
                MsgBox("Выберите котлован из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox30U.Text = "" Then
                MsgBox("Заполните наименование котлована!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            ' Only Yes goes on; No, Cancel or closing the box leaves the row untouched.
            Dim vopros1 = MsgBox("Вы уверены, что хотите СОХРАНИТЬ все изменения???", vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
            If vopros1 = vbNo Or vopros1 = vbCancel Or vopros1 = vbAbort Or vopros1 = vbIgnore Then
                Exit Sub
            End If

            Первоначальная_База.DataGridView8.Item(1, bnomerU).Value = TextBox30U.Text

            Try

                ' Picture, column 4: with no earlier picture, a newly chosen one goes through
                ' КартинкаВПапку and its result is stored, and no picture at all stores "". With
                ' an earlier picture, only the file name of PamkartinkaU is stored. Any error here
                ' is swallowed.
                If PamkartinkaUOLD = "" Then
                    If PamkartinkaU <> "" Then
                        Первоначальная_База.DataGridView8.Item(4, bnomerU).Value = КартинкаВПапку(PamkartinkaU)
                    Else
                        Первоначальная_База.DataGridView8.Item(4, bnomerU).Value = ""
                    End If
                Else
                    Первоначальная_База.DataGridView8.Item(4, bnomerU).Value = FileIO.FileSystem.GetName(PamkartinkaU)
                End If
                ' Written back through ByRef, so the next save of this tab takes the file-name
                ' branch; this line is skipped if a line above threw.
                PamkartinkaUOLD = PamkartinkaU
            Catch ex As Exception

            End Try

            ' Cable rows are joined with "^" and their fields with "*". The order is
            ' col1*flag*N*unit*col6*flag*col8*col10, where the flags are 1 or 0. Two rows give
            ' "A*1*x*y*z*0*p*q^B*0*...". The first row is handled apart so the string has no
            ' leading "^". An empty grid gives "".
            Dim кN = If(DataGridView2U Is DataGridView2M, 3, 4) ' N and unit: columns 3/4 in the metal grid, 4/5 in the others
            Dim strokakabel As String = ""
            For el = 0 To DataGridView2U.RowCount - 1
                If el = 0 Then
                    strokakabel = DataGridView2U.Item(1, el).Value
                    If DataGridView2U.Item(2, el).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    ' With кN = 4 (joint pit, crossing) this takes columns 4, 5 and 6; with the
                    ' metal grid it takes 3, 4 and 6, so column 6 is read in every grid.
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(кN, el).Value + "*" + DataGridView2U.Item(кN + 1, el).Value + "*" + DataGridView2U.Item(6, el).Value
                    If DataGridView2U.Item(7, el).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(8, el).Value + "*" + DataGridView2U.Item(10, el).Value
                Else
                    strokakabel = strokakabel + "^" + DataGridView2U.Item(1, el).Value
                    If DataGridView2U.Item(2, el).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(кN, el).Value + "*" + DataGridView2U.Item(кN + 1, el).Value + "*" + DataGridView2U.Item(6, el).Value
                    If DataGridView2U.Item(7, el).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(8, el).Value + "*" + DataGridView2U.Item(10, el).Value
                End If

            Next

            Первоначальная_База.DataGridView8.Item(3, bnomerU).Value = strokakabel


            Первоначальная_База.DataGridView8.Item(5, bnomerU).Value = Поле5

            ' Column 6 keeps any stored value, and only a DBNull becomes ""; columns 7 and 8 are
            ' cleared on every save.
            If (Первоначальная_База.DataGridView8.Item(6, bnomerU).Value Is DBNull.Value) = False Then
            Else
                Первоначальная_База.DataGridView8.Item(6, bnomerU).Value = ""
            End If
            Первоначальная_База.DataGridView8.Item(7, bnomerU).Value = ""
            Первоначальная_База.DataGridView8.Item(8, bnomerU).Value = ""


            ' Status, column 9: a "2" is left as it is and the label is not changed, so a row
            ' added by Save as stays "2". Any other value, or DBNull, becomes "1" with the
            ' corrected label. SVOISTVA(св) then gets the label text even when this step did not
            ' change it.
            Try
                If (Первоначальная_База.DataGridView8.Item(9, bnomerU).Value Is DBNull.Value) = False Then
                    If Первоначальная_База.DataGridView8.Item(9, bnomerU).Value <> "2" Then
                        Первоначальная_База.DataGridView8.Item(9, bnomerU).Value = "1"
                        ToolStripLabel1.Text = "Данные откорректированы пользователем!"
                    End If
                Else
                    Первоначальная_База.DataGridView8.Item(9, bnomerU).Value = "1"
                    ToolStripLabel1.Text = "Данные откорректированы пользователем!"
                End If
                ' The status text is also kept in SVOISTVA(св).
                SVOISTVA(св) = ToolStripLabel1.Text
            Catch EX As Exception

            End Try

            Первоначальная_База.DataGridView8.Item(10, bnomerU).Value = ""       ''owner^typeshtr^nomer^vid



            Try
                ' Column 10 is four "^"-joined parts: the combo text, then the three boxes. An
                ' empty combo with "A", "B", "C" gives "^A^B^C". An error leaves the "" written
                ' just before.
                If ComboBox31U.Text = "" Or ComboBox31U.Text = Nothing Then
                    Первоначальная_База.DataGridView8.Item(10, bnomerU).Value = "^" & TextBox32U.Text & "^" & TextBox33U.Text & "^" & TextBox34U.Text
                Else
                    Первоначальная_База.DataGridView8.Item(10, bnomerU).Value = ComboBox31U.Text & "^" & TextBox32U.Text & "^" & TextBox33U.Text & "^" & TextBox34U.Text
                End If
            Catch ex As Exception
            End Try

            Первоначальная_База.DataGridView8.Item(11, bnomerU).Value = ""   'причина обезличения
            Первоначальная_База.DataGridView8.Item(12, bnomerU).Value = ""
            Первоначальная_База.DataGridView8.Item(13, bnomerU).Value = ""
            Первоначальная_База.DataGridView8.Item(14, bnomerU).Value = ""


            Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0))

            ' After the table is written, the two combo boxes on Кабель_основная are refilled with
            ' the names of all rows whose column 2 is "Муфта", whichever tab was saved.
            ' ComboBox9's earlier text is put back only if that name is still listed. A failure
            ' here does not undo the save.
            Try
                Dim s = Кабель_основная.ComboBox9.Text
                Кабель_основная.ComboBox9.Items.Clear()
                Кабель_основная.ComboBox10.Items.Clear()
                For y = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                    If Первоначальная_База.DataGridView8.Item(2, y).Value = "Муфта" Then
                        Кабель_основная.ComboBox9.Items.Add(Первоначальная_База.DataGridView8.Item(1, y).Value)
                        Кабель_основная.ComboBox10.Items.Add(Первоначальная_База.DataGridView8.Item(1, y).Value)
                    End If
                Next
                If Кабель_основная.ComboBox9.Items.Contains(s) Then
                    Кабель_основная.ComboBox9.Text = s
                End If
            Catch ex As Exception

            End Try



            Try
                ' Random.Next with equal bounds returns that bound, so the toast gets 2000 and a
                ' height of 100; errors in showing it are ignored.
                Dim mm As New ToastForm(rng.Next(2000, 2000), "Котлован сохранен!!!")
                mm.Height = rng.Next(100, 100)
                mm.Show()
            Catch ex As Exception
            End Try
            Try
                ' When the name was edited, the selected list entry is replaced in place and
                ' reselected so the combo shows the new name. With no selection the index is -1,
                ' and the resulting error is swallowed.
                If ComboBox1U.Text = TextBox30U.Text Then
                Else
                    Dim y2 = ComboBox1U.SelectedIndex
                    ComboBox1U.Items.Item(y2) = TextBox30U.Text
                    ComboBox1U.SelectedIndex = y2
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception

            ' Reached on errors not caught above, for example while building the cable string or
            ' in the adapter update; grid cells already changed stay changed.
            MsgBox("Котлован не сохранен, обратитесь к разработчику!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")


        End Try


    End Sub


    ''' <summary>
    ''' Same dispatch for the three Save-as buttons. Besides the tab's controls, it passes the form
    ''' fields for the dialog result and the name, the dialog variant (7 crossing, 9 metal, 4 joint
    ''' pit) and the kind stored in column 2.
    ''' </summary>
    Private Sub Button3U_Click(sender As Object, e As EventArgs) Handles Button3U.Click, Button3G.Click, Button28.Click
        If sender Is Button3G Then
            СохранитьСпецКак(ComboBox1G, MOZHNOG, NaimenG, 7, "Закрытый переход", PamkartinkaG, DataGridView2G, ПараметрыПерехода(), ComboBox31G, TextBox32G, TextBox33G, TextBox34G, 4)
        ElseIf sender Is Button28 Then
            СохранитьСпецКак(ComboBox1M, MOZHNOM, NaimenM, 9, "Металлоконструкции", PamkartinkaM, DataGridView2M, Первоначальная_База.DataGridView8.Item(5, bnomerM).Value & "", ComboBox31M, TextBox32M, TextBox33M, TextBox34M, 7)
        Else
            СохранитьСпецКак(ComboBox1U, MOZHNOU, NaimenU, 4, "Муфта", PamkartinkaU, DataGridView2U, ПараметрыМуфты(), ComboBox31U, TextBox32U, TextBox33U, TextBox34U, 3)
        End If
    End Sub
    ' Save as of the joint pit, the closed crossing and the metal: as СохранитьСпец, and the name dialog's Varint and the record kind.
    Private Sub СохранитьСпецКак(ComboBox1U As ComboBox, ByRef MOZHNOU As Integer, ByRef NaimenU As String, Вариант As Integer, Вид As String, PamkartinkaU As String, DataGridView2U As DataGridView, Поле5 As String, ComboBox31U As ComboBox, TextBox32U As TextBox, TextBox33U As TextBox, TextBox34U As TextBox, св As Integer)
        If Первоначальная.DEMO <> 0 Then
            MsgBox("Сохранить можно только для полной версии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "DEMO версия")
            Exit Sub
        End If

        Try
            If ComboBox1U.Text = "" Then
                MsgBox("Выберите котлован из списка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim vopros1 = MsgBox("Вы уверены, что хотите СОХРАНИТЬ котлован КАК???", vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
            If vopros1 = vbNo Or vopros1 = vbCancel Or vopros1 = vbAbort Or vopros1 = vbIgnore Then
                Exit Sub
            End If

            Try
                Me.Enabled = False
                ' The result and name are reset before the dialog, so a dialog closed without a
                ' choice leaves 0 and "". Varint is set to the tab's variant before the dialog is
                ' created.
                MOZHNOU = 0
                NaimenU = ""
                Varint = Вариант
                Dim KabelName As New Кабель_название
                KabelName.ShowDialog()
                ' A zero result leaves through Finally. An exception from the dialog is swallowed,
                ' and the name checks below still run.
                If MOZHNOU = 0 Then
                    Exit Sub
                End If

            Catch ex As Exception

            End Try
            ' An empty name, or one already in this tab's list, is refused before anything is
            ' added.
            If NaimenU = "" Then
                MsgBox("Название котлована пустым быть не может!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            If ComboBox1U.Items.Contains(NaimenU) Then
                MsgBox("Такое название уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If


            ' The name is listed before the row exists. If adding the row fails,
            ' ОтменитьДобавление gets this combo and name.
            ComboBox1U.Items.Add(NaimenU)
            Dim mestonahZU As String = ""
            Try
                ' The picture goes through КартинкаВПапку only when one is chosen; on error
                ' mestonahZU stays "" and the row is added without a picture.
                If PamkartinkaU <> "" Then
                    mestonahZU = КартинкаВПапку(PamkartinkaU)
                Else
                    mestonahZU = ""
                End If
            Catch ex As Exception

            End Try

            Dim кN = If(DataGridView2U Is DataGridView2M, 3, 4) ' N and unit: columns 3/4 in the metal grid, 4/5 in the others
            Dim strokakabel As String = ""
            For i = 0 To DataGridView2U.RowCount - 1
                If i = 0 Then
                    strokakabel = DataGridView2U.Item(1, i).Value
                    If DataGridView2U.Item(2, i).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(кN, i).Value + "*" + DataGridView2U.Item(кN + 1, i).Value + "*" + DataGridView2U.Item(6, i).Value
                    If DataGridView2U.Item(7, i).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(8, i).Value + "*" + DataGridView2U.Item(10, i).Value
                Else
                    strokakabel = strokakabel + "^" + DataGridView2U.Item(1, i).Value
                    If DataGridView2U.Item(2, i).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(кN, i).Value + "*" + DataGridView2U.Item(кN + 1, i).Value + "*" + DataGridView2U.Item(6, i).Value
                    If DataGridView2U.Item(7, i).Value = True Then
                        strokakabel = strokakabel & "*1"   'выведен заказчиком
                    Else
                        strokakabel = strokakabel & "*0" 'не выведен
                    End If
                    strokakabel = strokakabel + "*" + DataGridView2U.Item(8, i).Value + "*" + DataGridView2U.Item(10, i).Value
                End If

            Next

            ' Field 5 is stored as passed: the tab's parameter string, or for the metal the
            ' current record's stored column 5.
            Dim strokakabelbaseNEW = Поле5

            Try
                Dim dTable As DataTable = Первоначальная.dsТраншея.Tables(0)
                Dim newRow As DataRow = dTable.NewRow()
                ' The new id is the last grid row's column 0 plus one, so a last id of 41 gives
                ' 42. This relies on the last row holding the highest id. With an empty grid the
                ' lookup throws, and the catch below shows it and the name is taken off again.
                newRow(0) = Первоначальная_База.DataGridView8.Item(0, Первоначальная_База.DataGridView8.Rows.Count - 1).Value + 1
                ' The columns follow the same layout that СохранитьСпец writes, with columns 6 to
                ' 8 and 11 to 14 empty.
                newRow(1) = NaimenU
                newRow(2) = Вид
                newRow(3) = strokakabel
                newRow(4) = mestonahZU
                newRow(5) = strokakabelbaseNEW
                newRow(6) = ""
                newRow(7) = ""
                newRow(8) = ""
                ' "2" marks the row as added by the user; a later Save keeps it and does not turn
                ' it into "1".
                newRow(9) = "2"
                newRow(10) = ""   ''owner^typeshtr^nomer^vid
                Try
                    ' Column 10 is built as in СохранитьСпец; an error leaves the "" set just
                    ' before.
                    If ComboBox31U.Text = "" Or ComboBox31U.Text = Nothing Then
                        newRow(10) = "^" & TextBox32U.Text & "^" & TextBox33U.Text & "^" & TextBox34U.Text
                    Else
                        newRow(10) = ComboBox31U.Text & "^" & TextBox32U.Text & "^" & TextBox33U.Text & "^" & TextBox34U.Text
                    End If
                Catch ex As Exception
                End Try
                newRow(11) = ""   'причина обезличения
                newRow(12) = ""
                newRow(13) = ""
                newRow(14) = ""
                ' The row goes into the in-memory table, the grid is bound to it again, and the
                ' adapter writes it. The label and SVOISTVA(св) are set only after that write
                ' succeeds.
                dTable.Rows.Add(newRow)
                Первоначальная_База.DataGridView8.DataSource = dTable
                Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0))
                ToolStripLabel1.Text = "Данные добавлены пользователем!"
                SVOISTVA(св) = ToolStripLabel1.Text
            Catch ex As Exception
                ОтменитьДобавление(ComboBox1U, NaimenU, ex)
                Exit Sub
            End Try
            ' Reached only when the row was written; the new name becomes the combo's selection.
            ComboBox1U.SelectedItem = NaimenU

            Try
                ' The same toast as in Save, with 2000 and a height of 100.
                Dim mm As New ToastForm(rng.Next(2000, 2000), "Новый котлован сохранен!!!")
                mm.Height = rng.Next(100, 100)
                mm.Show()
            Catch ex As Exception
            End Try

        Catch ex As Exception

            MsgBox("Котлован не сохранен, обратитесь к разработчику!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")


        Finally
            Me.Enabled = True ' disabled for the name dialog: every way out enables it again
        End Try


    End Sub

    ' Field 5 of the joint pit.
    Private Function ПараметрыМуфты() As String
            ' Nine fields joined with "^" in this order: number, type, coordinates, ready flag 1
            ' or 0, minimum height, minimum width, length, depth, comment. An empty comment still
            ' adds a trailing "^", as in "5^T^10,20^1^2^1^3^1,5^".
            Dim strokakabelbase = ""
            strokakabelbase = TextBox20U.Text                                      'номер котлована
            strokakabelbase = strokakabelbase & "^" & TextBox21U.Text              'тип котлована
            strokakabelbase = strokakabelbase & "^" & TextBox22U.Text             'координаты
            If CheckBox1U.Checked = True Then
                strokakabelbase = strokakabelbase & "^" & "1"  'готов
            Else
                strokakabelbase = strokakabelbase & "^" & "0"  'не готов
            End If
            strokakabelbase = strokakabelbase & "^" & TextBox23U.Text       'высота мин
            strokakabelbase = strokakabelbase & "^" & TextBox24U.Text     ' ширина мин
            strokakabelbase = strokakabelbase & "^" & TextBox25U.Text    'длина с/ка
            strokakabelbase = strokakabelbase & "^" & TextBox26U.Text    'глубина
            strokakabelbase = strokakabelbase & "^" & TextBox27U.Text    'комментарий
        Return strokakabelbase
    End Function
    ' Field 5 of the closed crossing, as PEREKLG reads it: flags 1G, 2G, 3G, TextBox1G, 2G, 6G, 7G, 8G, flag of the chambers.
    Private Function ПараметрыПерехода() As String
        ' Nine "^"-joined fields: three flags, five texts, then the flag of CheckBox16. Checked,
        ' unchecked and checked boxes, texts a to e, and CheckBox16 off give "1^0^1^a^b^c^d^e^0".
        Return String.Join("^", If(CheckBox1G.Checked, "1", "0"), If(CheckBox2G.Checked, "1", "0"), If(CheckBox3G.Checked, "1", "0"), TextBox1G.Text, TextBox2G.Text, TextBox6G.Text, TextBox7G.Text, TextBox8G.Text, If(CheckBox16.Checked, "1", "0"))
    End Function

End Class
