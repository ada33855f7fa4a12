' Saves the open-trench tab and the road-crossing tab into the trench table. Each click handler
' picks one tab's controls and passes them to a shared routine. Сохранить writes fields 1 and 3 to
' 14 of the record at row bnomer of Первоначальная_База.DataGridView8. СохранитьКак asks for a new
' name and appends a new DataRow. Both push Первоначальная.dsТраншея.Tables(0) through
' daТраншея.Update, build field 3 from the sections in Baza and field 5 from ПараметрыТраншеи or
' ПараметрыДороги, then store the status label's text in SVOISTVA at the index the handler gives.
Imports System.IO

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save As resets this to 0 before showing the name dialog and goes on only if it is nonzero
    ''' once the dialog closes; for the road tab MOZHNOD plays the same part.
    ''' </summary>
    Public MOZHNO As Integer

    ''' <summary>
    ''' These controls feed ПараметрыТраншеи: the check boxes become 0 or 1, the text boxes go in as
    ''' typed, and the three buttons are read through their Tag.
    ''' </summary>
    Friend WithEvents Button3M As System.Windows.Forms.Button
    Friend WithEvents Button2M As System.Windows.Forms.Button
    Friend WithEvents Button1M As System.Windows.Forms.Button
    Friend WithEvents TextBox8M As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7M As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6M As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6M As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox5M As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5M As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4M As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox4M As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3M As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1M As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2M As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox

#Disable Warning BC42105 ' Функция не все пути возвращает значение
#Disable Warning BC42105 ' Функция не все пути возвращает значение
#Disable Warning BC42105 ' Функция не все пути возвращает значение

    ''' <summary>
    ''' Only Button2D selects the road tab, which passes Nothing for the marking grid and SVOISTVA
    ''' index 2; any other sender saves the open trench at index 0.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, Button2D.Click
        If sender Is Button2D Then
            Сохранить(ComboBox1D, TextBox30D, bnomerD, PamkartinkaD, PamkartinkaDOLD, ComboBox2D, BazaD, ПараметрыДороги(), Nothing, ComboBox31D, TextBox32D, TextBox33D, TextBox34D, 2)
        Else
            Сохранить(ComboBox1, TextBox30, bnomer, Pamkartinka, PamkartinkaOLD, ComboBox2, Baza, ПараметрыТраншеи(), DataGridView4, ComboBox31, TextBox32, TextBox33, TextBox34, 0)
        End If
    End Sub
    ''' <summary>
    ''' The save of the open trench (Button2) and the road crossing (Button2D): the tab's controls, record row, picture,
    ''' sections, field 5 (its parameters), marking grid (none for the road) and the SVOISTVA index of its status.
    ''' </summary>
    Private Sub Сохранить(ComboBox1 As ComboBox, TextBox30 As TextBox, bnomer As Integer, ByRef Pamkartinka As String, ByRef PamkartinkaOLD As String, ComboBox2 As ComboBox, Baza(,) As Object, Поле5 As String, DataGridView4 As DataGridView, ComboBox31 As ComboBox, TextBox32 As TextBox, TextBox33 As TextBox, TextBox34 As TextBox, св As Integer)
        ' The demo check comes before any validation or confirmation, so a demo session never
        ' reaches the table.
        If Первоначальная.DEMO <> 0 Then
            MsgBox("Сохранить можно только для полной версии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "DEMO версия")
            Exit Sub
        End If
        Try
            ' A tab with no selected record has no meaningful bnomer row, so the save stops before
            ' writing anything.
            If ComboBox1.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            If TextBox30.Text = "" Then
                MsgBox("Заполните наименование траншеи!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim msgs = "Вы уверены, что хотите СОХРАНИТЬ все изменения???"
            Dim MsgResult As MsgBoxResult = MsgBox(msgs, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")

            ' Only a Yes answer goes on; closing the box counts as Cancel.
            If MsgResult = MsgBoxResult.No Or MsgResult = MsgBoxResult.Cancel Or MsgResult = MsgBoxResult.Abort Or MsgResult = MsgBoxResult.Ignore Then
                Exit Sub
            End If

            Первоначальная_База.DataGridView8.Item(1, bnomer).Value = TextBox30.Text

            'копируем файл в папку
            Try
                ' With no earlier picture, a newly chosen file is copied into put and its copy's
                ' name is stored. Once PamkartinkaOLD is set, only the file name of Pamkartinka is
                ' stored and nothing is copied. Both strings are ByRef, so the tab's own fields
                ' keep the copy's path and the new "old" value.
                If PamkartinkaOLD = "" Then
                    If Pamkartinka <> "" Then
                        'ОТМЕЧАЕМ в ПОЛЕ 4 из Блок таблицы ИМЯ КАРТИНКИ, КОТОРУЮ НАДО ПОКАЗЫВАТЬ 
                        Первоначальная_База.DataGridView8.Item(4, bnomer).Value = КартинкаВПапку(Pamkartinka)
                    Else
                        'ОТМЕЧАЕМ в ПОЛЕ 4 из Блок таблицы ИМЯ КАРТИНКИ, КОТОРУЮ НАДО ПОКАЗЫВАТЬ 
                        Первоначальная_База.DataGridView8.Item(4, bnomer).Value = ""
                    End If
                Else
                    'ОТМЕЧАЕМ в ПОЛЕ 4 из Блок таблицы ИМЯ КАРТИНКИ, КОТОРУЮ НАДО ПОКАЗЫВАТЬ 
                    Первоначальная_База.DataGridView8.Item(4, bnomer).Value = FileIO.FileSystem.GetName(Pamkartinka)
                End If
                ' Because this runs after the first save, later saves of the same record take the
                ' name-only branch above.
                PamkartinkaOLD = Pamkartinka
            Catch ex As Exception

            End Try

            ' Rows of Baza are joined column 0 to 6 with "^" and rows with "#", for as many rows
            ' as ComboBox2 lists; two sections give "a^b^c^d^e^f^g#h^i^j^k^l^m^n".
            Dim tt As String = ""
            For yy As Integer = 0 To ComboBox2.Items.Count - 1
                If yy = 0 Then
                    tt = Baza(yy, 0) + "^" + Baza(yy, 1) + "^" + Baza(yy, 2) + "^" + Baza(yy, 3) + "^" + Baza(yy, 4) + "^" + Baza(yy, 5) + "^" + Baza(yy, 6)
                Else
                    tt = tt + "#" + Baza(yy, 0) + "^" + Baza(yy, 1) + "^" + Baza(yy, 2) + "^" + Baza(yy, 3) + "^" + Baza(yy, 4) + "^" + Baza(yy, 5) + "^" + Baza(yy, 6)
                End If
            Next
            Первоначальная_База.DataGridView8.Item(3, bnomer).Value = tt

            ' Field 5: the tab's parameters (ПараметрыТраншеи / ПараметрыДороги).
            tt = Поле5

            Первоначальная_База.DataGridView8.Item(5, bnomer).Value = tt

            ' Field 6 keeps whatever it already holds; only a DBNull is replaced by an empty
            ' string.
            If Первоначальная_База.DataGridView8.Item(6, bnomer).Value IsNot DBNull.Value Then
            Else
                Первоначальная_База.DataGridView8.Item(6, bnomer).Value = ""
            End If

            'ОТМЕЧАЕМ в ПОЛЕ 7 из Блок таблицы НАИМЕНОВАНИЕ значений в блоках

            Try
                Первоначальная_База.DataGridView8.Item(7, bnomer).Value = ""
                ' The grid is read in pairs of rows: an even row adds "name*value" and the odd row
                ' after it adds only its value. Rows (A,1), (B,2), (C,3) give "A*1^2^C*3". For the
                ' road tab DataGridView4 is Nothing, so reading RowCount throws, the Catch below
                ' swallows it and field 7 stays "".
                Dim dd As Integer = 0
                Dim t3 As String = ""
                For jj As Integer = 0 To DataGridView4.RowCount - 1
                    If dd = 0 Then
                        If jj = 0 Then
                            t3 = DataGridView4.Item(1, jj).Value + "*" + DataGridView4.Item(2, jj).Value
                        Else
                            t3 = t3 + "^" + DataGridView4.Item(1, jj).Value + "*" + DataGridView4.Item(2, jj).Value
                        End If
                        dd = 1
                    Else
                        t3 = t3 + "^" + DataGridView4.Item(2, jj).Value
                        dd = 0
                    End If
                Next
                Первоначальная_База.DataGridView8.Item(7, bnomer).Value = t3
            Catch ex As Exception

            End Try

            'ОТМЕЧАЕМ в ПОЛЕ 8 из Блок таблицы НАИМЕНОВАНИЕ значений в переводных
            Первоначальная_База.DataGridView8.Item(8, bnomer).Value = ""

            Try
                ' Field 9 becomes "1" unless it already holds "2", the mark given to rows created
                ' by Save As. The label changes only when "1" is written, but SVOISTVA(св) always
                ' takes the label's current text.
                If Первоначальная_База.DataGridView8.Item(9, bnomer).Value Is DBNull.Value Then
                    Первоначальная_База.DataGridView8.Item(9, bnomer).Value = "1"
                    ToolStripLabel1.Text = "Данные откорректированы пользователем!"
                Else
                    If Первоначальная_База.DataGridView8.Item(9, bnomer).Value <> "2" Then
                        Первоначальная_База.DataGridView8.Item(9, bnomer).Value = "1"
                        ToolStripLabel1.Text = "Данные откорректированы пользователем!"
                    End If
                End If
                ' The status text is copied for the tab at index св whether or not the label
                ' changed.
                SVOISTVA(св) = ToolStripLabel1.Text
            Catch ex As Exception

            End Try
            'ОТМЕЧАЕМ в ПОЛЕ 10 из Блок таблицы НАИМЕНОВАНИЕ значений в приямке
            Первоначальная_База.DataGridView8.Item(10, bnomer).Value = ""
            ' The pit's three sizes follow its type; with no type the string starts with "^", so
            ' every value keeps its position.
            Try
                If (ComboBox31.Text = "") Or (ComboBox31.Text = Nothing) Then
                    Первоначальная_База.DataGridView8.Item(10, bnomer).Value = "^" + TextBox32.Text + "^" + TextBox33.Text + "^" + TextBox34.Text
                Else
                    Первоначальная_База.DataGridView8.Item(10, bnomer).Value = ComboBox31.Text + "^" + TextBox32.Text + "^" + TextBox33.Text + "^" + TextBox34.Text
                End If
            Catch ex As Exception

            End Try

            Первоначальная_База.DataGridView8.Item(11, bnomer).Value = ""
            Первоначальная_База.DataGridView8.Item(12, bnomer).Value = ""
            Первоначальная_База.DataGridView8.Item(13, bnomer).Value = ""
            Первоначальная_База.DataGridView8.Item(14, bnomer).Value = ""

            Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0))
            ' Random.Next with equal bounds returns that bound, so the toast always gets 2000 and
            ' a height of 100.
            Try
                Dim с As New ToastForm(rng.Next(2000, 2000), "Траншея сохранена!!!") With {.Height = rng.Next(100, 100)}

                с.Show()
            Catch
            End Try

            ' If the record was renamed, the list item at the selected index is replaced and
            ' reselected, so the list shows the new name without adding an entry.
            Try
                If ComboBox1.Text <> TextBox30.Text Then
                    Dim gd As Integer = ComboBox1.SelectedIndex
                    ComboBox1.Items.Item(gd) = TextBox30.Text
                    ComboBox1.SelectedIndex = gd
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Reached only by errors outside the inner Try blocks, such as from daТраншея.Update;
            ' grid cells written before the error keep their new values.
            MsgBox("Траншея не сохранена, обратитесь к разработчику!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub
    ''' <summary>
    ''' Copies a newly chosen picture into put and gives the copy's file name, the name field 4 keeps (Сохранить and
    ''' Сохранить как of every tab). Pamkartinka then points at the copy, as for a record read back.
    ''' </summary>
    Private Function КартинкаВПапку(ByRef Pamkartinka As String) As String
        ' A record's own picture, read back from put, is not copied again.
        If Pamkartinka = put & FileIO.FileSystem.GetName(Pamkartinka) Then Return FileIO.FileSystem.GetName(Pamkartinka)
        ' Worked case: with put already holding "a.png", the loop tries "1a.png", then "2a.png",
        ' and so on until a free name turns up, so an existing file is never overwritten.
        Dim ИмяФайла As String = FileIO.FileSystem.GetName(Pamkartinka)
        If System.IO.File.Exists(put & ИмяФайла) Then
            Dim cc As Integer = 1
            While System.IO.File.Exists(put & FileIO.FileSystem.GetName(ИмяФайла))
                'добавлять к полуимени файла +1 
                ИмяФайла = cc & FileIO.FileSystem.GetName(Pamkartinka)
                cc = cc + 1
            End While
            ' Both copies go to a name the checks above found free.
            System.IO.File.Copy(Pamkartinka, put & ИмяФайла)
        Else
            ' The overwrite flag has no effect here, because this branch runs only when put holds
            ' no file of that name.
            System.IO.File.Copy(Pamkartinka, put & ИмяФайла, True)
        End If
        ' Pamkartinka is ByRef, so the caller's path now names the copy; a second save then hits
        ' the early return above.
        Pamkartinka = put & ИмяФайла
        Return ИмяФайла
    End Function

    ''' <summary>
    ''' As in Button2_Click, only Button3D selects the road tab: Вариант 3, kind "Дорога" and no
    ''' marking grid. The trench uses Вариант 1 and "Открытая траншея".
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, Button3D.Click
        If sender Is Button3D Then
            СохранитьКак(ComboBox1D, MOZHNOD, NaimenD, 3, "Дорога", PamkartinkaD, ComboBox2D, BazaD, ПараметрыДороги(), Nothing, ComboBox31D, TextBox32D, TextBox33D, TextBox34D, 2)
        Else
            СохранитьКак(ComboBox1, MOZHNO, Naimen, 1, "Открытая траншея", Pamkartinka, ComboBox2, Baza, ПараметрыТраншеи(), DataGridView4, ComboBox31, TextBox32, TextBox33, TextBox34, 0)
        End If
    End Sub
    ' Save as of the open trench and the road crossing: as Сохранить, and the name dialog's Varint and the record kind.
    Private Sub СохранитьКак(ComboBox1 As ComboBox, ByRef MOZHNO As Integer, ByRef Naimen As String, Вариант As Integer, Вид As String, Pamkartinka As String, ComboBox2 As ComboBox, Baza(,) As Object, Поле5 As String, DataGridView4 As DataGridView, ComboBox31 As ComboBox, TextBox32 As TextBox, TextBox33 As TextBox, TextBox34 As TextBox, св As Integer)
        Try
            If Первоначальная.DEMO <> 0 Then
                MsgBox("Сохранить можно только для полной версии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "DEMO версия")
                Exit Sub
            End If
            If ComboBox1.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim msgs = "Вы уверены, что хотите СОХРАНИТЬ траншею КАК???"
            ' Only Yes goes on, as in Сохранить.
            Dim MsgResult As MsgBoxResult = MsgBox(msgs, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")

            If MsgResult = MsgBoxResult.No Or MsgResult = MsgBoxResult.Cancel Or MsgResult = MsgBoxResult.Abort Or MsgResult = MsgBoxResult.Ignore Then
                Exit Sub
            End If

            Try
                ' The form stays disabled while the name dialog is open; the Finally below enables
                ' it again.
                Me.Enabled = False
                MOZHNO = 0
                Naimen = ""
                Varint = Вариант
                Dim fr As New Кабель_название
                If fr.ShowDialog = Windows.Forms.DialogResult.OK Then
                End If
                ' If the dialog throws, the Catch below lets the code run on. Naimen was cleared
                ' just before, so the empty-name check then stops the save.
                If MOZHNO = 0 Then
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If Naimen = "" Then
                MsgBox("Название траншеи пустым быть не может!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' Names must be unique within ComboBox1, since the list is how a record is chosen
            ' later.
            If ComboBox1.Items.Contains(Naimen) = True Then
                MsgBox("Такое название уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            ' The item is added before the row exists, which is why the failure path below hands
            ' ComboBox1 and Naimen to ОтменитьДобавление.
            ComboBox1.Items.Add(Naimen)

            'копируем файл в папку и получаем его наименование (НЕ ПОЛНОЕ)
            Dim nimkartinki As String = ""
            ' Pamkartinka is ByVal here, so the tab keeps its original path. If the copy fails,
            ' nimkartinki stays "" and the new record has no picture.
            Try
                If Pamkartinka <> "" Then
                    nimkartinki = КартинкаВПапку(Pamkartinka)
                Else
                    nimkartinki = ""
                End If
            Catch ex As Exception

            End Try

            ' Same layout as field 3 in Сохранить: seven "^"-joined columns per section, with
            ' sections joined by "#".
            Dim Участки As String = ""
            For iy As Integer = 0 To ComboBox2.Items.Count - 1
                If iy = 0 Then
                    Участки = Baza(iy, 0) + "^" + Baza(iy, 1) + "^" + Baza(iy, 2) + "^" + Baza(iy, 3) + "^" + Baza(iy, 4) + "^" + Baza(iy, 5) + "^" + Baza(iy, 6)
                Else
                    Участки = Участки + "#" + Baza(iy, 0) + "^" + Baza(iy, 1) + "^" + Baza(iy, 2) + "^" + Baza(iy, 3) + "^" + Baza(iy, 4) + "^" + Baza(iy, 5) + "^" + Baza(iy, 6)
                End If
            Next
            Dim tt As String = Поле5

            Try
                With Первоначальная.dsТраншея.Tables(0)
                    Dim NewRow As DataRow

                    NewRow = .NewRow

                    ' The new id is the last grid row's column 0 plus one; if that row holds 41,
                    ' the new record gets 42. An empty grid gives index -1, whose exception
                    ' reaches the Catch that calls ОтменитьДобавление.
                    NewRow.Item(0) = Первоначальная_База.DataGridView8.Item(0, Первоначальная_База.DataGridView8.Rows.Count - 1).Value + 1
                    NewRow.Item(1) = Naimen
                    NewRow.Item(2) = Вид
                    NewRow.Item(3) = Участки
                    NewRow.Item(4) = nimkartinki
                    NewRow.Item(5) = tt
                    NewRow.Item(6) = ""
                    NewRow.Item(7) = ""
                    ' The same pairwise reading as field 7 in Сохранить; for the road tab the
                    ' Nothing grid throws, and field 7 keeps the "" set above.
                    Try
                        Dim vtorayaStroka As Integer = 0
                        Dim t3 As String = ""
                        For jj As Integer = 0 To DataGridView4.RowCount - 1
                            If vtorayaStroka = 0 Then
                                If jj = 0 Then
                                    t3 = DataGridView4.Item(1, jj).Value + "*" + DataGridView4.Item(2, jj).Value
                                Else
                                    t3 = t3 + "^" + DataGridView4.Item(1, jj).Value + "*" + DataGridView4.Item(2, jj).Value
                                End If
                                vtorayaStroka = 1
                            Else
                                t3 = t3 + "^" + DataGridView4.Item(2, jj).Value
                                vtorayaStroka = 0
                            End If
                        Next
                        NewRow.Item(7) = t3
                    Catch ex As Exception

                    End Try
                    NewRow.Item(8) = ""
                    ' The "2" marks a Save As row; Сохранить later keeps it instead of writing
                    ' "1".
                    NewRow.Item(9) = "2"

                    NewRow.Item(10) = ""
                    Try
                        If (ComboBox31.Text = "") Or (ComboBox31.Text = Nothing) Then
                            NewRow.Item(10) = "^" + TextBox32.Text + "^" + TextBox33.Text + "^" + TextBox34.Text
                        Else
                            NewRow.Item(10) = ComboBox31.Text + "^" + TextBox32.Text + "^" + TextBox33.Text + "^" + TextBox34.Text
                        End If
                    Catch ex As Exception

                    End Try
                    NewRow.Item(11) = ""
                    NewRow.Item(12) = ""
                    NewRow.Item(13) = ""
                    NewRow.Item(14) = ""

                    ' The row is added to the table first and then sent by Update; an error in
                    ' either step takes the Catch path.
                    .Rows.Add(NewRow)
                    Первоначальная_База.DataGridView8.DataSource = Первоначальная.dsТраншея.Tables(0)

                    Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0))
                    ' Set only after Update succeeds, so SVOISTVA(св) shows the added status only
                    ' for a stored record.
                    ToolStripLabel1.Text = "Данные добавлены пользователем!"
                    SVOISTVA(св) = ToolStripLabel1.Text
                End With
            Catch ex As Exception
                ОтменитьДобавление(ComboBox1, Naimen, ex)
                Exit Sub
            End Try
            ' The new record becomes the selection only after it is stored.
            ComboBox1.SelectedItem = Naimen

            Try
                ' Same fixed toast values as in Сохранить: 2000 and a height of 100.
                Dim с As New ToastForm(rng.Next(2000, 2000), "Новая траншея сохранена!!!") With {.Height = rng.Next(100, 100)}

                с.Show()
            Catch
            End Try

        Catch ex As Exception
            ' Reached by errors outside the inner Try blocks; an error while adding the row is
            ' handled by ОтменитьДобавление instead.
            MsgBox("Траншея не сохранена, обратитесь к разработчику!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        Finally
            Me.Enabled = True ' disabled for the name dialog: every way out enables it again
        End Try
    End Sub

    ''' <summary>
    ''' Field 5 of the open trench: seventeen "^"-separated values in fixed order: six checkbox flags,
    ''' TextBox4M to TextBox8M, three button flags, then TextBox8 to TextBox10. Adding or
    ''' moving a value shifts every later position.
    ''' </summary>
    Private Function ПараметрыТраншеи() As String
        ' Example: all boxes unchecked, TextBox4M to TextBox8M holding 1 to 5, button tags "0",
        ' "1", "0", and TextBox8 to TextBox10 holding a, b, c give
        ' "0^0^0^0^0^0^1^2^3^4^5^0^1^0^a^b^c".
        Dim tt As String
            tt = ""
            If CheckBox1M.Checked = True Then tt = "1" Else tt = "0"
            If CheckBox2M.Checked = True Then tt = tt + "^1" Else tt = tt + "^0"
            If CheckBox3M.Checked = True Then tt = tt + "^1" Else tt = tt + "^0"
            If CheckBox4M.Checked = True Then tt = tt + "^1" Else tt = tt + "^0"
            If CheckBox5M.Checked = True Then tt = tt + "^1" Else tt = tt + "^0"
            If CheckBox6M.Checked = True Then tt = tt + "^1" Else tt = tt + "^0"
            tt = tt + "^" + TextBox4M.Text
            tt = tt + "^" + TextBox5M.Text
            tt = tt + "^" + TextBox6M.Text
            tt = tt + "^" + TextBox7M.Text
            tt = tt + "^" + TextBox8M.Text
            ' Any Tag that does not compare equal to "0", including an unset one, writes 1.
            If Button1M.Tag = "0" Then tt = tt + "^0" Else tt = tt + "^1"
            If Button2M.Tag = "0" Then tt = tt + "^0" Else tt = tt + "^1"
            If Button3M.Tag = "0" Then tt = tt + "^0" Else tt = tt + "^1"
            tt = tt + "^" + TextBox8.Text
            tt = tt + "^" + TextBox9.Text
            tt = tt + "^" + TextBox10.Text
        Return tt
    End Function
    ' Field 5 of the road crossing: its five boxes as PEREKLD reads them.
    Private Function ПараметрыДороги() As String
        ' Empty boxes still keep their places, so five empty boxes give "^^^^"; TextBox23D is not
        ' part of the string.
        Return String.Join("^", TextBox21D.Text, TextBox22D.Text, TextBox24D.Text, TextBox25D.Text, TextBox26D.Text)
    End Function

#Enable Warning BC42105 ' Функция не все пути возвращает значение
#Enable Warning BC42105 ' Функция не все пути возвращает значение
#Enable Warning BC42105 ' Функция не все пути возвращает значение

    ''' <summary>
    ''' Row index in Первоначальная_База.DataGridView8 of the open-trench record that Сохранить
    ''' overwrites; the road tab passes bnomerD instead.
    ''' </summary>
    Dim bnomer As Integer
End Class
