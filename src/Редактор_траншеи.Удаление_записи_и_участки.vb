' Deletes trench records and manages the sections within a trench for the trench editor, with each
' tab's buttons and lists handing their own controls to one shared routine; the D-suffixed set
' belongs to the road tab. A record deletion removes the matching row bound to DataGridView8 on
' Первоначальная_База and writes the change through daТраншея. Each section is one row of a
' two-dimensional Baza array, and that row's index equals the section's index in ComboBox2. Adding
' or deleting a section selects an entry, which raises SelectedIndexChanged and lets
' УчастокПоказать refill the inputs and item grid from that row. Item names in a section are
' matched against the catalog grids DataGridView6 and DataGridView7.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tab's delete button reaches the shared Удалить with three things: that tab's name list,
    ''' the record kind stored in the database, and the routine that empties the tab once no record
    ''' of that kind is left. Button27 serves the metal-structures tab.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click, Button4D.Click, Button4U.Click, Button4G.Click, Button27.Click
        Select Case True
            Case sender Is Button4D : Удалить(ComboBox1D, "Дорога", AddressOf PEREKLD)
            Case sender Is Button4U : Удалить(ComboBox1U, "Муфта", AddressOf PEREKLU)
            Case sender Is Button4G : Удалить(ComboBox1G, "Закрытый переход", AddressOf PEREKLG)
            Case sender Is Button27 : Удалить(ComboBox1M, "Металлоконструкции", AddressOf PEREKLM)
            ' Button4, and any sender not matched above, takes the open-trench case.
            Case Else : Удалить(ComboBox1, "Открытая траншея", AddressOf ОчиститьТраншею)
        End Select
    End Sub
    ' Delete of the record of kind Вид named in the tab's ComboBox1; with none left, Очистить empties the tab.
    Private Sub Удалить(ComboBox1 As ComboBox, Вид As String, Очистить As Action)
        Try

            ' An empty name stops here, before any prompt is shown.
            If ComboBox1.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            Dim message = "Вы уверены, что хотите УДАЛИТЬ траншею???"
            Dim caption = "Сообщение"
            Dim buttons = MsgBoxStyle.YesNoCancel
            Dim result As MsgBoxResult
            result = MsgBox(message, buttons + vbQuestion + TopMostMsg, caption)
            ' Any answer other than Yes leaves without deleting anything.
            If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then Exit Sub

            Dim ik As Integer = 0
            ' Only the first row whose name matches and whose kind is Вид is
            ' removed. Exit For is required: RemoveAt shifts later rows up, but the loop's upper
            ' bound was fixed at the start, so continuing would read past the end.
            For ik = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                ' Column 1 holds the record name and column 2 its kind, so records of different
                ' kinds can share a name and still be told apart.
                If Первоначальная_База.DataGridView8.Item(1, ik).Value = ComboBox1.Text And Первоначальная_База.DataGridView8.Item(2, ik).Value = Вид Then
                    ' The grid's row goes through its bound record (Mono's grid drops only its own row on RemoveAt).
                    Первоначальная_База.DataGridView8.Rows(ik).DataBoundItem.Delete()
                    Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0))
                    Exit For

                End If
            Next
            ' The entry removed is the selected one, not the one found by text. If the name was
            ' typed in rather than picked, the index is -1, the call throws and the outer Catch
            ' shows the failure message, although the database row was already deleted above.
            ComboBox1.Items.RemoveAt(ComboBox1.SelectedIndex)
            ' When records remain, the selection moves to the first one; with none left, the
            ' routine passed in empties the tab instead.
            If ComboBox1.Items.Count > 0 Then
                ComboBox1.SelectedIndex = 0
            Else
                Очистить()
            End If

            Try

                ' Random.Next with equal bounds returns the lower bound, so the toast always gets
                ' 2000 and a height of 100. Its own Try keeps a toast failure from being reported
                ' as a failed deletion.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Траншея удалена!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MsgBox("Траншея не удалена, обратитесь к разработчику!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
        End Try
    End Sub

    ' The open trench's inputs emptied when its last record is deleted.
    Private Sub ОчиститьТраншею()
        ' Only form controls and fields are reset here; the database is not touched.
        ComboBox2.Items.Clear()
        ComboBox3.SelectedItem = Nothing
        ComboBox8.SelectedItem = Nothing
        Label2.Text = "Вид участка:"
        DataGridView2.Rows.Clear()
        DataGridView1.Rows.Clear()
        Plita = ""
        ComboBox4.SelectedItem = Nothing
        ComboBox6.SelectedItem = Nothing
        ComboBox7.SelectedItem = Nothing
        TextBox6.Text = ""
        TextBox7.Text = ""
        ComboBox5.SelectedItem = Nothing
        TextBox5.Text = ""
        TextBox4.Text = ""

        PictureBox1.Image = Nothing
        Pamkartinka = ""

        CheckBox1M.Checked = False
        CheckBox3M.Checked = False
        ToolStripLabel1.Text = ""
        ' SVOISTVA(0) copies the label after it has been blanked, so it ends up as an empty
        ' string.
        SVOISTVA(0) = ToolStripLabel1.Text
    End Sub

    ''' <summary>
    ''' Only the road tab and the open-trench tab share section adding. Plita or PlitaD is passed
    ''' ByRef, so the reset inside reaches the form's own field.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click, Button5D.Click
        If sender Is Button5D Then
            ДобавитьУчасток(ComboBox1D, ComboBox2D, ComboBox3D, TextBox1D, TextBox2D, TextBox3D, Label2D, BazaD, TextBox4D, PlitaD, ComboBox6D, ComboBox7D, TextBox6D, TextBox7D, ComboBox5D, TextBox5D, ComboBox4D, ComboBox8D, GroupBox1D)
        Else
            ДобавитьУчасток(ComboBox1, ComboBox2, ComboBox3, TextBox1, TextBox2, TextBox3, Label2, Baza, TextBox4, Plita, ComboBox6, ComboBox7, TextBox6, TextBox7, ComboBox5, TextBox5, ComboBox4, ComboBox8, GroupBox1)
        End If
    End Sub
    ' A new section of the open trench or the road crossing, for that tab's controls.
    Private Sub ДобавитьУчасток(ComboBox1 As ComboBox, ComboBox2 As ComboBox, ComboBox3 As ComboBox, TextBox1 As TextBox, TextBox2 As TextBox, TextBox3 As TextBox, Label2 As Label, Baza(,) As Object, TextBox4 As TextBox, ByRef Plita As String, ComboBox6 As ComboBox, ComboBox7 As ComboBox, TextBox6 As TextBox, TextBox7 As TextBox, ComboBox5 As ComboBox, TextBox5 As TextBox, ComboBox4 As ComboBox, ComboBox8 As ComboBox, GroupBox1 As GroupBox)
        Try

            ' A section can only be added to a trench whose name is filled in.
            If ComboBox1.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            ' New names are numbered from the current count. With two sections, the new one is
            ' "Участок №3" at index 2, which keeps list index and Baza row equal.
            ComboBox2.Items.Add("Участок №" & (ComboBox2.Items.Count + 1))
            ' Selecting the new entry raises SelectedIndexChanged, so УчастокПоказать runs for
            ' this index before its Baza row is filled below. The inputs are set to their defaults
            ' right after, either way.
            ComboBox2.SelectedIndex = ComboBox2.Items.Count - 1
            ComboBox3.SelectedIndex = 0
            TextBox1.Text = "0"
            TextBox2.Text = "0"
            TextBox3.Text = "0"
            Label2.Text = "Вид участка:"
            ' Writes land in the tab's own array, since arrays are passed by reference. Column 0
            ' holds the index as text, column 1 the section-type index, columns 2 to 4 the three
            ' numeric inputs, and columns 5 and 6 are blank. Column 6 is the item string that
            ' УчастокПоказать parses, so a new section starts with no items.
            Baza(ComboBox2.SelectedIndex, 0) = CStr(ComboBox2.SelectedIndex)
            Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
            Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
            Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
            Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text
            Baza(ComboBox2.SelectedIndex, 5) = ""
            Baza(ComboBox2.SelectedIndex, 6) = ""

            Try

                ' A failure in any of these resets skips the remaining resets, but not the list
                ' filling below.
                TextBox4.Text = ""
                Plita = ""
                ComboBox6.SelectedItem = Nothing
                ComboBox7.SelectedItem = Nothing
                TextBox6.Text = ""
                TextBox7.Text = ""
                ComboBox5.SelectedItem = Nothing
                TextBox5.Text = ""
                ComboBox4.SelectedItem = Nothing
                TextBox4.Text = ""
                ComboBox8.SelectedItem = Nothing
            Catch ex As Exception

            End Try
            Try
                ' The catalog lists are filled only the first time, judged by ComboBox6 alone
                ' being empty. Entries are catalog column 1 and column 9 joined by a space, the
                ' same text that УчастокПоказать and ПлитаВыбрать later match against.
                If ComboBox6.Items.Count = 0 Then
                    ComboBox4.Items.Clear()
                    ComboBox6.Items.Clear()
                    ComboBox5.Items.Clear()
                    ComboBox8.Items.Clear()
                    Dim i As Integer
                    For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        ' Column 3 of DataGridView6 gives the kind. Plates go to ComboBox6 and
                        ' layers to both ComboBox5 and ComboBox8; other kinds are not listed.
                        If Первоначальная_База.DataGridView6.Item(3, i).Value = "Плита" Then
                            ComboBox6.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value & " " & Первоначальная_База.DataGridView6.Item(9, i).Value)

                        End If
                        If Первоначальная_База.DataGridView6.Item(3, i).Value = "Слой" Then
                            ComboBox5.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value & " " & Первоначальная_База.DataGridView6.Item(9, i).Value)
                            ComboBox8.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value & " " & Первоначальная_База.DataGridView6.Item(9, i).Value)

                        End If
                    Next
                    Dim kk As Integer
                    For kk = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                        ' Every DataGridView7 row goes to ComboBox4, keyed by column 1 and column
                        ' 4, which is the key УчастокПоказать matches for cables.
                        ComboBox4.Items.Add(Первоначальная_База.DataGridView7.Item(1, kk).Value & " " & Первоначальная_База.DataGridView7.Item(4, kk).Value)
                    Next

                End If
            Catch ex As Exception

            End Try
            ' The count in the group title is the list count after the add.
            GroupBox1.Text = "Участок траншеи: (всего " & ComboBox2.Items.Count & ")"
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The ByRef flag and plate field passed here are the ones belonging to whichever tab's list
    ''' raised the event.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged, ComboBox2D.SelectedIndexChanged
        If sender Is ComboBox2D Then
            УчастокПоказать(MOZHNOIZMD, PlitaD, ComboBox6D, ComboBox7D, TextBox6D, TextBox7D, ComboBox5D, ComboBox4D, TextBox5D, TextBox4D, ComboBox8D, DataGridView1D, ComboBox3D, ComboBox2D, BazaD, TextBox1D, TextBox2D, TextBox3D)
        Else
            УчастокПоказать(MOZHNOIZM, Plita, ComboBox6, ComboBox7, TextBox6, TextBox7, ComboBox5, ComboBox4, TextBox5, TextBox4, ComboBox8, DataGridView1, ComboBox3, ComboBox2, Baza, TextBox1, TextBox2, TextBox3)
        End If
    End Sub
    ''' <summary>
    ''' Shows the selected section in three steps: it clears the item inputs and grid, restores the
    ''' section type and three numbers from its Baza row, then rebuilds the grid from the item
    ''' string in column 6.
    ''' </summary>
    Private Sub УчастокПоказать(ByRef MOZHNOIZM As Integer, ByRef Plita As String, ComboBox6 As ComboBox, ComboBox7 As ComboBox, TextBox6 As TextBox, TextBox7 As TextBox, ComboBox5 As ComboBox, ComboBox4 As ComboBox, TextBox5 As TextBox, TextBox4 As TextBox, ComboBox8 As ComboBox, DataGridView1 As DataGridView, ComboBox3 As ComboBox, ComboBox2 As ComboBox, Baza(,) As Object, TextBox1 As TextBox, TextBox2 As TextBox, TextBox3 As TextBox)
        ' MOZHNOIZM stays 0 while the inputs are refilled and becomes 1 at the end in every case,
        ' since every failure in between is caught.
        MOZHNOIZM = 0
        Try
            Plita = ""
            ComboBox6.SelectedItem = Nothing
            ComboBox7.SelectedItem = Nothing
            TextBox6.Text = ""
            TextBox7.Text = ""
            ComboBox5.SelectedItem = Nothing
            ComboBox4.SelectedItem = Nothing
            TextBox5.Text = ""
            TextBox4.Text = ""
            ComboBox8.SelectedItem = Nothing
            DataGridView1.Rows.Clear()
        Catch ex As Exception

        End Try
        Try
            ' Column 1 is stored as text and converted to an index on assignment. With no section
            ' selected the index is -1, so Baza(-1, 1) throws and the outer Catch leaves the
            ' inputs cleared.
            ComboBox3.SelectedIndex = Baza(ComboBox2.SelectedIndex, 1)
            TextBox1.Text = Baza(ComboBox2.SelectedIndex, 2)
            TextBox2.Text = Baza(ComboBox2.SelectedIndex, 3)
            TextBox3.Text = Baza(ComboBox2.SelectedIndex, 4)


            Try
                If Baza(ComboBox2.SelectedIndex, 6) <> "" Then
                    ' Items are separated by ^ and fields by *. Field 0 is the catalog key, fields
                    ' 2 to 6 go to grid columns 2 to 6, and field 8 is the kind that picks the
                    ' branch below.
                    Dim massa() As String = Baza(ComboBox2.SelectedIndex, 6).ToString.Split("^")
                    For c = 0 To massa.Length - 1
                        Dim massa1() As String = massa(c).Split("*")
                        ' An item with fewer than nine fields throws here, and the Catch after the
                        ' loop ends the whole loop, so later items are not shown.
                        If massa1(8) = "Плита" Then
                            DataGridView1.Rows.Add()
                            ' Column 0 is the 1-based row number, read from RowCount right after
                            ' the row is added.
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = massa1(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Try
                                Dim kk As Integer
                                For kk = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                    ' The catalog key is rebuilt from column 1, a space and column
                                    ' 9. The first match supplies the tooltip from column 2 and
                                    ' grid column 9 from column 12; with no match, both stay
                                    ' empty.
                                    If massa1(0) = Первоначальная_База.DataGridView6.Item(1, kk).Value & " " & Первоначальная_База.DataGridView6.Item(9, kk).Value Then
                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, kk).Value
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, kk).Value
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = massa1(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = massa1(2)
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = massa1(3)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = massa1(4)
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = massa1(5)
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Плита"

                        End If
                        If massa1(8) = "Слой" Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = massa1(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = massa1(2)
                            ' Layers have no value in column 3 and a fixed column 5. Units м2 and
                            ' м3 are shown as м² and м³, and any other unit as stored.
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = ""
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                            If massa1(4) = "м2" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м²"
                            If massa1(4) = "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м³"
                            If massa1(4) <> "м2" And massa1(4) <> "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = massa1(4)
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = massa1(5)
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = massa1(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                            Try
                                Dim kk As Integer
                                For kk = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                    If massa1(0) = Первоначальная_База.DataGridView6.Item(1, kk).Value & " " & Первоначальная_База.DataGridView6.Item(9, kk).Value Then
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, kk).Value
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Слой"
                        End If

                        If massa1(8) = "Кабель" Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = massa1(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = massa1(2)
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = massa1(3)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = massa1(4)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = massa1(5)
                            ' Cable quantity in column 5 can be edited unless the unit is "шт.";
                            ' the unit column itself is always fixed.
                            If massa1(4) = "шт." Then
                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            Else
                                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = False
                            End If
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = massa1(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Try
                                Dim kk As Integer
                                For kk = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                                    ' Cables are looked up in DataGridView7 by column 1 and column
                                    ' 4, and grid column 9 takes that catalog's column 3.
                                    If massa1(0) = Первоначальная_База.DataGridView7.Item(1, kk).Value & " " & Первоначальная_База.DataGridView7.Item(4, kk).Value Then
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, kk).Value
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Кабель"
                        End If

                        ' Pipes (Button14) come back as the extra items do, with their kind; their length stays fixed.
                        If massa1(8) = "Дополнительно!" Or massa1(8) = "Труба" Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = massa1(0)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Try
                                Dim kk As Integer
                                For kk = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                    If massa1(0) = Первоначальная_База.DataGridView6.Item(1, kk).Value & " " & Первоначальная_База.DataGridView6.Item(9, kk).Value Then
                                        DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, kk).Value
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, kk).Value
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = massa1(6)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = massa1(2)
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Value = massa1(3)
                            If massa1(4) = "м2" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м²"
                            If massa1(4) = "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "м³"
                            If massa1(4) <> "м2" And massa1(4) <> "м3" Then DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = massa1(4)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = massa1(5)
                            ' Column 8 first gets the extra-item marker and is then overwritten
                            ' for pipes, so a pipe row keeps its own kind.
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Дополнительно!"
                            If massa1(8) = "Труба" Then DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True : DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Труба"
                        End If
                        ' A remainder item adds no row. It sets ComboBox8's text and overwrites
                        ' columns 2 and 6 of the row added last. If it is the first item, there is
                        ' no row, index -1 throws and the loop ends.
                        If massa1(8) = "Остаток" Then
                            ComboBox8.Text = massa1(0)
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = massa1(2)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = massa1(6)
                        End If
                        ' With exactly twelve fields, fields 10 and 11 are joined by * and stored
                        ' in the Tag of column 2 of the last row; fields "p" and "q" give "p*q".
                        ' Any other length gives an empty Tag. This runs for every item, so a
                        ' remainder item sets the Tag of the row before it.
                        If massa1.Length = 12 Then
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Tag = massa1(10) & "*" & massa1(11)
                        Else
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Tag = ""
                        End If
                    Next
                    ' Clearing the current cell and the selection leaves no row highlighted after
                    ' the rebuild.
                    DataGridView1.CurrentCell = Nothing
                    DataGridView1.ClearSelection()
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        MOZHNOIZM = 1
    End Sub
    ''' <summary>
    ''' CPECIZMD or CPECIZM is handed in as the routine to run after a section is removed.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Button6D.Click
        If sender Is Button6D Then
            УдалитьУчасток(ComboBox1D, ComboBox2D, GroupBox1D, DataGridView1D, DataGridView2D, ComboBox8D, TextBox1D, TextBox2D, TextBox3D, ComboBox3D, Label2D, BazaD, AddressOf CPECIZMD)
        Else
            УдалитьУчасток(ComboBox1, ComboBox2, GroupBox1, DataGridView1, DataGridView2, ComboBox8, TextBox1, TextBox2, TextBox3, ComboBox3, Label2, Baza, AddressOf CPECIZM)
        End If
    End Sub
    Private Sub УдалитьУчасток(ComboBox1 As ComboBox, ComboBox2 As ComboBox, GroupBox1 As GroupBox, DataGridView1 As DataGridView, DataGridView2 As DataGridView, ComboBox8 As ComboBox, TextBox1 As TextBox, TextBox2 As TextBox, TextBox3 As TextBox, ComboBox3 As ComboBox, Label2 As Label, Baza(,) As Object, CPECIZM As Action)
        Try

            If ComboBox1.Text = "" Then
                MsgBox("Выберите траншею!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            Dim t As Integer
            ' t is the index being removed. When nothing is selected it is -1, so the shift below
            ' starts at row 0 and the first section is removed.
            t = ComboBox2.SelectedIndex
            ' y is the number of sections left after the removal.
            Dim y As Integer = ComboBox2.Items.Count - 1
            If y > 0 Then
                GroupBox1.Text = "Участок траншеи: (всего " & ComboBox2.Items.Count - 1 & ")"
            Else
                GroupBox1.Text = "Участок траншеи:"
            End If
            ' The list is rebuilt rather than having one entry removed, so names stay numbered 1
            ' to y without gaps. Deleting the second of three sections leaves "Участок №1" and
            ' "Участок №2".
            ComboBox2.Items.Clear()
            If y > 0 Then
                For i = 1 To y
                    ComboBox2.Items.Add("Участок №" & (ComboBox2.Items.Count + 1))
                Next
            Else
                ' With no section left, the grids and inputs go back to the same defaults a new
                ' section gets.
                DataGridView1.Rows.Clear()
                DataGridView2.Rows.Clear()
                ComboBox8.SelectedItem = Nothing
                TextBox1.Text = "0"
                TextBox2.Text = "0"
                TextBox3.Text = "0"
                ComboBox3.SelectedIndex = 0
                Label2.Text = "Вид участка:"
            End If
            Try
                ' Every row from t onward is overwritten by the next one, all seven columns, so
                ' row order keeps following list order. In the three-section example, row 1 takes
                ' row 2 and row 2 takes row 3. Column 0 moves with its row and keeps the old index
                ' text. If i + 1 passes the array's upper bound, the access throws and the Catch
                ' ends the shift there.
                For i = 0 To 199
                    If i >= t Then
                        Baza(i, 0) = Baza(i + 1, 0)
                        Baza(i, 1) = Baza(i + 1, 1)
                        Baza(i, 2) = Baza(i + 1, 2)
                        Baza(i, 3) = Baza(i + 1, 3)
                        Baza(i, 4) = Baza(i + 1, 4)
                        Baza(i, 5) = Baza(i + 1, 5)
                        Baza(i, 6) = Baza(i + 1, 6)

                    End If

                Next
            Catch ex As Exception

            End Try
            ' Selecting entry 0 raises SelectedIndexChanged, so УчастокПоказать shows the first
            ' section from the already shifted Baza.
            If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0

            ' CPECIZM is called last, once Baza and the list are both in their new state.
            CPECIZM()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged, ComboBox6D.SelectedIndexChanged
        ' Clearing ComboBox6's selection in the reset routines also reaches here when it had a
        ' selection; its empty text then matches no plate.
        If sender Is ComboBox6D Then ПлитаВыбрать(PlitaD, ComboBox6D, ComboBox7D) Else ПлитаВыбрать(Plita, ComboBox6, ComboBox7)
    End Sub
    ''' <summary>
    ''' Finds the catalog plate whose key, column 1 and column 9 joined by a space, equals
    ''' ComboBox6's text, and stores its column 7 in Plita. Plita is ByRef, so the form's Plita or
    ''' PlitaD field changes. With no match, Plita keeps its previous value.
    ''' </summary>
    Private Sub ПлитаВыбрать(ByRef Plita As String, ComboBox6 As ComboBox, ComboBox7 As ComboBox)
        Try

            Dim i As Integer
            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Первоначальная_База.DataGridView6.Item(3, i).Value = "Плита" Then
                    If ComboBox6.Text = Первоначальная_База.DataGridView6.Item(1, i).Value & " " & Первоначальная_База.DataGridView6.Item(9, i).Value Then
                        Plita = Первоначальная_База.DataGridView6.Item(7, i).Value
                        ' Stepping ComboBox7 to 1 and back to 0 makes its index change, which
                        ' raises SelectedIndexChanged even when it was already 0. With fewer than
                        ' two items the first assignment throws, and the Catch skips the rest
                        ' after Plita has already been set.
                        ComboBox7.SelectedIndex = 1
                        ComboBox7.SelectedIndex = 0
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
