' Shows and creates closed crossings ("Закрытый переход") that are stored as rows of
' Первоначальная_База.DataGridView8. Picking a name in ComboBox1G runs PEREKLG, which clears the
' tab, finds the first row with that name and type, and unpacks its "^"- and "*"-separated text
' columns into the item grid, checkboxes, text boxes, picture and DWG button. Item details are
' looked up in the DataGridView6 and DataGridView7 catalogs. Button1g_Click gets a name from a
' dialog, checks it, appends a default row to dsТраншея, writes it through daТраншея and then
' selects the name, so the new row loads by the same path. If that write fails, ОтменитьДобавление
' takes back both the row and the list entry.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button1g_Click sets this to 0 before opening the naming dialog and continues only if it is
    ''' nonzero once the dialog closes.
    ''' </summary>
    Public MOZHNOG As Integer
    ''' <summary>
    ''' Index in DataGridView8 of the last crossing loaded by PEREKLG. If no row matches, it keeps
    ''' the previous value.
    ''' </summary>
    Dim bnomerG As Integer

    Friend WithEvents TextBox2G As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1G As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3G As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1G As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents Button19 As System.Windows.Forms.Button

    ''' <summary>
    ''' Everything is reset first, so a name with no matching row leaves the tab empty.
    ''' ToolStripLabel1 is not reset here and keeps its last text unless column 9 sets it.
    ''' </summary>
    Private Sub PEREKLG()
        Try
            TabControl8.Dock = DockStyle.Top
            DataGridView2G.Visible = True
            DataGridView2G.Rows.Clear()
            ReplacePicture(PictureBox1G, Nothing)
            PamkartinkaG = ""
            TextBox1G.Text = ""
            TextBox2G.Text = ""
            TextBox6G.Text = ""
            TextBox7G.Text = ""
            TextBox8G.Text = ""
            CheckBox16.Checked = False
            CheckBox1G.Checked = False
            CheckBox3G.Checked = False
            CheckBox16.Checked = False

            TextBox30G.Text = ""
            ComboBox31G.Text = Nothing
            TextBox32G.Text = ""
            TextBox33G.Text = ""
            TextBox34G.Text = ""
        Catch ex As Exception

        End Try

        Try
            ' The loop stops at the first row with this name and type. Button1g_Click refuses
            ' duplicate names, so there should be only one.
            For I = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                If Первоначальная_База.DataGridView8.Item(1, I).Value = ComboBox1G.Text And Первоначальная_База.DataGridView8.Item(2, I).Value = "Закрытый переход" Then
                    bnomerG = I
                    If Первоначальная_База.DataGridView8.Item(3, I).Value = "" Then
                    Else

                        Try
                            ' Column 3 holds the crossing's items: records are separated by "^"
                            ' and fields within a record by "*". In order, the fields are name,
                            ' flag, quantity, unit, text, flag, text and kind.
                            Dim str() As String = Первоначальная_База.DataGridView8.Item(3, I).Value.ToString.Split("^")
                            For M = 0 To str.Length - 1
                                Dim strt() As String = str(M).Split("*")
                                DataGridView2G.Rows.Add()
                                ' Column 0 shows the 1-based row number, so the third record added
                                ' gets "3".
                                DataGridView2G.Item(0, DataGridView2G.RowCount - 1).Value = CStr(DataGridView2G.RowCount)


                                DataGridView2G.Item(1, DataGridView2G.RowCount - 1).Value = strt(0)
                                DataGridView2G.Item(1, DataGridView2G.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                ' Only the exact text "0" unchecks the box. Any other value,
                                ' including an empty one, checks it.
                                If strt(1) = "0" Then
                                    DataGridView2G.Item(2, DataGridView2G.RowCount - 1).Value = False
                                Else
                                    DataGridView2G.Item(2, DataGridView2G.RowCount - 1).Value = True
                                End If

                                DataGridView2G.Item(4, DataGridView2G.RowCount - 1).Value = strt(2)

                                ' "м2" and "м3" are shown with superscript digits. Any other unit
                                ' is copied unchanged.
                                If strt(3) = "м2" Then DataGridView2G.Item(5, DataGridView2G.RowCount - 1).Value = "м²"
                                If strt(3) = "м3" Then DataGridView2G.Item(5, DataGridView2G.RowCount - 1).Value = "м³"
                                If strt(3) <> "м2" And strt(3) <> "м3" Then DataGridView2G.Item(5, DataGridView2G.RowCount - 1).Value = strt(3)

                                DataGridView2G.Item(6, DataGridView2G.RowCount - 1).Value = strt(4)
                                DataGridView2G.Item(6, DataGridView2G.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If strt(5) = "0" Then
                                    DataGridView2G.Item(7, DataGridView2G.RowCount - 1).Value = False
                                Else
                                    DataGridView2G.Item(7, DataGridView2G.RowCount - 1).Value = True
                                End If

                                DataGridView2G.Item(8, DataGridView2G.RowCount - 1).Value = strt(6)
                                Try


                                    If strt(7) = "Кабель" Then

                                        For YYY = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1

                                            ' The stored name must equal catalog column 1 plus a
                                            ' space plus column 4. This is the same form used to
                                            ' build the ComboBox4G items, so names picked there
                                            ' match here.
                                            If strt(0) = Первоначальная_База.DataGridView7.Item(1, YYY).Value + " " + Первоначальная_База.DataGridView7.Item(4, YYY).Value Then
                                                DataGridView2G.Item(1, DataGridView2G.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView7.Item(2, YYY).Value
                                                DataGridView2G.Item(11, DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(3, YYY).Value
                                                DataGridView2G.Item(12, DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView7.Item(5, YYY).Value

                                                Exit For
                                            Else

                                            End If
                                        Next
                                    Else
                                        For YYY = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1

                                            ' Any kind other than "Кабель" is looked up in
                                            ' DataGridView6 by column 1 plus a space plus column
                                            ' 9. This matches the form of the pipe and layer list
                                            ' entries built further down.
                                            If strt(0) = Первоначальная_База.DataGridView6.Item(1, YYY).Value + " " + Первоначальная_База.DataGridView6.Item(9, YYY).Value Then
                                                DataGridView2G.Item(1, DataGridView2G.RowCount - 1).ToolTipText = Первоначальная_База.DataGridView6.Item(2, YYY).Value
                                                DataGridView2G.Item(11, DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, YYY).Value
                                                DataGridView2G.Item(12, DataGridView2G.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(16, YYY).Value

                                                Exit For
                                            Else

                                            End If
                                        Next


                                    End If
                                Catch ex As Exception

                                End Try

                                DataGridView2G.Item(10, DataGridView2G.RowCount - 1).Value = strt(7)

                            Next

                            ' Clearing the current cell and the selection after filling leaves no
                            ' row highlighted when a crossing is opened.
                            DataGridView2G.CurrentCell = Nothing
                            DataGridView2G.ClearSelection()


                        Catch ex As Exception

                        End Try


                    End If

                    Try

                        ' FromFile throws if the file is missing or is not an image. The catch
                        ' then clears the picture and both stored paths, so the two paths always
                        ' hold the same value after loading.
                        PictureBox1G.Image = System.Drawing.Bitmap.FromFile(put + Первоначальная_База.DataGridView8.Item(4, I).Value)
                        PamkartinkaG = put + Первоначальная_База.DataGridView8.Item(4, I).Value
                        PamkartinkaGOLD = put + Первоначальная_База.DataGridView8.Item(4, I).Value
                    Catch EX As Exception
                        PictureBox1G.Image = Nothing
                        PamkartinkaG = ""
                        PamkartinkaGOLD = ""
                    End Try

                    Try

                        Dim str() As String = Первоначальная_База.DataGridView8.Item(5, I).Value.ToString.Split("^")
                        ' The settings string is applied only when it has exactly nine fields;
                        ' otherwise the cleared values stay. Field 1 is not read here. For
                        ' example, a new record's "0^1^0^^^^^^0" leaves every box unchecked and
                        ' every text empty.
                        If str.Length = 9 Then
                            If str(0) = "1" Then
                                CheckBox1G.Checked = True
                            Else
                                CheckBox1G.Checked = False
                            End If
                            If str(2) = "1" Then
                                CheckBox3G.Checked = True
                            Else
                                CheckBox3G.Checked = False
                            End If
                            TextBox1G.Text = str(3)
                            TextBox2G.Text = str(4)
                            TextBox6G.Text = str(5)
                            TextBox7G.Text = str(6)
                            TextBox8G.Text = str(7)
                            If str(8) = "1" Then
                                CheckBox16.Checked = True
                            Else
                                CheckBox16.Checked = False
                            End If

                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        ' Both a null and an empty DWG name hide Button19 and clear FailDWG. Any
                        ' other value shows the button and keeps the name.
                        If Первоначальная_База.DataGridView8.Item(6, I).Value Is DBNull.Value Then
                            Button19.Visible = False
                            FailDWG = ""
                        Else
                            If Первоначальная_База.DataGridView8.Item(6, I).Value = "" Then
                                Button19.Visible = False
                                FailDWG = ""
                            Else
                                Button19.Visible = True
                                FailDWG = Первоначальная_База.DataGridView8.Item(6, I).Value
                            End If
                        End If
                    Catch EX As Exception

                    End Try

                    Try
                        If Первоначальная_База.DataGridView8.Item(9, I).Value Is DBNull.Value Then
                            ToolStripLabel1.Text = ""
                        Else
                            If Первоначальная_База.DataGridView8.Item(9, I).Value = "" Then
                                ToolStripLabel1.Text = ""
                            Else
                                ' "1" marks a record the user edited and "2" one the user added.
                                ' Any other non-empty value leaves the label with its previous
                                ' text, and that text is still copied to SVOISTVA(4).
                                If Первоначальная_База.DataGridView8.Item(9, I).Value = "1" Then
                                    ToolStripLabel1.Text = "Данные откорректированы пользователем!"

                                End If
                                If Первоначальная_База.DataGridView8.Item(9, I).Value = "2" Then
                                    ToolStripLabel1.Text = "Данные добавлены пользователем!"

                                End If
                            End If
                        End If
                        SVOISTVA(4) = ToolStripLabel1.Text
                    Catch EX As Exception

                    End Try


                    Try
                        ' The crossing's name is copied to TextBox30G even when column 10 is
                        ' empty.
                        TextBox30G.Text = ComboBox1G.Text
                        If Первоначальная_База.DataGridView8.Item(10, I).Value <> "" Then

                            Dim str() As String = Первоначальная_База.DataGridView8.Item(10, I).Value.ToString.Split("^")

                            ' Only a four-field value is applied. An empty first field leaves
                            ' ComboBox31G cleared by the reset at the top.
                            If str.Length = 4 Then
                                If str(0) = "" Then

                                Else
                                    ComboBox31G.Text = str(0)
                                End If


                                TextBox32G.Text = str(1)
                                TextBox33G.Text = str(2)
                                TextBox34G.Text = str(3)

                            End If

                        End If
                    Catch ex As Exception

                    End Try

                    Exit For
                End If
            Next

            Try


                ' These selections and inputs are cleared on every call, whether or not a row
                ' matched.
                ComboBox4G.SelectedItem = Nothing

                ComboBox5G.SelectedItem = Nothing

                ComboBox9G.SelectedItem = Nothing

                TextBox4G.Text = ""
                TextBox11G.Text = ""
                TextBox5G.Text = ""

            Catch EX As Exception

            End Try


            Try

                ' The lists are built only while ComboBox9G is empty, so later calls reuse them.
                ' Pipes ("Труба") fill ComboBox9G and ComboBox9, layers ("Слой") fill ComboBox5G,
                ' and every cable catalog row fills ComboBox4G.
                If ComboBox9G.Items.Count = 0 Then
                    ComboBox4G.Items.Clear()
                    ComboBox9G.Items.Clear()
                    ComboBox9.Items.Clear()
                    ComboBox5G.Items.Clear()
                    For I = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If Первоначальная_База.DataGridView6.Item(3, I).Value = "Труба" Then
                            ComboBox9G.Items.Add(Первоначальная_База.DataGridView6.Item(1, I).Value + " " + Первоначальная_База.DataGridView6.Item(9, I).Value)
                            ComboBox9.Items.Add(Первоначальная_База.DataGridView6.Item(1, I).Value + " " + Первоначальная_База.DataGridView6.Item(9, I).Value)
                        End If
                        If Первоначальная_База.DataGridView6.Item(3, I).Value = "Слой" Then
                            ComboBox5G.Items.Add(Первоначальная_База.DataGridView6.Item(1, I).Value + " " + Первоначальная_База.DataGridView6.Item(9, I).Value)

                        End If
                    Next

                    For I = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1

                        ComboBox4G.Items.Add(Первоначальная_База.DataGridView7.Item(1, I).Value + " " + Первоначальная_База.DataGridView7.Item(4, I).Value)

                    Next
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every selection change reloads the whole tab through PEREKLG, and the tooltip then repeats
    ''' the chosen name.
    ''' </summary>
    Private Sub ComboBox1G_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1G.SelectedIndexChanged
        Try

            PEREKLG()
            ToolTip1.SetToolTip(ComboBox1G, ComboBox1G.Text)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Button1g_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1G.Click
        ' The form stays disabled while the dialog runs and the row is saved. Every GoTo exit
        ' lands on label 77, which enables it again.
        Me.Enabled = False
        Try
            MOZHNOG = 0
            NaimenG = ""
            Varint = 7
            Dim Форма As New Кабель_название
            ' The dialog's result is ignored. Only MOZHNOG and NaimenG decide what happens next.
            If Форма.ShowDialog = Windows.Forms.DialogResult.OK Then

            End If
            If MOZHNOG = 0 Then
                GoTo 77
            End If
        Catch ex As Exception

        End Try

        Try


            If NaimenG = "" Then
                MsgBox("Название перехода пустым быть не может!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 77
            End If
            ' Items.Contains compares the whole name exactly, so a name that differs only in
            ' letter case counts as new.
            If ComboBox1G.Items.Contains(NaimenG) Then
                MsgBox("Такое название уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 77
            End If
            ' The name is listed before the row is saved; if the save below throws, the name and
            ' the row are taken off again.
            ComboBox1G.Items.Add(NaimenG)
            Try

                Dim DT As DataTable = Первоначальная.dsТраншея.Tables(0)


                Dim Dr As DataRow
                Dr = DT.NewRow()
                ' The new id is the last grid row's id + 1 (last 41 → new 42), which assumes the
                ' grid's last row holds the largest id. On an empty grid the index is -1, the Try
                ' catches the error, shows it and nothing is saved.
                Dr(0) = Первоначальная_База.DataGridView8.Item(0, Первоначальная_База.DataGridView8.Rows.Count - 1).Value + 1
                Dr(1) = NaimenG
                Dr(2) = "Закрытый переход"
                Dr(3) = ""
                Dr(4) = ""

                ' These are nine empty settings fields in the layout PEREKLG expects, so the new
                ' record loads with unchecked boxes and blank texts.
                Dr(5) = "0^1^0^^^^^^0"

                Dr(6) = ""
                Dr(7) = ""
                Dr(8) = ""
                ' A "2" here makes PEREKLG show "Данные добавлены пользователем!" for this record.
                Dr(9) = "2"
                Dr(10) = ""
                Dr(11) = ""
                Dr(12) = ""

                Dr(13) = ""
                Dr(14) = ""
                ' The row is added to the shared table first, then written to the database by the
                ' adapter's Update. A failure in either step goes to the catch below.
                DT.Rows.Add(Dr)
                Первоначальная_База.DataGridView8.DataSource = DT

                Первоначальная.daТраншея.Update(Первоначальная.dsТраншея.Tables(0))


                ToolStripLabel1.Text = "Данные добавлены пользователем!"
                SVOISTVA(4) = ToolStripLabel1.Text
            Catch EX As Exception
                ОтменитьДобавление(ComboBox1G, NaimenG, EX)
                GoTo 77
            End Try

            ' Selecting the name raises ComboBox1G.SelectedIndexChanged, which loads the
            ' just-saved row through PEREKLG.
            ComboBox1G.SelectedItem = NaimenG
        Catch ex As Exception

        End Try
77:
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Takes back a record whose save failed: its added row and its name in the list, with the
    ''' error shown.
    ''' </summary>
    Private Sub ОтменитьДобавление(ByVal список As ComboBox, ByVal имя As String, ByVal ex As Exception)
        ' Only rows still in the Added state are checked, because a failed Update does not accept
        ' them. RejectChanges on an Added row removes it from the table, and rows are matched by
        ' the name in column 1.
        For Each R As DataRow In Первоначальная.dsТраншея.Tables(0).Select("", "", DataViewRowState.Added)
            If R(1).ToString = имя Then R.RejectChanges()
        Next
        список.Items.Remove(имя)
        MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
    End Sub


End Class
